<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class XtraReportVoucher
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
        Me.lblVoucherType = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblVoucherID = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblVoucherDate = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblPaymentMethod = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblBankName = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblBankAccountNo = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblChequeNo = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblChequeDate = New DevExpress.XtraReports.UI.XRLabel()
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.lblCaptionAccountCode = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCaptionAccountName = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCaptionMemo = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCaptionDebit = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCaptionCredit = New DevExpress.XtraReports.UI.XRLabel()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.lblAccountCode = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAccountName = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblMemo = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDebit = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCredit = New DevExpress.XtraReports.UI.XRLabel()
        Me.ReportFooter = New DevExpress.XtraReports.UI.ReportFooterBand()
        Me.lblTotalCaption = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblTotalDebit = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblTotalCredit = New DevExpress.XtraReports.UI.XRLabel()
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
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblBusinessTitle, Me.lblVoucherType, Me.lblVoucherID, Me.lblVoucherDate, Me.lblPaymentMethod, Me.lblBankName, Me.lblBankAccountNo, Me.lblChequeNo, Me.lblChequeDate})
        Me.ReportHeader.HeightF = 142.0!
        Me.ReportHeader.Name = "ReportHeader"
        Me.ReportHeader.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        '
        'lblBusinessTitle
        '
        Me.lblBusinessTitle.Font = New System.Drawing.Font("Verdana", 16.0!, System.Drawing.FontStyle.Bold)
        Me.lblBusinessTitle.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.lblBusinessTitle.Name = "lblBusinessTitle"
        Me.lblBusinessTitle.SizeF = New System.Drawing.SizeF(787.0!, 28.0!)
        Me.lblBusinessTitle.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'lblVoucherType
        '
        Me.lblVoucherType.Font = New System.Drawing.Font("Verdana", 13.0!, System.Drawing.FontStyle.Bold)
        Me.lblVoucherType.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 30.0!)
        Me.lblVoucherType.Name = "lblVoucherType"
        Me.lblVoucherType.SizeF = New System.Drawing.SizeF(787.0!, 26.0!)
        Me.lblVoucherType.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'lblVoucherID
        '
        Me.lblVoucherID.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Main.VoucherID", "Voucher #: {0}")})
        Me.lblVoucherID.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 64.0!)
        Me.lblVoucherID.Name = "lblVoucherID"
        Me.lblVoucherID.SizeF = New System.Drawing.SizeF(390.0!, 18.0!)
        Me.lblVoucherID.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblVoucherDate
        '
        Me.lblVoucherDate.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Main.VoucherDate", "Date: {0:dd-MMM-yyyy}")})
        Me.lblVoucherDate.LocationFloat = New DevExpress.Utils.PointFloat(397.0!, 64.0!)
        Me.lblVoucherDate.Name = "lblVoucherDate"
        Me.lblVoucherDate.SizeF = New System.Drawing.SizeF(390.0!, 18.0!)
        Me.lblVoucherDate.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblPaymentMethod
        '
        Me.lblPaymentMethod.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Main.PaymentMethod", "Payment Method: {0}")})
        Me.lblPaymentMethod.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 82.0!)
        Me.lblPaymentMethod.Name = "lblPaymentMethod"
        Me.lblPaymentMethod.SizeF = New System.Drawing.SizeF(390.0!, 18.0!)
        Me.lblPaymentMethod.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblBankName
        '
        Me.lblBankName.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Main.BankName", "Bank: {0}")})
        Me.lblBankName.LocationFloat = New DevExpress.Utils.PointFloat(397.0!, 82.0!)
        Me.lblBankName.Name = "lblBankName"
        Me.lblBankName.SizeF = New System.Drawing.SizeF(390.0!, 18.0!)
        Me.lblBankName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblBankAccountNo
        '
        Me.lblBankAccountNo.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Main.BankAccountNo", "Account #: {0}")})
        Me.lblBankAccountNo.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 100.0!)
        Me.lblBankAccountNo.Name = "lblBankAccountNo"
        Me.lblBankAccountNo.SizeF = New System.Drawing.SizeF(390.0!, 18.0!)
        Me.lblBankAccountNo.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblChequeNo
        '
        Me.lblChequeNo.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Main.ChequeNo", "Cheque #: {0}")})
        Me.lblChequeNo.LocationFloat = New DevExpress.Utils.PointFloat(397.0!, 100.0!)
        Me.lblChequeNo.Name = "lblChequeNo"
        Me.lblChequeNo.SizeF = New System.Drawing.SizeF(390.0!, 18.0!)
        Me.lblChequeNo.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblChequeDate
        '
        Me.lblChequeDate.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Main.ChequeDate", "Cheque Date: {0:dd-MMM-yyyy}")})
        Me.lblChequeDate.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 118.0!)
        Me.lblChequeDate.Name = "lblChequeDate"
        Me.lblChequeDate.SizeF = New System.Drawing.SizeF(390.0!, 18.0!)
        Me.lblChequeDate.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblCaptionAccountCode, Me.lblCaptionAccountName, Me.lblCaptionMemo, Me.lblCaptionDebit, Me.lblCaptionCredit})
        Me.PageHeader.HeightF = 20.0!
        Me.PageHeader.Name = "PageHeader"
        Me.PageHeader.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        '
        'lblCaptionAccountCode
        '
        Me.lblCaptionAccountCode.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblCaptionAccountCode.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblCaptionAccountCode.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.lblCaptionAccountCode.Name = "lblCaptionAccountCode"
        Me.lblCaptionAccountCode.SizeF = New System.Drawing.SizeF(110.0!, 18.0!)
        Me.lblCaptionAccountCode.Text = "Account Code"
        Me.lblCaptionAccountCode.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblCaptionAccountName
        '
        Me.lblCaptionAccountName.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblCaptionAccountName.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblCaptionAccountName.LocationFloat = New DevExpress.Utils.PointFloat(110.0!, 0.0!)
        Me.lblCaptionAccountName.Name = "lblCaptionAccountName"
        Me.lblCaptionAccountName.SizeF = New System.Drawing.SizeF(230.0!, 18.0!)
        Me.lblCaptionAccountName.Text = "Account Name"
        Me.lblCaptionAccountName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblCaptionMemo
        '
        Me.lblCaptionMemo.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblCaptionMemo.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblCaptionMemo.LocationFloat = New DevExpress.Utils.PointFloat(340.0!, 0.0!)
        Me.lblCaptionMemo.Name = "lblCaptionMemo"
        Me.lblCaptionMemo.SizeF = New System.Drawing.SizeF(227.0!, 18.0!)
        Me.lblCaptionMemo.Text = "Memo"
        Me.lblCaptionMemo.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblCaptionDebit
        '
        Me.lblCaptionDebit.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblCaptionDebit.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblCaptionDebit.LocationFloat = New DevExpress.Utils.PointFloat(567.0!, 0.0!)
        Me.lblCaptionDebit.Name = "lblCaptionDebit"
        Me.lblCaptionDebit.SizeF = New System.Drawing.SizeF(110.0!, 18.0!)
        Me.lblCaptionDebit.Text = "Debit"
        Me.lblCaptionDebit.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblCaptionCredit
        '
        Me.lblCaptionCredit.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.lblCaptionCredit.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblCaptionCredit.LocationFloat = New DevExpress.Utils.PointFloat(677.0!, 0.0!)
        Me.lblCaptionCredit.Name = "lblCaptionCredit"
        Me.lblCaptionCredit.SizeF = New System.Drawing.SizeF(110.0!, 18.0!)
        Me.lblCaptionCredit.Text = "Credit"
        Me.lblCaptionCredit.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblAccountCode, Me.lblAccountName, Me.lblMemo, Me.lblDebit, Me.lblCredit})
        Me.Detail.HeightF = 20.0!
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        '
        'lblAccountCode
        '
        Me.lblAccountCode.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Accounts.AccountCode")})
        Me.lblAccountCode.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.lblAccountCode.Name = "lblAccountCode"
        Me.lblAccountCode.SizeF = New System.Drawing.SizeF(110.0!, 18.0!)
        Me.lblAccountCode.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblAccountName
        '
        Me.lblAccountName.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Accounts.AccountName")})
        Me.lblAccountName.LocationFloat = New DevExpress.Utils.PointFloat(110.0!, 0.0!)
        Me.lblAccountName.Name = "lblAccountName"
        Me.lblAccountName.SizeF = New System.Drawing.SizeF(230.0!, 18.0!)
        Me.lblAccountName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblMemo
        '
        Me.lblMemo.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Accounts.Memo")})
        Me.lblMemo.LocationFloat = New DevExpress.Utils.PointFloat(340.0!, 0.0!)
        Me.lblMemo.Name = "lblMemo"
        Me.lblMemo.SizeF = New System.Drawing.SizeF(227.0!, 18.0!)
        Me.lblMemo.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblDebit
        '
        Me.lblDebit.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Accounts.Debit", "{0:n2}")})
        Me.lblDebit.LocationFloat = New DevExpress.Utils.PointFloat(567.0!, 0.0!)
        Me.lblDebit.Name = "lblDebit"
        Me.lblDebit.SizeF = New System.Drawing.SizeF(110.0!, 18.0!)
        Me.lblDebit.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblCredit
        '
        Me.lblCredit.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Accounts.Credit", "{0:n2}")})
        Me.lblCredit.LocationFloat = New DevExpress.Utils.PointFloat(677.0!, 0.0!)
        Me.lblCredit.Name = "lblCredit"
        Me.lblCredit.SizeF = New System.Drawing.SizeF(110.0!, 18.0!)
        Me.lblCredit.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'ReportFooter
        '
        Me.ReportFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblTotalCaption, Me.lblTotalDebit, Me.lblTotalCredit, Me.lblPreparedBy, Me.lblCheckedBy, Me.lblApprovedBy})
        Me.ReportFooter.HeightF = 84.0!
        Me.ReportFooter.Name = "ReportFooter"
        Me.ReportFooter.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        '
        'lblTotalCaption
        '
        Me.lblTotalCaption.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblTotalCaption.LocationFloat = New DevExpress.Utils.PointFloat(340.0!, 4.0!)
        Me.lblTotalCaption.Name = "lblTotalCaption"
        Me.lblTotalCaption.SizeF = New System.Drawing.SizeF(227.0!, 18.0!)
        Me.lblTotalCaption.Text = "Total"
        Me.lblTotalCaption.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblTotalDebit
        '
        Me.lblTotalDebit.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Accounts.Debit")})
        Me.lblTotalDebit.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblTotalDebit.LocationFloat = New DevExpress.Utils.PointFloat(567.0!, 4.0!)
        Me.lblTotalDebit.Name = "lblTotalDebit"
        Me.lblTotalDebit.SizeF = New System.Drawing.SizeF(110.0!, 18.0!)
        Me.lblTotalDebit.Summary.FormatString = "{0:n2}"
        Me.lblTotalDebit.Summary.Func = DevExpress.XtraReports.UI.SummaryFunc.Sum
        Me.lblTotalDebit.Summary.Running = DevExpress.XtraReports.UI.SummaryRunning.Report
        Me.lblTotalDebit.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblTotalCredit
        '
        Me.lblTotalCredit.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Accounts.Credit")})
        Me.lblTotalCredit.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblTotalCredit.LocationFloat = New DevExpress.Utils.PointFloat(677.0!, 4.0!)
        Me.lblTotalCredit.Name = "lblTotalCredit"
        Me.lblTotalCredit.SizeF = New System.Drawing.SizeF(110.0!, 18.0!)
        Me.lblTotalCredit.Summary.FormatString = "{0:n2}"
        Me.lblTotalCredit.Summary.Func = DevExpress.XtraReports.UI.SummaryFunc.Sum
        Me.lblTotalCredit.Summary.Running = DevExpress.XtraReports.UI.SummaryRunning.Report
        Me.lblTotalCredit.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lblPreparedBy
        '
        Me.lblPreparedBy.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Main.PreparedBy", "Prepared By: {0}")})
        Me.lblPreparedBy.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 60.0!)
        Me.lblPreparedBy.Name = "lblPreparedBy"
        Me.lblPreparedBy.SizeF = New System.Drawing.SizeF(260.0!, 18.0!)
        Me.lblPreparedBy.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblCheckedBy
        '
        Me.lblCheckedBy.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Main.CheckedBy", "Checked By: {0}")})
        Me.lblCheckedBy.LocationFloat = New DevExpress.Utils.PointFloat(262.0!, 60.0!)
        Me.lblCheckedBy.Name = "lblCheckedBy"
        Me.lblCheckedBy.SizeF = New System.Drawing.SizeF(260.0!, 18.0!)
        Me.lblCheckedBy.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblApprovedBy
        '
        Me.lblApprovedBy.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Main.ApprovedBy", "Approved By: {0}")})
        Me.lblApprovedBy.LocationFloat = New DevExpress.Utils.PointFloat(524.0!, 60.0!)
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
        'XtraReportVoucher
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
    Friend WithEvents lblVoucherType As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblVoucherID As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblVoucherDate As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblPaymentMethod As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblBankName As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblBankAccountNo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblChequeNo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblChequeDate As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents lblCaptionAccountCode As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCaptionAccountName As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCaptionMemo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCaptionDebit As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCaptionCredit As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents lblAccountCode As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAccountName As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblMemo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDebit As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCredit As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents ReportFooter As DevExpress.XtraReports.UI.ReportFooterBand
    Friend WithEvents lblTotalCaption As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblTotalDebit As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblTotalCredit As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblPreparedBy As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCheckedBy As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblApprovedBy As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
End Class
