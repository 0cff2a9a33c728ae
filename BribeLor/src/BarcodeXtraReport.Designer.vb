<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BarcodeXtraReport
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
        Dim UPCAGenerator2 As DevExpress.XtraPrinting.BarCode.UPCAGenerator = New DevExpress.XtraPrinting.BarCode.UPCAGenerator()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.WinControlContainer3 = New DevExpress.XtraReports.UI.WinControlContainer()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.WinControlContainer4 = New DevExpress.XtraReports.UI.WinControlContainer()
        Me.txtPrice = New System.Windows.Forms.TextBox()
        Me.WinControlContainer2 = New DevExpress.XtraReports.UI.WinControlContainer()
        Me.txtLabel = New System.Windows.Forms.TextBox()
        Me.WinControlContainer1 = New DevExpress.XtraReports.UI.WinControlContainer()
        Me.BarCodeControl1 = New DevExpress.XtraEditors.BarCodeControl()
        Me.BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        Me.WinControlContainer5 = New DevExpress.XtraReports.UI.WinControlContainer()
        Me.txtColorSize = New System.Windows.Forms.TextBox()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.WinControlContainer3})
        Me.Detail.Expanded = False
        Me.Detail.HeightF = 132.375!
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        Me.Detail.Visible = False
        '
        'WinControlContainer3
        '
        Me.WinControlContainer3.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.WinControlContainer3.Name = "WinControlContainer3"
        Me.WinControlContainer3.SizeF = New System.Drawing.SizeF(100.0!, 21.0!)
        Me.WinControlContainer3.WinControl = Me.TextBox1
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(0, 0)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(96, 20)
        Me.TextBox1.TabIndex = 0
        '
        'TopMargin
        '
        Me.TopMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.WinControlContainer4, Me.WinControlContainer2, Me.WinControlContainer1})
        Me.TopMargin.HeightF = 156.0!
        Me.TopMargin.Name = "TopMargin"
        Me.TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.TopMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'WinControlContainer4
        '
        Me.WinControlContainer4.LocationFloat = New DevExpress.Utils.PointFloat(2.333315!, 45.00001!)
        Me.WinControlContainer4.Name = "WinControlContainer4"
        Me.WinControlContainer4.SizeF = New System.Drawing.SizeF(225.0!, 35.0!)
        Me.WinControlContainer4.WinControl = Me.txtPrice
        '
        'txtPrice
        '
        Me.txtPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrice.Font = New System.Drawing.Font("Calibri", 16.0!, System.Drawing.FontStyle.Bold)
        Me.txtPrice.Location = New System.Drawing.Point(0, 0)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(216, 34)
        Me.txtPrice.TabIndex = 4
        Me.txtPrice.Text = "Rs. 15000"
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'WinControlContainer2
        '
        Me.WinControlContainer2.LocationFloat = New DevExpress.Utils.PointFloat(2.333315!, 10.00001!)
        Me.WinControlContainer2.Name = "WinControlContainer2"
        Me.WinControlContainer2.SizeF = New System.Drawing.SizeF(225.0!, 35.0!)
        Me.WinControlContainer2.WinControl = Me.txtLabel
        '
        'txtLabel
        '
        Me.txtLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLabel.Font = New System.Drawing.Font("Calibri", 16.0!)
        Me.txtLabel.Location = New System.Drawing.Point(0, 0)
        Me.txtLabel.Name = "txtLabel"
        Me.txtLabel.Size = New System.Drawing.Size(216, 34)
        Me.txtLabel.TabIndex = 3
        Me.txtLabel.Text = "abcdef ghijk lmnop qrst uvw"
        Me.txtLabel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'WinControlContainer1
        '
        Me.WinControlContainer1.LocationFloat = New DevExpress.Utils.PointFloat(2.666609!, 80.00002!)
        Me.WinControlContainer1.Name = "WinControlContainer1"
        Me.WinControlContainer1.SizeF = New System.Drawing.SizeF(224.3334!, 64.45834!)
        Me.WinControlContainer1.WinControl = Me.BarCodeControl1
        '
        'BarCodeControl1
        '
        Me.BarCodeControl1.BackColor = System.Drawing.Color.White
        Me.BarCodeControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        Me.BarCodeControl1.Location = New System.Drawing.Point(33, 164)
        Me.BarCodeControl1.Module = 1.5R
        Me.BarCodeControl1.Name = "BarCodeControl1"
        Me.BarCodeControl1.Padding = New System.Windows.Forms.Padding(10, 2, 10, 0)
        Me.BarCodeControl1.Size = New System.Drawing.Size(215, 62)
        Me.BarCodeControl1.Symbology = UPCAGenerator2
        Me.BarCodeControl1.TabIndex = 2
        Me.BarCodeControl1.VerticalAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BarCodeControl1.VerticalTextAlignment = DevExpress.Utils.VertAlignment.Center
        '
        'BottomMargin
        '
        Me.BottomMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.WinControlContainer5})
        Me.BottomMargin.Name = "BottomMargin"
        Me.BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.BottomMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        Me.BottomMargin.Visible = False
        '
        'WinControlContainer5
        '
        Me.WinControlContainer5.LocationFloat = New DevExpress.Utils.PointFloat(54.41659!, 20.04166!)
        Me.WinControlContainer5.Name = "WinControlContainer5"
        Me.WinControlContainer5.SizeF = New System.Drawing.SizeF(139.0!, 49.0!)
        Me.WinControlContainer5.WinControl = Me.txtColorSize
        '
        'txtColorSize
        '
        Me.txtColorSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtColorSize.Font = New System.Drawing.Font("Calibri", 24.0!)
        Me.txtColorSize.Location = New System.Drawing.Point(0, 0)
        Me.txtColorSize.Name = "txtColorSize"
        Me.txtColorSize.Size = New System.Drawing.Size(133, 47)
        Me.txtColorSize.TabIndex = 5
        Me.txtColorSize.Text = "BLACK 09"
        Me.txtColorSize.Visible = False
        '
        'BarcodeXtraReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin})
        Me.Margins = New System.Drawing.Printing.Margins(1, 622, 156, 100)
        Me.ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        Me.Version = "12.2"
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents WinControlContainer1 As DevExpress.XtraReports.UI.WinControlContainer
    Friend WithEvents BarCodeControl1 As DevExpress.XtraEditors.BarCodeControl
    Friend WithEvents WinControlContainer2 As DevExpress.XtraReports.UI.WinControlContainer
    Friend WithEvents txtLabel As System.Windows.Forms.TextBox
    Friend WithEvents WinControlContainer3 As DevExpress.XtraReports.UI.WinControlContainer
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents WinControlContainer4 As DevExpress.XtraReports.UI.WinControlContainer
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents WinControlContainer5 As DevExpress.XtraReports.UI.WinControlContainer
    Friend WithEvents txtColorSize As System.Windows.Forms.TextBox

End Class
