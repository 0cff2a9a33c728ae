' Records a customer receipt voucher: pick a customer, see their net balance, open sales and past
' receipts, enter an amount and payment method, then save. The one-row MethodDetail table in
' DSPaymentMethodDetail holds the payment instrument; the account and method handlers, the
' PaymentMethod dialog and the save routine all read or write that row. Choosing a customer
' refreshes the balance, open orders and history grids. Saving runs in one transaction: it lowers
' the customer balance, inserts the receipt, and posts a debit and a matching credit under one
' journal ID.
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors

Public Class Recovery

#Region "Variables"
    ''' <summary>
    ''' Holds the payment instrument as row 0 of table "MethodDetail". Load fills it, the method and
    ''' account handlers edit it in place, the details dialog replaces it with a copy, and save
    ''' reads it.
    ''' </summary>
    Dim DSPaymentMethodDetail As New DataSet
    ''' <summary>
    ''' Set by the caller before the form loads, together with bFromSaleInvoice and PaidAmount, to
    ''' drive the automatic save-and-close path in Recovery_Load.
    ''' </summary>
    Public CustomerCode As Integer = -1
    Public bFromSaleInvoice As Boolean = False
    Public PaidAmount As Double = 0.0
#End Region

#Region "Control Events"
    ''' <summary>
    ''' The order of steps matters. The dummy row has to exist before any handler that indexes
    ''' Rows(0) runs. Setting the payment account can switch the method to Cheque or clear it, so
    ''' "Cash" is chosen afterwards and wins. When the cash selection fires the method handler, it
    ''' blanks the bank fields.
    ''' </summary>
    Private Sub Recovery_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LookupEdit_AddNewAndRefreshButtons(lkpCustomers)
        LookupEdit_AddNewAndRefreshButtons(lkpPaymentAccount)

        PopulatePaymentAccountsCombo()
        AddDummyRowToMethodDetailDataSet(DSPaymentMethodDetail)

        PopulateCustomers()
        txtRVID.Text = CStr(GetNewIDFromTable("Recovery", "RVID", Nothing))
        lkpPaymentAccount.EditValue = GetDefaultPettyCashAccount()
        cmbMethod.SelectedItem = "Cash"

        ' Without the accounting module, the user cannot change the petty cash account or the Cash
        ' method, so every receipt posts with those defaults.
        If Not g_bAccountingModule Then
            lkpPaymentAccount.Enabled = False
            cmbMethod.Enabled = False
            btnMethodDetails.Enabled = False
        End If

        ' Setting the customer fires lkpCustomers_EditValueChanged, which loads the balance and
        ' orders before the save is clicked. If validation fails, save only shows a toast, and the
        ' form still closes.
        If bFromSaleInvoice Then
            lkpCustomers.EditValue = CustomerCode
            txtAmount.Text = PaidAmount

            btnSave.PerformClick()
            btnClose.PerformClick()
        End If
    End Sub
    Private Sub cmbDealer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PopulateBalance()
        PopulateOrders()
    End Sub

#Region "Lookup Button Clicks"
    ''' <summary>
    ''' Both lookups reload after the Add dialog closes, so a newly created record can be picked at
    ''' once.
    ''' </summary>
    Private Sub lkpPaymentAccount_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles lkpPaymentAccount.ButtonClick
        If e.Button.Caption = "Refresh" Then
            PopulatePaymentAccountsCombo()
        ElseIf e.Button.Caption = "Add" Then
            Dim NewForm As New ChartOfAccounts
            NewForm.ShowDialog()
            PopulatePaymentAccountsCombo()
        End If
    End Sub
    Private Sub lkpCustomers_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles lkpCustomers.ButtonClick
        If e.Button.Caption = "Refresh" Then
            PopulateCustomers()
        ElseIf e.Button.Caption = "Add" Then
            Dim NewForm As New CustomersManager
            NewForm.ShowDialog()
            PopulateCustomers()
        End If
    End Sub
#End Region

#End Region
    ''' <summary>
    ''' Lists only active customers. The receivable account name and the terms description come
    ''' through left joins, so they are blank when missing. Code is the stored value and Name is the
    ''' displayed text.
    ''' </summary>
    Public Sub PopulateCustomers()
        Dim query As String = "Select Customers.Code, Customers.Name, " _
        & "COA.AccountCode + ' --- ' + COA.Name as [Payment Account], " _
        & "Terms.[Description] as [Payment Terms], VehicleNo From Customers Left Join " _
        & "Terms on Customers.TermsCode=Terms.Code Left Join ChartOfAccounts COA on " _
        & "Customers.ReceivableAccountCode=COA.AccountCode Where " _
        & "Customers.IsActive=1 Order By Name"
        Dim DT As DataTable
        DT = ExecuteDataTable(query, Nothing)

        XtraSuiteFunctions.SearchLookupEdit(lkpCustomers, DT, 8, 490, "Code", "Name", "Code,Name,Payment Account,Payment Terms", "100,130,130,130", "Code,Name,Payment Account,Payment Terms", "Name", "")
    End Sub
    ''' <summary>
    ''' Shows net receivables when the balance is zero or positive. A negative balance is shown as a
    ''' positive payable. If the customer has no receivable account name, the stored
    ''' Customers.Balance is used; otherwise the account's OpeningBalance+ClosingBalance. Example: a
    ''' balance of -1234.5 is formatted "-1,234.50", parsed back and negated, so it shows 1234.5
    ''' under "Net Payables".
    ''' </summary>
    Public Sub PopulateBalance()
        If Not lkpCustomers.EditValue Is Nothing Then
            Dim sql As String = ""
            Dim DBConn As New DBConn
            Try
                DBConn.Open()
                sql = "Select Case when coalesce(COA.Name, '') = '' then C.Balance else " _
                        & "OpeningBalance+ClosingBalance end as ClosingBalance  from " _
                        & "Customers C Left Join ChartOfAccounts COA ON " _
                        & "C.ReceivableAccountCode=COA.AccountCode Where C.Code='" _
                        & CStr(lkpCustomers.EditValue).Replace("'", "''") & "'"
                Dim rslt As Object = DBConn.ExecuteScalar(sql)

                If Not rslt Is Nothing Then
                    Dim DBNetRecvbles As Double = rslt
                    If DBNetRecvbles >= 0 Then
                        txtBalance.Text = DBNetRecvbles.ToString("N2")
                        lblNet.Text = "Net Receivables"
                    Else
                        txtBalance.Text = CDbl(DBNetRecvbles.ToString("N2")) * (-1)
                        lblNet.Text = "Net Payables"
                    End If
                Else
                    ShowMessageToast(Me, "Customer not found", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                Me.Cursor = Cursors.Default
                DBConn.Close()
            End Try
            ' The history grid refreshes only after a customer is selected, whether or not the
            ' balance query succeeded.
            PopulateGrid()
        Else
            ' Clearing the customer also blanks the amount. ResetControls relies on this through
            ' the EditValueChanged event.
            txtBalance.Text = ""
            txtAmount.Text = ""
            dgvHistory.DataSource = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Loads the customer's sales with more than 0.5 still due, oldest first, so Button1_Click pays
    ''' the oldest sales first. The empty "Recovered Amount" column is the seventh column; it is
    ''' left editable and receives the allocation.
    ''' </summary>
    Public Sub PopulateOrders()
        If Not lkpCustomers.EditValue Is Nothing Then
            Dim sql As String = ""
            Dim DBConn As New DBConn
            Try
                ' Style 106 gives day, short month and year separated by spaces, which Replace
                ' joins with hyphens. Style 108 appends the time as hh:mm:ss.
                sql = "Select Replace(convert(nvarchar(20), A.SaleDate, 106), ' ', '-')+' '+convert(" _
                   & "nvarchar, cast(A.SaleDate as datetime), 108) As SaleDate, " _
                   & "A.SaleID, B.Name As Customer, A.TotalAmount As [Total Amount], A.PaidAmount As " _
                   & "[Paid Amount], A.TotalAmount-A.PaidAmount As [Due Amount], '' [Recovered Amount]" _
                   & " From [Sales] A LEFT JOIN Customers B ON A.CustomerCode=B.Code"
                sql += " Where (A.TotalAmount - A.PaidAmount) > 0.5 "
                sql &= " And B.Code='" & CStr(lkpCustomers.EditValue).Replace("'", "''") & "'"
                sql += " ORDER BY A.SaleDate, A.SaleID"
                Dim Ds As New DataSet
                dgvOrders.Refresh()
                DBConn.FillDataSet(Ds, "Data", sql)
                dgvOrders.DataSource = Ds.Tables("Data")
                ' Columns 0 to 5 are SaleDate through Due Amount, so only Recovered Amount stays
                ' editable.
                For i As Integer = 0 To 5
                    dgvOrders.Columns(i).ReadOnly = True
                Next

            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                Me.Cursor = Cursors.Default
                DBConn.Close()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Spreads the entered amount over the listed sales in grid order. Each row takes as much as
    ''' its due allows, and the remainder moves to the next row. Example: 150 against dues of 100,
    ''' 80 and 50 gives 100, then 50.00 with the remainder at zero, then 0.00. An amount above the
    ''' sum of all dues is refused before anything is written.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Not IsNumeric(txtAmount.Text) Then
            ShowMessageToast(Me, "Please enter amount in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtAmount.Focus()
            Exit Sub
        Else
            Dim Amount As Double = CDbl(txtAmount.Text)
            Dim MaxAmount As Double = 0
            For Each row As DataGridViewRow In dgvOrders.Rows
                MaxAmount += CDbl(row.Cells("Due Amount").Value)
            Next
            If Amount > MaxAmount Then
                ShowMessageToast(Me, "A maximum of " & MaxAmount.ToString("N2") & " amount can be recovered.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                txtAmount.Focus()
                Exit Sub
            Else
                For Each row As DataGridViewRow In dgvOrders.Rows
                    If Amount <= CDbl(row.Cells("Due Amount").Value) Then
                        row.Cells("Recovered Amount").Value = Amount.ToString("N2")
                        Amount = 0
                    ElseIf Amount = 0 Then
                        row.Cells("Recovered Amount").Value = 0
                    Else
                        row.Cells("Recovered Amount").Value = row.Cells("Due Amount").Value
                        Amount -= row.Cells("Due Amount").Value
                    End If
                Next
            End If
        End If

    End Sub
    ''' <summary>
    ''' Lists past receipts for the selected active customer, one row per RecoveryDetail line. The
    ''' inner joins leave out receipts without a detail row, a payment method row or a customer row.
    ''' Amounts are rounded to two decimals.
    ''' </summary>
    Private Sub PopulateGrid()
        Dim DBConn As New DBConn
        Dim Ds As New DataSet
        Dim sql As String = ""
        Try
            DBConn.Open()
            If Not lkpCustomers.EditValue Is Nothing Then
                sql &= " Select R.RVID, Name as Customer, SaleID, Replace(convert(nvarchar(20), RecoveryDate, 106), ' ', '-')+' '+convert(" _
                      & "nvarchar, cast(RecoveryDate as datetime), 108) As [Recovery Date], " _
                      & "Round(cast(AppliedAmount as decimal(18,2)), 2) AS [Recovery Amount], CustomerBalance as Balance, R.Remarks as Memo, PaymentMethod, " _
                      & "BankName, BankAccountNumber, BankAccountName, ChequeNo, ChequeDate, PDC from Recovery R Inner Join " _
                      & "RecoveryDetail RD on R.RVID=RD.RVID Inner Join PaymentMethodDetail " _
                      & "PMD on PMD.ID=R.PaymentMethodDetailID Inner Join Customers C on " _
                      & "C.Code=R.CustomerCode Where C.IsActive=1 And C.Code='" & CStr(lkpCustomers.EditValue).Replace("'", "''") & "' "
            End If
            sql += " Order By RecoveryDate"
            DBConn.FillDataSet(Ds, "Report", sql)
            dgvHistory.DataSource = Ds.Tables("Report")
            dgvHistory.Columns(0).Width = 120

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, g_ApplicationTitle)
        Finally
            DBConn.Close()
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PopulateCustomers()
    End Sub
    ''' <summary>
    ''' Loads the company's payment accounts, filtered to rows with a non-empty AccountCode.
    ''' AccountCode is the edit value.
    ''' </summary>
    Public Sub PopulatePaymentAccountsCombo()
        Dim DT As DataTable = GetPaymentAccountsList(g_SelectedCompanyCode)
        LookupEdit_Load(lkpPaymentAccount, DT, "AccountCode", "AccountCodeName", "AccountCode,AccountName,AccountType", "Account Code,Account Name,Account Type", "100,130,100", 330, 10, "AccountCode", "AccountCode <> ''")
    End Sub
    ''' <summary>
    ''' Every customer change, including a reset to Nothing, reloads the balance, history and open
    ''' orders.
    ''' </summary>
    Private Sub lkpCustomers_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkpCustomers.EditValueChanged
        PopulateBalance()
        PopulateOrders()
    End Sub
    ''' <summary>
    ''' Keeps row 0 in step with the chosen method. For a cheque on an account with bank details,
    ''' the bank fields are filled only while BankName is still DBNull, so any value already there
    ''' is kept, even an empty string. Any other choice blanks the bank fields. Cheque number, card
    ''' fields and notes are always reset, and the card expiry starts at the first day of the
    ''' current month.
    ''' </summary>
    Private Sub cmbMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMethod.SelectedIndexChanged

        If cmbMethod.SelectedIndex >= 0 Then
            DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("PaymentMethod") = cmbMethod.SelectedItem
        Else
            DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("PaymentMethod") = ""
        End If

        Dim dtAcc As DataTable
        dtAcc = GetBankAccountDetails(lkpPaymentAccount.EditValue)

        If Not cmbMethod.SelectedItem Is Nothing AndAlso cmbMethod.SelectedItem.ToString.ToUpper = "CHEQUE" And dtAcc.Rows.Count > 0 Then
            If DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("BankName") Is DBNull.Value Then

                Dim BankName, BankAccountNo, BankAccountName As String

                BankName = dtAcc.Rows(0).Item("BankName")
                BankAccountNo = dtAcc.Rows(0).Item("BankAccountNumber")
                BankAccountName = dtAcc.Rows(0).Item("BankAccountName")

                DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("BankName") = BankName
                DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("BankAccountNumber") = BankAccountNo
                DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("BankAccountName") = BankAccountName
            End If
        Else
            DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("BankName") = ""
            DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("BankAccountNumber") = ""
            DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("BankAccountName") = ""
        End If

        DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("ChequeNo") = ""
        ' ChequeDate and PDC follow the picker only when this handler runs, so changing the date
        ' alone leaves them unchanged. PDC is True for a cheque dated after today.
        DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("ChequeDate") = dtpDate.Value
        If dtpDate.Value.Date > Today.Date AndAlso cmbMethod.SelectedItem = "Cheque" Then
            DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("PDC") = True
        Else
            DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("PDC") = False
        End If
        DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("CreditOrDebitCardNo") = ""
        DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("CreditOrDebitCardType") = ""
        DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("CardExpiryDate") = New DateTime(Today.Year, Today.Month, 1)
        DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("Notes") = ""
    End Sub
    ''' <summary>
    ''' Falls back to the first method so the dialog always opens with one selected.
    ''' </summary>
    Private Sub btnMethodDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMethodDetails.Click

        If cmbMethod.SelectedIndex < 0 Or cmbMethod.Text = "" Then cmbMethod.SelectedIndex = 0

        Dim NewForm As New PaymentMethod
        With NewForm
            ' The dialog edits a copy, so cancelling leaves the form's row untouched.
            .dsPaymentMethodDetail = DSPaymentMethodDetail.Copy
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' This runs before the copy is taken back. The method handler it may fire resets
                ' the cheque number and card fields on the old dataset, and the dialog's values
                ' then replace that dataset whole.
                cmbMethod.SelectedItem = .cmbMethod.SelectedItem
                DSPaymentMethodDetail = .dsPaymentMethodDetail.Copy
            End If
        End With
    End Sub
    ''' <summary>
    ''' Setting the customer to Nothing fires EditValueChanged, which clears the balance, amount and
    ''' history. A fresh RVID is then fetched. The payment method, account and MethodDetail row are
    ''' left as they are.
    ''' </summary>
    Public Sub ResetControls()
        lkpCustomers.EditValue = Nothing
        txtAmount.Text = ""
        txtAmountInWords.Text = ""
        txtBalance.Text = ""
        txtRemarks.Text = ""
        ClearGridViewRows(dgvOrders)
        ClearGridViewRows(dgvHistory)
        txtRVID.Text = CStr(GetNewIDFromTable("Recovery", "RVID", Nothing))
    End Sub
    ''' <summary>
    ''' Validation runs in order: customer, then an amount above zero, then debit account, then
    ''' method. The first failure shows a toast, focuses that control and stops.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If lkpCustomers.EditValue Is Nothing Then
            ShowMessageToast(Me, "Please select some Customer", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            lkpCustomers.Focus()
        ElseIf Not IsNumericGreaterThanZero(txtAmount.Text) Then
            ShowMessageToast(Me, "Please enter Amount in proper format and greater than Zero", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtAmount.Focus()
        ElseIf lkpPaymentAccount.EditValue Is Nothing Then
            ShowMessageToast(Me, "Please select some Debit Account", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            lkpPaymentAccount.Focus()
        ElseIf cmbMethod.SelectedIndex = -1 Then
            ShowMessageToast(Me, "Please select some Payment Method", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            cmbMethod.Focus()
        Else
            Dim OrdersTotalDue As Double = 0
            Dim OrdersTotalRecovered As Double = CDbl(txtAmount.Text)

            Dim DBConn As New DBConn
            Try

                DBConn.Open()

                ' The new payment method ID and journal ID are taken before the transaction
                ' begins, without the shared connection. The RVID comes from the text box, which
                ' was filled at load or after the last save.
                Dim NewPMID As Long = GetNewIDFromTable("PaymentMethodDetail", "ID", Nothing)

                Dim LastRVID As Long = CLng(txtRVID.Text)

                Dim CustomerReceivableAccount As String = GetCustomerReceivableAccount(lkpCustomers.EditValue, True)
                Dim PDCReceivablesAccount, DebitAccount As String

                DebitAccount = lkpPaymentAccount.EditValue
                ' The PDC receivables account is only debited, and only for a post-dated cheque.
                PDCReceivablesAccount = GetDefaultPDCReceivablesAccount()


                Dim CollectionJournalID As Long = GetNewTransactionJournalID(g_SelectedCompanyCode)


                DBConn.BeginTransaction(IsolationLevel.ReadCommitted)

                Dim IsPDC As Boolean
                With DSPaymentMethodDetail.Tables("MethodDetail").Rows(0)
                    IsPDC = .Item("PDC")


                    ' The cheque date is stored only for the Cheque method; other methods get
                    ' Nothing. PDC is stored as 1 or 0.
                    ExecuteCommand(cmd.GetCommand_PaymentMethodDetail_Insert(NewPMID, .Item("PaymentMethod"), lkpCustomers.EditValue, .Item("ChequeNo"), .Item("BankName"), .Item("BankAccountNumber"), .Item("BankAccountName"), IIf(.Item("PaymentMethod").ToString.ToUpper = "CHEQUE", .Item("ChequeDate"), Nothing), IIf(IsPDC, 1, 0), 0, .Item("CreditOrDebitCardNo"), .Item("CreditOrDebitCardType"), .Item("CardExpiryDate"), OrdersTotalRecovered, .Item("Notes"), "Receipt"), DBConn)
                End With


                Dim NewCustomerBalance As Double
                Dim SelectedCustomerCode As String = CStr(lkpCustomers.EditValue)

                ' The balance is lowered inside the transaction and read back on the same
                ' connection, so the stored receipt carries the customer's balance after this
                ' payment. Example: 1200 before and 500 received gives 700.
                DBConn.ExecuteNonQuery("Update Customers Set " _
                & "Balance = Balance - " & OrdersTotalRecovered & " Where Code='" & SelectedCustomerCode.Replace("'", "''") & "'")

                NewCustomerBalance = GetCustomerBalance(SelectedCustomerCode, DBConn)

                DBConn.ExecuteNonQuery(cmd.GetCommand_Recovery_Insert(SelectedCustomerCode, txtRVID.Text, dtpDate.Value, New Decimal(OrdersTotalRecovered), New Decimal(NewCustomerBalance), txtRemarks.Text, NewPMID, DebitAccount, CustomerReceivableAccount, txtAmountInWords.Text, g_SelectedCompanyCode, GetSourceName(Sources.Customer_Receipt_Voucher), LoginedUserName, "Customer"), True)


                Dim TransactionDate As String
                Dim VoucherType As String
                Dim VoucherID As Long
                Dim AccountCode As String
                Dim Narration As String
                Dim PersonId As Long
                Dim AccountType As AccountTypes

                TransactionDate = CStandardDate(dtpDate.Value)
                VoucherType = GetSourceName(Sources.Customer_Receipt_Voucher)
                VoucherID = LastRVID
                Narration = "Receipt Voucher # " & LastRVID
                PersonId = CLng(lkpCustomers.EditValue)
                Dim ItemID As Long = -1
                Dim ItemQuantity As Double = -1
                Dim SupplierPurchaseID As Long = -1
                Dim CustomerPurchaseID As Long = -1
                Dim PDCPayableID As Long = -1
                Dim InstrumentID As Long = -1


                ' The debit side goes to the PDC receivables account for a post-dated cheque, with
                ' InstrumentID pointing at the new payment method row. Otherwise it goes to the
                ' chosen debit account with no instrument.
                If IsPDC Then
                    AccountCode = PDCReceivablesAccount
                    AccountType = AccountTypes.Debitor
                    InstrumentID = NewPMID
                Else
                    AccountCode = DebitAccount
                    AccountType = AccountTypes.Debitor
                    InstrumentID = -1
                End If

                SupplierPurchaseID = -1

                Dim DebitAmount As Double = OrdersTotalRecovered

                Dim CreditAmount As Double = 0

                ' The account's closing balance is read before and after the posting, and both
                ' values are written into the journal line as its opening and closing balances.
                g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBConn)
                g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, AccountType, g_SelectedCompanyCode, DebitAmount, CreditAmount, DBConn)
                g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBConn)

                InsertJournalEntry(CollectionJournalID, TransactionDate, VoucherType, VoucherID, AccountCode, PersonId, ItemID, ItemQuantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, InstrumentID, Narration, DebitAmount, CreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, DBConn, "")


                Dim TotalAmount As String
                Dim OrderId As String
                TotalAmount = OrdersTotalRecovered
                ' One detail row records the whole amount, with -1 in place of a sale ID. The
                ' credit line below reuses that -1 as CustomerPurchaseID.
                OrderId = -1
                ExecuteCommand(cmd.GetCommand_RecoveryDetail_Insert(LastRVID, OrderId, TotalAmount), DBConn)

                ' The credit side takes the full amount off the customer's receivable account
                ' under the same journal ID and voucher, so the two lines balance. Example: 500
                ' received means a 500 debit to cash or bank and a 500 credit to receivables.
                Narration = "Receipt Voucher # " & LastRVID
                AccountCode = CustomerReceivableAccount
                CustomerPurchaseID = OrderId
                DebitAmount = 0
                CreditAmount = OrdersTotalRecovered
                AccountType = AccountTypes.Debitor

                g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBConn)
                g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, AccountType, g_SelectedCompanyCode, DebitAmount, CreditAmount, DBConn)
                g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBConn)

                InsertJournalEntry(CollectionJournalID, TransactionDate, VoucherType, VoucherID, AccountCode, PersonId, ItemID, ItemQuantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, InstrumentID, Narration, DebitAmount, CreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, DBConn, "")


                ' Only after the commit are the amount cleared, the next RVID fetched and the
                ' balance, orders and history reloaded.
                DBConn.CommitTransaction()

                ShowMessageToast(Me, "Receipt Voucher Saved.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                txtAmount.Text = ""
                txtRVID.Text = CStr(GetNewIDFromTable("Recovery", "RVID", Nothing))
                PopulateBalance()
                PopulateOrders()
                PopulateGrid()
            Catch ex As Exception
                ' Rolls back the balance update and the inserts run on this connection. The IDs
                ' fetched before the transaction are not part of it.
                DBConn.RollbackTransaction()
                MsgBox(ex.Message)
            Finally
                DBConn.Close()
            End Try
        End If
    End Sub
    Private Sub dtpDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
    End Sub
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ResetControls()
    End Sub
    ''' <summary>
    ''' An account with bank details switches the method to Cheque, then writes its bank details
    ''' into row 0 whatever the method handler left there. An account without them blanks the bank
    ''' fields and clears the method, so a method must be picked again before saving.
    ''' </summary>
    Private Sub lkpPaymentAccount_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkpPaymentAccount.EditValueChanged
        Dim dtAcc As DataTable
        dtAcc = GetBankAccountDetails(lkpPaymentAccount.EditValue)

        If dtAcc.Rows.Count > 0 Then
            cmbMethod.SelectedItem = "Cheque"
            Dim BankName, BankAccountNo, BankAccountName As String

            BankName = dtAcc.Rows(0).Item("BankName")
            BankAccountNo = dtAcc.Rows(0).Item("BankAccountNumber")
            BankAccountName = dtAcc.Rows(0).Item("BankAccountName")

            DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("BankName") = BankName
            DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("BankAccountNumber") = BankAccountNo
            DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("BankAccountName") = BankAccountName
        Else
            DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("BankName") = ""
            DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("BankAccountNumber") = ""
            DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("BankAccountName") = ""
            cmbMethod.SelectedIndex = -1
        End If
    End Sub

End Class
