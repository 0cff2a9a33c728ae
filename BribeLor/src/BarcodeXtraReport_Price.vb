' Fills a three-slot price label report from its public fields, writing the same shortened
' description and "Rs."-prefixed price into each slot just before printing.
Imports DevExpress.XtraReports.UI

Public Class BarcodeXtraReport_Price

    Public Label As String = ""
    Public BarcodeData As String = ""
    Public ColorSize As String = ""
    Public Price As String = ""
    Public Copies As Integer = 1

    Private Sub XtraReport1_BeforePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles Me.BeforePrint
        ' Left keeps at most 75 characters, and shorter text passes through whole.
        lblDescription1.Text = Microsoft.VisualBasic.Left(Label, 75)
        lblPrice1.Text = "Rs. " & Price

        lblDescription2.Text = Microsoft.VisualBasic.Left(Label, 75)
        lblPrice2.Text = "Rs. " & Price

        lblDescription3.Text = Microsoft.VisualBasic.Left(Label, 75)
        lblPrice3.Text = "Rs. " & Price
    End Sub

End Class
