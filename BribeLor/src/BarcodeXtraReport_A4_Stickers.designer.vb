<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BarcodeXtraReport_A4_Stickers
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Designer
    'It can be modified using the Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim UPCAGenerator1 As DevExpress.XtraPrinting.BarCode.UPCAGenerator = New DevExpress.XtraPrinting.BarCode.UPCAGenerator()
        Dim UPCAGenerator2 As DevExpress.XtraPrinting.BarCode.UPCAGenerator = New DevExpress.XtraPrinting.BarCode.UPCAGenerator()
        Dim UPCAGenerator3 As DevExpress.XtraPrinting.BarCode.UPCAGenerator = New DevExpress.XtraPrinting.BarCode.UPCAGenerator()
        Dim UPCAGenerator4 As DevExpress.XtraPrinting.BarCode.UPCAGenerator = New DevExpress.XtraPrinting.BarCode.UPCAGenerator()
        Dim UPCAGenerator5 As DevExpress.XtraPrinting.BarCode.UPCAGenerator = New DevExpress.XtraPrinting.BarCode.UPCAGenerator()
        Dim UPCAGenerator6 As DevExpress.XtraPrinting.BarCode.UPCAGenerator = New DevExpress.XtraPrinting.BarCode.UPCAGenerator()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.XrBarCode6 = New DevExpress.XtraReports.UI.XRBarCode()
        Me.lblDescription6 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblPrice6 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrBarCode4 = New DevExpress.XtraReports.UI.XRBarCode()
        Me.lblDescription1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblPrice5 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDescription5 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDescription4 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblPrice4 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrBarCode3 = New DevExpress.XtraReports.UI.XRBarCode()
        Me.lblPrice3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDescription3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDescription2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblPrice2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrBarCode2 = New DevExpress.XtraReports.UI.XRBarCode()
        Me.XrBarCode1 = New DevExpress.XtraReports.UI.XRBarCode()
        Me.lblPrice1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrBarCode5 = New DevExpress.XtraReports.UI.XRBarCode()
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        Me.ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand()
        Me.DsBarCode1 = New BribeLor.DSBarCode()
        CType(Me.DsBarCode1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrBarCode6, Me.lblDescription6, Me.lblPrice6, Me.XrBarCode4, Me.lblDescription1, Me.lblPrice5, Me.lblDescription5, Me.lblDescription4, Me.lblPrice4, Me.XrBarCode3, Me.lblPrice3, Me.lblDescription3, Me.lblDescription2, Me.lblPrice2, Me.XrBarCode2, Me.XrBarCode1, Me.lblPrice1, Me.XrBarCode5})
        Me.Detail.HeightF = 69.79166!
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrBarCode6
        '
        Me.XrBarCode6.BackColor = System.Drawing.Color.White
        Me.XrBarCode6.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "BarCodeInfo.BarCodeNo")})
        Me.XrBarCode6.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        Me.XrBarCode6.LocationFloat = New DevExpress.Utils.PointFloat(695.625!, 26.20834!)
        Me.XrBarCode6.Module = 1.0!
        Me.XrBarCode6.Name = "XrBarCode6"
        Me.XrBarCode6.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.XrBarCode6.SizeF = New System.Drawing.SizeF(120.0!, 32.0!)
        Me.XrBarCode6.StylePriority.UseBackColor = False
        Me.XrBarCode6.StylePriority.UseFont = False
        Me.XrBarCode6.StylePriority.UsePadding = False
        Me.XrBarCode6.Symbology = UPCAGenerator1
        '
        'lblDescription6
        '
        Me.lblDescription6.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblDescription6.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "BarCodeInfo.Description")})
        Me.lblDescription6.Font = New System.Drawing.Font("Calibri", 6.25!)
        Me.lblDescription6.LocationFloat = New DevExpress.Utils.PointFloat(699.9167!, 5.208333!)
        Me.lblDescription6.Name = "lblDescription6"
        Me.lblDescription6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDescription6.SizeF = New System.Drawing.SizeF(103.54!, 10.0!)
        Me.lblDescription6.StylePriority.UseBorders = False
        Me.lblDescription6.StylePriority.UseFont = False
        Me.lblDescription6.StylePriority.UseTextAlignment = False
        Me.lblDescription6.Text = "lblDescription6"
        Me.lblDescription6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.lblDescription6.WordWrap = False
        '
        'lblPrice6
        '
        Me.lblPrice6.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblPrice6.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "BarCodeInfo.Price")})
        Me.lblPrice6.Font = New System.Drawing.Font("Calibri", 6.25!, System.Drawing.FontStyle.Bold)
        Me.lblPrice6.LocationFloat = New DevExpress.Utils.PointFloat(699.9167!, 15.20837!)
        Me.lblPrice6.Name = "lblPrice6"
        Me.lblPrice6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblPrice6.SizeF = New System.Drawing.SizeF(103.54!, 10.0!)
        Me.lblPrice6.StylePriority.UseBorders = False
        Me.lblPrice6.StylePriority.UseFont = False
        Me.lblPrice6.StylePriority.UseTextAlignment = False
        Me.lblPrice6.Text = "lblPrice6"
        Me.lblPrice6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrBarCode4
        '
        Me.XrBarCode4.BackColor = System.Drawing.Color.White
        Me.XrBarCode4.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrBarCode4.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "BarCodeInfo.BarCodeNo")})
        Me.XrBarCode4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        Me.XrBarCode4.LocationFloat = New DevExpress.Utils.PointFloat(423.6667!, 26.20834!)
        Me.XrBarCode4.Module = 1.0!
        Me.XrBarCode4.Name = "XrBarCode4"
        Me.XrBarCode4.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.XrBarCode4.SizeF = New System.Drawing.SizeF(120.0!, 32.0!)
        Me.XrBarCode4.StylePriority.UseBackColor = False
        Me.XrBarCode4.StylePriority.UseBorders = False
        Me.XrBarCode4.StylePriority.UseFont = False
        Me.XrBarCode4.StylePriority.UsePadding = False
        Me.XrBarCode4.Symbology = UPCAGenerator2
        '
        'lblDescription1
        '
        Me.lblDescription1.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblDescription1.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "BarCodeInfo.Description")})
        Me.lblDescription1.Font = New System.Drawing.Font("Calibri", 6.25!)
        Me.lblDescription1.LocationFloat = New DevExpress.Utils.PointFloat(22.70834!, 5.208333!)
        Me.lblDescription1.Name = "lblDescription1"
        Me.lblDescription1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDescription1.SizeF = New System.Drawing.SizeF(103.54!, 10.0!)
        Me.lblDescription1.StylePriority.UseBorders = False
        Me.lblDescription1.StylePriority.UseFont = False
        Me.lblDescription1.StylePriority.UseTextAlignment = False
        Me.lblDescription1.Text = "lblDescription1"
        Me.lblDescription1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.lblDescription1.WordWrap = False
        '
        'lblPrice5
        '
        Me.lblPrice5.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblPrice5.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "BarCodeInfo.Price")})
        Me.lblPrice5.Font = New System.Drawing.Font("Calibri", 6.25!, System.Drawing.FontStyle.Bold)
        Me.lblPrice5.LocationFloat = New DevExpress.Utils.PointFloat(564.2917!, 15.20837!)
        Me.lblPrice5.Name = "lblPrice5"
        Me.lblPrice5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblPrice5.SizeF = New System.Drawing.SizeF(103.54!, 10.0!)
        Me.lblPrice5.StylePriority.UseBorders = False
        Me.lblPrice5.StylePriority.UseFont = False
        Me.lblPrice5.StylePriority.UseTextAlignment = False
        Me.lblPrice5.Text = "lblPrice5"
        Me.lblPrice5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'lblDescription5
        '
        Me.lblDescription5.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblDescription5.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "BarCodeInfo.Description")})
        Me.lblDescription5.Font = New System.Drawing.Font("Calibri", 6.25!)
        Me.lblDescription5.LocationFloat = New DevExpress.Utils.PointFloat(564.2917!, 5.208333!)
        Me.lblDescription5.Name = "lblDescription5"
        Me.lblDescription5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDescription5.SizeF = New System.Drawing.SizeF(103.54!, 10.0!)
        Me.lblDescription5.StylePriority.UseBorders = False
        Me.lblDescription5.StylePriority.UseFont = False
        Me.lblDescription5.StylePriority.UseTextAlignment = False
        Me.lblDescription5.Text = "lblDescription5"
        Me.lblDescription5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.lblDescription5.WordWrap = False
        '
        'lblDescription4
        '
        Me.lblDescription4.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblDescription4.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "BarCodeInfo.Description")})
        Me.lblDescription4.Font = New System.Drawing.Font("Calibri", 6.25!)
        Me.lblDescription4.LocationFloat = New DevExpress.Utils.PointFloat(427.7084!, 5.208333!)
        Me.lblDescription4.Name = "lblDescription4"
        Me.lblDescription4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDescription4.SizeF = New System.Drawing.SizeF(103.54!, 10.0!)
        Me.lblDescription4.StylePriority.UseBorders = False
        Me.lblDescription4.StylePriority.UseFont = False
        Me.lblDescription4.StylePriority.UseTextAlignment = False
        Me.lblDescription4.Text = "lblDescription4"
        Me.lblDescription4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.lblDescription4.WordWrap = False
        '
        'lblPrice4
        '
        Me.lblPrice4.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblPrice4.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "BarCodeInfo.Price")})
        Me.lblPrice4.Font = New System.Drawing.Font("Calibri", 6.25!, System.Drawing.FontStyle.Bold)
        Me.lblPrice4.LocationFloat = New DevExpress.Utils.PointFloat(427.7084!, 15.20837!)
        Me.lblPrice4.Name = "lblPrice4"
        Me.lblPrice4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblPrice4.SizeF = New System.Drawing.SizeF(103.54!, 10.0!)
        Me.lblPrice4.StylePriority.UseBorders = False
        Me.lblPrice4.StylePriority.UseFont = False
        Me.lblPrice4.StylePriority.UseTextAlignment = False
        Me.lblPrice4.Text = "lblPrice4"
        Me.lblPrice4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrBarCode3
        '
        Me.XrBarCode3.BackColor = System.Drawing.Color.White
        Me.XrBarCode3.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "BarCodeInfo.BarCodeNo")})
        Me.XrBarCode3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        Me.XrBarCode3.LocationFloat = New DevExpress.Utils.PointFloat(288.375!, 26.20834!)
        Me.XrBarCode3.Module = 1.0!
        Me.XrBarCode3.Name = "XrBarCode3"
        Me.XrBarCode3.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.XrBarCode3.SizeF = New System.Drawing.SizeF(120.0!, 32.0!)
        Me.XrBarCode3.StylePriority.UseBackColor = False
        Me.XrBarCode3.StylePriority.UseFont = False
        Me.XrBarCode3.StylePriority.UsePadding = False
        Me.XrBarCode3.Symbology = UPCAGenerator3
        '
        'lblPrice3
        '
        Me.lblPrice3.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblPrice3.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "BarCodeInfo.Price")})
        Me.lblPrice3.Font = New System.Drawing.Font("Calibri", 6.25!, System.Drawing.FontStyle.Bold)
        Me.lblPrice3.LocationFloat = New DevExpress.Utils.PointFloat(292.9584!, 15.20837!)
        Me.lblPrice3.Name = "lblPrice3"
        Me.lblPrice3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblPrice3.SizeF = New System.Drawing.SizeF(103.54!, 10.0!)
        Me.lblPrice3.StylePriority.UseBorders = False
        Me.lblPrice3.StylePriority.UseFont = False
        Me.lblPrice3.StylePriority.UseTextAlignment = False
        Me.lblPrice3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'lblDescription3
        '
        Me.lblDescription3.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblDescription3.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "BarCodeInfo.Description")})
        Me.lblDescription3.Font = New System.Drawing.Font("Calibri", 6.25!)
        Me.lblDescription3.LocationFloat = New DevExpress.Utils.PointFloat(292.9584!, 5.208333!)
        Me.lblDescription3.Name = "lblDescription3"
        Me.lblDescription3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDescription3.SizeF = New System.Drawing.SizeF(103.54!, 10.0!)
        Me.lblDescription3.StylePriority.UseBorders = False
        Me.lblDescription3.StylePriority.UseFont = False
        Me.lblDescription3.StylePriority.UseTextAlignment = False
        Me.lblDescription3.Text = "lblDescription3"
        Me.lblDescription3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.lblDescription3.WordWrap = False
        '
        'lblDescription2
        '
        Me.lblDescription2.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblDescription2.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "BarCodeInfo.Description")})
        Me.lblDescription2.Font = New System.Drawing.Font("Calibri", 6.25!)
        Me.lblDescription2.LocationFloat = New DevExpress.Utils.PointFloat(157.79!, 5.208333!)
        Me.lblDescription2.Name = "lblDescription2"
        Me.lblDescription2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDescription2.SizeF = New System.Drawing.SizeF(103.54!, 10.0!)
        Me.lblDescription2.StylePriority.UseBorders = False
        Me.lblDescription2.StylePriority.UseFont = False
        Me.lblDescription2.StylePriority.UseTextAlignment = False
        Me.lblDescription2.Text = "lblDescription2"
        Me.lblDescription2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.lblDescription2.WordWrap = False
        '
        'lblPrice2
        '
        Me.lblPrice2.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblPrice2.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "BarCodeInfo.Price")})
        Me.lblPrice2.Font = New System.Drawing.Font("Calibri", 6.25!, System.Drawing.FontStyle.Bold)
        Me.lblPrice2.LocationFloat = New DevExpress.Utils.PointFloat(157.79!, 15.20837!)
        Me.lblPrice2.Name = "lblPrice2"
        Me.lblPrice2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblPrice2.SizeF = New System.Drawing.SizeF(103.54!, 10.0!)
        Me.lblPrice2.StylePriority.UseBorders = False
        Me.lblPrice2.StylePriority.UseFont = False
        Me.lblPrice2.StylePriority.UseTextAlignment = False
        Me.lblPrice2.Text = "lblPrice2"
        Me.lblPrice2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrBarCode2
        '
        Me.XrBarCode2.BackColor = System.Drawing.Color.White
        Me.XrBarCode2.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "BarCodeInfo.BarCodeNo")})
        Me.XrBarCode2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        Me.XrBarCode2.LocationFloat = New DevExpress.Utils.PointFloat(152.75!, 26.20834!)
        Me.XrBarCode2.Module = 1.0!
        Me.XrBarCode2.Name = "XrBarCode2"
        Me.XrBarCode2.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.XrBarCode2.SizeF = New System.Drawing.SizeF(120.0!, 32.0!)
        Me.XrBarCode2.StylePriority.UseBackColor = False
        Me.XrBarCode2.StylePriority.UseFont = False
        Me.XrBarCode2.StylePriority.UsePadding = False
        Me.XrBarCode2.Symbology = UPCAGenerator4
        '
        'XrBarCode1
        '
        Me.XrBarCode1.BackColor = System.Drawing.Color.White
        Me.XrBarCode1.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "BarCodeInfo.BarCodeNo")})
        Me.XrBarCode1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        Me.XrBarCode1.LocationFloat = New DevExpress.Utils.PointFloat(17.12501!, 26.20834!)
        Me.XrBarCode1.Module = 1.0!
        Me.XrBarCode1.Name = "XrBarCode1"
        Me.XrBarCode1.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.XrBarCode1.SizeF = New System.Drawing.SizeF(120.0!, 32.0!)
        Me.XrBarCode1.StylePriority.UseBackColor = False
        Me.XrBarCode1.StylePriority.UseFont = False
        Me.XrBarCode1.StylePriority.UsePadding = False
        Me.XrBarCode1.Symbology = UPCAGenerator5
        '
        'lblPrice1
        '
        Me.lblPrice1.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblPrice1.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "BarCodeInfo.Price")})
        Me.lblPrice1.Font = New System.Drawing.Font("Calibri", 6.25!, System.Drawing.FontStyle.Bold)
        Me.lblPrice1.LocationFloat = New DevExpress.Utils.PointFloat(22.70834!, 15.20834!)
        Me.lblPrice1.Name = "lblPrice1"
        Me.lblPrice1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblPrice1.SizeF = New System.Drawing.SizeF(103.54!, 10.0!)
        Me.lblPrice1.StylePriority.UseBorders = False
        Me.lblPrice1.StylePriority.UseFont = False
        Me.lblPrice1.StylePriority.UseTextAlignment = False
        Me.lblPrice1.Text = "lblPrice1"
        Me.lblPrice1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrBarCode5
        '
        Me.XrBarCode5.BackColor = System.Drawing.Color.White
        Me.XrBarCode5.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "BarCodeInfo.BarCodeNo")})
        Me.XrBarCode5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        Me.XrBarCode5.LocationFloat = New DevExpress.Utils.PointFloat(559.7083!, 26.20834!)
        Me.XrBarCode5.Module = 1.0!
        Me.XrBarCode5.Name = "XrBarCode5"
        Me.XrBarCode5.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.XrBarCode5.SizeF = New System.Drawing.SizeF(120.0!, 32.0!)
        Me.XrBarCode5.StylePriority.UseBackColor = False
        Me.XrBarCode5.StylePriority.UseFont = False
        Me.XrBarCode5.StylePriority.UsePadding = False
        Me.XrBarCode5.Symbology = UPCAGenerator6
        '
        'TopMargin
        '
        Me.TopMargin.HeightF = 1.666673!
        Me.TopMargin.Name = "TopMargin"
        Me.TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.TopMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'BottomMargin
        '
        Me.BottomMargin.HeightF = 3.208351!
        Me.BottomMargin.Name = "BottomMargin"
        Me.BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.BottomMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        Me.BottomMargin.Visible = False
        '
        'ReportHeader
        '
        Me.ReportHeader.HeightF = 0!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'DsBarCode1
        '
        Me.DsBarCode1.DataSetName = "DSBarCode"
        Me.DsBarCode1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'BarcodeXtraReport_A4_Stickers
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin, Me.ReportHeader})
        Me.DataMember = "BarCodeInfo"
        Me.DataSource = Me.DsBarCode1
        Me.DesignerOptions.ShowExportWarnings = False
        Me.DesignerOptions.ShowPrintingWarnings = False
        Me.Margins = New System.Drawing.Printing.Margins(0, 5, 2, 3)
        Me.PageHeight = 1169
        Me.PageWidth = 827
        Me.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        Me.SnapGridSize = 25.0!
        Me.SnappingMode = DevExpress.XtraReports.UI.SnappingMode.SnapLines
        Me.SnapToGrid = False
        Me.Version = "12.2"
        CType(Me.DsBarCode1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Friend WithEvents lblPrice1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDescription1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDescription6 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblPrice6 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrBarCode6 As DevExpress.XtraReports.UI.XRBarCode
    Friend WithEvents XrBarCode5 As DevExpress.XtraReports.UI.XRBarCode
    Friend WithEvents lblPrice5 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDescription5 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDescription4 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblPrice4 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrBarCode4 As DevExpress.XtraReports.UI.XRBarCode
    Friend WithEvents XrBarCode3 As DevExpress.XtraReports.UI.XRBarCode
    Friend WithEvents lblPrice3 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDescription3 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDescription2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblPrice2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrBarCode2 As DevExpress.XtraReports.UI.XRBarCode
    Friend WithEvents XrBarCode1 As DevExpress.XtraReports.UI.XRBarCode
    Friend WithEvents DsBarCode1 As BribeLor.DSBarCode
End Class
