' Shows an income statement for a chosen date range in a grid, together with a net income figure.
' Changing either date picker rebuilds the SQL in UpdateQuery and passes it to the grid control.
' UpdateSummaryFields runs that same SQL again to work out net income, so it must run after
' UpdateQuery. On load the range defaults to the first of the current month through now, and the
' grid is configured and loaded. After a date change, net income updates only when the grid's
' refresh event fires.
Imports DevExpress

Public Class IncomeStatement

    Dim Query As String = String.Empty
    Dim SummaryQuery As String = ""
    Dim Title As String = "Income Statement"

    Dim SummaryColumnsCommaList As String = ""
    Dim FixedColumnsCommaList As String = ""
    ''' <summary>
    ''' The grid groups and sorts by AccountType, and the SQL's "1 - " and "2 - " prefixes put
    ''' Income ahead of Expenses.
    ''' </summary>
    Dim GroupByColumnsCommaList As String = "AccountType"
    Dim SortyByColumnsCommaList As String = "AccountType"
    Dim HiddenColumnsCommaList As String = ""

    Public Sub UpdateQuery()

        ' The right join keeps accounts with no journal rows in the range, and coalesce then
        ' leaves just the opening balance. Debitor accounts add debits minus credits, and others
        ' add credits minus debits. Parent accounts are excluded, so only leaf accounts appear.
        ' The upper bound is the day after the To date, used exclusively.
        Query = "SELECT B.AccountCode, B.Name As AccountName, (Case When AccountType='Income' then '1 - ' Else '2 - ' End) + AccountType as AccountType, " & _
                " CASE WHEN B.DebitorOrCreditor='Debitor' THEN B.OpeningBalance + coalesce(SUM(A.DebitAmount)-SUM(A.CreditAmount), 0)" & _
                " ELSE B.OpeningBalance + coalesce(SUM(A.CreditAmount)- SUM(A.DebitAmount), 0) END As TotalAmount" & _
                " FROM (select * from journal where SystemDate >= '" & CStandardDate(CDate(dtpFrom.EditValue)) & "' AND SystemDate < '" & CStandardDate(CDate(dtpTo.EditValue).AddDays(1)) & "') A" & _
                " Right JOIN ChartOfAccounts B ON A.AccountCode = B.AccountCode" & _
                " Where AccountType IN ('Expenses', 'Income') and B.accountcode not in (select distinct parentaccountcode from chartofaccounts)" & _
                " Group By B.AccountCode, B.Name, B.DebitorOrCreditor, AccountType, B.OpeningBalance Order By AccountCode "

        XtraUserControlDevexGrid1.Query = Query
        XtraUserControlDevexGrid1.CriteriaString = "From Date: " & CStandardDatePrinting(CDate(dtpFrom.EditValue)) & "          " & _
                                                    "To Date: " & CStandardDatePrinting(CDate(dtpTo.EditValue))

    End Sub
    Private Sub DevexGridReport_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = Title

        dtpFrom.EditValue = New Date(Now.Year, Now.Month, 1)
        dtpTo.EditValue = Now
        UpdateQuery()
        UpdateSummaryFields()

        XtraUserControlDevexGrid1.GroupByColumnsCommaList = GroupByColumnsCommaList
        XtraUserControlDevexGrid1.SortByColumnsCommaList = SortyByColumnsCommaList
        XtraUserControlDevexGrid1.HiddenColumnsCommaList = HiddenColumnsCommaList
        XtraUserControlDevexGrid1.Title = Title
        XtraUserControlDevexGrid1.SummaryColumnsCommaList = SummaryColumnsCommaList
        XtraUserControlDevexGrid1.FixedColumnsCommaList = FixedColumnsCommaList
        ' LoadData comes after every grid property is set.
        XtraUserControlDevexGrid1.LoadData()

        With XtraUserControlDevexGrid1
            AddDevexGridGroupSummary(.GridView, "TotalAmount")
        End With

        XtraUserControlDevexGrid1.GridView.Columns("TotalAmount").Width = 150
    End Sub

    Private Sub dtpFrom_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles dtpFrom.EditValueChanged
        UpdateQuery()
    End Sub

    Private Sub dtpTo_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles dtpTo.EditValueChanged
        UpdateQuery()
    End Sub

    Private Sub XtraUserControlDevexGrid1_CustomEventRefreshButtonClicked() Handles XtraUserControlDevexGrid1.CustomEventRefreshButtonClicked
        XtraUserControlDevexGrid1.GridView.Columns("TotalAmount").Width = 150
        UpdateSummaryFields()
    End Sub

    Public Sub UpdateSummaryFields()

        Dim Dt As DataTable = ExecuteDataTable(Query)
        Dim TotalExpenses As Double
        ' The like patterns match the prefixed labels, such as "1 - Income".
        Dim TotalIncome As Double = Dt.Compute("Sum(TotalAmount)", "AccountType like '%Income%'") 'CURRENCY
        TotalExpenses = Dt.Compute("Sum(TotalAmount)", "AccountType like '%Expenses%'") 'CURRENCY

        ' For example, 5000 of income and 3200 of expenses show 1800.
        txtNetIncome.Text = TotalIncome - TotalExpenses


    End Sub


End Class
