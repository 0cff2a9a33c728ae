' Ribbon and timer handlers for the main MDI form open the program's other screens, build reports,
' restore the database and raise stock and expiry alerts. Most handlers hand a form to
' AddFormToTabbedView. Some pass a form referenced by its type name, which in Visual Basic is the
' default instance, so every click hands over the same object. Report handlers create a new
' DevexGridReport2, compose a SQL string and set Query, SummaryColumnsCommaList and Title before
' the form is added, so the grid has them when it first loads. The restore routine runs its SQL
' through a DBConn on the master database, and two timers repeat a license check and the low-stock
' and expiry checks.
Imports DevExpress.XtraBars
Imports BribeLor.Utility
Imports DevExpress.XtraPrinting

Partial Public Class MDIMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Restores the BribeLor database from a .bak file the user picks, overwriting the current
    ''' contents. Any failure after the file is chosen is shown in a message box, and the success
    ''' toast is skipped.
    ''' </summary>
    Private Sub RestoreSQLServerDatabase()

        ' The filter limits the picker to .bak files. A Cancel result leaves before any connection
        ' is created, so nothing needs closing on that path.
        Dim dlgOpen As New OpenFileDialog
        dlgOpen.Filter = "Backup Files (*.bak)|*.bak"

        If dlgOpen.ShowDialog = DialogResult.Cancel Then : Exit Sub : End If

        Dim sFile As String = dlgOpen.FileName
        ' Visual Basic compares Nothing as equal to "", so both halves catch an empty result.
        ' Either way the user gets a toast and no connection is opened.
        If sFile Is Nothing Or sFile = "" Then
            ShowMessageToast(Me, "Please specify a file name", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)

            Exit Sub
        End If

        ' Connect to master rather than BribeLor, because the target database cannot be restored
        ' while this connection is using it.
        Dim oConn As New DBConn(GetConnectionStringForDatabase("master"))
        Dim sError As String = ""

        Try
            ' Open sits inside the Try so a connection failure reaches the message box below, and
            ' the Finally still closes the connection.
            oConn.Open()
            ' CREATE DATABASE throws when BribeLor already exists, and that error is ignored. This
            ' gives the ALTER DATABASE below a target on a server that has never held BribeLor,
            ' and it is harmless otherwise.
            Try

                oConn.ExecuteNonQuery("Create Database BribeLor")
            Catch ex As Exception

            End Try

            ' Use Master first so this session holds no connection to BribeLor. SINGLE_USER WITH
            ' ROLLBACK IMMEDIATE rolls back and disconnects every other session, because RESTORE
            ' needs sole access. REPLACE overwrites the existing database. FILE = 1 takes the
            ' first backup set in the file, and STATS = 10 reports progress every 10 percent.
            ' Single quotes in the path are doubled, so a path such as C:\O'Neil\x.bak stays
            ' inside the N'...' literal.
            oConn.ExecuteNonQuery("Use Master" & vbNewLine & _
                                  "ALTER DATABASE [BribeLor] SET SINGLE_USER WITH ROLLBACK IMMEDIATE " & vbNewLine & _
                                  "RESTORE DATABASE [BribeLor] FROM  DISK = N'" & sFile.Replace("'", "''") & "' WITH  FILE = 1,  NOUNLOAD,  REPLACE,  STATS = 10")

            ' Reached only when the combined USE/ALTER/RESTORE batch returns without raising, so
            ' the toast never follows a failed restore.
            ShowMessageToast(Me, "Database Restored Successfully.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)

        Catch ex As Exception
            ' A failed restore would leave BribeLor in single-user mode, so it is opened to every
            ' connection again.
            Try
                ' If the failure came before ALTER DATABASE ran, such as a failed Open, this reset
                ' fails too. That error is swallowed so the message box shows the original cause.
                oConn.ExecuteNonQuery("ALTER DATABASE [BribeLor] SET MULTI_USER")
            Catch exReset As Exception

            End Try
            MsgBox(ex.Message)
        Finally
            ' Runs on success and on failure, so the master connection is released either way.
            oConn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' A new SalesRegister is created on every click. bReturnsRegister is set before
    ''' AddFormToTabbedView, so the form already has the flag when it is shown.
    ''' </summary>
    Private Sub BarButtonItem30_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemSalesHistory.ItemClick

        Dim item As New SalesRegister
        item.bReturnsRegister = False
        AddFormToTabbedView(item, item.Text, False, False)
    End Sub

    Private Sub BarButtonItem31_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem31.ItemClick

        If BusinessType = BusinessTypes.GeneralRetail Then
            AddFormToTabbedView(PurchaseReturn, PurchaseReturn.Text, False, False)
        Else
            AddFormToTabbedView(PurchaseReturn, PurchaseReturn.Text, False, False)
        End If

    End Sub

    Private Sub BarButtonItem32_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem32.ItemClick

        ' PurchaseRegister is used by its type name, so it is the default form instance and
        ' repeated clicks pass the same object, unlike the reports below that are built with New.
        AddFormToTabbedView(PurchaseRegister, PurchaseRegister.Text, False, False)

    End Sub

    Private Sub BarButtonItem35_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem35.ItemClick

        AddFormToTabbedView(FindItem, FindItem.Text, False, False)

    End Sub

    Private Sub BarButtonItem36_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemPrintLabels.ItemClick

        AddFormToTabbedView(PrintBarcodes, PrintBarcodes.Text, False, False)

    End Sub

    Private Sub BarButtonItem37_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem37.ItemClick

        AddFormToTabbedView(ExpenseManager, ExpenseManager.Text, False, False)

    End Sub

    Private Sub BarButtonItem33_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem33.ItemClick

        AddFormToTabbedView(Recovery, Recovery.Text, False, False)

    End Sub

    Private Sub BarButtonItem48_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem48.ItemClick

        AddFormToTabbedView(SaleReturn, SaleReturn.Text, False, False)

    End Sub

    Private Sub BarButtonItem34_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem34.ItemClick

        AddFormToTabbedView(Payments, Payments.Text, False, False)

    End Sub

    Private Sub BarButtonItem43_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem43.ItemClick

        Dim item As New DevexGridReport2

        Dim sQuery As String = ""

        ' Stock clamps CurrentStockLoose at zero, so CurrentStockLoose -3 with
        ' MinimumStockLevelPack 5 gives Stock 0, which is below 5, and the product is listed. A
        ' minimum of -1 keeps a product out of the report. The inner join to the distinct codes in
        ' PurchaseBillDetail keeps only products bought at least once, and DISTINCT stops a
        ' product with many purchase lines from repeating. Only active products are included.
        sQuery = "Select Code as [Product Code], Name as [Product Name], Company, Stock AS [Current Stock] from (select *, Case When CurrentStockLoose <= 0 then 0 else CurrentStockLoose end as Stock from ProductsManager ) P Inner Join (Select distinct ProductCode From PurchaseBillDetail) PB on PB.ProductCode=P.Code Where IsActive=1 And Stock < MinimumStockLevelPack and MinimumStockLevelPack <> -1"

        ' Sorting uses the raw CurrentStockLoose rather than the clamped Stock, so products with
        ' negative stock come ahead of those at zero.
        sQuery = sQuery & " Order By CurrentStockLoose asc "
        item.Query = sQuery
        item.SummaryColumnsCommaList = ""
        item.Title = "Low Stock Report"

        AddFormToTabbedView(item, item.Title, False, False)

    End Sub

    Private Sub BarButtonItem44_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem44.ItemClick

        Dim item As New ExpiryReport

        AddFormToTabbedView(item, item.Title, False, False)

    End Sub

    Private Sub BarButtonItem45_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem45.ItemClick

        Dim item As New DevexGridReport2

        ' No IsActive filter is applied, so inactive products are listed too. The aliases drop the
        ' Loose suffix, and the summary list below must use those alias names (CurrentStock, not
        ' CurrentStockLoose) to match grid columns.
        item.Query = "Select Code, Name, Company, Category, PackQuantity, CurrentStockLoose as CurrentStock, CurrentValue, LastPurchasePriceLoose as LastPurchasePrice, LastSalePriceLoose as LastSalePrice, IsActive, Expires, Barcode, Unit, CompanyCode  from ProductsManager Order By Code "
        item.SummaryColumnsCommaList = "CurrentStock, CurrentValue"
        item.Title = "Inventory Report"

        AddFormToTabbedView(item, item.Title, False, False)
    End Sub

    Private Sub BarButtonItem38_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem38.ItemClick

        Dim item As New DevexGridReport2

        Dim sQuery As String = ""
        ' The outer select replaces a missing expense with 0 before subtracting it. For a day with
        ' TotalAmount 1000, Profit 200 and expenses 50, NetProfit is 150 and NetCash 950. The text
        ' day key is cast back to datetime so the grid gets a date column. No ORDER BY is given.
        sQuery = sQuery & "Select Cast(DateName as datetime) as [Date], SubTotal, Discount, TotalAmount, Investment, case when Expense is null then 0 else Expense end as [Daily Expense], Profit-(case when Expense is null then 0 else Expense end) as NetProfit, TotalAmount-(case when Expense is null then 0 else Expense end) as NetCash From"
        sQuery = sQuery & "("
        ' Style 120 formats SaleDate as yyyy-mm-dd hh:mi:ss, and the first 10 characters leave the
        ' calendar day. Every sale on the same day therefore shares one DateName group whatever
        ' its time.
        sQuery = sQuery & "Select substring(convert(nvarchar, SaleDate, 120),1, 10) as DateName, SUM(SubTotal) SubTotal, SUM(Discount) As Discount, SUM(TotalAmount) As TotalAmount, SUM(Investment) AS Investment, SUM(Profit) AS Profit From ("
        ' Joining SalesDetail repeats the header row once per line, so Max takes each header
        ' amount once while Investment and Profit are summed over lines. For a sale with line
        ' profits 30 and 20 and a header discount of 5, Profit is 45 and SubTotal is not doubled.
        sQuery = sQuery & "Select NS.SaleID, SaleDate, Max(NS.SubTotal) As SubTotal, Max(NS.Discount) As Discount, Max(NS.TotalAmount) As TotalAmount, SUM(NSD.Investment) AS Investment, SUM(NSD.Profit)-Max(NS.Discount) AS Profit "
        sQuery = sQuery & "From [Sales] NS Inner Join [SalesDetail] NSD ON NS.SaleID=NSD.SaleID "
        sQuery = sQuery & "Group By NS.SaleID, SaleDate"
        sQuery = sQuery & ") T Group By substring(convert(nvarchar, SaleDate, 120),1, 10)"
        ' Revenue is the left side of the join, so days with expenses but no sales do not appear.
        ' Days with sales but no expense rows get a null Expense, which the outer CASE turns into
        ' 0.
        sQuery = sQuery & ") Revenue Left Join "
        sQuery = sQuery & "("
        sQuery = sQuery & "Select ExpenseDate, SUM(Amount) as Expense from DailyExpenses "
        sQuery = sQuery & "Group By ExpenseDate"
        sQuery = sQuery & ") Expense on Expense.ExpenseDate=Revenue.DateName"

        item.Query = sQuery
        ' Each name must match a column alias exactly, which is why Daily Expense carries its
        ' space here to match [Daily Expense] above.
        item.SummaryColumnsCommaList = "SubTotal, Discount, TotalAmount, Investment, Daily Expense, NetProfit, NetCash"
        item.Title = "Daily Revenue Report"

        AddFormToTabbedView(item, item.Title, False, False)

    End Sub

    Private Sub BarButtonItem39_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem39.ItemClick

        Dim item As New DevexGridReport2

        Dim sQuery As String = ""
        ' Expense adds daily and monthly expenses, each treated as 0 when its join finds nothing.
        ' With Profit 1000, daily expenses 50 and monthly expenses 300, Expense is 350 and
        ' NetProfit is 650.
        sQuery = sQuery & "Select DateName, SubTotal, Discount, TotalAmount, Investment, (case when Expense.expense is null then 0 else Expense.expense end) + (case when MonthlyExpense.Expense is null then 0 else Monthlyexpense.Expense end) Expense, Profit-((case when Expense.expense is null then 0 else Expense.expense end) + (case when MonthlyExpense.Expense is null then 0 else Monthlyexpense.Expense end)) as NetProfit, TotalAmount-((case when Expense.expense is null then 0 else Expense.expense end) + (case when MonthlyExpense.Expense is null then 0 else Monthlyexpense.Expense end)) as NetCash From "
        sQuery = sQuery & "("
        ' Month and Year are carried out of this subquery only as join keys for the two expense
        ' tables. DateName is the month name, a hyphen and the year, for display.
        sQuery = sQuery & "Select datepart(month,SaleDate) Month, datename(year,SaleDate) Year, datename(month,SaleDate)+'-'+datename(year,SaleDate) as DateName, SUM(SubTotal) SubTotal, SUM(Discount) As Discount, SUM(TotalAmount) As TotalAmount, SUM(Investment) AS Investment, SUM(Profit) AS Profit From ("
        sQuery = sQuery & "Select NS.SaleID, SaleDate, Max(NS.SubTotal) As SubTotal, Max(NS.Discount) As Discount, Max(NS.TotalAmount) As TotalAmount, SUM(NSD.Investment) AS Investment, SUM(NSD.Profit)-Max(NS.Discount) AS Profit "
        sQuery = sQuery & "From [Sales] NS Inner Join [SalesDetail] NSD ON NS.SaleID=NSD.SaleID "
        sQuery = sQuery & "Group By NS.SaleID, SaleDate "
        sQuery = sQuery & ") T Group By datename(year,SaleDate), datepart(month,SaleDate), datename(month,SaleDate)+'-'+datename(year,SaleDate) "
        sQuery = sQuery & ") Revenue Left Join "
        sQuery = sQuery & "("
        sQuery = sQuery & "Select datepart(month,ExpenseDate) Month, datename(year,ExpenseDate) Year, SUM(Amount) as Expense from DailyExpenses "
        sQuery = sQuery & "Group By datepart(month,ExpenseDate), datename(year,ExpenseDate)"
        ' Daily expenses are rolled up by the same month number and year text as sales, so both
        ' sides compare like with like. Months with expenses but no sales are dropped because
        ' Revenue is on the left.
        sQuery = sQuery & ") Expense on Expense.Month=Revenue.Month and Expense.Year=Revenue.Year Left Join "
        sQuery = sQuery & "("
        sQuery = sQuery & "Select Month, [Year], SUM(Amount) as Expense "
        sQuery = sQuery & "from MonthlyExpenses "
        sQuery = sQuery & "Group By Month, [Year]"
        ' MonthlyExpenses is summed per Month and Year before the join, so several entries for one
        ' month add up rather than multiplying revenue rows.
        sQuery = sQuery & ") MonthlyExpense ON MonthlyExpense.Month=Revenue.Month and MonthlyExpense.Year=Revenue.Year"

        item.Query = sQuery
        item.SummaryColumnsCommaList = "SubTotal, Discount, TotalAmount, Investment, Expense, NetProfit, NetCash"
        item.Title = "Monthly Revenue Report"

        AddFormToTabbedView(item, item.Title, False, False)

    End Sub

    Private Sub BarButtonItem40_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem40.ItemClick

        Dim item As New DevexGridReport2

        Dim sQuery As String = ""

        ' Built the same way as the monthly report, grouped by year only. Expense combines
        ' DailyExpenses and MonthlyExpenses totals for the year.
        sQuery = sQuery & "Select Revenue.Year, SubTotal, Discount, TotalAmount, Investment, (case when Expense.expense is null then 0 else Expense.expense end) + (case when MonthlyExpense.Expense is null then 0 else Monthlyexpense.Expense end) Expense, Profit-((case when Expense.expense is null then 0 else Expense.expense end) + (case when MonthlyExpense.Expense is null then 0 else Monthlyexpense.Expense end)) as NetProfit, TotalAmount-((case when Expense.expense is null then 0 else Expense.expense end) + (case when MonthlyExpense.Expense is null then 0 else Monthlyexpense.Expense end)) as NetCash From "
        sQuery = sQuery & "("
        sQuery = sQuery & "Select datename(year,SaleDate) Year, SUM(SubTotal) SubTotal, SUM(Discount) As Discount, SUM(TotalAmount) As TotalAmount, SUM(Investment) AS Investment, SUM(Profit) AS Profit From ("
        sQuery = sQuery & "Select NS.SaleID, SaleDate, Max(NS.SubTotal) As SubTotal, Max(NS.Discount) As Discount, Max(NS.TotalAmount) As TotalAmount, SUM(NSD.Investment) AS Investment, SUM(NSD.Profit)-Max(NS.Discount) AS Profit "
        sQuery = sQuery & "From [Sales] NS Inner Join [SalesDetail] NSD ON NS.SaleID=NSD.SaleID "
        sQuery = sQuery & "Group By NS.SaleID, SaleDate "
        sQuery = sQuery & ") T Group By datename(year,SaleDate) "
        sQuery = sQuery & ") Revenue Left Join "
        sQuery = sQuery & "("
        sQuery = sQuery & "Select datename(year,ExpenseDate) Year, SUM(Amount) as Expense from DailyExpenses "
        sQuery = sQuery & "Group By datename(year,ExpenseDate)"
        sQuery = sQuery & ") Expense on Expense.Year=Revenue.Year Left Join "
        sQuery = sQuery & "("
        sQuery = sQuery & "Select [Year], SUM(Amount) as Expense "
        sQuery = sQuery & "from MonthlyExpenses "
        sQuery = sQuery & "Group By [Year]"
        ' Revenue.Year comes from datename and is text, so ordering is textual. For four-digit
        ' years this matches numeric order.
        sQuery = sQuery & ") MonthlyExpense ON MonthlyExpense.Year=Revenue.Year Order By Revenue.Year "

        item.Query = sQuery
        item.Title = "Yearly Revenue Report"
        item.SummaryColumnsCommaList = "SubTotal, Discount, TotalAmount, Investment, Expense, NetProfit, NetCash"

        AddFormToTabbedView(item, item.Title, False, False)
    End Sub

    Private Sub BarButtonItem46_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem46.ItemClick

        Dim item As New DevexGridReport2

        ' SQL Server lets ORDER BY use the select-list alias, so Date here sorts by ExpenseDate.
        item.Query = "Select ExpenseDate as Date, Expense, Amount, UserName from DailyExpenses Order By Date "
        item.Title = "Daily Expense Report"
        item.SummaryColumnsCommaList = "Amount"

        AddFormToTabbedView(item, item.Title, False, False)
    End Sub

    Private Sub BarButtonItem47_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem47.ItemClick

        Dim item As New DevexGridReport2

        Dim sQuery As String = ""
        ' DateName needs a date, so the month number is placed into a date string. Month 3 becomes
        ' '2000-3-01' and yields March, and the year part has no effect on the month name.
        sQuery = sQuery & "Select DateName(month, '2000-' + cast([Month] as nvarchar)+'-01') As [Month], [Year], Expense, Amount, UserName "
        sQuery = sQuery & "from MonthlyExpenses "
        sQuery = sQuery & " Order By [Month], [Year]"

        item.Query = sQuery
        item.SummaryColumnsCommaList = "Amount"
        item.Title = "Monthly Expense Report"

        AddFormToTabbedView(item, item.Title, False, False)

    End Sub
    Private Sub BarButtonItem41_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem41.ItemClick

        Dim item As New DevexGridReport2

        Dim sQuery As String

        ' With no matching account, COA.Name is null, so LedgerAccount is null and the closing
        ' balance falls back to C.Balance. With a match it is OpeningBalance plus ClosingBalance,
        ' so 100 and 40 give 140.
        sQuery = "select C.Name as Customer, ReceivableAccountCode + ' ' + COA.Name as LedgerAccount, OpeningBalance, Case when coalesce(COA.Name, '') = '' then C.Balance else OpeningBalance+ClosingBalance end as ClosingBalance  from Customers C Left Join ChartOfAccounts COA ON C.ReceivableAccountCode=COA.AccountCode"

        item.Query = sQuery
        item.Title = "Customer Balance Report"
        item.SummaryColumnsCommaList = "ClosingBalance"

        AddFormToTabbedView(item, item.Title, False, False)
    End Sub

    Private Sub BarButtonItem42_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem42.ItemClick

        Dim item As New DevexGridReport2

        Dim sQuery As String

        ' Same shape as the customer report, except the fallback negates S.Balance, so a Balance
        ' of 250 shows as -250.
        sQuery = "select S.Name as Supplier, PayableAccountCode + ' ' + COA.Name as LedgerAccount, OpeningBalance,  Case when coalesce(COA.Name, '') = '' then -1*S.Balance else OpeningBalance+ClosingBalance end as ClosingBalance   from Suppliers S Left Join ChartOfAccounts COA ON S.PayableAccountCode=COA.AccountCode"

        item.Query = sQuery
        item.Title = "Supplier Balance Report"
        item.SummaryColumnsCommaList = "ClosingBalance"

        AddFormToTabbedView(item, item.Title, False, False)
    End Sub

    Private Sub TimerLicensing_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerLicensing.Tick
        ' VerifyLicense runs again on every tick of TimerLicensing.
        VerifyLicense()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' The low-stock and expiry checks are independent, so one tick can raise both alerts. Each
        ' MsgBox is modal, so its report opens only after the user dismisses it. Every tick with a
        ' positive count raises the alert again.
        If CheckForLowStock() > 0 Then
            MsgBox("Low Stock Alert!!!", MsgBoxStyle.Information, "Low Stock Alert!!!")
            ' The default LowStockReport instance becomes an MDI child of this form, and TopMost
            ' plus Activate bring it in front. The cursor is then reset to the default.
            LowStockReport.MdiParent = Me
            LowStockReport.TopMost = True
            LowStockReport.Show()
            LowStockReport.Activate()
            Me.Cursor = Cursors.Default
        End If
        If CheckForExpiry() > 0 Then
            MsgBox("Expiry Items Alert!!!", MsgBoxStyle.Information, "Expiry Items Alert!!!")
            ' Same sequence for the default ExpiryReport instance. This is a different object from
            ' the ExpiryReport created with New by BarButtonItem44.
            ExpiryReport.MdiParent = Me
            ExpiryReport.TopMost = True
            ExpiryReport.Show()
            ExpiryReport.Activate()
            Me.Cursor = Cursors.Default
        End If

    End Sub

    Private Sub BarButtonItem49_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem49.ItemClick

        AddFormToTabbedView(HelpTutorial, HelpTutorial.Text, False, False)

    End Sub
    Private Sub BarButtonItem28_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem28.ItemClick
        ' The About box receives the fingerprint from Licensing.Library.GetFingerPrintForThisPC
        ' alongside the title built from g_ApplicationTitle.
        ShowTrialMessageForm("All rights reserved!", "About " & g_ApplicationTitle & "", Licensing.Library.GetFingerPrintForThisPC())
    End Sub

    Private Sub BarButtonItem29_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem29.ItemClick
        AddFormToTabbedView(EmployeeManager, EmployeeManager.Text, False, False)
    End Sub


    Private Sub BarButtonItem36_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem36.ItemClick
        AddFormToTabbedView(ViewAccounts, ViewAccounts.Text, False, False)

    End Sub

    Private Sub BarButtonItem50_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem50.ItemClick
        AddFormToTabbedView(TransferCash, TransferCash.Text, False, False)
    End Sub

    Private Sub BarButtonItem51_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem51.ItemClick

        Dim item As New DevexGridReport2

        Dim sQuery As String = ""

        ' Only PettyCash and BankCash rows are listed, and rows where both debit and credit are
        ' zero are left out, so the DebitAmount and CreditAmount totals cover only movements.
        sQuery = sQuery & "Select * From Transactions Where Account in ('PettyCash', 'BankCash') and (debitamount > 0 or creditamount > 0) Order By TransDate"

        item.Query = sQuery
        item.SummaryColumnsCommaList = "DebitAmount, CreditAmount"
        item.Title = "View Transactions"

        AddFormToTabbedView(item, item.Title, False, False)

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

        ' ChangeLanguage runs on every selection change, including changes made from code.
        ChangeLanguage()

    End Sub

    Private Sub BarButtonItem13_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem13.ItemClick
        Dim item As New DevexGridReport2


        ' The value from GetSourceName(Sources.Sale_Invoice) is placed inside the SQL literal so
        ' only sale-invoice attribute rows are joined. Att also matches on RowID, ProductCode and
        ' SourceID equal to SaleID, so each detail line gets its own attribute row. All lookups
        ' are left joins, so a line still appears when its product, customer, company or
        ' attributes are missing. Profit is per line, after the line discount.
        Dim sQuery As String = "Select NS.SaleID, SaleDate, Company as Brand,Category, P.Name as Product, Attributes, C.Name as Customer, NSD.Quantity As Quantity, NSD.RetailPrice as SalePrice, NSD.Amount As Amount, NSD.Investment AS Investment, NSD.Profit-NSD.Discount AS Profit, comp.Name as Company, UserName From [Sales] NS Inner Join [SalesDetail] NSD ON NS.SaleID=NSD.SaleID Left Join ProductsManager P on P.Code=NSD.ProductCode Left Join Customers C on NS.CustomerCode=C.Code Left Join CompaniesManager Comp on Comp.Code=NS.CompanyCode Left Join (Select * From ItemAttributesStockDetail Where Source='" + GetSourceName(Sources.Sale_Invoice) + "') Att on Att.RowID=NSD.RowID And Att.ProductCode=NSD.ProductCode And NSD.SaleID=SourceID "

        sQuery = sQuery & "Order By NS.SaleID, SaleDate, C.Name, P.Name "
        item.Query = sQuery
        item.Title = "Sales detail Report"

        ' Set because the query returns an Attributes column. It must be set before the form is
        ' added, along with Query.
        item.bHasAttributesColumn = True

        item.SummaryColumnsCommaList = "Quantity, Amount, Investment, Profit"

        AddFormToTabbedView(item, item.Title, False, False)
    End Sub

    Private Sub BarButtonItem30_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem30.ItemClick

        ' Opens the default ChartOfAccounts instance. The journal voucher, ledger and
        ' linked-accounts handlers below do the same with their default forms.
        AddFormToTabbedView(ChartOfAccounts, ChartOfAccounts.Text, False, False)

    End Sub

    Private Sub BarButtonItem52_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemJournalVoucher.ItemClick

        AddFormToTabbedView(JournalVoucher, JournalVoucher.Text, False, False)

    End Sub

    Private Sub BarButtonItem53_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemJournal.ItemClick

        AddFormToTabbedView(Ledger, Ledger.Text, False, False)

    End Sub

    Private Sub BarButtonItem54_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemSystemAccounts.ItemClick

        AddFormToTabbedView(LinkAccounts, LinkAccounts.Text, False, False)

    End Sub
End Class
