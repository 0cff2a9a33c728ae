' Heading of the grid reports (the subreport of XtraReportDynamic): the shop's title and address
' and the title of the report being printed.
Public Class XtraReportHeader

    Private Sub XtraReportHeader_BeforePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles Me.BeforePrint
        lblBusinessTitle.Text = GlobalOptions.BusinessTitle
        lblAddress.Text = Trim(GlobalOptions.AddressLine1 & " " & GlobalOptions.AddressLine2)
        lblReportTitle.Text = g_ReportTitle
        lblPrintDate.Text = "Printed on " & Now.ToString("dd-MMM-yyyy hh:mm tt")
    End Sub

End Class
