' Builds and displays a trial balance for the date range chosen in the dtpFrom and dtpTo pickers.
' UpdateQuery turns the two dates into a SQL statement and hands it, with a printable criteria
' line, to the grid control, which runs it. The query string is kept in the Query field and
' rebuilt whenever either date changes. Load sets the title, the summed columns and the default
' dates, then asks the grid to load its data.
Imports BribeLor.mdlGeneral
Public Class TrialBalance
    Dim Query As String = String.Empty
    Dim Title As String = "Trial Balance"
    Dim SummaryColumnsCommaList As String = "TotalDebits, TotalCredits"
    Dim FixedColumnsCommaList As String = ""

    Sub UpdateQuery()

        ' Subquery B sums journal entries dated before the From date, and subquery C sums entries
        ' from the From date to the end of the To date. The upper bound is the day after To, so
        ' every entry on the To date is included. Debitor accounts add debits and subtract
        ' credits; other accounts do the reverse. For example, opening 100, earlier debits 50 and
        ' credits 20 give a beginning balance of 130. Period debits 40 and credits 10 then give a
        ' net activity of 30 and an ending balance of 160. Accounts listed as any account's parent
        ' are left out, so only leaf accounts appear.
        Query = "SELECT A.AccountCode + '   ' + A.Name As Account, " & _
        "CASE WHEN DebitorOrCreditor='Debitor' THEN (A.OpeningBalance + Coalesce(B.Debits, 0) - Coalesce(B.Credits, 0)) ELSE (A.OpeningBalance + Coalesce(B.Credits, 0) - Coalesce(B.Debits, 0)) END As BeginningBalance, " & _
        " Coalesce(C.Debits, 0) AS TotalDebits, Coalesce(C.Credits, 0) AS TotalCredits, " & _
        "CASE WHEN DebitorOrCreditor='Debitor' THEN (Coalesce(C.Debits, 0) - Coalesce(C.Credits, 0)) ELSE (Coalesce(C.Credits, 0) - Coalesce(C.Debits, 0)) END As NetActivity, " & _
        " CASE WHEN DebitorOrCreditor='Debitor' THEN (A.OpeningBalance + Coalesce(B.Debits, 0) + Coalesce(C.Debits, 0) - Coalesce(B.Credits, 0) - Coalesce(C.Credits, 0)) ELSE (A.OpeningBalance + Coalesce(B.Credits, 0) + Coalesce(C.Credits, 0) - Coalesce(B.Debits, 0) - Coalesce(C.Debits, 0)) END As EndingBalance" & _
        " FROM ChartOfAccounts A" & _
        " LEFT JOIN " & _
        " (SELECT AccountCode, Sum(DebitAmount) As Debits, Sum(CreditAmount) As Credits FROM Journal" & _
        " WHERE EntryDate < '" & mdlGeneral.CStandardDate(dtpFrom.EditValue) & "'" & _
        " GROUP BY AccountCode )" & _
        " As B ON A.AccountCode=B.AccountCode " & _
        " LEFT JOIN (SELECT AccountCode, Sum(DebitAmount) As Debits, Sum(CreditAmount) As Credits FROM Journal" & _
        " WHERE EntryDate >= '" & mdlGeneral.CStandardDate(dtpFrom.EditValue) & "'" & _
        " AND EntryDate < '" & mdlGeneral.CStandardDate(CDate(dtpTo.EditValue).AddDays(1)) & "'" & _
        " GROUP BY AccountCode )" & _
        " As C ON A.AccountCode=C.AccountCode Where A.accountcode not in (select distinct parentaccountcode from chartofaccounts) Order By A.AccountCode "

        XtraUserControlDevexGrid1.Query = Query

        ' This date range uses the printing date format, not the standard format used in the SQL.
        XtraUserControlDevexGrid1.CriteriaString = "From Date: " & mdlGeneral.CStandardDatePrinting(dtpFrom.EditValue) & _
            "          To Date: " & mdlGeneral.CStandardDatePrinting(dtpTo.EditValue)
    End Sub

    ''' <summary>
    ''' The grid is told which columns to total, so only debits and credits get footer sums. The
    ''' default range runs from the first of the current month to the current date and time.
    ''' </summary>
    Private Sub TrialBalance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        UpdateQuery()
        Me.Text = Me.Title
        dtpFrom.EditValue = New Date(Now.Year, Now.Month, 1)
        dtpTo.EditValue = Now

        XtraUserControlDevexGrid1.Title = Me.Title
        XtraUserControlDevexGrid1.SummaryColumnsCommaList = SummaryColumnsCommaList
        XtraUserControlDevexGrid1.FixedColumnsCommaList = FixedColumnsCommaList
        XtraUserControlDevexGrid1.LoadData()

    End Sub


    ''' <summary>
    ''' Each date edit rebuilds the query and criteria text. The grid loads data only from the Load
    ''' handler.
    ''' </summary>
    Private Sub dtpFrom_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFrom.EditValueChanged
        UpdateQuery()
    End Sub

    Private Sub dtpTo_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpTo.EditValueChanged
        UpdateQuery()
    End Sub


End Class
