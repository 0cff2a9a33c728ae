''' <summary>
''' Supplier payment voucher, the supplier-side mirror of Recovery. One save stores a
''' PaymentMethodDetail row, a Payments row and its PaymentsDetail rows (one per bill the amount is
''' applied to, POID -1 for the rest), raises Suppliers.Balance and posts the journal, in one
''' transaction. CustomerPayments and SupplierReceipts are this form with another ContactType or
''' with bReceipt, which writes Recovery and RecoveryDetail instead.
''' </summary>
Public Class Payments

    ''' <summary>
    ''' Holds the single "MethodDetail" row (row 0) that the account and method handlers rewrite and
    ''' SaveVoucher reads. The method details dialog replaces this whole DataSet on OK, so any
    ''' reference to the old one goes stale.
    ''' </summary>
    Dim DSPaymentMethodDetail As New DataSet
    ''' <summary>Set by PurchaseBill before the form loads: the supplier is then preselected.</summary>
    Public bFromPurchaseBill As Boolean
    ''' <summary>
    ''' Read only in Payments_Load, and only when bFromPurchaseBill is set.
    ''' </summary>
    Public SupplierCode As Integer
    ''' <summary>
    ''' Builds table names by adding "s" ("Supplier" gives Suppliers). It also picks the account
    ''' column, the sign of the balance and which manager form Add opens.
    ''' </summary>
    Protected ContactType As String = "Supplier"
    ''' <summary>
    ''' When set, the voucher goes to Recovery, debit and credit swap, and the contact's Balance is
    ''' lowered instead of raised.
    ''' </summary>
    Protected bReceipt As Boolean = False
    ''' <summary>
    ''' Passed through GetSourceName to label both the voucher row and every journal line it posts.
    ''' </summary>
    Friend VoucherSource As Sources = Sources.Supplier_Payment_Voucher

    Private Sub Payments_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LookupEdit_AddNewAndRefreshButtons(lkpContacts)
        LookupEdit_AddNewAndRefreshButtons(lkpPaymentAccount)
        lblContact.Text = ContactType
        If bReceipt Then
            Label6.Text = "Receipt Voucher ID"
            Label11.Text = "Receive Account"
            Label5.Text = "Receive Method"
        End If
        ' Only a supplier payment is applied to open bills.
        If bReceipt Or ContactType <> "Supplier" Then
            ' Hiding GroupBox2 also turns off PopulateOrders in PopulateBalance. The grid then
            ' stays empty, so a non-supplier payment puts its whole amount on one -1 detail row.
            GroupBox2.Visible = False
            Button1.Visible = False
            ClientSize = New Size(ClientSize.Width, 180)
        End If

        ' The method details row must exist before the account and method handlers write it.
        AddDummyRowToMethodDetailDataSet(DSPaymentMethodDetail)
        PopulatePaymentAccountsCombo()
        PopulateContacts()
        ' A new voucher ID is also taken after each save and each reset.
        txtPVID.Text = CStr(GetNewVoucherID())
        ' Setting the default account fires lkpPaymentAccount_EditValueChanged, which may pick
        ' Cheque or clear the method. Selecting Cash on the next line means the form opens on Cash
        ' either way.
        lkpPaymentAccount.EditValue = GetDefaultPettyCashAccount()
        cmbMethod.SelectedItem = "Cash"

        ' Without the accounting module, the account and method stay at the defaults set above.
        If Not g_bAccountingModule Then
            lkpPaymentAccount.Enabled = False
            cmbMethod.Enabled = False
            btnMethodDetails.Enabled = False
        End If

        ' This assignment fires lkpContacts_EditValueChanged, so the balance and open bills show
        ' as soon as the form opens.
        If bFromPurchaseBill Then lkpContacts.EditValue = SupplierCode
    End Sub

    Private Function GetNewVoucherID() As Long
        If bReceipt Then Return GetNewIDFromTable("Recovery", "RVID", Nothing)
        Return GetNewIDFromTable("Payments", "PVID", Nothing)
    End Function

    ''' <summary>
    ''' The contact column that joins to ChartOfAccounts, used by both the contact list and the
    ''' balance query.
    ''' </summary>
    Private Function AccountColumn() As String
        Return If(ContactType = "Supplier", "PayableAccountCode", "ReceivableAccountCode")
    End Function

    Public Sub PopulateContacts()
        ' Only active contacts, sorted by name. The left joins keep contacts that have no terms or
        ' no linked account, with those columns empty.
        Dim query As String = "Select C.Code, C.Name, COA.AccountCode + ' --- ' + COA.Name as [Payment Account], " _
        & "Terms.[Description] as [Payment Terms] From " & ContactType & "s C Left Join Terms on C.TermsCode=Terms.Code " _
        & "Left Join ChartOfAccounts COA on C." & AccountColumn() & "=COA.AccountCode Where C.IsActive=1 Order By C.Name"
        Dim DT As DataTable = ExecuteDataTable(query, Nothing)
        XtraSuiteFunctions.SearchLookupEdit(lkpContacts, DT, 8, 490, "Code", "Name", "Code,Name,Payment Account,Payment Terms", "100,130,130,130", "Code,Name,Payment Account,Payment Terms", "Name", "")
    End Sub

    Public Sub PopulatePaymentAccountsCombo()
        ' Accounts for the selected company. The "AccountCode <> ''" filter drops rows with an
        ' empty code.
        Dim DT As DataTable = GetPaymentAccountsList(g_SelectedCompanyCode)
        LookupEdit_Load(lkpPaymentAccount, DT, "AccountCode", "AccountCodeName", "AccountCode,AccountName,AccountType", "Account Code,Account Name,Account Type", "100,130,100", 330, 10, "AccountCode", "AccountCode <> ''")
    End Sub

    ''' <summary>
    ''' Shows what is owed: the ledger account's balance, or the Balance column when the contact
    ''' has no named account. A supplier's Balance is negative while it is owed money.
    ''' </summary>
    Public Sub PopulateBalance()
        ' A cleared contact empties the balance, amount and grid, and returns before any database
        ' call.
        If lkpContacts.EditValue Is Nothing Then
            txtBalance.Text = ""
            txtAmount.Text = ""
            dgvOrders.DataSource = Nothing
            Exit Sub
        End If
        Dim DBConn As New DBConn
        Try
            DBConn.Open()
            DBConn.AddParameter("@Code", CLng(lkpContacts.EditValue))
            ' An empty or missing account name falls back to the contact's Balance, negated for
            ' suppliers. Otherwise the account's OpeningBalance+ClosingBalance is used. Example:
            ' supplier Balance -1500 becomes 1500 and shows as "1,500.00 Net Payables".
            Dim Balance As Double = DBConn.ExecuteScalar("Select Case when coalesce(COA.Name, '') = '' then " _
                & If(ContactType = "Supplier", "-1*C.Balance", "C.Balance") & " else OpeningBalance+ClosingBalance end From " _
                & ContactType & "s C Left Join ChartOfAccounts COA ON C." & AccountColumn() & "=COA.AccountCode Where C.Code=@Code")
            ' Index 0 is used when the balance is zero or positive. A customer Balance of -200
            ' shows "200.00" under "Net Payables".
            Dim Names As String() = If(ContactType = "Supplier", {"Net Payables", "Net Receivables"}, {"Net Receivables", "Net Payables"})
            txtBalance.Text = Math.Abs(Balance).ToString("N2")
            lblNet.Text = Names(If(Balance >= 0, 0, 1))
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            DBConn.Close()
        End Try
        ' Runs after this connection is closed, because PopulateOrders uses its own DBConn.
        If GroupBox2.Visible Then PopulateOrders()
    End Sub

    ''' <summary>The supplier's bills with more than 0.5 still due, oldest first.</summary>
    Public Sub PopulateOrders()
        Dim DBConn As New DBConn
        Try
            Dim Ds As New DataSet
            DBConn.AddParameter("@Code", CLng(lkpContacts.EditValue))
            ' A due of 0.5 or less counts as settled. Ordering by date, then POID, sets the order
            ' Button1 fills and SaveVoucher walks. "Applied Amount" starts empty.
            DBConn.FillDataSet(Ds, "Data", "Select POID As [Bill No], PurchaseDate As [Bill Date], TotalAmount As [Total Amount], " _
                & "AppliedAmount As [Paid Amount], TotalAmount-AppliedAmount As [Due Amount], '' As [Applied Amount] From PurchaseBill " _
                & "Where SupplierCode=@Code And TotalAmount-AppliedAmount > 0.5 Order By PurchaseDate, POID")
            dgvOrders.DataSource = Ds.Tables("Data")
            ' Locks the first five columns, Bill No through Due Amount, so only Applied Amount can
            ' be typed into.
            For i As Integer = 0 To 4
                dgvOrders.Columns(i).ReadOnly = True
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            DBConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Spreads the amount over the listed bills, oldest first, each up to its due. Example: dues
    ''' 300 and 500 with amount 600 give 300 and 300.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Not IsNumeric(txtAmount.Text) Then
            ShowMessageToast(Me, "Please enter amount in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtAmount.Focus()
            Exit Sub
        End If
        Dim Amount As Double = CDbl(txtAmount.Text)
        Dim MaxAmount As Double = 0
        ' The sum of all listed dues. With an empty grid it is 0, so any positive amount is
        ' refused.
        For Each row As DataGridViewRow In dgvOrders.Rows
            MaxAmount += CDbl(row.Cells("Due Amount").Value)
        Next
        If Amount > MaxAmount Then
            ShowMessageToast(Me, "A maximum of " & MaxAmount.ToString("N2") & " amount can be applied.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtAmount.Focus()
            Exit Sub
        End If
        ' Overwrites any typed values. Once Amount reaches 0, the remaining rows get "0.00".
        ' Values are written as N2 text, which SaveVoucher reads back with CDbl.
        For Each row As DataGridViewRow In dgvOrders.Rows
            Dim Applied As Double = Math.Min(Amount, CDbl(row.Cells("Due Amount").Value))
            row.Cells("Applied Amount").Value = Applied.ToString("N2")
            Amount -= Applied
        Next
    End Sub

    Private Sub lkpContacts_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkpContacts.EditValueChanged
        ' Changing the contact refreshes both the balance and the open bills.
        PopulateBalance()
    End Sub

    Private Sub lkpContacts_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles lkpContacts.ButtonClick
        If e.Button.Caption = "Refresh" Then
            ' Refresh and Add both reload the list. After Add this happens whatever the dialog
            ' returned.
            PopulateContacts()
        ElseIf e.Button.Caption = "Add" Then
            ' The CType gives both branches of If the type Form.
            Dim NewForm As Form = If(ContactType = "Supplier", CType(New SuppliersManager, Form), New CustomersManager)
            NewForm.ShowDialog()
            PopulateContacts()
        End If
    End Sub

    Private Sub lkpPaymentAccount_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles lkpPaymentAccount.ButtonClick
        If e.Button.Caption = "Refresh" Then
            ' Reloads the account list after a refresh or after the chart of accounts dialog
            ' closes.
            PopulatePaymentAccountsCombo()
        ElseIf e.Button.Caption = "Add" Then
            Dim NewForm As New ChartOfAccounts
            NewForm.ShowDialog()
            PopulatePaymentAccountsCombo()
        End If
    End Sub

    ''' <summary>Copies the account's bank details into the method details; a cash account clears them.</summary>
    Private Sub SetBankDetails()
        ' A non-empty result marks a bank account, and its first row supplies the three fields. No
        ' rows means empty strings.
        Dim dtAcc As DataTable = GetBankAccountDetails(lkpPaymentAccount.EditValue)
        For Each Field As String In {"BankName", "BankAccountNumber", "BankAccountName"}
            DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item(Field) = If(dtAcc.Rows.Count > 0, dtAcc.Rows(0).Item(Field), "")
        Next
    End Sub

    ''' <summary>A bank account switches the method to Cheque; any other account deselects it, so Save asks for one.</summary>
    Private Sub lkpPaymentAccount_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkpPaymentAccount.EditValueChanged
        ' Selecting Cheque fires cmbMethod_SelectedIndexChanged, which rebuilds the row. If Cheque
        ' was already selected, nothing fires, so the SetBankDetails call below is still needed to
        ' copy the new bank's details.
        If GetBankAccountDetails(lkpPaymentAccount.EditValue).Rows.Count > 0 Then
            cmbMethod.SelectedItem = "Cheque"
        Else
            cmbMethod.SelectedIndex = -1
        End If
        SetBankDetails()
    End Sub

    ''' <summary>Rebuilds the method details for the new method, as Recovery does.</summary>
    Private Sub cmbMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMethod.SelectedIndexChanged
        With DSPaymentMethodDetail.Tables("MethodDetail").Rows(0)
            ' Resets cheque, card and notes fields. The cheque date takes the voucher date.
            .Item("PaymentMethod") = If(cmbMethod.SelectedIndex >= 0, cmbMethod.SelectedItem, "")
            .Item("ChequeNo") = ""
            .Item("ChequeDate") = dtpDate.Value
            ' PDC is true only for a Cheque dated after today. Example: a Cheque with tomorrow's
            ' date gives True, while Cash with the same date gives False.
            .Item("PDC") = dtpDate.Value.Date > Today.Date AndAlso cmbMethod.SelectedItem = "Cheque"
            .Item("CreditOrDebitCardNo") = ""
            .Item("CreditOrDebitCardType") = ""
            ' The card expiry defaults to the first day of the current month.
            .Item("CardExpiryDate") = New DateTime(Today.Year, Today.Month, 1)
            .Item("Notes") = ""
        End With
        SetBankDetails()
    End Sub

    Private Sub btnMethodDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMethodDetails.Click
        ' Picking the first method fires the rebuild, so the dialog always opens with a method.
        If cmbMethod.SelectedIndex < 0 Then cmbMethod.SelectedIndex = 0
        Dim NewForm As New PaymentMethod
        With NewForm
            ' The dialog works on a copy, so Cancel leaves the details untouched.
            .dsPaymentMethodDetail = DSPaymentMethodDetail.Copy
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' This must come before the DataSet swap. Selecting the method fires the rebuild
                ' on the old DataSet, and the next line then replaces it with the dialog's
                ' details. In the other order the rebuild would wipe what was entered.
                cmbMethod.SelectedItem = .cmbMethod.SelectedItem
                DSPaymentMethodDetail = .dsPaymentMethodDetail.Copy
            End If
        End With
    End Sub

    Public Sub ResetControls()
        ' Clearing the contact fires PopulateBalance, which clears the balance and grid as well.
        ' The payment account, method and method details are kept.
        lkpContacts.EditValue = Nothing
        txtAmount.Text = ""
        txtBalance.Text = ""
        txtRemarks.Text = ""
        dgvOrders.DataSource = Nothing
        txtPVID.Text = CStr(GetNewVoucherID())
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ResetControls()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Checks run in order, and the first failure shows a message and focuses its control. The
        ' labels' text makes the messages match the receipt wording.
        If lkpContacts.EditValue Is Nothing Then
            ShowMessageToast(Me, "Please select some " & ContactType, JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            lkpContacts.Focus()
        ElseIf Not IsNumericGreaterThanZero(txtAmount.Text) Then
            ShowMessageToast(Me, "Please enter Amount in proper format and greater than Zero", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtAmount.Focus()
        ElseIf lkpPaymentAccount.EditValue Is Nothing Then
            ShowMessageToast(Me, "Please select some " & Label11.Text, JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            lkpPaymentAccount.Focus()
        ElseIf cmbMethod.SelectedIndex = -1 Then
            ShowMessageToast(Me, "Please select some " & Label5.Text, JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            cmbMethod.Focus()
        Else
            SaveVoucher()
        End If
    End Sub

    ''' <summary>
    ''' A payment debits the contact's account and credits the cash or bank account; a receipt
    ''' the reverse. A post-dated cheque goes through the PDC payables or receivables account
    ''' instead, with the PaymentMethodDetail ID as instrument, until PDCToCDC clears it.
    ''' </summary>
    Private Sub SaveVoucher()
        ' The contact code is kept as a string for the helper calls and converted with CLng for
        ' the query parameter.
        Dim Amount As Double = CDbl(txtAmount.Text)
        Dim Code As String = CStr(lkpContacts.EditValue)
        Dim VoucherID As Long = CLng(txtPVID.Text)
        Dim DBConn As New DBConn
        Try
            DBConn.Open()
            ' The method ID, the contact account and the journal ID are all fetched before the
            ' transaction begins.
            Dim NewPaymentMethodID As Long = GetNewIDFromTable("PaymentMethodDetail", "ID", Nothing)
            Dim ContactAccount As String = If(ContactType = "Supplier", GetSupplierPaymentAccount(Code, True), GetCustomerReceivableAccount(Code, True))
            Dim ContactAccountType As AccountTypes = If(ContactType = "Supplier", AccountTypes.Creditor, AccountTypes.Debitor)
            Dim CashAccount As String = lkpPaymentAccount.EditValue
            ' The cash or bank account is posted as Debitor unless the post-dated payables account
            ' replaces it below.
            Dim CashAccountType As AccountTypes = AccountTypes.Debitor
            Dim JournalID As Long = GetNewTransactionJournalID(g_SelectedCompanyCode)

            DBConn.BeginTransaction(IsolationLevel.ReadCommitted)

            Dim IsPDC As Boolean
            With DSPaymentMethodDetail.Tables("MethodDetail").Rows(0)
                IsPDC = .Item("PDC")
                ' The cheque date is stored only when the method is Cheque, in any letter case;
                ' otherwise Nothing is stored. The last argument records the direction of the
                ' voucher.
                ExecuteCommand(cmd.GetCommand_PaymentMethodDetail_Insert(NewPaymentMethodID, .Item("PaymentMethod"), Code, .Item("ChequeNo"), .Item("BankName"), .Item("BankAccountNumber"), .Item("BankAccountName"), IIf(.Item("PaymentMethod").ToString.ToUpper = "CHEQUE", .Item("ChequeDate"), Nothing), IsPDC, False, .Item("CreditOrDebitCardNo"), .Item("CreditOrDebitCardType"), .Item("CardExpiryDate"), Amount, .Item("Notes"), If(bReceipt, "Receipt", "Payment")), DBConn)
            End With
            If IsPDC And bReceipt Then CashAccount = GetDefaultPDCReceivablesAccount()
            ' Both statements after the colon belong to the single-line If, so the account type
            ' changes to Creditor only with the post-dated payables account.
            If IsPDC And Not bReceipt Then CashAccount = GetDefaultPDCPayablesAccount() : CashAccountType = AccountTypes.Creditor
            ' -1 means the journal lines carry no instrument.
            Dim InstrumentID As Long = If(IsPDC, NewPaymentMethodID, -1)

            ' A payment raises the contact's Balance, a receipt lowers it; the row stores the balance after.
            DBConn.AddParameter("@Amount", If(bReceipt, -Amount, Amount))
            DBConn.AddParameter("@Code", CLng(Code))
            ' Example: paying 500 on a supplier Balance of -1500 leaves -1000. A receipt of 500 on
            ' a customer Balance of 800 leaves 300.
            DBConn.ExecuteNonQuery("Update " & ContactType & "s Set Balance = Balance + @Amount Where Code=@Code")
            DBConn.ClearParameters()
            ' Read on the same connection after the update, so it includes this voucher.
            Dim NewBalance As Double = If(ContactType = "Supplier", CDbl(GetSupplierBalance(Code, DBConn)), GetCustomerBalance(Code, DBConn))
            Dim Source As String = GetSourceName(VoucherSource)

            If bReceipt Then
                DBConn.ExecuteNonQuery(cmd.GetCommand_Recovery_Insert(Code, VoucherID, dtpDate.Value, New Decimal(Amount), New Decimal(NewBalance), txtRemarks.Text, NewPaymentMethodID, CashAccount, ContactAccount, "", g_SelectedCompanyCode, Source, LoginedUserName, ContactType), True)
                ' A receipt is tied to no bill, so its single detail row uses -1 for the full
                ' amount.
                DBConn.ExecuteNonQuery(cmd.GetCommand_RecoveryDetail_Insert(VoucherID, -1, Amount), True)
                ' Receipt: cash or bank is debited and the contact credited with the same amount.
                PostEntry(DBConn, JournalID, CashAccount, CashAccountType, Amount, 0, -1, InstrumentID)
                PostEntry(DBConn, JournalID, ContactAccount, ContactAccountType, 0, Amount, -1, InstrumentID)
            Else
                DBConn.ExecuteNonQuery(cmd.GetCommand_Payments_Insert(Code, VoucherID, dtpDate.Value, New Decimal(Amount), New Decimal(NewBalance), txtRemarks.Text, NewPaymentMethodID, ContactAccount, CashAccount, "", g_SelectedCompanyCode, Source, LoginedUserName, ContactType), True)
                ' Payment: the full amount is credited to cash or bank first. The debits below
                ' then add up to the same amount.
                PostEntry(DBConn, JournalID, CashAccount, CashAccountType, 0, Amount, -1, InstrumentID)
                ' Each bill the amount was applied to gets its detail row, its paid amount and its
                ' debit; what is left is tied to no bill (-1).
                Dim Rest As Double = Amount
                For Each row As DataGridViewRow In dgvOrders.Rows
                    If IsNumericGreaterThanZero(row.Cells("Applied Amount").Value) And Rest > 0 Then
                        ' Rest caps each bill at what is left of the amount. Example: amount 600
                        ' with 300 and 500 typed gives 300 and 300. A third bill would get
                        ' nothing.
                        Dim Applied As Double = Math.Min(CDbl(row.Cells("Applied Amount").Value), Rest)
                        Dim POID As Long = CLng(row.Cells("Bill No").Value)
                        DBConn.ExecuteNonQuery(cmd.GetCommand_PaymentsDetail_Insert(VoucherID, POID, Applied), True)
                        DBConn.AddParameter("@Applied", Applied)
                        DBConn.AddParameter("@POID", POID)
                        ' Raising AppliedAmount takes the bill off the open list once its due
                        ' drops to 0.5 or less.
                        DBConn.ExecuteNonQuery("Update PurchaseBill Set AppliedAmount = AppliedAmount + @Applied Where POID=@POID")
                        DBConn.ClearParameters()
                        PostEntry(DBConn, JournalID, ContactAccount, ContactAccountType, Applied, 0, POID, InstrumentID)
                        Rest -= Applied
                    End If
                Next
                ' Example: amount 1000 with 600 applied leaves 400, which is saved as a -1 row and
                ' debited with no bill.
                If Rest > 0 Then
                    DBConn.ExecuteNonQuery(cmd.GetCommand_PaymentsDetail_Insert(VoucherID, -1, Rest), True)
                    PostEntry(DBConn, JournalID, ContactAccount, ContactAccountType, Rest, 0, -1, InstrumentID)
                End If
            End If

            DBConn.CommitTransaction()

            ShowMessageToast(Me, If(bReceipt, "Receipt", "Payment") & " Voucher Saved.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            ' The contact, remarks and method details stay for the next voucher. The balance
            ' refresh also reloads the bills with their new paid amounts.
            txtAmount.Text = ""
            txtPVID.Text = CStr(GetNewVoucherID())
            PopulateBalance()
        Catch ex As Exception
            ' Undoes every insert and update made since BeginTransaction, including the contact
            ' Balance change.
            DBConn.RollbackTransaction()
            MsgBox(ex.Message)
        Finally
            DBConn.Close()
        End Try
    End Sub

    ''' <summary>Posts one journal line, with the account's balance read before and after it.</summary>
    Private Sub PostEntry(ByVal DBConn As DBConn, ByVal JournalID As Long, ByVal AccountCode As String, ByVal AccountType As AccountTypes, ByVal DebitAmount As Double, ByVal CreditAmount As Double, ByVal BillID As Long, ByVal InstrumentID As Long)
        ' Every line of this voucher shares the narration. txtPVID still holds the saved ID
        ' because it is replaced only after the commit.
        Dim Narration As String = If(bReceipt, "Receipt", "Payment") & " Voucher # " & txtPVID.Text
        ' The closing balance is read before and after DebitOrCreditAccount and saved as the
        ' line's opening and closing balances. Reading both after the posting would make them
        ' equal.
        g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBConn)
        g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, AccountType, g_SelectedCompanyCode, DebitAmount, CreditAmount, DBConn)
        g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBConn)
        ' The instrument ID goes in one slot for payments and in the other for receipts, with -1
        ' in the unused slot. BillID is the bill's POID, or -1 when the line is tied to no bill.
        InsertJournalEntry(JournalID, CStandardDate(dtpDate.Value), GetSourceName(VoucherSource), txtPVID.Text, AccountCode, CLng(lkpContacts.EditValue), -1, -1, BillID, -1, If(bReceipt, -1, InstrumentID), If(bReceipt, InstrumentID, -1), Narration, DebitAmount, CreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, DBConn, "")
    End Sub

End Class
