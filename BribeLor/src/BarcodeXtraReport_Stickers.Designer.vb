<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BarcodeXtraReport_Stickers
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Report Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Report Designer
    'It can be modified using the Report Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim UpcaGenerator1 As DevExpress.XtraPrinting.BarCode.UPCAGenerator = New DevExpress.XtraPrinting.BarCode.UPCAGenerator()
        Dim UpcaGenerator2 As DevExpress.XtraPrinting.BarCode.UPCAGenerator = New DevExpress.XtraPrinting.BarCode.UPCAGenerator()
        Dim UpcaGenerator3 As DevExpress.XtraPrinting.BarCode.UPCAGenerator = New DevExpress.XtraPrinting.BarCode.UPCAGenerator()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        Me.ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand()
        Me.BarCodeControl1 = New DevExpress.XtraReports.UI.XRBarCode()
        Me.BarCodeControl3 = New DevExpress.XtraReports.UI.XRBarCode()
        Me.BarCodeControl2 = New DevExpress.XtraReports.UI.XRBarCode()
        Me.lblPrice3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblPrice2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDescription3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDescription2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblPrice1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDescription1 = New DevExpress.XtraReports.UI.XRLabel()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Expanded = False
        Me.Detail.HeightF = 0.0!
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        Me.Detail.Visible = False
        '
        'TopMargin
        '
        Me.TopMargin.HeightF = 10.0!
        Me.TopMargin.Name = "TopMargin"
        Me.TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.TopMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'BottomMargin
        '
        Me.BottomMargin.HeightF = 0.0!
        Me.BottomMargin.Name = "BottomMargin"
        Me.BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.BottomMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        Me.BottomMargin.Visible = False
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.BarCodeControl1, Me.BarCodeControl3, Me.BarCodeControl2, Me.lblPrice3, Me.lblPrice2, Me.lblDescription3, Me.lblDescription2, Me.lblPrice1, Me.lblDescription1})
        Me.ReportHeader.HeightF = 85.5!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'BarCodeControl1
        '
        Me.BarCodeControl1.BackColor = System.Drawing.Color.White
        Me.BarCodeControl1.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.BarCodeControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        Me.BarCodeControl1.LocationFloat = New DevExpress.Utils.PointFloat(41.54166!, 21.00004!)
        Me.BarCodeControl1.Module = 1.0!
        Me.BarCodeControl1.Name = "BarCodeControl1"
        Me.BarCodeControl1.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.BarCodeControl1.SizeF = New System.Drawing.SizeF(131.0!, 32.0!)
        Me.BarCodeControl1.StylePriority.UseBackColor = False
        Me.BarCodeControl1.StylePriority.UseBorders = False
        Me.BarCodeControl1.StylePriority.UseFont = False
        Me.BarCodeControl1.StylePriority.UsePadding = False
        Me.BarCodeControl1.StylePriority.UseTextAlignment = False
        Me.BarCodeControl1.Symbology = UpcaGenerator1
        Me.BarCodeControl1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'BarCodeControl3
        '
        Me.BarCodeControl3.BackColor = System.Drawing.Color.White
        Me.BarCodeControl3.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.BarCodeControl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        Me.BarCodeControl3.LocationFloat = New DevExpress.Utils.PointFloat(303.4584!, 21.00004!)
        Me.BarCodeControl3.Module = 1.0!
        Me.BarCodeControl3.Name = "BarCodeControl3"
        Me.BarCodeControl3.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.BarCodeControl3.SizeF = New System.Drawing.SizeF(128.0!, 32.0!)
        Me.BarCodeControl3.StylePriority.UseBackColor = False
        Me.BarCodeControl3.StylePriority.UseBorders = False
        Me.BarCodeControl3.StylePriority.UseFont = False
        Me.BarCodeControl3.StylePriority.UsePadding = False
        Me.BarCodeControl3.StylePriority.UseTextAlignment = False
        Me.BarCodeControl3.Symbology = UpcaGenerator2
        Me.BarCodeControl3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'BarCodeControl2
        '
        Me.BarCodeControl2.BackColor = System.Drawing.Color.White
        Me.BarCodeControl2.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.BarCodeControl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        Me.BarCodeControl2.LocationFloat = New DevExpress.Utils.PointFloat(175.4584!, 21.00004!)
        Me.BarCodeControl2.Module = 1.0!
        Me.BarCodeControl2.Name = "BarCodeControl2"
        Me.BarCodeControl2.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.BarCodeControl2.SizeF = New System.Drawing.SizeF(125.0!, 32.0!)
        Me.BarCodeControl2.StylePriority.UseBackColor = False
        Me.BarCodeControl2.StylePriority.UseBorders = False
        Me.BarCodeControl2.StylePriority.UseFont = False
        Me.BarCodeControl2.StylePriority.UsePadding = False
        Me.BarCodeControl2.StylePriority.UseTextAlignment = False
        Me.BarCodeControl2.Symbology = UpcaGenerator3
        Me.BarCodeControl2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'lblPrice3
        '
        Me.lblPrice3.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblPrice3.Font = New System.Drawing.Font("Calibri", 6.25!, System.Drawing.FontStyle.Bold)
        Me.lblPrice3.LocationFloat = New DevExpress.Utils.PointFloat(313.54!, 10.00001!)
        Me.lblPrice3.Name = "lblPrice3"
        Me.lblPrice3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblPrice3.SizeF = New System.Drawing.SizeF(103.0!, 10.0!)
        Me.lblPrice3.StylePriority.UseBorders = False
        Me.lblPrice3.StylePriority.UseFont = False
        Me.lblPrice3.StylePriority.UseTextAlignment = False
        Me.lblPrice3.Text = "Rs. 15,000"
        Me.lblPrice3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'lblPrice2
        '
        Me.lblPrice2.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblPrice2.Font = New System.Drawing.Font("Calibri", 6.25!, System.Drawing.FontStyle.Bold)
        Me.lblPrice2.LocationFloat = New DevExpress.Utils.PointFloat(181.25!, 10.00001!)
        Me.lblPrice2.Name = "lblPrice2"
        Me.lblPrice2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblPrice2.SizeF = New System.Drawing.SizeF(103.54!, 10.0!)
        Me.lblPrice2.StylePriority.UseBorders = False
        Me.lblPrice2.StylePriority.UseFont = False
        Me.lblPrice2.StylePriority.UseTextAlignment = False
        Me.lblPrice2.Text = "Rs. 15,000"
        Me.lblPrice2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'lblDescription3
        '
        Me.lblDescription3.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblDescription3.Font = New System.Drawing.Font("Calibri", 6.25!)
        Me.lblDescription3.LocationFloat = New DevExpress.Utils.PointFloat(313.0!, 0.0!)
        Me.lblDescription3.Name = "lblDescription3"
        Me.lblDescription3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDescription3.SizeF = New System.Drawing.SizeF(103.54!, 10.0!)
        Me.lblDescription3.StylePriority.UseBorders = False
        Me.lblDescription3.StylePriority.UseFont = False
        Me.lblDescription3.StylePriority.UseTextAlignment = False
        Me.lblDescription3.Text = "Item Description"
        Me.lblDescription3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.lblDescription3.WordWrap = False
        '
        'lblDescription2
        '
        Me.lblDescription2.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblDescription2.Font = New System.Drawing.Font("Calibri", 6.25!)
        Me.lblDescription2.LocationFloat = New DevExpress.Utils.PointFloat(181.25!, 0.0!)
        Me.lblDescription2.Name = "lblDescription2"
        Me.lblDescription2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDescription2.SizeF = New System.Drawing.SizeF(103.54!, 10.0!)
        Me.lblDescription2.StylePriority.UseBorders = False
        Me.lblDescription2.StylePriority.UseFont = False
        Me.lblDescription2.StylePriority.UseTextAlignment = False
        Me.lblDescription2.Text = "Item Description"
        Me.lblDescription2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.lblDescription2.WordWrap = False
        '
        'lblPrice1
        '
        Me.lblPrice1.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblPrice1.Font = New System.Drawing.Font("Calibri", 6.25!, System.Drawing.FontStyle.Bold)
        Me.lblPrice1.LocationFloat = New DevExpress.Utils.PointFloat(44.375!, 10.00001!)
        Me.lblPrice1.Name = "lblPrice1"
        Me.lblPrice1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblPrice1.SizeF = New System.Drawing.SizeF(103.54!, 10.0!)
        Me.lblPrice1.StylePriority.UseBorders = False
        Me.lblPrice1.StylePriority.UseFont = False
        Me.lblPrice1.StylePriority.UseTextAlignment = False
        Me.lblPrice1.Text = "Rs. 15,000"
        Me.lblPrice1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'lblDescription1
        '
        Me.lblDescription1.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblDescription1.Font = New System.Drawing.Font("Calibri", 6.25!)
        Me.lblDescription1.LocationFloat = New DevExpress.Utils.PointFloat(44.375!, 0.0!)
        Me.lblDescription1.Name = "lblDescription1"
        Me.lblDescription1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDescription1.SizeF = New System.Drawing.SizeF(103.54!, 10.0!)
        Me.lblDescription1.StylePriority.UseBorders = False
        Me.lblDescription1.StylePriority.UseFont = False
        Me.lblDescription1.StylePriority.UseTextAlignment = False
        Me.lblDescription1.Text = "Item Description"
        Me.lblDescription1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.lblDescription1.WordWrap = False
        '
        'BarcodeXtraReport_Stickers
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin, Me.ReportHeader})
        Me.DesignerOptions.ShowExportWarnings = False
        Me.DesignerOptions.ShowPrintingWarnings = False
        Me.Margins = New System.Drawing.Printing.Margins(0, 5, 10, 0)
        Me.PageHeight = 86
        Me.PageWidth = 469
        Me.PaperKind = System.Drawing.Printing.PaperKind.Custom
        Me.ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        Me.SnapToGrid = False
        Me.Version = "12.2"
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Friend WithEvents lblPrice3 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblPrice2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDescription3 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDescription2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblPrice1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDescription1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents BarCodeControl1 As DevExpress.XtraReports.UI.XRBarCode
    Friend WithEvents BarCodeControl3 As DevExpress.XtraReports.UI.XRBarCode
    Friend WithEvents BarCodeControl2 As DevExpress.XtraReports.UI.XRBarCode

End Class
