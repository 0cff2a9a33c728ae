<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class XtraReportDistributionCompanyWise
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
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand()
        Me.lblBusinessTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAddress1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAddress2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblHeading = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCompanyName = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblStartDate = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblEndDate = New DevExpress.XtraReports.UI.XRLabel()
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.lblCaptionProductCode = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCaptionProduct = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCaptionPackQuantity = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCaptionProductGroup = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCaptionQuantity = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCaptionBonus = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCaptionAmount = New DevExpress.XtraReports.UI.XRLabel()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.lblProductCode = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblProduct = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblPackQuantity = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblProductGroup = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblQuantity = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblBonus = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAmount = New DevExpress.XtraReports.UI.XRLabel()
        Me.ReportFooter = New DevExpress.XtraReports.UI.ReportFooterBand()
        Me.lblTotalCaption = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblTotalQuantity = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblTotalBonus = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblTotalAmount = New DevExpress.XtraReports.UI.XRLabel()
        Me.BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'TopMargin
        '
        Me.TopMargin.HeightF = 20.0!
        Me.TopMargin.Name = "TopMargin"
        Me.TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblBusinessTitle, Me.lblAddress1, Me.lblAddress2, Me.lblHeading, Me.lblCompanyName, Me.lblStartDate, Me.lblEndDate})
        Me.ReportHeader.HeightF = 114.0!
        Me.ReportHeader.Name = "ReportHeader"
        Me.ReportHeader.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        '
        'lblBusinessTitle
        '
        Me.lblBusinessTitle.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Master.BusinessTitle")})
        Me.lblBusinessTitle.Font = New System.Drawing.Font("Verdana", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblBusinessTitle.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.lblBusinessTitle.Name = "lblBusinessTitle"
        Me.lblBusinessTitle.SizeF = New System.Drawing.SizeF(787.0!, 28.0!)
        Me.lblBusinessTitle.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'lblAddress1
        '
        Me.lblAddress1.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Master.Address1")})
        Me.lblAddress1.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 28.0!)
        Me.lblAddress1.Name = "lblAddress1"
        Me.lblAddress1.SizeF = New System.Drawing.SizeF(787.0!, 18.0!)
        Me.lblAddress1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'lblAddress2
        '
        Me.lblAddress2.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Master.Address2")})
        Me.lblAddress2.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 46.0!)
        Me.lblAddress2.Name = "lblAddress2"
        Me.lblAddress2.SizeF = New System.Drawing.SizeF(787.0!, 18.0!)
        Me.lblAddress2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'lblHeading
        '
        Me.lblHeading.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeading.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 66.0!)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.SizeF = New System.Drawing.SizeF(787.0!, 22.0!)
        Me.lblHeading.Text = "Company wise Sale Report"
        Me.lblHeading.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'lblCompanyName
        '
        Me.lblCompanyName.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Master.CompanyName", "Company: {0}")})
        Me.lblCompanyName.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 92.0!)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.SizeF = New System.Drawing.SizeF(390.0!, 18.0!)
        Me.lblCompanyName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblStartDate
        '
        Me.lblStartDate.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Master.StartDate", "From: {0:dd-MMM-yyyy}")})
        Me.lblStartDate.LocationFloat = New DevExpress.Utils.PointFloat(397.0!, 92.0!)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.SizeF = New System.Drawing.SizeF(195.0!, 18.0!)
        Me.lblStartDate.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblEndDate
        '
        Me.lblEndDate.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Master.EndDate", "To: {0:dd-MMM-yyyy}")})
        Me.lblEndDate.LocationFloat = New DevExpress.Utils.PointFloat(592.0!, 92.0!)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.SizeF = New System.Drawing.SizeF(195.0!, 18.0!)
        Me.lblEndDate.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblCaptionProductCode, Me.lblCaptionProduct, Me.lblCaptionPackQuantity, Me.lblCaptionProductGroup, Me.lblCaptionQuantity, Me.lblCaptionBonus, Me.lblCaptionAmount})
        Me.PageHeader.HeightF = 20.0!
        Me.PageHeader.Name = "PageHeader"
        Me.PageHeader.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        '
        'lblCaptionProductCode
        '
        Me.lblCaptionProductCode.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblCaptionProductCode.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblCaptionProductCode.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.lblCaptionProductCode.Name = "lblCaptionProductCode"
        Me.lblCaptionProductCode.SizeF = New System.Drawing.SizeF(80.0!, 18.0!)
        Me.lblCaptionProductCode.Text = "Code"
        Me.lblCaptionProductCode.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblCaptionProduct
        '
        Me.lblCaptionProduct.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblCaptionProduct.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblCaptionProduct.LocationFloat = New DevExpress.Utils.PointFloat(80.0!, 0.0!)
        Me.lblCaptionProduct.Name = "lblCaptionProduct"
        Me.lblCaptionProduct.SizeF = New System.Drawing.SizeF(260.0!, 18.0!)
        Me.lblCaptionProduct.Text = "Product"
        Me.lblCaptionProduct.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblCaptionPackQuantity
        '
        Me.lblCaptionPackQuantity.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblCaptionPackQuantity.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblCaptionPackQuantity.LocationFloat = New DevExpress.Utils.PointFloat(340.0!, 0.0!)
        Me.lblCaptionPackQuantity.Name = "lblCaptionPackQuantity"
        Me.lblCaptionPackQuantity.SizeF = New System.Drawing.SizeF(80.0!, 18.0!)
        Me.lblCaptionPackQuantity.Text = "Pack"
        Me.lblCaptionPackQuantity.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblCaptionProductGroup
        '
        Me.lblCaptionProductGroup.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblCaptionProductGroup.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblCaptionProductGroup.LocationFloat = New DevExpress.Utils.PointFloat(420.0!, 0.0!)
        Me.lblCaptionProductGroup.Name = "lblCaptionProductGroup"
        Me.lblCaptionProductGroup.SizeF = New System.Drawing.SizeF(120.0!, 18.0!)
        Me.lblCaptionProductGroup.Text = "Group"
        Me.lblCaptionProductGroup.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblCaptionQuantity
        '
        Me.lblCaptionQuantity.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblCaptionQuantity.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblCaptionQuantity.LocationFloat = New DevExpress.Utils.PointFloat(540.0!, 0.0!)
        Me.lblCaptionQuantity.Name = "lblCaptionQuantity"
        Me.lblCaptionQuantity.SizeF = New System.Drawing.SizeF(80.0!, 18.0!)
        Me.lblCaptionQuantity.Text = "Quantity"
        Me.lblCaptionQuantity.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblCaptionBonus
        '
        Me.lblCaptionBonus.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblCaptionBonus.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblCaptionBonus.LocationFloat = New DevExpress.Utils.PointFloat(620.0!, 0.0!)
        Me.lblCaptionBonus.Name = "lblCaptionBonus"
        Me.lblCaptionBonus.SizeF = New System.Drawing.SizeF(70.0!, 18.0!)
        Me.lblCaptionBonus.Text = "Bonus"
        Me.lblCaptionBonus.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblCaptionAmount
        '
        Me.lblCaptionAmount.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblCaptionAmount.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblCaptionAmount.LocationFloat = New DevExpress.Utils.PointFloat(690.0!, 0.0!)
        Me.lblCaptionAmount.Name = "lblCaptionAmount"
        Me.lblCaptionAmount.SizeF = New System.Drawing.SizeF(97.0!, 18.0!)
        Me.lblCaptionAmount.Text = "Amount"
        Me.lblCaptionAmount.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblProductCode, Me.lblProduct, Me.lblPackQuantity, Me.lblProductGroup, Me.lblQuantity, Me.lblBonus, Me.lblAmount})
        Me.Detail.HeightF = 20.0!
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        '
        'lblProductCode
        '
        Me.lblProductCode.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Detail.ProductCode")})
        Me.lblProductCode.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.lblProductCode.Name = "lblProductCode"
        Me.lblProductCode.SizeF = New System.Drawing.SizeF(80.0!, 18.0!)
        Me.lblProductCode.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblProduct
        '
        Me.lblProduct.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Detail.Product")})
        Me.lblProduct.LocationFloat = New DevExpress.Utils.PointFloat(80.0!, 0.0!)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.SizeF = New System.Drawing.SizeF(260.0!, 18.0!)
        Me.lblProduct.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblPackQuantity
        '
        Me.lblPackQuantity.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Detail.PackQuantity")})
        Me.lblPackQuantity.LocationFloat = New DevExpress.Utils.PointFloat(340.0!, 0.0!)
        Me.lblPackQuantity.Name = "lblPackQuantity"
        Me.lblPackQuantity.SizeF = New System.Drawing.SizeF(80.0!, 18.0!)
        Me.lblPackQuantity.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblProductGroup
        '
        Me.lblProductGroup.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Detail.Product_Group")})
        Me.lblProductGroup.LocationFloat = New DevExpress.Utils.PointFloat(420.0!, 0.0!)
        Me.lblProductGroup.Name = "lblProductGroup"
        Me.lblProductGroup.SizeF = New System.Drawing.SizeF(120.0!, 18.0!)
        Me.lblProductGroup.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblQuantity
        '
        Me.lblQuantity.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Detail.Quantity")})
        Me.lblQuantity.LocationFloat = New DevExpress.Utils.PointFloat(540.0!, 0.0!)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.SizeF = New System.Drawing.SizeF(80.0!, 18.0!)
        Me.lblQuantity.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblBonus
        '
        Me.lblBonus.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Detail.Bonus")})
        Me.lblBonus.LocationFloat = New DevExpress.Utils.PointFloat(620.0!, 0.0!)
        Me.lblBonus.Name = "lblBonus"
        Me.lblBonus.SizeF = New System.Drawing.SizeF(70.0!, 18.0!)
        Me.lblBonus.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblAmount
        '
        Me.lblAmount.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Detail.Amount", "{0:n2}")})
        Me.lblAmount.LocationFloat = New DevExpress.Utils.PointFloat(690.0!, 0.0!)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.SizeF = New System.Drawing.SizeF(97.0!, 18.0!)
        Me.lblAmount.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'ReportFooter
        '
        Me.ReportFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblTotalCaption, Me.lblTotalQuantity, Me.lblTotalBonus, Me.lblTotalAmount})
        Me.ReportFooter.HeightF = 30.0!
        Me.ReportFooter.Name = "ReportFooter"
        Me.ReportFooter.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        '
        'lblTotalCaption
        '
        Me.lblTotalCaption.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblTotalCaption.LocationFloat = New DevExpress.Utils.PointFloat(420.0!, 4.0!)
        Me.lblTotalCaption.Name = "lblTotalCaption"
        Me.lblTotalCaption.SizeF = New System.Drawing.SizeF(120.0!, 18.0!)
        Me.lblTotalCaption.Text = "Total"
        Me.lblTotalCaption.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblTotalQuantity
        '
        Me.lblTotalQuantity.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Detail.Quantity")})
        Me.lblTotalQuantity.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblTotalQuantity.LocationFloat = New DevExpress.Utils.PointFloat(540.0!, 4.0!)
        Me.lblTotalQuantity.Name = "lblTotalQuantity"
        Me.lblTotalQuantity.SizeF = New System.Drawing.SizeF(80.0!, 18.0!)
        Me.lblTotalQuantity.Summary.FormatString = "{0:n2}"
        Me.lblTotalQuantity.Summary.Func = DevExpress.XtraReports.UI.SummaryFunc.Sum
        Me.lblTotalQuantity.Summary.Running = DevExpress.XtraReports.UI.SummaryRunning.Report
        Me.lblTotalQuantity.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblTotalBonus
        '
        Me.lblTotalBonus.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Detail.Bonus")})
        Me.lblTotalBonus.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblTotalBonus.LocationFloat = New DevExpress.Utils.PointFloat(620.0!, 4.0!)
        Me.lblTotalBonus.Name = "lblTotalBonus"
        Me.lblTotalBonus.SizeF = New System.Drawing.SizeF(70.0!, 18.0!)
        Me.lblTotalBonus.Summary.FormatString = "{0:n2}"
        Me.lblTotalBonus.Summary.Func = DevExpress.XtraReports.UI.SummaryFunc.Sum
        Me.lblTotalBonus.Summary.Running = DevExpress.XtraReports.UI.SummaryRunning.Report
        Me.lblTotalBonus.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblTotalAmount
        '
        Me.lblTotalAmount.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Detail.Amount")})
        Me.lblTotalAmount.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblTotalAmount.LocationFloat = New DevExpress.Utils.PointFloat(690.0!, 4.0!)
        Me.lblTotalAmount.Name = "lblTotalAmount"
        Me.lblTotalAmount.SizeF = New System.Drawing.SizeF(97.0!, 18.0!)
        Me.lblTotalAmount.Summary.FormatString = "{0:n2}"
        Me.lblTotalAmount.Summary.Func = DevExpress.XtraReports.UI.SummaryFunc.Sum
        Me.lblTotalAmount.Summary.Running = DevExpress.XtraReports.UI.SummaryRunning.Report
        Me.lblTotalAmount.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'BottomMargin
        '
        Me.BottomMargin.HeightF = 20.0!
        Me.BottomMargin.Name = "BottomMargin"
        Me.BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        '
        'XtraReportDistributionCompanyWise
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.TopMargin, Me.ReportHeader, Me.PageHeader, Me.Detail, Me.ReportFooter, Me.BottomMargin})
        Me.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.Margins = New System.Drawing.Printing.Margins(20, 20, 20, 20)
        Me.PageHeight = 1169
        Me.PageWidth = 827
        Me.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        Me.Version = "12.2"
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Friend WithEvents lblBusinessTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAddress1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAddress2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblHeading As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCompanyName As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblStartDate As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblEndDate As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents lblCaptionProductCode As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCaptionProduct As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCaptionPackQuantity As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCaptionProductGroup As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCaptionQuantity As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCaptionBonus As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCaptionAmount As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents lblProductCode As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblProduct As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblPackQuantity As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblProductGroup As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblQuantity As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblBonus As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAmount As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents ReportFooter As DevExpress.XtraReports.UI.ReportFooterBand
    Friend WithEvents lblTotalCaption As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblTotalQuantity As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblTotalBonus As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblTotalAmount As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
End Class
