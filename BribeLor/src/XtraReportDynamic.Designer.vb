<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class XtraReportDynamic
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Visual Report Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Visual Report Designer
    'It can be modified using the Visual Report Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand
        Me.BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand
        Me.ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand
        Me.XrPanelCriteria = New DevExpress.XtraReports.UI.XRPanel
        Me.XrLabelCriteria = New DevExpress.XtraReports.UI.XRLabel
        Me.XrSubreport1 = New DevExpress.XtraReports.UI.XRSubreport
        Me.ReportFooter = New DevExpress.XtraReports.UI.ReportFooterBand
        Me.lblDevelopedBy = New DevExpress.XtraReports.UI.XRLabel
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.HeightF = 25.0!
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'TopMargin
        '
        Me.TopMargin.HeightF = 18.0!
        Me.TopMargin.Name = "TopMargin"
        Me.TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.TopMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'BottomMargin
        '
        Me.BottomMargin.HeightF = 11.20834!
        Me.BottomMargin.Name = "BottomMargin"
        Me.BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.BottomMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'PageHeader
        '
        Me.PageHeader.HeightF = 25.0!
        Me.PageHeader.Name = "PageHeader"
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrSubreport1, Me.XrPanelCriteria})
        Me.ReportHeader.HeightF = 131.25!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'XrPanelCriteria
        '
        Me.XrPanelCriteria.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrPanelCriteria.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabelCriteria})
        Me.XrPanelCriteria.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 89.99999!)
        Me.XrPanelCriteria.Name = "XrPanelCriteria"
        Me.XrPanelCriteria.SizeF = New System.Drawing.SizeF(792.9998!, 41.25001!)
        Me.XrPanelCriteria.StylePriority.UseBorders = False
        '
        'XrLabelCriteria
        '
        Me.XrLabelCriteria.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabelCriteria.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabelCriteria.ForeColor = System.Drawing.Color.Gray
        Me.XrLabelCriteria.LocationFloat = New DevExpress.Utils.PointFloat(9.999998!, 10.00001!)
        Me.XrLabelCriteria.Name = "XrLabelCriteria"
        Me.XrLabelCriteria.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabelCriteria.SizeF = New System.Drawing.SizeF(772.9998!, 23.0!)
        Me.XrLabelCriteria.StylePriority.UseBorders = False
        Me.XrLabelCriteria.StylePriority.UseFont = False
        Me.XrLabelCriteria.StylePriority.UseForeColor = False
        Me.XrLabelCriteria.StylePriority.UseTextAlignment = False
        Me.XrLabelCriteria.Text = "XrLabelCriteria"
        Me.XrLabelCriteria.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrSubreport1
        '
        Me.XrSubreport1.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrSubreport1.Name = "XrSubreport1"
        Me.XrSubreport1.ReportSource = New BribeLor.XtraReportHeader
        Me.XrSubreport1.SizeF = New System.Drawing.SizeF(792.9999!, 90.0!)
        '
        'ReportFooter
        '
        Me.ReportFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblDevelopedBy})
        Me.ReportFooter.HeightF = 43.75!
        Me.ReportFooter.Name = "ReportFooter"
        '
        'lblDevelopedBy
        '
        Me.lblDevelopedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.lblDevelopedBy.LocationFloat = New DevExpress.Utils.PointFloat(250.0!, 0.0!)
        Me.lblDevelopedBy.Multiline = True
        Me.lblDevelopedBy.Name = "lblDevelopedBy"
        Me.lblDevelopedBy.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDevelopedBy.SizeF = New System.Drawing.SizeF(298.9583!, 39.66666!)
        Me.lblDevelopedBy.StylePriority.UseFont = False
        Me.lblDevelopedBy.StylePriority.UseTextAlignment = False
        Me.lblDevelopedBy.Text = "Retaila Software Developed by www.softvendor.example" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Contact Number: 0000-0000000"
        Me.lblDevelopedBy.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XtraReportDynamic
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin, Me.PageHeader, Me.ReportHeader, Me.ReportFooter})
        Me.Margins = New System.Drawing.Printing.Margins(0, 29, 18, 11)
        Me.PageHeight = 1169
        Me.PageWidth = 827
        Me.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        Me.Version = "12.2"
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Friend WithEvents XrSubreport1 As DevExpress.XtraReports.UI.XRSubreport
    Friend WithEvents XrPanelCriteria As DevExpress.XtraReports.UI.XRPanel
    Friend WithEvents XrLabelCriteria As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents ReportFooter As DevExpress.XtraReports.UI.ReportFooterBand
    Friend WithEvents lblDevelopedBy As DevExpress.XtraReports.UI.XRLabel

End Class
