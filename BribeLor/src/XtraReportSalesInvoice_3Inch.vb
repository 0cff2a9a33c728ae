' Thermal sale invoice, 3 inches wide: the 2.5 inch invoice on a wider page.
Public Class XtraReportSalesInvoice_3Inch
    Inherits XtraReportSalesInvoice

    Public Sub New()
        ScaleToPageWidth(300)
    End Sub
End Class
