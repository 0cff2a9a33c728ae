' Runs a journal voucher entry form: the user picks leaf accounts, adds debit or credit lines to
' the lvAccounts list, and can save only once the debit and credit totals match to two decimals.
' Each list row holds the account code, then name, memo, debit, credit and account type in
' sub-items 1 to 5, and saving, printing and deleting all read rows by those positions. Saving
' writes one PaymentMethodDetail record and then one journal entry per row, all through the shared
' dbCon inside a single transaction. Payment method details live in the one row of
' DSPaymentMethodDetail, which the method combo and details dialog edit and which save and print
' read.
Imports DevExpress.XtraReports.UI

Public Class JournalVoucher

    ''' <summary>
    ''' Holds a single "MethodDetail" row, created on load; the combo, details dialog, save and
    ''' print all read or write Rows(0), so that row must exist before any of them runs.
    ''' </summary>
    Private DSPaymentMethodDetail As New DataSet
    ''' <summary>
    ''' Callers set bViewMode, VoucherID and AccountsListForVoucher before the form loads; Load
    ''' reads them to show an existing voucher read-only.
    ''' </summary>
    Public bViewMode As Boolean = False
    Public VoucherID As Long

    Private Sub JournalVoucher_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Delete and Save stay disabled until a line is added, so an empty or unbalanced voucher
        ' cannot be saved.
        btnDelete.Enabled = False
        btnSave.Enabled = False
        dtpDate.Value = Now
        AccountSelection = LookForEnums.Code
        ' A new voucher number is drawn for the selected company; in view mode it is overwritten
        ' just below with VoucherID.
        txtVoucherID.Text = GetNewTransactionJournalID(g_SelectedCompanyCode)
        ' Creates row 0 of the method detail table, which every later handler indexes directly.
        AddDummyRowToMethodDetailDataSet(DSPaymentMethodDetail)
        If bViewMode = True Then
            btnAdd.Enabled = False
            btnDelete.Enabled = False
            btnSave.Enabled = False
            btnSelectAccount.Enabled = False
            ' Only Add, Delete, Save and account selection are disabled in view mode; the lines
            ' come from AccountsListForVoucher.
            txtVoucherID.Text = VoucherID
            AddVoucherAccounts()
        End If
    End Sub
    Private dbCon As New DBConn 'Used for the transaction
    'In a transaction we need to use only one instance of DBConn.. so use 'dbCon' and DBConn instance
    Private AccountSelection As LookForEnums = LookForEnums.Code
    Private Sub btnSelectAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAccount.Click
        OpenAccountFindForm()
    End Sub
    ''' <summary>
    ''' Shows the account finder modally and, on OK, copies columns 0, 1 and 3 of the chosen row
    ''' into the code, name and type fields.
    ''' </summary>
    Public Sub OpenAccountFindForm()
        Dim sf As New SelectAccount
        With sf
            If AccountSelection = LookForEnums.Code Then
                .txtSearch.Text = txtAccountCode.Text.Trim
            ElseIf AccountSelection = LookForEnums.Name Then
                .txtSearch.Text = ""
            End If
            .LookFor = AccountSelection
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtAccountCode.Text = sf.lvRecords.SelectedItems(0).SubItems.Item(0).Text
                lblAccountName.Text = sf.lvRecords.SelectedItems(0).SubItems(1).Text
                lblAccountType.Text = sf.lvRecords.SelectedItems(0).SubItems(3).Text
                ' lockEvent stays True while focus moves to txtAmount, so the Leave handler of
                ' txtAccountCode does not query again and overwrite the values just picked.
                lockEvent = True
                txtAmount.Focus()
                lockEvent = False
            End If
            ' The dialog is disposed on both OK and cancel, since it was shown with ShowDialog.
            .Dispose()
        End With
    End Sub
    ''' <summary>
    ''' Clears the entry fields and resets to Debit, but leaves the description and the list
    ''' untouched; it also draws a fresh voucher number each time.
    ''' </summary>
    Private Sub PrepareForNewEntry()
        lblAccountType.Text = ""
        txtAccountCode.Text = ""
        lblAccountName.Text = ""
        txtAmount.Text = ""
        rbDebit.Checked = True
        txtVoucherID.Text = GetNewTransactionJournalID(g_SelectedCompanyCode)
        txtAccountCode.Focus()
    End Sub
    ''' <summary>
    ''' Returns False and shows a message at the first failure: no account chosen, an account that
    ''' is not a leaf for the company, or an amount that is not a number or is negative.
    ''' </summary>
    Private Function ValidateEntryData() As Boolean
        If (txtAccountCode.Text.Trim = "" And lblAccountName.Text = "") Then
            MsgBox("Please select Account.", MsgBoxStyle.Critical, g_ApplicationTitle)
            txtAccountCode.Focus()
            Return False
        End If
        If AccountExistsAtLeafNode(txtAccountCode.Text, g_SelectedCompanyCode) = False Then
            MsgBox("Please specify valid Account.", MsgBoxStyle.Critical, g_ApplicationTitle)
            txtAccountCode.SelectAll()
            txtAccountCode.Focus()
            Return False
        End If
        Try
            Dim mAmt As Double
            ' Text that does not convert raises an exception, handled by the Catch below; zero
            ' passes, so a 0.00 line can be added.
            mAmt = CType(txtAmount.Text.Trim, Double)
            If mAmt < 0 Then
                MsgBox("Invalid Amount.", MsgBoxStyle.Critical, g_ApplicationTitle)
                txtAmount.Focus()
                txtAmount.SelectAll()
                Return False
            End If
        Catch ex As Exception
            MsgBox("Invalid Amount.", MsgBoxStyle.Critical, g_ApplicationTitle)
            txtAmount.Focus()
            txtAmount.SelectAll()
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Adds the validated entry as a list row, then recomputes both totals over every row rather
    ''' than adjusting a running sum.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim lvItem As ListViewItem
        Dim totalAmountForDebit As Double
        Dim totalAmountForCredit As Double

        If ValidateEntryData() Then
            lvItem = New ListViewItem
            lvItem.Text = txtAccountCode.Text
            lvItem.SubItems.Add(ReplaceQuotes(lblAccountName.Text))
            lvItem.SubItems.Add(ReplaceQuotes(txtDescription.Text))
            If rbDebit.Checked Then
                ' The amount goes into the debit or credit column and the other column gets
                ' "0.00", so both columns always parse as numbers in the totals loops.
                lvItem.SubItems.Add(CType(txtAmount.Text, Double).ToString("0.00"))
                lvItem.SubItems.Add("0.00")
            ElseIf rbCredit.Checked Then
                lvItem.SubItems.Add("0.00")
                lvItem.SubItems.Add(CType(txtAmount.Text, Double).ToString("0.00"))
            End If
            ' The account type in sub-item 5 decides, at save time, whether the account is treated
            ' as Debitor or Creditor.
            lvItem.SubItems.Add(lblAccountType.Text)
            lvAccounts.Items.Add(lvItem)

            totalAmountForCredit = 0
            totalAmountForDebit = 0
            For count As Integer = 0 To lvAccounts.Items.Count - 1
                totalAmountForDebit = totalAmountForDebit + Double.Parse(lvAccounts.Items(count).SubItems(3).Text)
                totalAmountForCredit = totalAmountForCredit + Double.Parse(lvAccounts.Items(count).SubItems(4).Text)
            Next
            lblDebit.Text = totalAmountForDebit.ToString("0.00")
            lblCredit.Text = totalAmountForCredit.ToString("0.00")
            btnDelete.Enabled = True
            ' Rounding to two places keeps binary float noise from blocking save, e.g. lines of
            ' 0.10 and 0.20 against one of 0.30 compare equal; debit 100.00 against credit 60.00
            ' disables Save.
            If Math.Round(totalAmountForDebit, 2) = Math.Round(totalAmountForCredit, 2) Then
                btnSave.Enabled = True
            Else
                btnSave.Enabled = False
            End If
            PrepareForNewEntry()
        End If
    End Sub
    ''' <summary>
    ''' Lines shown in view mode; it must be filled before Load when bViewMode is True, since
    ''' AddVoucherAccounts walks it.
    ''' </summary>
    Public AccountsListForVoucher As List(Of Utility.AccountInfoForVoucher)
    ''' <summary>
    ''' Fills the list from AccountsListForVoucher and refreshes the total labels after each line,
    ''' so the labels end up holding the totals of all lines.
    ''' </summary>
    Public Sub AddVoucherAccounts()

        For Each account As Utility.AccountInfoForVoucher In AccountsListForVoucher
            Dim lvItem As ListViewItem = New ListViewItem
            lvItem.Text = account.AccountCode
            lvItem.SubItems.Add(ReplaceQuotes(account.AccountName))
            lvItem.SubItems.Add(ReplaceQuotes(account.Memo))
            lvItem.SubItems.Add(account.Debit.ToString("0.00"))
            lvItem.SubItems.Add(account.Credit.ToString("0.00"))
            lvAccounts.Items.Add(lvItem)

            Dim totalAmountForDebit As Double = 0
            Dim totalAmountForCredit As Double = 0
            For count As Integer = 0 To lvAccounts.Items.Count - 1
                totalAmountForDebit = totalAmountForDebit + Double.Parse(lvAccounts.Items(count).SubItems(3).Text)
                totalAmountForCredit = totalAmountForCredit + Double.Parse(lvAccounts.Items(count).SubItems(4).Text)
            Next
            lblDebit.Text = totalAmountForDebit.ToString("0.00")
            lblCredit.Text = totalAmountForCredit.ToString("0.00")
        Next

    End Sub
    ''' <summary>
    ''' Removes the selected row and recomputes the totals; with no rows left both Delete and Save
    ''' are disabled, otherwise Save follows the same two-decimal balance test as Add.
    ''' </summary>
    Private Sub DeleteEntry()
        Dim selectedIndex As Integer
        Try
            ' With no selection SelectedItems(0) throws, so the Catch below is the path that shows
            ' the prompt.
            selectedIndex = lvAccounts.SelectedItems(0).Index
            If selectedIndex < 0 Then
                MsgBox("Please Select Entry to Delete", MsgBoxStyle.Information, g_ApplicationTitle)
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Please Select Entry to Delete", MsgBoxStyle.Information, g_ApplicationTitle)
            Exit Sub
        End Try
        lvAccounts.Items(selectedIndex).Remove()
        Dim totalAmountForDebit As Double = 0
        Dim totalAmountForCredit As Double = 0
        For count As Integer = 0 To lvAccounts.Items.Count - 1
            totalAmountForDebit = totalAmountForDebit + Double.Parse(lvAccounts.Items(count).SubItems(3).Text)
            totalAmountForCredit = totalAmountForCredit + Double.Parse(lvAccounts.Items(count).SubItems(4).Text)
        Next
        lblDebit.Text = totalAmountForDebit.ToString("0.00")
        lblCredit.Text = totalAmountForCredit.ToString("0.00")
        If lvAccounts.Items.Count = 0 Then
            btnDelete.Enabled = False
            btnSave.Enabled = False
        Else
            btnDelete.Enabled = True
            If Math.Round(totalAmountForDebit, 2) = Math.Round(totalAmountForCredit, 2) Then
                btnSave.Enabled = True
            Else
                btnSave.Enabled = False
            End If
        End If
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        DeleteEntry()
    End Sub

    ''' <summary>
    ''' Inserts the payment method detail, then posts every list row as a journal entry; any
    ''' exception rolls back the whole transaction and leaves the form as it was.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            dbCon.Open()
            Dim journalVoucherID As Long
            ' The voucher number text is converted implicitly to Long and serves as both the
            ' journal ID and its reference.
            journalVoucherID = txtVoucherID.Text

            Dim paymentMethodDetailID As Long
            ' The new detail ID is taken before the transaction begins, so journal entries below
            ' can refer to it.
            paymentMethodDetailID = GetNewIDFromTable("PaymentMethodDetail", "ID", Nothing)
            dbCon.BeginTransaction(IsolationLevel.ReadCommitted)

            Dim drPaymentMethodDetail As DataRow
            drPaymentMethodDetail = DSPaymentMethodDetail.Tables.Item("MethodDetail").Rows(0)
            ' The PDC flag is stored as 1 or 0 in the insert below.
            Dim isPDC As Boolean = drPaymentMethodDetail.Item("PDC")
            ExecuteCommand(cmd.GetCommand_PaymentMethodDetail_Insert(paymentMethodDetailID, _
                                                                     drPaymentMethodDetail("PaymentMethod"), _
                                                                     -1, _
                                                                     drPaymentMethodDetail("ChequeNo"), _
                                                                     drPaymentMethodDetail("BankName"), _
                                                                     drPaymentMethodDetail("BankAccountNumber"), _
                                                                     drPaymentMethodDetail("BankAccountName"), _
                                                                     drPaymentMethodDetail("ChequeDate"), _
                                                                     IIf(isPDC, 1, 0), _
                                                                     False, _
                                                                     drPaymentMethodDetail("CreditOrDebitCardNo"), _
                                                                     drPaymentMethodDetail("CreditOrDebitCardType"), _
                                                                     drPaymentMethodDetail("CardExpiryDate"), _
                                                                     0, _
                                                                     drPaymentMethodDetail("Notes"), _
                                                                     "Voucher"), dbCon)

            ' Values computed once and shared by every journal entry of this voucher; -1 marks the
            ' unused link fields.
            Dim journalDate As String = CStandardDate(dtpDate.Value)
            Dim source As String = GetSourceName(Sources.Journal_Voucher)
            Dim cardID As Long = -1 'This field should be blank
            Dim itemID As Long = -1 'This field should be blank
            Dim itemQuantity As Double = -1 'This field should be blank
            Dim supplierPurchaseID As Long = -1 'This field should be blank
            Dim customerPurchaseID As Long = -1 'This field should be blank
            Dim pdcReceivableID As Long = -1 'This field should be blank


            For ctr As Integer = 0 To lvAccounts.Items.Count - 1
                Dim entryAccountCode As String = lvAccounts.Items(ctr).Text
                Dim memo As String = lvAccounts.Items(ctr).SubItems(2).Text
                Dim debit As Double = CType(lvAccounts.Items(ctr).SubItems(3).Text, Double)
                Dim credit As Double = CType(lvAccounts.Items(ctr).SubItems(4).Text, Double)
                Dim debitOrCreditAccounts As AccountTypes
                ' Any type text other than "DEBITOR", compared in upper case, is treated as
                ' Creditor.
                debitOrCreditAccounts = IIf(lvAccounts.Items(ctr).SubItems(5).Text.ToUpper = "DEBITOR", AccountTypes.Debitor, AccountTypes.Creditor)
                ' The balance is read before and after DebitOrCreditAccount on the same dbCon, so
                ' both figures fall inside this transaction and go into the journal entry as
                ' opening and closing balance.
                g_AccountOpeningBalance = GetAccountClosingBalance(entryAccountCode, g_SelectedCompanyCode, dbCon)
                g_DebitOrCreditAmount = DebitOrCreditAccount(entryAccountCode, _
                                                             debitOrCreditAccounts, _
                                                             g_SelectedCompanyCode, _
                                                             debit, _
                                                             credit, _
                                                             dbCon)
                g_AccountClosingBalance = GetAccountClosingBalance(entryAccountCode, g_SelectedCompanyCode, dbCon)
                InsertJournalEntry(journalVoucherID, journalDate, source, journalVoucherID, entryAccountCode, _
                                   cardID, itemID, itemQuantity, _
                                   supplierPurchaseID, customerPurchaseID, paymentMethodDetailID, pdcReceivableID, _
                                   memo, debit, credit, _
                                   g_AccountOpeningBalance, _
                                   g_AccountClosingBalance, g_SelectedCompanyCode, dbCon, "")
            Next
            ' Only after every row is posted is the transaction committed; the form is then
            ' cleared for a new voucher.
            dbCon.CommitTransaction()
            ShowMessageToast(Me, "Voucher Saved.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtDescription.Text = ""
            lblCredit.Text = ""
            lblDebit.Text = ""
            PrepareForNewEntry()
            lvAccounts.Items.Clear()
            btnSave.Enabled = False
        Catch ex As Exception
            ' Rolls back everything done on dbCon since BeginTransaction, including the payment
            ' method detail insert.
            dbCon.RollbackTransaction()
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_ApplicationTitle)
        End Try
    End Sub

    Private Sub lvAccounts_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvAccounts.KeyDown
        If e.KeyCode = Keys.Delete Then
            DeleteEntry()
        End If
    End Sub

    Private Sub txtAccountCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAccountCode.KeyUp
        ' Ctrl+F in the account code box opens the same finder as the button.
        If e.Control And e.KeyCode = Keys.F Then
            OpenAccountFindForm()
        End If
    End Sub
    ''' <summary>
    ''' Raised by OpenAccountFindForm while it moves focus, to stop the Leave handler below from
    ''' looking the account up again.
    ''' </summary>
    Private lockEvent As Boolean = False
    Private query As String
    ''' <summary>
    ''' Looks up the typed code when focus leaves; a code that is not found, or that is the parent
    ''' of another account, clears the code, name and type.
    ''' </summary>
    Private Sub txtAccountCode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccountCode.Leave
        If lockEvent = False Then
            Try
                dbCon.Open()
                ' Single quotes are doubled before the code is placed in the SQL, and the NOT IN
                ' subquery keeps only accounts that are no other account's parent.
                query = "SELECT AccountCode, Name, DebitorOrCreditor, TopParentOfSameType FROM ChartOfAccounts Where AccountCode = '" & txtAccountCode.Text.Trim.Replace("'", "''") & "' And accountcode not in (select distinct parentaccountcode from chartofaccounts)"
                Dim dt As DataTable = dbCon.ExecuteDataTable(query)
                If dt.Rows.Count > 0 Then
                    txtAccountCode.Text = dt.Rows(0).Item("AccountCode")
                    lblAccountName.Text = dt.Rows(0).Item("Name")
                    lblAccountType.Text = dt.Rows(0).Item("DebitorOrCreditor")
                Else
                    txtAccountCode.Text = ""
                    lblAccountName.Text = ""
                    lblAccountType.Text = ""
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, g_ApplicationTitle)
            Finally
                dbCon.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds a DSVoucher from the form, the method detail row and the list, and previews it with
    ''' XtraReportVoucher.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        With DSPaymentMethodDetail.Tables("MethodDetail")
            Dim bankName As String = .Rows(0).Item("BankName")
            Dim bankAccountNo As String = .Rows(0).Item("BankAccountNumber")
            Dim bankAccountName As String = .Rows(0).Item("BankAccountName")
            Dim chequeNo As String = .Rows(0).Item("ChequeNo")
            Dim chequeDate As Date = .Rows(0).Item("ChequeDate")
            Dim voucherNo As String = txtVoucherID.Text

            ' With no method chosen the title stays "Journal Voucher"; with a method such as "X"
            ' selected it becomes "X Voucher".
            Dim voucherType As String = If(cmbMethod.SelectedItem Is Nothing, "", cmbMethod.SelectedItem)
            Dim ds As New DSVoucher
            Dim PrintTitle As String = "Journal Voucher"
            If Not voucherType = "" Then PrintTitle = voucherType & " Voucher"
            ds.Main.AddMainRow(dtpDate.Value, _
                          txtVoucherID.Text, _
                          txtPreparedBy.Text, _
                          txtCheckedBy.Text, _
                          txtApprovedBy.Text, _
                          voucherType, bankName, _
                          bankAccountNo, chequeNo, _
                          chequeDate, PrintTitle)
            For i As Integer = 0 To lvAccounts.Items.Count - 1
                Dim entryAccountCode As String = lvAccounts.Items(i).Text
                ' The printed account name is fetched again by code rather than taken from the
                ' list row.
                Dim entryAccountName As String = GetAccountNameForCode(entryAccountCode, Nothing)
                Dim Memo As String = lvAccounts.Items(i).SubItems(2).Text
                Dim Debit As Double = lvAccounts.Items(i).SubItems(3).Text
                Dim Credit As Double = lvAccounts.Items(i).SubItems(4).Text
                ds.Accounts.AddAccountsRow(entryAccountCode, entryAccountName, Memo, Debit, Credit)
            Next
            Dim rep As New XtraReportVoucher
            rep.VoucherType = PrintTitle
            rep.DataSource = ds
            rep.ShowPreview()
        End With
    End Sub

    ''' <summary>
    ''' Any change of method resets all bank, cheque, card and note fields of the detail row, so
    ''' details entered for the previous method are discarded.
    ''' </summary>
    Private Sub cmbMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMethod.SelectedIndexChanged
        If cmbMethod.SelectedIndex >= 0 Then
            DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("PaymentMethod") = cmbMethod.SelectedItem
        Else
            DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("PaymentMethod") = ""
        End If

        DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("BankName") = ""
        DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("BankAccountNumber") = ""
        DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("BankAccountName") = ""
        DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("ChequeNo") = ""
        ' The cheque date defaults to the voucher date, and PDC is set when that date is after
        ' today.
        DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("ChequeDate") = dtpDate.Value

        If dtpDate.Value.Date > Today.Date Then
            DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("PDC") = True
        Else
            DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("PDC") = False
        End If

        DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("CreditOrDebitCardNo") = ""
        DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("CreditOrDebitCardType") = ""
        ' Card expiry defaults to the first day of the current month.
        DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("CardExpiryDate") = New Date(Today.Year, Today.Month, 1)
        DSPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("Notes") = ""

    End Sub

    Private Sub btnMethodDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMethodDetails.Click
        ' Forces the first method when none is chosen; that selection change runs the reset
        ' handler above first.
        If cmbMethod.SelectedIndex < 0 Or cmbMethod.Text = "" Then
            cmbMethod.SelectedIndex = 0
        End If
        With New PaymentMethod
            ' The dialog edits a copy, so cancelling leaves DSPaymentMethodDetail unchanged.
            .dsPaymentMethodDetail = DSPaymentMethodDetail.Copy
            If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ' Setting the combo runs the reset handler on the old dataset first; the edited
                ' copy replaces it only afterwards, so this order keeps the details entered in the
                ' dialog.
                cmbMethod.SelectedItem = .cmbMethod.SelectedItem
                DSPaymentMethodDetail = .dsPaymentMethodDetail.Copy
            End If
        End With
    End Sub

End Class
