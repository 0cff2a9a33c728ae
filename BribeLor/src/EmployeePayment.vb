''' <summary>
''' Records payments made to one employee as a list of amounts, each tagged with an expense type,
''' and posts them to the ledger. Loading fills the expense-type combo and three lookups: payment
''' account, expense account and active employees. Each lookup's Refresh or Add button reloads its
''' list, and Add first opens a maintenance dialog. The Add button moves the typed amount and the
''' chosen type into the grid. Save writes one EmployeePayments row per grid row, with a credit to
''' the payment account and a debit to the expense account, all in one database transaction under a
''' single journal transaction number.
''' </summary>
Public Class EmployeePayment

    ''' <summary>
    ''' Opens the expense type dialog modally, then reloads the combo so categories added or changed
    ''' there appear right away.
    ''' </summary>
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        EmployeeExpenseTypes.ShowDialog()
        PopulateEmployeeCategories()
    End Sub
    ''' <summary>
    ''' Clears the items first so that repeated calls never duplicate entries. A failure is shown in
    ''' a message box, and the Finally block closes the connection either way.
    ''' </summary>
    Private Sub PopulateEmployeeCategories()
        cmbEmployeeExpenseType.Items.Clear()
        cmbEmployeeExpenseType.Sorted = True
        Dim DBT As New DBConn
        Try
            DBT.Open()
            Dim rs As DataTable = DBT.ExecuteDataTable("Select Category From EmployeeExpenseTypes Order By Category")
            For Each rw As DataRow In rs.Rows
                cmbEmployeeExpenseType.Items.Add(rw.Item("Category"))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            DBT.Close()
        End Try
    End Sub

    Private Sub EmployeePayment_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The column names "Expense Type" and "Amount" are the keys that Save uses to read each
        ' row's cells, so renaming them here would break Save.
        dgvEmployee.Columns.Add("Expense Type", "Expense Type")
        dgvEmployee.Columns.Add("Amount", "Amount")
        ' The combo is filled before the lookups are set up. The lookup Refresh/Add buttons must
        ' exist before their ButtonClick handlers can fire.
        PopulateEmployeeCategories()

        LookupEdit_AddNewAndRefreshButtons(lkpPaymentAccount)
        LookupEdit_AddNewAndRefreshButtons(lkpExpenseAccount)
        LookupEdit_AddNewAndRefreshButtons(lkpEmployees)

        PopulatePaymentAccountsCombo()
        PopulateExpenseAccountsCombo()
        PopulateEmployees()

        ' Without the accounting module, both account lookups are fixed to the default petty cash
        ' and general expense accounts and disabled, so every save posts to those two accounts.
        If g_bAccountingModule = False Then
            lkpPaymentAccount.EditValue = GetDefaultPettyCashAccount()
            lkpExpenseAccount.EditValue = GetDefaultGeneralExpenseAccount()
            lkpPaymentAccount.Enabled = False
            lkpExpenseAccount.Enabled = False

        End If
    End Sub

    Sub PopulatePaymentAccountsCombo()
        ' Lists payment accounts for the selected company. The final argument filters out any row
        ' whose AccountCode is blank.
        Dim rs As DataTable = GetPaymentAccountsList(g_SelectedCompanyCode)
        LookupEdit_Load(lkpPaymentAccount, rs, "AccountCode", "AccountCodeName", "AccountCode,AccountName,AccountType", "Account Code,Account Name,Account Type", "100,130,100", 330, ToastLocation.BottomRight, "AccountCode", "AccountCode <> ''")
    End Sub

    Sub PopulateExpenseAccountsCombo()
        ' Lists only leaf accounts under the Expenses header, so a payment can be posted to a
        ' detail account but not to a grouping account.
        Dim rs As DataTable = GetLeafNodeAccountsList(g_SelectedCompanyCode, AccountHeaders.Expenses)
        LookupEdit_Load(lkpExpenseAccount, rs, "AccountCode", "AccountCodeName", "AccountCode,AccountName,AccountType", "Account Code,Account Name,Account Type", "100,130,100", 330, ToastLocation.BottomRight, "AccountCode", "AccountCode <> ''")
    End Sub

    ''' <summary>
    ''' Buttons are matched by caption text, so the captions given by
    ''' LookupEdit_AddNewAndRefreshButtons must stay exactly "Refresh" and "Add". Any other button
    ''' does nothing.
    ''' </summary>
    Private Sub lkpPaymentAccount_ButtonClick(sender As System.Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles lkpPaymentAccount.ButtonClick
        If e.Button.Caption = "Refresh" Then
            PopulatePaymentAccountsCombo()
        ElseIf e.Button.Caption = "Add" Then
            ' After the chart of accounts dialog closes, the list is reloaded so a newly created
            ' account can be picked.
            Dim F As New ChartOfAccounts
            F.ShowDialog()
            PopulatePaymentAccountsCombo()
        End If
    End Sub
    Private Sub lkpExpenseAccount_ButtonClick(sender As System.Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles lkpExpenseAccount.ButtonClick
        If e.Button.Caption = "Refresh" Then
            PopulateExpenseAccountsCombo()
        ElseIf e.Button.Caption = "Add" Then
            Dim F As New ChartOfAccounts
            F.ShowDialog()
            PopulateExpenseAccountsCombo()
        End If
    End Sub

    Private Sub lkpEmployee_ButtonClick(sender As System.Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles lkpEmployees.ButtonClick
        If e.Button.Caption = "Refresh" Then
            PopulateEmployees()
        ElseIf e.Button.Caption = "Add" Then
            ' After the employee manager closes, the list is reloaded so a newly added employee
            ' appears.
            Dim F As New EmployeeManager
            F.ShowDialog()
            PopulateEmployees()
        End If
    End Sub

    Sub PopulateEmployees()
        ' Only active employees are listed. The left join keeps employees who have no matching
        ' payable account, and for them the Payment Account column comes back blank. Unlike the
        ' account lookups, no filter string is passed.
        LookupEdit_Load(lkpEmployees, _
                        ExecuteDataTable("Select EmployeeCode as Code, E.Name, COA.AccountCode + ' --- ' + COA.Name as [Payment Account] From EmployeeManager E Left Join ChartOfAccounts COA on E.PayableAccountCode=COA.AccountCode Where E.IsActive=1 Order By Name", Nothing), _
                        "Code", _
                        "Name", _
                        "Code,Name,Payment Account", _
                        "Code,Name,Payment Account", _
                        "100,130,130", _
                        360, ToastLocation.BottomRight, _
                        "Code", _
                        "")
    End Sub

    ''' <summary>
    ''' Checks run in order. The first failure shows a toast, moves focus to the offending control
    ''' and returns False, so only one problem is reported at a time.
    ''' </summary>
    Function ValidateControls() As Boolean
        If txtExpense.Text = "" Then
            ShowMessageToast(Me, "Please enter Amount", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtExpense.Focus()
            Return False
        End If

        If cmbEmployeeExpenseType.SelectedIndex = -1 Then
            ShowMessageToast(Me, "Please select Expense Type", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            cmbEmployeeExpenseType.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles btnAdd.Click

        If ValidateControls() = False Then
            Exit Sub
        End If
        ' Cells are filled by position, type first and amount second, which matches the column
        ' order set up in Load. The inputs are then cleared for the next line.
        dgvEmployee.Rows.Add(cmbEmployeeExpenseType.SelectedItem, txtExpense.Text)
        txtExpense.Text = String.Empty
        cmbEmployeeExpenseType.SelectedIndex = -1
    End Sub


    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        ' The three lookups and a non-empty grid are checked before any connection is opened, so
        ' nothing is written unless all of them pass.
        If lkpPaymentAccount.EditValue Is Nothing Then
            ShowMessageToast(Me, "Please select some Payment Account", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            lkpPaymentAccount.Focus()
            Exit Sub
        End If
        If lkpExpenseAccount.EditValue Is Nothing Then
            ShowMessageToast(Me, "Please select some Expense Account", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            lkpExpenseAccount.Focus()
            Exit Sub
        End If
        If lkpEmployees.EditValue Is Nothing Then
            ShowMessageToast(Me, "Please select some Employee", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            lkpEmployees.Focus()
            Exit Sub
        End If

        If dgvEmployee.RowCount = 0 Then
            ShowMessageToast(Me, "Please add some expenses in the grid", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Exit Sub
        End If

        Dim DBT As New DBConn
        Try
            DBT.Open()
            Dim ExpenseAccount As String
            Dim PaymentAccount As String
            Dim EmployeeCode As String
            PaymentAccount = lkpPaymentAccount.EditValue
            ExpenseAccount = lkpExpenseAccount.EditValue
            EmployeeCode = lkpEmployees.EditValue

            ' One journal transaction number is taken before the loop and shared by every grid
            ' row, so all lines of this save belong to the same journal transaction.
            Dim NewTransactionNo As Long = GetNewTransactionJournalID(g_SelectedCompanyCode)

            DBT.BeginTransaction(IsolationLevel.ReadCommitted)
            For i As Integer = 0 To dgvEmployee.Rows.Count - 1
                ' Each row gets its own payment ID through DBT, inside the open transaction, and
                ' the same ID ties the payment row to its two journal entries.
                Dim NewPaymentID As Long = GetNewIDFromTable("EmployeePayments", "ID", DBT)
                Dim rw As DataGridViewRow = dgvEmployee.Rows(i)
                ' The employee, date, remarks, both accounts, company and user are the same for
                ' every inserted row. Only the expense type and amount vary per row.
                DBT.ExecuteNonQuery(GetCommand_EmployeePayments_Insert(NewPaymentID, _
                                                           EmployeeCode, _
                                                           dtpDate.Value, _
                                                           rw.Cells("Expense Type").Value, _
                                                           rw.Cells("Amount").Value, _
                                                           Decimal.Zero, _
                                                           txtRemarks.Text, _
                                                           -1, _
                                                           ExpenseAccount, _
                                                           PaymentAccount, _
                                                           g_SelectedCompanyCode, _
                                                           LoginedUserName), _
                                                        True)

                Dim TransactionMemo As String
                Dim TransactionDate As String = CStandardDate(dtpDate.Value)
                Dim SourceName As String = GetSourceName(Sources.Employee_Payments)
                TransactionMemo = "Employee Payment # " & CStr(NewPaymentID)

                Dim CardID As Long = -1
                Dim ItemID As Long = -1
                Dim ItemQuantity As Double = -1
                Dim SupplierPurchaseID As Long = -1
                Dim CustomerPurchaseID As Long = -1
                Dim PDCPayableID As Long = -1
                Dim PDCReceivableID As Long = -1

                ' First leg: the amount is credited to the payment account. For example, a row of
                ' 250 gives payment credit 250 and, below, expense debit 250, so each row
                ' balances.
                Dim AccountCode As String = PaymentAccount
                Dim DCType As AccountTypes = AccountTypes.Debitor
                Dim DebitAmount, CreditAmount As Double

                DebitAmount = 0
                CreditAmount = CDbl(rw.Cells("Amount").Value)

                ' Balances are read before and after DebitOrCreditAccount on the same DBT, so the
                ' journal entry records the change seen inside the uncommitted transaction.
                ' Reversing these steps would store the same value for the opening and closing
                ' balance.
                g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBT)
                g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, DCType, g_SelectedCompanyCode, DebitAmount, CreditAmount, DBT)
                g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBT)
                InsertJournalEntry(NewTransactionNo, TransactionDate, SourceName, NewPaymentID, _
                                   AccountCode, CardID, ItemID, ItemQuantity, SupplierPurchaseID, _
                                   CustomerPurchaseID, PDCPayableID, PDCReceivableID, TransactionMemo, DebitAmount, _
                                   CreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, _
                                   g_SelectedCompanyCode, DBT, "")


                ' Second leg: the same amount is debited to the expense account. DCType is the
                ' same value as for the first leg.
                AccountCode = ExpenseAccount
                DCType = AccountTypes.Debitor
                DebitAmount = CDbl(rw.Cells("Amount").Value)
                CreditAmount = 0

                g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBT)
                g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, DCType, g_SelectedCompanyCode, DebitAmount, CreditAmount, DBT)
                g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBT)
                InsertJournalEntry(NewTransactionNo, TransactionDate, SourceName, NewPaymentID, _
                                   AccountCode, CardID, ItemID, ItemQuantity, SupplierPurchaseID, _
                                   CustomerPurchaseID, PDCPayableID, PDCReceivableID, TransactionMemo, DebitAmount, _
                                   CreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, _
                                   g_SelectedCompanyCode, DBT, "")
            Next
            ' The commit happens only after every row succeeds. An exception on any row rolls back
            ' all inserts and balance changes from this save.
            DBT.CommitTransaction()

            ' After a successful save the grid and fields keep their values. Reset is what clears
            ' them.
            ShowMessageToast(Me, "Employee Payments Saved.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)

        Catch ex As Exception
            ' The rollback undoes everything since BeginTransaction, and the Finally block still
            ' closes the connection.
            DBT.RollbackTransaction()
            MsgBox(ex.Message)
        Finally
            DBT.Close()
        End Try
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles btnReset.Click
        ' Index 0 is removed Count times. Each removal shifts the remaining rows up, and the loop
        ' bound was fixed when the loop started.
        For i As Integer = 0 To dgvEmployee.Rows.Count - 1
            dgvEmployee.Rows.RemoveAt(0)
        Next

        ' The account lookups are left as they are, so consecutive payments can reuse the same
        ' payment and expense accounts.
        lkpEmployees.EditValue = Nothing
        txtRemarks.Text = String.Empty
        txtExpense.Text = String.Empty
        cmbEmployeeExpenseType.SelectedIndex = -1
    End Sub

End Class
