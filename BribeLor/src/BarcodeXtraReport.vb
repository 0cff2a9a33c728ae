' A DevExpress label report: callers set the public fields first, then the BeforePrint handler
' copies them into the report's text and barcode controls.
Imports DevExpress.XtraPrinting

Public Class BarcodeXtraReport

    Public Label As String = ""
    Public BarcodeData As String = ""

    Public ColorSize As String = ""

    Public Price As String = ""

    Public Copies As Integer = 1

    Private Sub XtraReport1_BeforePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles Me.BeforePrint
        ' Checksum calculation is off, so the barcode encodes BarcodeData with no check digit
        ' added.
        Me.BarCodeControl1.Symbology.CalcCheckSum = False
        Me.txtLabel.Text = Label
        Me.txtColorSize.Text = ColorSize
        ' A Price of "250" prints as "Rs. 250".
        Me.txtPrice.Text = "Rs. " & Price
        Me.BarCodeControl1.Text = BarcodeData

    End Sub

End Class
