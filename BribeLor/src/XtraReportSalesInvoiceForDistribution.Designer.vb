<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class XtraReportSalesInvoiceForDistribution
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
        Me.lblLicenseNo = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblHeading = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCustomerName = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCustomerCode = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAddress = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblInvoiceID = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblInvoiceDate = New DevExpress.XtraReports.UI.XRLabel()
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.lblCaptionName = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCaptionCompany = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCaptionBatchNo = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCaptionExpiryDate = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCaptionQty = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCaptionBonus = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCaptionPrice = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCaptionGross = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCaptionDiscountPercent = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCaptionDiscount = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCaptionLineTotal = New DevExpress.XtraReports.UI.XRLabel()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.lblName = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCompany = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblBatchNo = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblExpiryDate = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblQty = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblBonus = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblPrice = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblGross = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDiscountPercent = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDiscount = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblLineTotal = New DevExpress.XtraReports.UI.XRLabel()
        Me.ReportFooter = New DevExpress.XtraReports.UI.ReportFooterBand()
        Me.lblSubTotalCaption = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblSubTotal = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblInvoiceDiscountCaption = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblInvoiceDiscount = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblTotalCaption = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblTotal = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblPaidCaption = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblPaid = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblBalanceCaption = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblBalance = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblTerms = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblPreparedBy = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCheckedBy = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblApprovedBy = New DevExpress.XtraReports.UI.XRLabel()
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
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblBusinessTitle, Me.lblAddress1, Me.lblAddress2, Me.lblLicenseNo, Me.lblHeading, Me.lblCustomerName, Me.lblCustomerCode, Me.lblAddress, Me.lblInvoiceID, Me.lblInvoiceDate})
        Me.ReportHeader.HeightF = 178.0!
        Me.ReportHeader.Name = "ReportHeader"
        Me.ReportHeader.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        '
        'lblBusinessTitle
        '
        Me.lblBusinessTitle.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Options.Title")})
        Me.lblBusinessTitle.Font = New System.Drawing.Font("Verdana", 16.0!, System.Drawing.FontStyle.Bold)
        Me.lblBusinessTitle.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.lblBusinessTitle.Name = "lblBusinessTitle"
        Me.lblBusinessTitle.SizeF = New System.Drawing.SizeF(787.0!, 28.0!)
        Me.lblBusinessTitle.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'lblAddress1
        '
        Me.lblAddress1.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Options.Address1")})
        Me.lblAddress1.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 28.0!)
        Me.lblAddress1.Name = "lblAddress1"
        Me.lblAddress1.SizeF = New System.Drawing.SizeF(787.0!, 18.0!)
        Me.lblAddress1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'lblAddress2
        '
        Me.lblAddress2.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Options.Address2")})
        Me.lblAddress2.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 46.0!)
        Me.lblAddress2.Name = "lblAddress2"
        Me.lblAddress2.SizeF = New System.Drawing.SizeF(787.0!, 18.0!)
        Me.lblAddress2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'lblLicenseNo
        '
        Me.lblLicenseNo.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Options.LicenseNo")})
        Me.lblLicenseNo.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 64.0!)
        Me.lblLicenseNo.Name = "lblLicenseNo"
        Me.lblLicenseNo.SizeF = New System.Drawing.SizeF(787.0!, 18.0!)
        Me.lblLicenseNo.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'lblHeading
        '
        Me.lblHeading.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeading.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 88.0!)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.SizeF = New System.Drawing.SizeF(787.0!, 24.0!)
        Me.lblHeading.Text = "SALES INVOICE"
        Me.lblHeading.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'lblCustomerName
        '
        Me.lblCustomerName.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Totals.CustomerName", "Customer: {0}")})
        Me.lblCustomerName.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 118.0!)
        Me.lblCustomerName.Name = "lblCustomerName"
        Me.lblCustomerName.SizeF = New System.Drawing.SizeF(500.0!, 18.0!)
        Me.lblCustomerName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblCustomerCode
        '
        Me.lblCustomerCode.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Totals.CustomerCode", "Customer Code: {0}")})
        Me.lblCustomerCode.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 136.0!)
        Me.lblCustomerCode.Name = "lblCustomerCode"
        Me.lblCustomerCode.SizeF = New System.Drawing.SizeF(500.0!, 18.0!)
        Me.lblCustomerCode.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblAddress
        '
        Me.lblAddress.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Totals.Address", "Address: {0}")})
        Me.lblAddress.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 154.0!)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.SizeF = New System.Drawing.SizeF(500.0!, 18.0!)
        Me.lblAddress.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblInvoiceID
        '
        Me.lblInvoiceID.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Totals.InvoiceID", "Invoice #: {0}")})
        Me.lblInvoiceID.LocationFloat = New DevExpress.Utils.PointFloat(520.0!, 118.0!)
        Me.lblInvoiceID.Name = "lblInvoiceID"
        Me.lblInvoiceID.SizeF = New System.Drawing.SizeF(267.0!, 18.0!)
        Me.lblInvoiceID.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblInvoiceDate
        '
        Me.lblInvoiceDate.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Totals.InvoiceDate", "Date: {0:dd-MMM-yyyy}")})
        Me.lblInvoiceDate.LocationFloat = New DevExpress.Utils.PointFloat(520.0!, 136.0!)
        Me.lblInvoiceDate.Name = "lblInvoiceDate"
        Me.lblInvoiceDate.SizeF = New System.Drawing.SizeF(267.0!, 18.0!)
        Me.lblInvoiceDate.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblCaptionName, Me.lblCaptionCompany, Me.lblCaptionBatchNo, Me.lblCaptionExpiryDate, Me.lblCaptionQty, Me.lblCaptionBonus, Me.lblCaptionPrice, Me.lblCaptionGross, Me.lblCaptionDiscountPercent, Me.lblCaptionDiscount, Me.lblCaptionLineTotal})
        Me.PageHeader.HeightF = 20.0!
        Me.PageHeader.Name = "PageHeader"
        Me.PageHeader.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        '
        'lblCaptionName
        '
        Me.lblCaptionName.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblCaptionName.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold)
        Me.lblCaptionName.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.lblCaptionName.Name = "lblCaptionName"
        Me.lblCaptionName.SizeF = New System.Drawing.SizeF(170.0!, 18.0!)
        Me.lblCaptionName.Text = "Product"
        Me.lblCaptionName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblCaptionCompany
        '
        Me.lblCaptionCompany.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblCaptionCompany.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold)
        Me.lblCaptionCompany.LocationFloat = New DevExpress.Utils.PointFloat(170.0!, 0.0!)
        Me.lblCaptionCompany.Name = "lblCaptionCompany"
        Me.lblCaptionCompany.SizeF = New System.Drawing.SizeF(90.0!, 18.0!)
        Me.lblCaptionCompany.Text = "Company"
        Me.lblCaptionCompany.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblCaptionBatchNo
        '
        Me.lblCaptionBatchNo.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblCaptionBatchNo.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold)
        Me.lblCaptionBatchNo.LocationFloat = New DevExpress.Utils.PointFloat(260.0!, 0.0!)
        Me.lblCaptionBatchNo.Name = "lblCaptionBatchNo"
        Me.lblCaptionBatchNo.SizeF = New System.Drawing.SizeF(60.0!, 18.0!)
        Me.lblCaptionBatchNo.Text = "Batch"
        Me.lblCaptionBatchNo.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblCaptionExpiryDate
        '
        Me.lblCaptionExpiryDate.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblCaptionExpiryDate.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold)
        Me.lblCaptionExpiryDate.LocationFloat = New DevExpress.Utils.PointFloat(320.0!, 0.0!)
        Me.lblCaptionExpiryDate.Name = "lblCaptionExpiryDate"
        Me.lblCaptionExpiryDate.SizeF = New System.Drawing.SizeF(65.0!, 18.0!)
        Me.lblCaptionExpiryDate.Text = "Expiry"
        Me.lblCaptionExpiryDate.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblCaptionQty
        '
        Me.lblCaptionQty.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblCaptionQty.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold)
        Me.lblCaptionQty.LocationFloat = New DevExpress.Utils.PointFloat(385.0!, 0.0!)
        Me.lblCaptionQty.Name = "lblCaptionQty"
        Me.lblCaptionQty.SizeF = New System.Drawing.SizeF(45.0!, 18.0!)
        Me.lblCaptionQty.Text = "Qty"
        Me.lblCaptionQty.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblCaptionBonus
        '
        Me.lblCaptionBonus.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblCaptionBonus.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold)
        Me.lblCaptionBonus.LocationFloat = New DevExpress.Utils.PointFloat(430.0!, 0.0!)
        Me.lblCaptionBonus.Name = "lblCaptionBonus"
        Me.lblCaptionBonus.SizeF = New System.Drawing.SizeF(45.0!, 18.0!)
        Me.lblCaptionBonus.Text = "Bonus"
        Me.lblCaptionBonus.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblCaptionPrice
        '
        Me.lblCaptionPrice.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblCaptionPrice.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold)
        Me.lblCaptionPrice.LocationFloat = New DevExpress.Utils.PointFloat(475.0!, 0.0!)
        Me.lblCaptionPrice.Name = "lblCaptionPrice"
        Me.lblCaptionPrice.SizeF = New System.Drawing.SizeF(65.0!, 18.0!)
        Me.lblCaptionPrice.Text = "Price"
        Me.lblCaptionPrice.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblCaptionGross
        '
        Me.lblCaptionGross.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblCaptionGross.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold)
        Me.lblCaptionGross.LocationFloat = New DevExpress.Utils.PointFloat(540.0!, 0.0!)
        Me.lblCaptionGross.Name = "lblCaptionGross"
        Me.lblCaptionGross.SizeF = New System.Drawing.SizeF(70.0!, 18.0!)
        Me.lblCaptionGross.Text = "Gross"
        Me.lblCaptionGross.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblCaptionDiscountPercent
        '
        Me.lblCaptionDiscountPercent.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblCaptionDiscountPercent.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold)
        Me.lblCaptionDiscountPercent.LocationFloat = New DevExpress.Utils.PointFloat(610.0!, 0.0!)
        Me.lblCaptionDiscountPercent.Name = "lblCaptionDiscountPercent"
        Me.lblCaptionDiscountPercent.SizeF = New System.Drawing.SizeF(45.0!, 18.0!)
        Me.lblCaptionDiscountPercent.Text = "Disc %"
        Me.lblCaptionDiscountPercent.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblCaptionDiscount
        '
        Me.lblCaptionDiscount.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblCaptionDiscount.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold)
        Me.lblCaptionDiscount.LocationFloat = New DevExpress.Utils.PointFloat(655.0!, 0.0!)
        Me.lblCaptionDiscount.Name = "lblCaptionDiscount"
        Me.lblCaptionDiscount.SizeF = New System.Drawing.SizeF(60.0!, 18.0!)
        Me.lblCaptionDiscount.Text = "Disc"
        Me.lblCaptionDiscount.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblCaptionLineTotal
        '
        Me.lblCaptionLineTotal.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblCaptionLineTotal.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold)
        Me.lblCaptionLineTotal.LocationFloat = New DevExpress.Utils.PointFloat(715.0!, 0.0!)
        Me.lblCaptionLineTotal.Name = "lblCaptionLineTotal"
        Me.lblCaptionLineTotal.SizeF = New System.Drawing.SizeF(72.0!, 18.0!)
        Me.lblCaptionLineTotal.Text = "Amount"
        Me.lblCaptionLineTotal.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblName, Me.lblCompany, Me.lblBatchNo, Me.lblExpiryDate, Me.lblQty, Me.lblBonus, Me.lblPrice, Me.lblGross, Me.lblDiscountPercent, Me.lblDiscount, Me.lblLineTotal})
        Me.Detail.HeightF = 20.0!
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        '
        'lblName
        '
        Me.lblName.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Products.Name")})
        Me.lblName.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.lblName.Name = "lblName"
        Me.lblName.SizeF = New System.Drawing.SizeF(170.0!, 18.0!)
        Me.lblName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblCompany
        '
        Me.lblCompany.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Products.Company")})
        Me.lblCompany.LocationFloat = New DevExpress.Utils.PointFloat(170.0!, 0.0!)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.SizeF = New System.Drawing.SizeF(90.0!, 18.0!)
        Me.lblCompany.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblBatchNo
        '
        Me.lblBatchNo.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Products.BatchNo")})
        Me.lblBatchNo.LocationFloat = New DevExpress.Utils.PointFloat(260.0!, 0.0!)
        Me.lblBatchNo.Name = "lblBatchNo"
        Me.lblBatchNo.SizeF = New System.Drawing.SizeF(60.0!, 18.0!)
        Me.lblBatchNo.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblExpiryDate
        '
        Me.lblExpiryDate.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Products.ExpiryDate", "{0:dd-MMM-yy}")})
        Me.lblExpiryDate.LocationFloat = New DevExpress.Utils.PointFloat(320.0!, 0.0!)
        Me.lblExpiryDate.Name = "lblExpiryDate"
        Me.lblExpiryDate.SizeF = New System.Drawing.SizeF(65.0!, 18.0!)
        Me.lblExpiryDate.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblQty
        '
        Me.lblQty.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Products.Qty")})
        Me.lblQty.LocationFloat = New DevExpress.Utils.PointFloat(385.0!, 0.0!)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.SizeF = New System.Drawing.SizeF(45.0!, 18.0!)
        Me.lblQty.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblBonus
        '
        Me.lblBonus.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Products.Bonus")})
        Me.lblBonus.LocationFloat = New DevExpress.Utils.PointFloat(430.0!, 0.0!)
        Me.lblBonus.Name = "lblBonus"
        Me.lblBonus.SizeF = New System.Drawing.SizeF(45.0!, 18.0!)
        Me.lblBonus.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblPrice
        '
        Me.lblPrice.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Products.Price", "{0:n2}")})
        Me.lblPrice.LocationFloat = New DevExpress.Utils.PointFloat(475.0!, 0.0!)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.SizeF = New System.Drawing.SizeF(65.0!, 18.0!)
        Me.lblPrice.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblGross
        '
        Me.lblGross.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Products.Gross", "{0:n2}")})
        Me.lblGross.LocationFloat = New DevExpress.Utils.PointFloat(540.0!, 0.0!)
        Me.lblGross.Name = "lblGross"
        Me.lblGross.SizeF = New System.Drawing.SizeF(70.0!, 18.0!)
        Me.lblGross.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblDiscountPercent
        '
        Me.lblDiscountPercent.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Products.DiscountPercent")})
        Me.lblDiscountPercent.LocationFloat = New DevExpress.Utils.PointFloat(610.0!, 0.0!)
        Me.lblDiscountPercent.Name = "lblDiscountPercent"
        Me.lblDiscountPercent.SizeF = New System.Drawing.SizeF(45.0!, 18.0!)
        Me.lblDiscountPercent.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblDiscount
        '
        Me.lblDiscount.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Products.Discount", "{0:n2}")})
        Me.lblDiscount.LocationFloat = New DevExpress.Utils.PointFloat(655.0!, 0.0!)
        Me.lblDiscount.Name = "lblDiscount"
        Me.lblDiscount.SizeF = New System.Drawing.SizeF(60.0!, 18.0!)
        Me.lblDiscount.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblLineTotal
        '
        Me.lblLineTotal.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Products.LineTotal", "{0:n2}")})
        Me.lblLineTotal.LocationFloat = New DevExpress.Utils.PointFloat(715.0!, 0.0!)
        Me.lblLineTotal.Name = "lblLineTotal"
        Me.lblLineTotal.SizeF = New System.Drawing.SizeF(72.0!, 18.0!)
        Me.lblLineTotal.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'ReportFooter
        '
        Me.ReportFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblSubTotalCaption, Me.lblSubTotal, Me.lblInvoiceDiscountCaption, Me.lblInvoiceDiscount, Me.lblTotalCaption, Me.lblTotal, Me.lblPaidCaption, Me.lblPaid, Me.lblBalanceCaption, Me.lblBalance, Me.lblTerms, Me.lblPreparedBy, Me.lblCheckedBy, Me.lblApprovedBy})
        Me.ReportFooter.HeightF = 176.0!
        Me.ReportFooter.Name = "ReportFooter"
        Me.ReportFooter.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        '
        'lblSubTotalCaption
        '
        Me.lblSubTotalCaption.LocationFloat = New DevExpress.Utils.PointFloat(540.0!, 8.0!)
        Me.lblSubTotalCaption.Name = "lblSubTotalCaption"
        Me.lblSubTotalCaption.SizeF = New System.Drawing.SizeF(110.0!, 18.0!)
        Me.lblSubTotalCaption.Text = "Sub Total"
        Me.lblSubTotalCaption.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblSubTotal
        '
        Me.lblSubTotal.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Totals.SubTotal", "{0:n2}")})
        Me.lblSubTotal.LocationFloat = New DevExpress.Utils.PointFloat(650.0!, 8.0!)
        Me.lblSubTotal.Name = "lblSubTotal"
        Me.lblSubTotal.SizeF = New System.Drawing.SizeF(137.0!, 18.0!)
        Me.lblSubTotal.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblInvoiceDiscountCaption
        '
        Me.lblInvoiceDiscountCaption.LocationFloat = New DevExpress.Utils.PointFloat(540.0!, 26.0!)
        Me.lblInvoiceDiscountCaption.Name = "lblInvoiceDiscountCaption"
        Me.lblInvoiceDiscountCaption.SizeF = New System.Drawing.SizeF(110.0!, 18.0!)
        Me.lblInvoiceDiscountCaption.Text = "Discount"
        Me.lblInvoiceDiscountCaption.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblInvoiceDiscount
        '
        Me.lblInvoiceDiscount.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Totals.Discount", "{0:n2}")})
        Me.lblInvoiceDiscount.LocationFloat = New DevExpress.Utils.PointFloat(650.0!, 26.0!)
        Me.lblInvoiceDiscount.Name = "lblInvoiceDiscount"
        Me.lblInvoiceDiscount.SizeF = New System.Drawing.SizeF(137.0!, 18.0!)
        Me.lblInvoiceDiscount.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblTotalCaption
        '
        Me.lblTotalCaption.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold)
        Me.lblTotalCaption.LocationFloat = New DevExpress.Utils.PointFloat(540.0!, 44.0!)
        Me.lblTotalCaption.Name = "lblTotalCaption"
        Me.lblTotalCaption.SizeF = New System.Drawing.SizeF(110.0!, 18.0!)
        Me.lblTotalCaption.Text = "Total"
        Me.lblTotalCaption.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblTotal
        '
        Me.lblTotal.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Totals.Total", "{0:n2}")})
        Me.lblTotal.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold)
        Me.lblTotal.LocationFloat = New DevExpress.Utils.PointFloat(650.0!, 44.0!)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.SizeF = New System.Drawing.SizeF(137.0!, 18.0!)
        Me.lblTotal.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblPaidCaption
        '
        Me.lblPaidCaption.LocationFloat = New DevExpress.Utils.PointFloat(540.0!, 62.0!)
        Me.lblPaidCaption.Name = "lblPaidCaption"
        Me.lblPaidCaption.SizeF = New System.Drawing.SizeF(110.0!, 18.0!)
        Me.lblPaidCaption.Text = "Paid"
        Me.lblPaidCaption.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblPaid
        '
        Me.lblPaid.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Totals.Paid", "{0:n2}")})
        Me.lblPaid.LocationFloat = New DevExpress.Utils.PointFloat(650.0!, 62.0!)
        Me.lblPaid.Name = "lblPaid"
        Me.lblPaid.SizeF = New System.Drawing.SizeF(137.0!, 18.0!)
        Me.lblPaid.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblBalanceCaption
        '
        Me.lblBalanceCaption.LocationFloat = New DevExpress.Utils.PointFloat(540.0!, 80.0!)
        Me.lblBalanceCaption.Name = "lblBalanceCaption"
        Me.lblBalanceCaption.SizeF = New System.Drawing.SizeF(110.0!, 18.0!)
        Me.lblBalanceCaption.Text = "Balance"
        Me.lblBalanceCaption.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblBalance
        '
        Me.lblBalance.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Totals.Balance", "{0:n2}")})
        Me.lblBalance.LocationFloat = New DevExpress.Utils.PointFloat(650.0!, 80.0!)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.SizeF = New System.Drawing.SizeF(137.0!, 18.0!)
        Me.lblBalance.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblTerms
        '
        Me.lblTerms.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Options.Terms")})
        Me.lblTerms.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 100.0!)
        Me.lblTerms.Name = "lblTerms"
        Me.lblTerms.SizeF = New System.Drawing.SizeF(787.0!, 20.0!)
        Me.lblTerms.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'lblPreparedBy
        '
        Me.lblPreparedBy.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Totals.PreparedBy", "Prepared By: {0}")})
        Me.lblPreparedBy.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 150.0!)
        Me.lblPreparedBy.Name = "lblPreparedBy"
        Me.lblPreparedBy.SizeF = New System.Drawing.SizeF(260.0!, 18.0!)
        Me.lblPreparedBy.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblCheckedBy
        '
        Me.lblCheckedBy.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Totals.CheckedBy", "Checked By: {0}")})
        Me.lblCheckedBy.LocationFloat = New DevExpress.Utils.PointFloat(262.0!, 150.0!)
        Me.lblCheckedBy.Name = "lblCheckedBy"
        Me.lblCheckedBy.SizeF = New System.Drawing.SizeF(260.0!, 18.0!)
        Me.lblCheckedBy.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblApprovedBy
        '
        Me.lblApprovedBy.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Totals.ApprovedBy", "Approved By: {0}")})
        Me.lblApprovedBy.LocationFloat = New DevExpress.Utils.PointFloat(524.0!, 150.0!)
        Me.lblApprovedBy.Name = "lblApprovedBy"
        Me.lblApprovedBy.SizeF = New System.Drawing.SizeF(263.0!, 18.0!)
        Me.lblApprovedBy.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'BottomMargin
        '
        Me.BottomMargin.HeightF = 20.0!
        Me.BottomMargin.Name = "BottomMargin"
        Me.BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        '
        'XtraReportSalesInvoiceForDistribution
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.TopMargin, Me.ReportHeader, Me.PageHeader, Me.Detail, Me.ReportFooter, Me.BottomMargin})
        Me.Font = New System.Drawing.Font("Verdana", 7.0!)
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
    Friend WithEvents lblLicenseNo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblHeading As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCustomerName As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCustomerCode As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAddress As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblInvoiceID As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblInvoiceDate As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents lblCaptionName As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCaptionCompany As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCaptionBatchNo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCaptionExpiryDate As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCaptionQty As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCaptionBonus As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCaptionPrice As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCaptionGross As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCaptionDiscountPercent As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCaptionDiscount As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCaptionLineTotal As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents lblName As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCompany As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblBatchNo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblExpiryDate As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblQty As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblBonus As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblPrice As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblGross As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDiscountPercent As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDiscount As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblLineTotal As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents ReportFooter As DevExpress.XtraReports.UI.ReportFooterBand
    Friend WithEvents lblSubTotalCaption As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblSubTotal As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblInvoiceDiscountCaption As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblInvoiceDiscount As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblTotalCaption As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblTotal As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblPaidCaption As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblPaid As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblBalanceCaption As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblBalance As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblTerms As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblPreparedBy As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCheckedBy As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblApprovedBy As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
End Class
