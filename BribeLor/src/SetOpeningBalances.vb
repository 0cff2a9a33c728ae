' Lets the user edit the opening balances of the selected company's leaf accounts in a DevExpress
' grid, and saves them only when the balance sheet balances. PopulateData runs the same query
' twice. One copy goes into the grid for editing, and the other goes into dsAccounts as an
' unedited baseline keyed by AccountCode. Editing an opening balance recomputes that row's closing
' balance from the baseline and refreshes the asset and liabilities-plus-equity totals through
' CalculateEquityFields. Saving compares those totals, writes the relevant rows, then reloads both
' copies so the baseline matches the database again.
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid


Public Class SetOpeningBalances
    ''' <summary>
    ''' Baseline copy of the loaded rows, not bound to the grid, so it keeps the stored opening and
    ''' closing balances while the user edits; lookups by AccountCode rely on the primary key set in
    ''' PopulateData.
    ''' </summary>
    Dim dsAccounts As New DataSet

    Private Sub SetOpeningBalances_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PopulateData()
    End Sub

    Public Sub PopulateData()
        Dim dsGridAccounts As New DataSet
        ' Only accounts that are no account's parent are listed, so parent rows never add to the
        ' totals; ClosingBalance comes back with the stored opening balance already added in.
        Dim SQL As String = "Select AccountCode, Name, OpeningBalance, ClosingBalance+OpeningBalance as ClosingBalance, AccountType, DebitorOrCreditor " &
                "From ChartOfAccounts Where CompanyCode= " & g_SelectedCompanyCode & " And accountcode not in (select distinct parentaccountcode from chartofaccounts) " &
                " Order By AccountCode"
        FillDevexGrid(GridControl1, GridView1, SQL, "", "", False, False, dsGridAccounts)

        ' The save and edit handlers read stored values from this copy, and Rows.Find on it needs
        ' the primary key set next.
        FillDataSet(dsAccounts, "Accounts", SQL, Nothing)
        dsAccounts.Tables("Accounts").PrimaryKey = {dsAccounts.Tables("Accounts").Columns("AccountCode")}

        ' Indexes follow the SELECT column order, leaving only OpeningBalance (index 2) editable.
        GridView1.Columns(0).OptionsColumn.ReadOnly = True
        GridView1.Columns(1).OptionsColumn.ReadOnly = True
        GridView1.Columns(3).OptionsColumn.ReadOnly = True
        GridView1.Columns(4).OptionsColumn.ReadOnly = True
        GridView1.Columns(5).OptionsColumn.ReadOnly = True

        CalculateEquityFields()
    End Sub

    Public Sub CalculateEquityFields()

        'Calculate Closing Balance
        Dim TotalClosingDebitAssets As Double = 0
        Dim TotalClosingCreditAssets As Double = 0
        Dim TotalClosingCreditEquity As Double = 0
        Dim TotalClosingDebitEquity As Double = 0
        Dim TotalLiabilities As Double = 0

        Dim AccountType As String, DebitorOrCreditor As String, ClosingBalanceThisAccount As Double
        ' Rows whose AccountType is none of assets, liabilities or equity fall through every
        ' branch and add nothing to either total.
        For rowhandle As Integer = 0 To GridView1.RowCount - 1
            AccountType = GridView1.GetRowCellValue(rowhandle, "AccountType")
            DebitorOrCreditor = GridView1.GetRowCellValue(rowhandle, "DebitorOrCreditor")
            ClosingBalanceThisAccount = GridView1.GetRowCellValue(rowhandle, "ClosingBalance")
            If AccountType.ToUpper = "ASSETS" And DebitorOrCreditor.ToUpper = "CREDITOR" Then
                TotalClosingCreditAssets += ClosingBalanceThisAccount
            ElseIf AccountType.ToUpper = "ASSETS" And DebitorOrCreditor.ToUpper = "DEBITOR" Then
                TotalClosingDebitAssets += ClosingBalanceThisAccount
            ElseIf AccountType.ToUpper = "LIABILITIES" Then
                TotalLiabilities += ClosingBalanceThisAccount
            ElseIf AccountType.ToUpper = "EQUITY" And DebitorOrCreditor.ToUpper = "CREDITOR" Then
                TotalClosingCreditEquity += ClosingBalanceThisAccount
            ElseIf AccountType.ToUpper = "EQUITY" And DebitorOrCreditor.ToUpper = "DEBITOR" Then
                TotalClosingDebitEquity += ClosingBalanceThisAccount
            End If
        Next

        ' Creditor-side asset accounts reduce assets and debitor-side equity reduces equity, while
        ' liabilities are summed whatever their side; for example, debitor assets of 5000 with
        ' creditor assets of 200 show 4800.
        txtTotalAssets.Text = TotalClosingDebitAssets - TotalClosingCreditAssets
        txtLiabilititesAndEquity.Text = TotalLiabilities + (TotalClosingCreditEquity - TotalClosingDebitEquity)

    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' The totals are compared in cents, so sums that differ only by floating-point error match.
        If Math.Round(CDbl(txtLiabilititesAndEquity.Text), 2) <> Math.Round(CDbl(txtTotalAssets.Text), 2) Then
            ShowMessageToast(Me, "Changes can not be Saved as Total Assets are not equal to Sum of Liabilities and Equity", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Exit Sub
        End If

        Dim OpeningBalance As String, AccCode As String
        ' Every grid row is visited, not only edited ones, and the opening balance is read as
        ' text, so the skip test below compares its string form.
        For RowHandle As Integer = 0 To GridView1.RowCount - 1
            OpeningBalance = GridView1.GetRowCellValue(RowHandle, "OpeningBalance")
            AccCode = GridView1.GetRowCellValue(RowHandle, "AccountCode")
            ' Rows whose opening balance reads "0" are not written, unless a stored opening balance
            ' is being cleared.
            If OpeningBalance <> "0" OrElse dsAccounts.Tables("Accounts").Rows.Find(AccCode)("OpeningBalance") <> 0 Then
                Update_OpeningBalances(AccCode, OpeningBalance, g_SelectedCompanyCode)
            End If
        Next

        ' Reloading refreshes the baseline, so later edits and saves are measured against the
        ' values just written.
        PopulateData()
        ShowMessageToast(Me, "Changes Saved.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)

    End Sub

    ''' <summary>
    ''' Handles CellValueChanging, so it runs on each change while the cell is still being edited;
    ''' the row's closing balance and the totals follow the value as it is typed.
    ''' </summary>
    Private Sub GridView1_CellValueChanging(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanging
        'Update The Closing Balance and Recalculate Totals
        Dim NewclosingBalance As Double
        Dim AccountCode As String = GridView1.GetRowCellValue(e.RowHandle, "AccountCode")
        Dim ClosingBalance As Double = dsAccounts.Tables("Accounts").Rows.Find(AccountCode)("ClosingBalance")

        ' A missing, null or blank value puts back the baseline closing balance, which still
        ' includes the stored opening balance.
        If e.Value Is Nothing Then
            GridView1.SetRowCellValue(e.RowHandle, "ClosingBalance", ClosingBalance)
        ElseIf TypeOf e.Value Is DBNull Then
            GridView1.SetRowCellValue(e.RowHandle, "ClosingBalance", ClosingBalance)
        ElseIf e.Value.ToString.Trim = String.Empty Then
            GridView1.SetRowCellValue(e.RowHandle, "ClosingBalance", ClosingBalance)
        Else

            If e.Column.FieldName = "OpeningBalance" Then
                ' The baseline holds the stored opening, which the new one replaces. For example, a
                ' baseline of 1000 holding an opening of 400, with 250 entered, gives 850.
                NewclosingBalance = CDbl(e.Value) + ClosingBalance - dsAccounts.Tables("Accounts").Rows.Find(AccountCode)("OpeningBalance")
                GridView1.SetRowCellValue(e.RowHandle, "ClosingBalance", NewclosingBalance)
                CalculateEquityFields()
            End If
        End If

    End Sub
    Private Sub GridView1_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged
    End Sub
End Class
