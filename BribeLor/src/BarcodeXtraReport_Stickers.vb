' Fills three sticker slots on the report with the same label, price and barcode just before
' printing, sets the page height to the configured sticker height, and hides any slot whose flag
' is False. Callers must set the public fields before printing, because the BeforePrint handler is
' where they are read.
Imports DevExpress.XtraPrinting.BarCode
Public Class BarcodeXtraReport_Stickers


    Public Label As String = ""
    Public BarcodeData As String = ""
    Public ColorSize As String = ""
    Public Price As String = ""

    Public Copies As Integer = 1

    Public bLeftSticker As Boolean = True
    Public bMiddleStciker As Boolean = True
    Public bRightSticker As Boolean = True

    Public StickerSize As Double

    Private Sub XtraReport1_BeforePrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles Me.BeforePrint
        ' Checksum calculation is turned off on all three barcodes, so BarcodeData is encoded
        ' without an added check digit.
        BarCodeControl1.Symbology.CalcCheckSum = False
        BarCodeControl2.Symbology.CalcCheckSum = False
        BarCodeControl3.Symbology.CalcCheckSum = False


        lblDescription1.Text = Label
        lblPrice1.Text = "Rs. " & Price
        BarCodeControl1.Text = BarcodeData

        lblDescription2.Text = Label
        lblPrice2.Text = "Rs. " & Price
        BarCodeControl2.Text = BarcodeData

        lblDescription3.Text = Label
        lblPrice3.Text = "Rs. " & Price
        BarCodeControl3.Text = BarcodeData


        ' PageHeight takes an integer, so the height is rounded up (95.2 becomes 96), while the
        ' header band keeps the exact value.
        PageHeight = CInt(Math.Ceiling(Utility.GlobalOptions.StickerHeight))
        ReportHeader.HeightF = CSng(Utility.GlobalOptions.StickerHeight)

        ' Each flag hides only its own slot's description, price and barcode, and the other slots
        ' are filled either way.
        If bLeftSticker = False Then
            lblDescription1.Visible = False
            lblPrice1.Visible = False
            BarCodeControl1.Visible = False
        End If
        If bMiddleStciker = False Then
            lblDescription2.Visible = False
            lblPrice2.Visible = False
            BarCodeControl2.Visible = False
        End If
        If bRightSticker = False Then
            lblDescription3.Visible = False
            lblPrice3.Visible = False
            BarCodeControl3.Visible = False
        End If
    End Sub
End Class
