' Thermal sale invoice, 3.5 inches wide: the 2.5 inch invoice on a wider page.
Public Class XtraReportSalesInvoice_35Inch
    Inherits XtraReportSalesInvoice

    Public Sub New()
        ScaleToPageWidth(350)
    End Sub
End Class
