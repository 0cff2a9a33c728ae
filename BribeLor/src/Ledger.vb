' Shows a company's journal entries for a date range as a ledger grid, and prints a voucher for a
' chosen transaction. UpdateQuery builds the ledger SQL from the two date pickers and the selected
' company. It then hands that query and a printable date caption to the embedded grid control,
' which runs it in LoadData. The form load handler sets defaults and loads the grid, and each date
' change rebuilds the query. The print button re-reads every journal line of the selected row's
' transaction into a voucher dataset and previews it as a report.
Imports DevExpress.XtraEditors
Imports DevExpress.Utils

Public Class Ledger
    Dim Query As String = String.Empty
    Dim Title As String = "General Ledger"
    Dim SummaryColumnsCommaList As String = "Debit, Credit"
    Dim FixedColumnsCommaList As String = ""

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Sub UpdateQuery()

        ' The upper bound adds one day to the To date and uses strict less-than, so entries at any
        ' time on the To date are included; for example, To = 10 March gives SystemDate < 11
        ' March. Single quotes in the company code are doubled to keep the string literal intact.
        ' The closing balance is opening balance plus running balance, prefixed Dr or Cr by its
        ' sign and the account's side: a Debitor account at -150.50 shows "Cr 150.50".
        Query = "SELECT A.SystemDate, A.TransactionID, A.EntryDate, (A.AccountCode + '  ' + B.Name) As Account, AccountType, A.Source, A.SourceID, Case When S.Name is NULL Then C.Name else S.Name End AS Contact, P.Name as ItemName, Attributes, Case When P.Code Is NULL then NULL else A.ItemQuantity end as [Item Quantity], A.Description, Cast(A.DebitAmount AS decimal(10,2)) as Debit, Cast(A.CreditAmount AS decimal(10,2)) as Credit, (Case When Cast(A.ClosingBalance+B.OpeningBalance AS decimal(10,2)) >= 0 then Case When B.DebitorOrCreditor='Debitor' then 'Dr ' else 'Cr ' end else Case When B.DebitorOrCreditor='Debitor' then 'Cr ' else 'Dr ' end end) + cast(abs(Cast(A.ClosingBalance+B.OpeningBalance AS decimal(10,2))) as nvarchar) as ClosingBalance From Journal A INNER JOIN ChartOfAccounts B ON A.AccountCode = B.AccountCode And A.CompanyCode=B.CompanyCode Left Join ProductsManager P on P.Code=A.itemID Left Join Customers C on A.AccountCode=C.ReceivableAccountCode Left Join Suppliers S on A.AccountCode=S.PayableAccountCode Where A.SystemDate >= '" & CStandardDate(dtpFrom.EditValue) & "' And A.SystemDate < '" & CStandardDate(CDate(dtpTo.EditValue).AddDays(1)) & "' And A.CompanyCode='" & Replace(g_SelectedCompanyCode, "'", "''") & "' Order By A.TransactionID Asc, A.EntryID Asc"
        XtraUserControlDevexGrid1.Query = Query
        XtraUserControlDevexGrid1.CriteriaString = "From Date: " & CStandardDatePrinting(dtpFrom.EditValue) & "          To Date: " & CStandardDatePrinting(dtpTo.EditValue)

    End Sub

    Private Sub DevexGridReport_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The query is built before the pickers get their defaults; setting them below raises
        ' EditValueChanged, which rebuilds it for the first of the current month through today
        ' before LoadData runs.
        UpdateQuery()

        Me.Text = Title
        dtpFrom.EditValue = New Date(Now.Year, Now.Month, 1)
        dtpTo.EditValue = Now
        XtraUserControlDevexGrid1.Title = Title
        XtraUserControlDevexGrid1.SummaryColumnsCommaList = SummaryColumnsCommaList
        XtraUserControlDevexGrid1.bHasAttributesColumn = True
        XtraUserControlDevexGrid1.FixedColumnsCommaList = FixedColumnsCommaList
        XtraUserControlDevexGrid1.LoadData()

        ' Grid columns exist only after LoadData, so right-aligning the text-formatted balance
        ' column must come after it.
        XtraUserControlDevexGrid1.GridView.Columns("ClosingBalance").AppearanceCell.TextOptions.HAlignment = HorzAlignment.Far
        XtraUserControlDevexGrid1.GridView.Columns("ClosingBalance").AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Far


    End Sub

    Private Sub btnPrintVoucher_Click(sender As Object, e As System.EventArgs) Handles btnPrintVoucher.Click

        If XtraUserControlDevexGrid1.GridView.SelectedRowsCount = 0 Then
            ShowMessageToast(Me, "Please select some record.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Exit Sub
        End If

        ' Only the first selected row is used: its TransactionID selects every journal line of
        ' that transaction, and its EntryDate heads the voucher.
        Dim TransactionID As Long = XtraUserControlDevexGrid1.GridView.GetDataRow(XtraUserControlDevexGrid1.GridView.GetSelectedRows(0))("TransactionID")
        Dim EntryDate As Date = XtraUserControlDevexGrid1.GridView.GetDataRow(XtraUserControlDevexGrid1.GridView.GetSelectedRows(0))("EntryDate")
        Dim Query As String = "SELECT A.TransactionID, A.EntryDate, A.AccountCode, B.Name As AccountName, AccountType, A.Source, A.SourceID, " & _
                              "A.Description, Cast(A.DebitAmount AS decimal(10,2)) as Debit, Cast(A.CreditAmount AS decimal(10,2)) as Credit,  " & _
                              "Cast(A.ClosingBalance+B.OpeningBalance AS decimal(10,2)) as ClosingBalance, " & _
                              "BankName, BankAccountNumber, BankAccountName, ChequeNo, ChequeDate, PaymentMethod " & _
                              "From Journal A" & _
                              " INNER JOIN ChartOfAccounts B ON A.AccountCode = B.AccountCode And A.CompanyCode=B.CompanyCode" & _
                              " Left Join PaymentMethodDetail P on A.PDCPayableID=P.ID" & _
                              " Where A.CompanyCode='" & Replace(g_SelectedCompanyCode, "'", "''") & "' And A.TransactionID=" & TransactionID & " Order By A.EntryDate Asc, A.TransactionID Asc, A.EntryID Asc"

        Dim DS As DSVoucher = New DSVoucher()
        Dim dt As DataTable = ExecuteDataTable(Query, Nothing)
        Dim bFirstTime As Boolean = True
        Dim VoucherType As String = "Journal Voucher"

        For Each dr As DataRow In dt.Rows

            ' The header row is taken from the first line only. A non-empty PaymentMethod such as
            ' "Cheque" gives "Cheque Voucher"; otherwise the type stays "Journal Voucher". With no
            ' rows, no header is added.
            If bFirstTime Then
                If dr("PaymentMethod").ToString <> "" Then VoucherType = dr("PaymentMethod") & " Voucher"
                DS.Main.AddMainRow(EntryDate, TransactionID, "", "", "", dr("PaymentMethod"), dr("BankName"), dr("BankAccountNumber"), dr("ChequeNo"), dr("ChequeDate"), VoucherType)

                bFirstTime = False
            End If

            Dim AccountCode As String = dr("AccountCode"), AccountName As String = dr("AccountName"), Description As String = dr("Description"), Debit As Double = dr("Debit"), Credit As Double = dr("Credit")

            DS.Accounts.AddAccountsRow(AccountCode, AccountName, Description, Debit, Credit)

        Next


        Dim xtraReportVoucher1 As XtraReportVoucher = New XtraReportVoucher()
        xtraReportVoucher1.VoucherType = VoucherType
        xtraReportVoucher1.DataSource = DS
        xtraReportVoucher1.ShowRibbonPreview()
    End Sub

    Private Sub dtpFrom_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles dtpFrom.EditValueChanged
        UpdateQuery()
    End Sub

    Private Sub dtpTo_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles dtpTo.EditValueChanged
        UpdateQuery()
    End Sub

    Private Sub GroupControl1_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles GroupControl1.Paint

    End Sub
End Class
