' Shows a ledger statement for one chart-of-accounts account of the selected company over a chosen
' date range, in a grid plus summary text boxes. UpdateQuery rebuilds two SQL strings from the
' account lookup and the two date pickers: the line-by-line ledger query handed to the grid, and a
' one-account summary query kept in a field. The form's Load event sets the defaults, fills the
' lookup, then loads the grid and summary. Picker and lookup changes rebuild the queries, and the
' grid's refresh button reruns the summary query.
Imports System.Data.SqlClient

Public Class AccountStatement

    Dim Query As String = String.Empty
    Dim Title As String = "Account Ledger Statement"
    ''' <summary>
    ''' Both lists are empty and are passed to the grid unchanged on load.
    ''' </summary>
    Dim SummaryColumnsCommaList As String = ""
    Dim FixedColumnsCommaList As String = ""
    ''' <summary>
    ''' Rebuilt by each UpdateQuery call and read only by UpdateSummaryFields, so the summary
    ''' reflects the filters from the latest rebuild.
    ''' </summary>
    Dim SummaryQuery As String = ""


    Sub UpdateQuery()
        ' The date filter is from-date inclusive up to the day after the to-date exclusive, so the
        ' whole to-date day is kept: from the 1st to the 15th becomes >= 1st and < 16th. The Dr/Cr
        ' prefix flips for negative balances and for creditor accounts. A Debitor account with
        ' opening 100 and ClosingBalance -150 gives -50, shown as "Cr 50.00".
        Query = "SELECT A.SystemDate, A.TransactionID, A.EntryDate, (A.AccountCode + '  ' + B.Name) As Account, AccountType, A.Source, A.SourceID, Case When S.Name is NULL Then C.Name else S.Name End AS Contact, P.Name as ItemName, Case When P.Code Is NULL then NULL else A.ItemQuantity end as [Item Quantity], A.Description, Cast(A.DebitAmount AS decimal(10,2)) as Debit, Cast(A.CreditAmount AS decimal(10,2)) as Credit, " & _
        "(Case When Cast(A.ClosingBalance+B.OpeningBalance AS decimal(10,2)) >= 0 then Case When B.DebitorOrCreditor='Debitor' then 'Dr ' else 'Cr ' end else Case When B.DebitorOrCreditor='Debitor' then 'Cr ' else 'Dr ' end end) + " & _
        "cast(abs(Cast(A.ClosingBalance+B.OpeningBalance AS decimal(10,2))) as nvarchar) as ClosingBalance " & _
        "From Journal A INNER JOIN ChartOfAccounts B ON A.AccountCode = B.AccountCode And A.CompanyCode=B.CompanyCode " & _
        "Left Join ProductsManager P on P.Code=A.itemID Left Join Customers C on A.AccountCode=C.ReceivableAccountCode Left Join Suppliers S on A.AccountCode=S.PayableAccountCode Where " & _
        "A.AccountCode='" & Replace(CStr(lkpAccount.EditValue), "'", "''") & "' And A.SystemDate >= '" & CStandardDate(dtpFrom.EditValue) & "' And A.SystemDate < '" & CStandardDate(CDate(dtpTo.EditValue).AddDays(1)) & "' And A.CompanyCode='" & Replace(g_SelectedCompanyCode, "'", "''") & "' Order By A.TransactionID Asc, A.EntryID Asc"

        ' Subquery B sums journal activity before the from-date to get BeginningBalance, and C
        ' sums activity inside the range. Coalesce turns a missing subquery row into 0. Example
        ' for a Debitor account: opening 100, earlier debits 40 and credits 10 give beginning 130.
        ' Period debits 50 and credits 20 give net 30 and ending 160. Creditor accounts subtract
        ' debits instead.
        SummaryQuery = "SELECT A.AccountCode + '   ' + A.Name As Account, " & _
        "CASE WHEN DebitorOrCreditor='Debitor' THEN (A.OpeningBalance + Coalesce(B.Debits, 0) - Coalesce(B.Credits, 0)) ELSE " & _
        "(A.OpeningBalance + Coalesce(B.Credits, 0) - Coalesce(B.Debits, 0)) END As BeginningBalance, " & _
        " Coalesce(C.Debits, 0) AS TotalDebits, Coalesce(C.Credits, 0) AS TotalCredits, " & _
        "CASE WHEN DebitorOrCreditor='Debitor' THEN (Coalesce(C.Debits, 0) - Coalesce(C.Credits, 0)) ELSE " & _
        "(Coalesce(C.Credits, 0) - Coalesce(C.Debits, 0)) END As NetActivity, " & _
        " CASE WHEN DebitorOrCreditor='Debitor' THEN (A.OpeningBalance + Coalesce(B.Debits, 0) + Coalesce(C.Debits, 0) - Coalesce(B.Credits, 0) - Coalesce(C.Credits, 0)) " & _
        "ELSE (A.OpeningBalance + Coalesce(B.Credits, 0) + Coalesce(C.Credits, 0) - Coalesce(B.Debits, 0) - Coalesce(C.Debits, 0)) END As EndingBalance " & _
        "FROM ChartOfAccounts A LEFT JOIN " & _
        " (SELECT AccountCode, Sum(DebitAmount) As Debits, Sum(CreditAmount) As Credits FROM Journal WHERE EntryDate < '" & CStandardDate(dtpFrom.EditValue) & "' AND CompanyCode='" & Replace(g_SelectedCompanyCode, "'", "''") & "' " & _
        "GROUP BY AccountCode " & _
        ") As B ON A.AccountCode=B.AccountCode " & _
        " LEFT JOIN (" & _
        "SELECT AccountCode, Sum(DebitAmount) As Debits, Sum(CreditAmount) As Credits FROM Journal " & _
        "WHERE EntryDate >= '" & CStandardDate(dtpFrom.EditValue) & "' AND EntryDate < '" & CStandardDate(CDate(dtpTo.EditValue).AddDays(1)) & "' AND CompanyCode='" & Replace(g_SelectedCompanyCode, "'", "''") & "' " & _
        "GROUP BY AccountCode " & _
        ") As C ON A.AccountCode=C.AccountCode " & _
        " Where A.AccountCode='" & Replace(CStr(lkpAccount.EditValue), "'", "''") & "' And A.CompanyCode='" & Replace(g_SelectedCompanyCode, "'", "''") & "' "

        ' Only the grid's query and criteria caption are updated here. The grid is loaded in the
        ' Load handler.
        XtraUserControlDevexGrid1.Query = Query
        XtraUserControlDevexGrid1.CriteriaString = "From Date: " & CStandardDatePrinting(dtpFrom.EditValue) & "          To Date: " & CStandardDatePrinting(dtpTo.EditValue) & "          Account: " & lkpAccount.Properties.GetDisplayText(lkpAccount.EditValue)

    End Sub

    Private Sub DevexGridReport_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Set Query
        UpdateQuery()

        ' Set Parameters
        Text = Title
        ' The default range runs from the first of the current month to now.
        dtpFrom.EditValue = New Date(Now.Year, Now.Month, 1)
        dtpTo.EditValue = Now

        ' Load Look Ups
        LookupEdit_Load(lkpAccount, GetLeafNodeAccountsList(g_SelectedCompanyCode), "AccountCode", "AccountCodeName", "AccountCode,AccountName,AccountType", "Account Code,Account Name,Account Type", "100,130,100", 330, 10, "AccountCode", "AccountCode <> ''")
        ' Selects the lookup's first data-source value as the starting account.
        lkpAccount.EditValue = lkpAccount.Properties.GetDataSourceValue(lkpAccount.Properties.ValueMember, 0)

        'Load Grid
        XtraUserControlDevexGrid1.Title = Title
        XtraUserControlDevexGrid1.SummaryColumnsCommaList = SummaryColumnsCommaList
        XtraUserControlDevexGrid1.FixedColumnsCommaList = FixedColumnsCommaList
        XtraUserControlDevexGrid1.LoadData()

        ' Update Summary Fields
        UpdateSummaryFields()

    End Sub

    Sub UpdateSummaryFields()
        ' The summary query is filtered to one account and company, so normally there is at most
        ' one row. With no rows the text boxes keep their previous values.
        For Each SummaryRow As DataRow In ExecuteDataTable(SummaryQuery).Rows
            txtBeginningBalance.Text = SummaryRow("BeginningBalance")
            txtTotalDebits.Text = SummaryRow("TotalDebits")
            txtTotalCredits.Text = SummaryRow("TotalCredits")
            txtNetActivity.Text = SummaryRow("NetActivity")
            txtEndingBalance.Text = SummaryRow("EndingBalance")
        Next
    End Sub

    Private Sub dtpFrom_EditValueChanged(sender As Object, e As System.EventArgs) Handles dtpFrom.EditValueChanged
        UpdateQuery()
    End Sub

    Private Sub dtpTo_EditValueChanged(sender As Object, e As System.EventArgs) Handles dtpTo.EditValueChanged
        UpdateQuery()
    End Sub

    Private Sub lkpAccount_EditValueChanged(sender As Object, e As System.EventArgs) Handles lkpAccount.EditValueChanged
        UpdateQuery()
    End Sub

    ''' <summary>
    ''' Only the summary boxes are refreshed here, using the SummaryQuery built by the last filter
    ''' change.
    ''' </summary>
    Private Sub XtraUserControlDevexGrid1_CustomEventRefreshButtonClicked() Handles XtraUserControlDevexGrid1.CustomEventRefreshButtonClicked
        UpdateSummaryFields()
    End Sub

End Class
