' Shows a balance sheet as of a chosen date in a DevExpress grid, with totals for assets and for
' liabilities plus equity. UpdateQuery builds the SQL from the date editor and hands it to the
' grid user control. The form's Load event sets up the grid's grouping, title and columns, then
' loads the data. The SQL is kept in the Query field, and UpdateSummaryFields runs it again on its
' own, so the query must be built before the totals are computed.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Public Class BalanceSheet
    ''' <summary>
    ''' Holds the last SQL built by UpdateQuery; both the grid and UpdateSummaryFields read it, so
    ''' it is empty until UpdateQuery has run.
    ''' </summary>
    Dim Query As String = String.Empty
    Dim Title As String = "Balance Sheet"
    Dim SummaryColumnsCommaList As String = ""
    Dim FixedColumnsCommaList As String = ""
    ''' <summary>
    ''' Grouping by the prefixed AccountType value puts rows under Assets, Liabilities and Equity
    ''' headings in that order.
    ''' </summary>
    Dim GroupByColumnsCommaList As String = "AccountType"
    Dim SortyByColumnsCommaList As String = "AccountType"
    Dim HiddenColumnsCommaList As String = ""

    Sub UpdateQuery()

        ' Each leaf account (one that is not a parent of another) of type Assets, Liabilities or
        ' Equity gets its opening balance plus journal entries before the day after the chosen
        ' date, so choosing 10 March counts every entry stamped on 10 March. Debitor accounts add
        ' debits minus credits, and all other accounts, including every Equity account, add
        ' credits minus debits. The right join keeps accounts with no entries at their opening
        ' balance. Account 003-004 is left out and replaced by a Net Income row worth Income minus
        ' Expenses, so income of 500 and expenses of 300 give 200 under Equity.
        Query = "SELECT B.AccountCode, B.Name As AccountName, " & _
             "(Case When AccountType='Assets' then '1 - '" & _
             " When AccountType='Liabilities' then '2 - '" & _
             " Else '3 - ' End) + AccountType as AccountType, " & _
             " CASE WHEN B.DebitorOrCreditor='Debitor' And AccountType<>'Equity'" & _
             " THEN B.OpeningBalance + coalesce(SUM(A.DebitAmount)-SUM(A.CreditAmount), 0)" & _
             " ELSE B.OpeningBalance + coalesce(SUM(A.CreditAmount)- SUM(A.DebitAmount), 0)" & _
             " END As Balance" & _
             " FROM (select * from journal where SystemDate < '" & CStandardDate(CDate(dtpFrom.EditValue).AddDays(1)) & "' ) A" & _
             " Right JOIN ChartOfAccounts B ON A.AccountCode = B.AccountCode" & _
             " Where AccountType IN ('Assets', 'Liabilities', 'Equity') and B.accountcode not in (select distinct parentaccountcode from chartofaccounts) and" & _
             " B.accountcode <> '003-004'" & _
             " Group By B.AccountCode, B.Name, B.DebitorOrCreditor, AccountType, B.OpeningBalance" & _
             " Union All" & _
             " Select '003-004' as AccountCode, 'Net Income' As AccountName, '3 - Equity' As AccountType, (Income-Expense) as Balance From" & _
             " (Select Sum(Balance) Income From (Select CASE WHEN B.DebitorOrCreditor='Debitor'" & _
             " THEN B.OpeningBalance + coalesce(SUM(A.DebitAmount)-SUM(A.CreditAmount), 0)" & _
             " ELSE B.OpeningBalance + coalesce(SUM(A.CreditAmount)- SUM(A.DebitAmount), 0)" & _
             " END As Balance" & _
             " FROM (select * from journal where SystemDate < '" & CStandardDate(CDate(dtpFrom.EditValue).AddDays(1)) & "' ) A" & _
             " Right JOIN ChartOfAccounts B ON A.AccountCode = B.AccountCode" & _
             " Where AccountType = 'Income' and B.accountcode not in (select distinct parentaccountcode from chartofaccounts)" & _
             " Group By B.AccountCode, B.Name, B.DebitorOrCreditor, AccountType, B.OpeningBalance) T) A " & _
             " Cross Join" & _
             " (Select Sum(Balance) Expense From (Select CASE WHEN B.DebitorOrCreditor='Debitor'" & _
             " THEN B.OpeningBalance + coalesce(SUM(A.DebitAmount)-SUM(A.CreditAmount), 0)" & _
             " ELSE B.OpeningBalance + coalesce(SUM(A.CreditAmount)- SUM(A.DebitAmount), 0)" & _
             " END As Balance" & _
             " FROM (select * from journal where SystemDate < '" & CStandardDate(CDate(dtpFrom.EditValue).AddDays(1)) & "' ) A" & _
             " Right JOIN ChartOfAccounts B ON A.AccountCode = B.AccountCode" & _
             " Where AccountType = 'Expenses' and B.accountcode not in (select distinct parentaccountcode from chartofaccounts)" & _
             " Group By B.AccountCode, B.Name, B.DebitorOrCreditor, AccountType, B.OpeningBalance) T) B" & _
             " Order By AccountCode "


        XtraUserControlDevexGrid1.Query = Query
        ' The criteria line shows the chosen date itself, not the next-day cutoff used in the SQL.
        XtraUserControlDevexGrid1.CriteriaString = "As of: " & CStandardDatePrinting(CDate(dtpFrom.EditValue))

    End Sub

    Private Sub DevexGridReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The query is first built before the date is set; assigning Now below raises
        ' EditValueChanged, which rebuilds it with today's date before LoadData runs.
        UpdateQuery()
        Me.Text = Title
        'Set initial dates
        dtpFrom.EditValue = Now
        'Load parameter and data
        XtraUserControlDevexGrid1.GroupByColumnsCommaList = GroupByColumnsCommaList
        XtraUserControlDevexGrid1.SortByColumnsCommaList = GroupByColumnsCommaList
        XtraUserControlDevexGrid1.HiddenColumnsCommaList = HiddenColumnsCommaList
        XtraUserControlDevexGrid1.Title = Title
        XtraUserControlDevexGrid1.SummaryColumnsCommaList = SummaryColumnsCommaList
        XtraUserControlDevexGrid1.FixedColumnsCommaList = FixedColumnsCommaList
        XtraUserControlDevexGrid1.LoadData()
        AddDevexGridGroupSummary(XtraUserControlDevexGrid1.GridView, "Balance")
        XtraUserControlDevexGrid1.GridView.Columns("Balance").Width = 150
        'Update summary fields
        UpdateSummaryFields()
    End Sub

    ''' <summary>
    ''' Only the SQL is rebuilt here; the totals are recomputed on load and when the grid's refresh
    ''' button is clicked.
    ''' </summary>
    Private Sub dtpFrom_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFrom.EditValueChanged
        UpdateQuery()
    End Sub

    Private Sub XtraUserControlDevexGrid1_CustomEventRefreshButtonClicked() Handles XtraUserControlDevexGrid1.CustomEventRefreshButtonClicked
        ' Totals come from the current Query, so they follow the date last chosen.
        UpdateSummaryFields()
        XtraUserControlDevexGrid1.GridView.Columns("Balance").Width = 150
    End Sub

    ''' <summary>
    ''' This runs the query again on its own, apart from the grid. If a type has no rows, Compute
    ''' returns DBNull, which counts as zero.
    ''' </summary>
    Sub UpdateSummaryFields()
        Dim TotalAssets, TotalLiab, TotalEqty As Double
        Dim dtbRecords As DataTable
        dtbRecords = ExecuteDataTable(Query)
        ' The LIKE patterns match the numbered types such as '1 - Assets'; the Net Income row
        ' carries '3 - Equity', so it counts toward the equity total.
        TotalAssets = ToDoubleOrZero(dtbRecords.Compute("Sum(Balance)", "AccountType like '%Assets%'"))
        TotalLiab = ToDoubleOrZero(dtbRecords.Compute("Sum(Balance)", "AccountType like '%Liabilities%'"))
        TotalEqty = ToDoubleOrZero(dtbRecords.Compute("Sum(Balance)", "AccountType like '%Equity%'"))
        txtTotalAssets.Text = TotalAssets.ToString("N2")
        ' Net Income is already part of TotalEqty, and the separate equity total is not displayed.
        txtTotalLiabPlusEquity.Text = (TotalEqty + TotalLiab).ToString("N2")
    End Sub

    Private Function ToDoubleOrZero(ByVal value As Object) As Double
        If IsDBNull(value) Then Return 0
        ' CDbl converts whatever numeric type Compute returns for the Balance column.
        Return CDbl(value)
    End Function
End Class
