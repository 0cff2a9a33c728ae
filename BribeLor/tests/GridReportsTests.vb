Imports DevExpress.XtraGrid.Views.Grid

' The grid reports of the ribbon (DevexGridReport2) and the financial statements
' (XtraUserControlDevexGrid), opened from the main window on a fresh database holding customers,
' a purchase, sales, a receipt and expenses made through the program's cmd builders and journal
' helpers.
<Collection("Database")>
Public Class GridReportsTests
    Implements IDisposable

    Public Sub New()
        UseFreshDatabase()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMain()
    End Sub

    ' One journal line, posted as the sale and receipt screens post theirs.
    Private Shared Sub Post(ByVal db As DBConn, ByVal journal As Long, ByVal entryDate As Date, ByVal source As Sources, ByVal sourceID As Long, ByVal account As String, ByVal type As AccountTypes, ByVal debit As Double, ByVal credit As Double)
        ' The balance is read before and after the posting, so the journal line carries the
        ' account's balance on both sides of this entry. Reading both after DebitOrCreditAccount
        ' would record the same figure twice. The narration joins the source name, " # " and the
        ' source ID.
        Dim opening As Double = GetAccountClosingBalance(account, g_SelectedCompanyCode, db)
        DebitOrCreditAccount(account, type, g_SelectedCompanyCode, debit, credit, db)
        InsertJournalEntry(journal, CStandardDate(entryDate), GetSourceName(source), sourceID, account, -1, -1, -1, -1, -1, -1, -1, GetSourceName(source) & " # " & sourceID, debit, credit, opening, GetAccountClosingBalance(account, g_SelectedCompanyCode, db), g_SelectedCompanyCode, db, "")
    End Sub

    Private Shared Sub AddCustomer(ByVal code As String, ByVal name As String, ByVal balance As Double, ByVal withLedger As Boolean)
        ' The balance argument is stored on the customer row. Without a ledger account,
        ' ReceivableAccountCode keeps whatever the insert gave it.
        Execute(cmd.GetCommand_Customers_Insert(code, name, "", "", "", "", "", "", "", "", "", "", "", balance, 1, Now, g_SelectedCompanyCode, "", Nothing))
        If withLedger Then
            Dim account As String = New CustomersManager().AddCustomerLedgerAccount(name)
            ExecuteNonQuery("Update Customers Set ReceivableAccountCode='" & account & "' Where Code='" & code & "'")
        End If
    End Sub

    ' A sale of lines {amount, investment}; the journal takes the customer's debit, the discount,
    ' and per line the income, inventory and cost of goods sold.
    Private Shared Sub AddSale(ByVal saleID As Long, ByVal saleDate As Date, ByVal customer As String, ByVal discount As Double, ByVal ParamArray lines As Double()())
        ' The sale total is the sum of each line's first value: lines {500, 300} and {200, 150}
        ' give 700, and a discount of 20 leaves 680.
        Dim subTotal As Double = lines.Sum(Function(l) l(0))
        Dim customerAccount As String = GetCustomerReceivableAccount(customer, True)
        ' One journal ID is taken before any posting, so every line of the sale shares one
        ' voucher.
        Dim journal As Long = GetNewTransactionJournalID(g_SelectedCompanyCode)
        Dim db As New DBConn
        db.Open()
        Try
            db.ExecuteNonQuery(cmd.GetCommand_Sales_Insert(saleID, subTotal, 0, discount, subTotal - discount, 0, saleDate, customer, g_SelectedCompanyCode, "tester", 0), True)
            ' The stored balance rises by the net total; for customer 2, 75 + 100 gives the 175
            ' that the balance report expects.
            db.ExecuteNonQuery("Update Customers Set Balance = Balance + " & (subTotal - discount) & " Where Code='" & customer & "'")
            ' The customer is debited the full subtotal. When there is a discount, the customer is
            ' credited it back and the discounts account is debited, so sale 1's receivable nets
            ' to 680.
            Post(db, journal, saleDate, Sources.Sale_Invoice, saleID, customerAccount, AccountTypes.Debitor, subTotal, 0)
            If discount > 0 Then
                Post(db, journal, saleDate, Sources.Sale_Invoice, saleID, customerAccount, AccountTypes.Debitor, 0, discount)
                Post(db, journal, saleDate, Sources.Sale_Invoice, saleID, GetDefaultDiscountsGivenAccount(), AccountTypes.Debitor, discount, 0)
            End If
            ' Each line gets detail number i + 1 and a profit of amount less investment, then
            ' three postings. Together with the customer postings they balance: sale 1 debits 700
            ' + 20 + 450 = 1170 and credits 20 + 450 + 700 = 1170.
            For i As Integer = 0 To lines.Length - 1
                Dim amount As Double = lines(i)(0), investment As Double = lines(i)(1)
                db.ExecuteNonQuery(cmd.GetCommand_NewSalesDetail_Insert(saleID, i + 1, "1", "Loose", amount, 1, 0, amount, investment, amount - investment, "", g_SelectedCompanyCode, 0), True)
                Post(db, journal, saleDate, Sources.Sale_Invoice, saleID, GetDefaultInventoryAccount(), AccountTypes.Debitor, 0, investment)
                Post(db, journal, saleDate, Sources.Sale_Invoice, saleID, GetDefaultSalesAccount(), AccountTypes.Creditor, 0, amount)
                Post(db, journal, saleDate, Sources.Sale_Invoice, saleID, GetDefaultCOGSAccount(), AccountTypes.Debitor, investment, 0)
            Next
        Finally
            db.Close()
        End Try
    End Sub

    Private Shared Sub AddReceipt(ByVal rvid As Long, ByVal customer As String, ByVal amount As Double)
        Dim journal As Long = GetNewTransactionJournalID(g_SelectedCompanyCode)
        Dim db As New DBConn
        db.Open()
        Try
            ' The receipt is dated Now, so it falls after every sample sale. Petty cash is debited
            ' and the customer's receivable credited by the same amount, and the stored balance
            ' drops by it.
            db.ExecuteNonQuery(cmd.GetCommand_Recovery_Insert(customer, rvid, Now, amount, 0, "", -1, GetDefaultPettyCashAccount(), GetCustomerReceivableAccount(customer, True), "", g_SelectedCompanyCode, GetSourceName(Sources.Customer_Receipt_Voucher), "tester", "Customer"), True)
            db.ExecuteNonQuery("Update Customers Set Balance = Balance - " & amount & " Where Code='" & customer & "'")
            Post(db, journal, Now, Sources.Customer_Receipt_Voucher, rvid, GetDefaultPettyCashAccount(), AccountTypes.Debitor, amount, 0)
            Post(db, journal, Now, Sources.Customer_Receipt_Voucher, rvid, GetCustomerReceivableAccount(customer, True), AccountTypes.Debitor, 0, amount)
        Finally
            db.Close()
        End Try
    End Sub

    ' A purchase bill on credit: the supplier is credited, the inventory debited.
    Private Shared Sub AddPurchase(ByVal poid As Long, ByVal billDate As Date, ByVal amount As Double)
        Dim journal As Long = GetNewTransactionJournalID(g_SelectedCompanyCode)
        Dim db As New DBConn
        db.Open()
        Try
            ' Payables are credited and inventory debited by the same amount, so the purchase
            ' balances on its own.
            db.ExecuteNonQuery(cmd.GetCommand_PurchaseBill_Insert(poid, billDate, 1, "", amount, 0, 0, amount, 0, g_SelectedCompanyCode, "tester"), True)
            Post(db, journal, billDate, Sources.Purchase_Bill, poid, GetDefaultSupplierPayablesAccount(), AccountTypes.Creditor, 0, amount)
            Post(db, journal, billDate, Sources.Purchase_Bill, poid, GetDefaultInventoryAccount(), AccountTypes.Debitor, amount, 0)
        Finally
            db.Close()
        End Try
    End Sub

    ' Ali has a ledger account, Bano only the stored balance. Stock of 1000 bought on credit, two
    ' January sales and one in February 2024, a daily expense in January and a monthly one for
    ' February.
    Private Shared Sub SampleBooks()
        ' Across the sample, sales total 1200, their cost 760 and the discount 20. Customer 1's
        ' receivable ends at 700 - 20 + 400 = 1080, and inventory at 1000 - 760 = 240.
        AddCustomer("1", "Ali", 0, True)
        AddCustomer("2", "Bano", 75, False)
        AddPurchase(1, #1/2/2024#, 1000)
        AddSale(1, #1/15/2024 10:00:00 AM#, "1", 20, {500, 300}, {200, 150})
        AddSale(2, #1/20/2024 11:00:00 AM#, "2", 0, {100, 60})
        AddSale(3, #2/10/2024 9:30:00 AM#, "1", 0, {400, 250})
        ExecuteCommand(cmd.GetCommand_DailyExpenses_Insert(#1/20/2024#, "Tea", 50, 1, "tester"))
        ExecuteCommand(cmd.GetCommand_MonthlyExpenses_Insert(2, 2024, #2/28/2024#, "Rent", 300, 1, "tester"))
    End Sub

    Private Shared Function Values(ByVal row As DataRow, ByVal ParamArray columns As String()) As String
        ' Text columns are taken as they are, and every other value goes through Double. A decimal
        ' 700.00 therefore prints as 700, so the expected strings need no trailing zeros.
        Return String.Join(" ", columns.Select(Function(c) If(TypeOf row(c) Is String, CStr(row(c)), CDbl(row(c)).ToString())))
    End Function

    Private Shared Function Rows(ByVal view As GridView) As List(Of DataRow)
        ' Reads the data rows behind row handles 0 to RowCount - 1, so the list follows the grid's
        ' own row order rather than the table's.
        Return Enumerable.Range(0, view.RowCount).Select(Function(i) view.GetDataRow(i)).ToList()
    End Function

    Private Shared Function IsSummed(ByVal view As GridView, ByVal column As String) As Boolean
        ' True when any summary item on the column is a Sum; a Count or Average summary on the
        ' column does not qualify.
        Return view.Columns(column).Summary.Any(Function(s) s.SummaryType = DevExpress.Data.SummaryItemType.Sum)
    End Function

    <Fact>
    Public Sub SalesMasterReportListsEachSaleWithItsProfitSummed()
        SampleBooks()
        Dim report = OpenFromRibbon(Of DevexGridReport2)("Reports", "Sales Master")
        Assert.Equal("Sales Master Report", report.Text)
        Dim view = report.XtraUserControlDevexGrid1.GridView
        Dim sales = Rows(view)
        Assert.Equal({"1", "2", "3"}, sales.Select(Function(r) r("SaleID").ToString()))
        ' Sale 1: lines of 500 and 200 costing 300 and 150, less a discount of 20.
        Assert.Equal("Ali 700 20 680 450 230", Values(sales(0), "Customer", "SubTotal", "Discount", "TotalAmount", "Investment", "Profit"))
        For Each column In {"SubTotal", "Discount", "TotalAmount", "Investment", "Profit"}
            Assert.True(IsSummed(view, column), column)
        Next
        ' Profits are 680 - 450 = 230, 100 - 60 = 40 and 400 - 250 = 150, with the discount taken
        ' out of sale 1's profit.
        Assert.Equal(230 + 40 + 150, sales.Sum(Function(r) CDbl(r("Profit"))))
    End Sub

    <Fact>
    Public Sub MonthlyRevenueReportGroupsSalesByMonthName()
        SampleBooks()
        Dim report = OpenFromRibbon(Of DevexGridReport2)("Reports", "Monthly Revenue")
        ' ToDictionary throws on a repeated month name, so this also checks that each month
        ' appears only once.
        Dim months = Rows(report.XtraUserControlDevexGrid1.GridView).ToDictionary(Function(r) CStr(r("DateName")))
        ' The keys are sorted alphabetically here, so the assertion does not depend on the
        ' report's row order.
        Assert.Equal({"February-2024", "January-2024"}, months.Keys.OrderBy(Function(k) k))
        ' January: sales 1 and 2 and a daily expense of 50; February: sale 3 and a monthly 300.
        Assert.Equal("800 20 780 510 50 220 730", Values(months("January-2024"), "SubTotal", "Discount", "TotalAmount", "Investment", "Expense", "NetProfit", "NetCash"))
        ' Second month: 400 with cost 250 and a 300 expense gives 400 - 250 - 300 = -150 net
        ' profit and 400 - 300 = 100 net cash.
        Assert.Equal("400 0 400 250 300 -150 100", Values(months("February-2024"), "SubTotal", "Discount", "TotalAmount", "Investment", "Expense", "NetProfit", "NetCash"))
    End Sub

    <Fact>
    Public Sub CustomerBalanceReportTakesTheLedgerOrTheStoredBalance()
        SampleBooks()
        Dim view = OpenFromRibbon(Of DevexGridReport2)("Reports", "Customer Balances").XtraUserControlDevexGrid1.GridView
        Dim customers = Rows(view).ToDictionary(Function(r) CStr(r("Customer")))
        ' Ali's ledger account took 700 - 20 + 400; Bano has no ledger account, so her stored
        ' balance of 75 + 100 counts.
        Assert.Equal(1080, CDbl(customers("Ali")("ClosingBalance")))
        ' The linked ledger account is shown by a name ending in a space and the customer's name.
        Assert.EndsWith(" Ali", CStr(customers("Ali")("LedgerAccount")))
        Assert.Equal(175, CDbl(customers("Bano")("ClosingBalance")))
        ' With no ledger account the column is DBNull, and the stored balance is used instead.
        Assert.Equal(DBNull.Value, customers("Bano")("LedgerAccount"))
        Assert.True(IsSummed(view, "ClosingBalance"))
    End Sub

    <Fact>
    Public Sub ViewTransactionsSumsTheDebitsAndCredits()
        ' Two transfer rows of 500 on opposite sides and one receipt credit of 120 go in directly,
        ' without postings, and the report lists all three.
        Execute(cmd.GetCommand_Transactions_Insert(1, Now, "PettyCash", "Cash Transfer", 1, "", 500, 0),
                cmd.GetCommand_Transactions_Insert(2, Now, "BankCash", "Cash Transfer", 1, "", 0, 500),
                cmd.GetCommand_Transactions_Insert(3, Now, "PettyCash", "Invoice Receipt", 7, "", 0, 120))
        Dim view = OpenFromRibbon(Of DevexGridReport2)("Reports", "View Transactions").XtraUserControlDevexGrid1.GridView
        Assert.Equal(3, view.RowCount)
        Assert.True(IsSummed(view, "DebitAmount"))
        Assert.True(IsSummed(view, "CreditAmount"))
    End Sub

    <Fact>
    Public Sub ExportWritesTheReportRowsToTheChosenFile()
        SampleBooks()
        Dim grid = OpenFromRibbon(Of DevexGridReport2)("Reports", "Sales Master").XtraUserControlDevexGrid1
        ' A GUID in N format gives a file name that no other run shares.
        Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xls")
        SaveAs(grid.Button1, file)
        ' The file is read and deleted before any assertion, so a failing check leaves nothing
        ' behind in the temp folder.
        Dim lines = IO.File.ReadAllLines(file)
        IO.File.Delete(file)
        ' The column headers are expected on the second line, separated by tabs.
        Assert.StartsWith("SaleID" & vbTab & "SaleDate" & vbTab & "Customer", lines(1))
        ' Exactly three lines carry the company column's value between tabs, one line per sale.
        Assert.Equal(3, lines.Count(Function(l) l.Contains(vbTab & "Default Company" & vbTab)))
    End Sub

    <Fact>
    Public Sub TrialBalanceDebitsEqualCreditsAfterASale()
        SampleBooks()
        ' A sale dated Now to customer 1: one line of 300 costing 120, with a discount of 10.
        AddSale(4, Now, "1", 10, {300, 120})
        Dim accounts = Rows(OpenFromRibbon(Of TrialBalance)("Accounting", "Trial Balance").XtraUserControlDevexGrid1.GridView)
        ' Only this month's sale is activity; the 2024 sales are in the beginning balances.
        Assert.Equal(430, accounts.Sum(Function(r) CDbl(r("TotalDebits"))))
        Assert.Equal(430, accounts.Sum(Function(r) CDbl(r("TotalCredits"))))
        Dim ali = accounts.Single(Function(r) CStr(r("Account")).EndsWith(" Ali"))
        ' Customer 1 starts at 1080 and takes a 300 debit and a 10 credit, so net activity is 290
        ' and the ending balance 1370.
        Assert.Equal("1080 300 10 290 1370", Values(ali, "BeginningBalance", "TotalDebits", "TotalCredits", "NetActivity", "EndingBalance"))
    End Sub

    <Fact>
    Public Sub PrintPreviewShowsTheTitleCriteriaAndRows()
        SampleBooks()
        Dim grid = OpenFromRibbon(Of TrialBalance)("Accounting", "Trial Balance").XtraUserControlDevexGrid1
        Dim page As String = ""
        ' The print button is clicked and dialogs are answered OK. The text of the preview's only
        ' TextBox is kept as the page.
        CloseDialogs(Sub() grid.btnPrintReport.PerformClick(), DialogResult.OK, Sub(preview) page = preview.Controls.OfType(Of TextBox)().Single().Text)
        Assert.Contains("Trial Balance", page)
        ' The From Date criterion is the first day of the current month, printed through
        ' CStandardDatePrinting.
        Assert.Contains("From Date: " & CStandardDatePrinting(New Date(Now.Year, Now.Month, 1)), page)
        ' Account code and name are separated by three spaces, and 001-005-001 is the code the
        ' first customer's ledger account received.
        Assert.Contains("001-005-001   Ali", page)
    End Sub

    <Fact>
    Public Sub LedgerShowsTheRunningBalanceOfAnAccountAsDrOrCr()
        SampleBooks()
        Dim grid = OpenFromRibbon(Of Ledger)("Accounting", "General Ledger").XtraUserControlDevexGrid1
        Dim refreshed As Integer = 0
        ' The handler counts raises of CustomEventRefreshButtonClicked, so the test can check that
        ' Button2 raised it exactly once.
        AddHandler grid.CustomEventRefreshButtonClicked, Sub() refreshed += 1
        ' A receipt of 1200 from Ali, made after the ledger opened, shows on Refresh.
        AddReceipt(1, "1", 1200)
        grid.Button2.PerformClick()
        Assert.Equal(1, refreshed)
        Dim ali = Rows(grid.GridView).Where(Function(r) CStr(r("Account")).EndsWith(" Ali")).ToList()
        ' Customer 1's running balance: the 700 debit gives Dr 700 and the 20 discount credit Dr
        ' 680. Sale 3's 400 brings it to Dr 1080, and the 1200 receipt gives 1080 - 1200 = -120,
        ' shown as Cr 120 with two decimals.
        Assert.Equal({"Dr 700.00", "Dr 680.00", "Dr 1080.00", "Cr 120.00"}, ali.Select(Function(r) CStr(r("ClosingBalance"))))
        Assert.Equal({"700.00", "0.00", "400.00", "0.00"}, ali.Select(Function(r) r("Debit").ToString()))
        Assert.True(IsSummed(grid.GridView, "Debit"))
    End Sub

    <Fact>
    Public Sub LedgerPrintsTheVoucherOfTheChosenLineWithNoPaymentMethod()
        SampleBooks()
        Dim ledger = OpenFromRibbon(Of Ledger)("Accounting", "General Ledger")
        Dim view = ledger.XtraUserControlDevexGrid1.GridView
        ' Focuses the first grid row of customer 1's account before printing, so the voucher
        ' belongs to that line.
        view.FocusedRowHandle = Rows(view).FindIndex(Function(r) CStr(r("Account")).EndsWith(" Ali"))
        Click(ledger.btnPrintVoucher)
        Dim page = DevExpress.XtraReports.UI.XtraReport.LastPageText
        Assert.Contains("Journal Voucher", page)
        Assert.Contains("Ali", page)
    End Sub

    <Fact>
    Public Sub AccountLedgerStatementTakesOnlyTheSelectedCompanysBooks()
        SampleBooks()
        ' A second company, with its own copy of the chart, buys stock on the same account code.
        SetupNewCompany("2")
        ' Company 2 is selected only for its purchase, then company 1 again before the statement
        ' opens, so the report runs for company 1.
        g_SelectedCompanyCode = "2"
        AddPurchase(2, #1/3/2024#, 5000)
        g_SelectedCompanyCode = "1"
        Dim form = OpenFromRibbon(Of AccountStatement)("Accounting", "Account Ledger Statement")
        Pick(form.lkpAccount, GetDefaultInventoryAccount())
        ' The period covers the second month only, so earlier movements land in the beginning
        ' balance.
        form.dtpFrom.EditValue = #2/1/2024#
        form.dtpTo.EditValue = #2/29/2024#
        Click(form.XtraUserControlDevexGrid1.Button2)
        ' Inventory of 1000 less the 450 and 60 sold in January, then 250 sold in February.
        Assert.Equal(490, CDbl(form.txtBeginningBalance.Text))
        Assert.Equal(250, CDbl(form.txtTotalCredits.Text))
        Assert.Equal(240, CDbl(form.txtEndingBalance.Text))
    End Sub

    <Fact>
    Public Sub BalanceSheetGroupsByAccountTypeAndBalances()
        SampleBooks()
        Dim form = OpenFromRibbon(Of BalanceSheet)("Accounting", "Balance Sheet")
        Dim type = form.XtraUserControlDevexGrid1.GridView.Columns("AccountType")
        Assert.Equal(0, type.GroupIndex)
        Assert.True(type.Visible)
        ' Receivables 100 + 1080 and inventory 1000 - 760 against the supplier's 1000 and the net
        ' income 1200 - 760 - 20.
        Assert.Equal(1420.ToString("N2"), form.txtTotalAssets.Text)
        Assert.Equal(1420.ToString("N2"), form.txtTotalLiabPlusEquity.Text)
    End Sub
End Class
