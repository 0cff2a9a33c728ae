' Thermal sale invoice, 2.5 inches wide: the shop's options, the products and the totals of a DSSalesInvoice.
Public Class XtraReportSalesInvoice

    ''' <summary>
    ''' Lays the invoice out on a wider thermal page: every control keeps its row and grows across in
    ''' proportion to the page.
    ''' </summary>
    Protected Sub ScaleToPageWidth(ByVal width As Integer)
        Dim factor As Single = CSng(width / PageWidth)
        For Each band As DevExpress.XtraReports.UI.Band In Bands
            For Each control As DevExpress.XtraReports.UI.XRControl In band.Controls
                control.LocationFloat = New DevExpress.Utils.PointFloat(control.LocationFloat.X * factor, control.LocationFloat.Y)
                control.SizeF = New SizeF(control.SizeF.Width * factor, control.SizeF.Height)
            Next
        Next
        PageWidth = width
    End Sub
End Class
