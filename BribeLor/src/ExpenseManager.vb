''' <summary>
''' Records monthly and daily expenses in two grids and posts each grid row to the database and the
''' journal in one transaction. Category combos are loaded from the two expense-type tables and
''' reloaded after their edit dialogs close. The payment and expense account lookups are filled from
''' account lists for the selected company; without the accounting module they are fixed to defaults
''' and locked. Each add button validates its inputs and appends a row. Each record button writes
''' one expense row plus two mirrored journal entries per grid row, all under one journal ID.
''' </summary>
Public Class ExpenseManager

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' ShowDialog blocks until the category editor closes, so the reload below sees any
        ' categories added or removed there.
        DailyExpenseTypes.ShowDialog()
        PopulateDailyCategories()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        MonthlyExpenseTypes.ShowDialog()
        PopulateMonthlyCategories()
    End Sub

    Private Sub PopulateMonthlyCategories()
        ' Clearing first keeps repeated reloads after the dialog from stacking duplicate entries.
        cmbMonthlyExpenseType.Items.Clear()
        cmbMonthlyExpenseType.Sorted = True
        Dim conn As New DBConn
        Try
            conn.Open()
            Dim dt As DataTable = conn.ExecuteDataTable("Select Category From MonthlyExpenseTypes Order By Category")
            For Each dr As DataRow In dt.Rows
                cmbMonthlyExpenseType.Items.Add(dr.Item("Category"))
            Next
        Catch ex As Exception
            ' A failed query leaves the combo empty and shows the error, and the connection is
            ' still closed in Finally.
            MsgBox(ex.Message)
        Finally
            conn.Close()
        End Try
    End Sub

    Private Sub PopulateDailyCategories()
        cmbDailyExpenseType.Items.Clear()
        cmbDailyExpenseType.Sorted = True
        Dim conn As New DBConn
        Try
            conn.Open()
            Dim dt As DataTable = conn.ExecuteDataTable("Select Category From DailyExpenseTypes Order By Category")
            For Each dr As DataRow In dt.Rows
                cmbDailyExpenseType.Items.Add(dr.Item("Category"))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            conn.Close()
        End Try
    End Sub

    Private Sub ExpenseManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The column names double as cell keys when rows are recorded, so renaming a column here
        ' breaks the Cells("Expense Type") and Cells("Amount") lookups below.
        dgvMonthly.Columns.Add("Expense Type", "Expense Type")
        dgvMonthly.Columns.Add("Amount", "Amount")
        dgvDaily.Columns.Add("Expense Type", "Expense Type")
        dgvDaily.Columns.Add("Amount", "Amount")

        PopulateDailyCategories()
        PopulateMonthlyCategories()

        ' Buttons are added before the data load so the ButtonClick handlers below have Add and
        ' Refresh buttons to react to.
        XtraSuiteFunctions.LookupEdit_AddNewAndRefreshButtons(lkpPaymentAccount)
        XtraSuiteFunctions.LookupEdit_AddNewAndRefreshButtons(lkpExpenseAccount)
        PopulatePaymentAccountsCombo()
        PopulateExpenseAccountsCombo()

        ' Without the accounting module the user cannot choose accounts, so both lookups get
        ' default accounts and are disabled; posting then always uses those two accounts.
        If g_bAccountingModule = False Then
            lkpPaymentAccount.EditValue = GetDefaultPettyCashAccount()
            lkpExpenseAccount.EditValue = GetDefaultGeneralExpenseAccount()
            lkpPaymentAccount.Enabled = False
            lkpExpenseAccount.Enabled = False
        End If

    End Sub

    Sub PopulatePaymentAccountsCombo()
        Dim dt As DataTable
        dt = GetPaymentAccountsList(g_SelectedCompanyCode)
        ' Binds on AccountCode and shows AccountCodeName, with three popup columns whose widths
        ' (100+130+100) add up to the 330 passed next.
        XtraSuiteFunctions.LookupEdit_Load(lkpPaymentAccount, dt, "AccountCode", "AccountCodeName", "AccountCode,AccountName,AccountType", "Account Code,Account Name,Account Type", "100,130,100", 330, 10, "AccountCode", "AccountCode <> ''")
    End Sub

    Sub PopulateExpenseAccountsCombo()
        Dim dt As DataTable
        ' Only leaf accounts under the Expenses header are offered, for the selected company.
        dt = GetLeafNodeAccountsList(g_SelectedCompanyCode, AccountHeaders.Expenses)
        XtraSuiteFunctions.LookupEdit_Load(lkpExpenseAccount, dt, "AccountCode", "AccountCodeName", "AccountCode,AccountName,AccountType", "Account Code,Account Name,Account Type", "100,130,100", 330, 10, "AccountCode", "AccountCode <> ''")
    End Sub

    Private Sub lkpPaymentAccount_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles lkpPaymentAccount.ButtonClick
        ' Dispatch depends on the button caption text; a button with any other caption does
        ' nothing.
        If e.Button.Caption = "Refresh" Then
            PopulatePaymentAccountsCombo()
        ElseIf e.Button.Caption = "Add" Then
            ' The chart of accounts opens modally, and the list is reloaded afterwards so a newly
            ' created account can be picked at once.
            Dim ctrl As New ChartOfAccounts
            ctrl.ShowDialog()
            PopulatePaymentAccountsCombo()
        End If
    End Sub

    Private Sub lkpExpenseAccount_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles lkpExpenseAccount.ButtonClick
        If e.Button.Caption = "Refresh" Then
            PopulateExpenseAccountsCombo()
        ElseIf e.Button.Caption = "Add" Then
            Dim ctrl As New ChartOfAccounts
            ctrl.ShowDialog()
            PopulateExpenseAccountsCombo()
        End If
    End Sub

    ''' <summary>
    ''' Type "M" checks the monthly inputs and "D" the daily ones; within a type the amount is
    ''' checked before the category. The first failure shows a toast, focuses that control and
    ''' returns False.
    ''' </summary>
    Function ValidateControls(ByVal [Type] As Char) As Boolean
        Dim conn As New DBConn

        'Monthly
        If [Type] = "M" And txtMonthlyExpense.Text = "" Then
            ShowMessageToast(Me, "Please enter Expense Amount", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtMonthlyExpense.Focus()
            Return False
        End If
        ' SelectedIndex is -1 when nothing is chosen, which is also the state the add buttons
        ' leave the combo in.
        If [Type] = "M" And cmbMonthlyExpenseType.SelectedIndex = -1 Then
            ShowMessageToast(Me, "Please select Expense Type", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            cmbMonthlyExpenseType.Focus()
            Return False
        End If

        'Daily
        If [Type] = "D" And txtDailyExpense.Text = "" Then
            ShowMessageToast(Me, "Please enter Expense Amount", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtDailyExpense.Focus()
            Return False
        End If
        If [Type] = "D" And cmbDailyExpenseType.SelectedIndex = -1 Then
            ShowMessageToast(Me, "Please select Expense Type", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            cmbDailyExpenseType.Focus()
            Return False
        End If

        ' The amount text is only checked for being empty, so a non-numeric amount first fails at
        ' CDec when recording, inside the Try, and rolls back the whole batch.
        Return True
    End Function

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If ValidateControls("M") = False Then Exit Sub
        ' The amount is stored as text in the grid and converted only when the batch is recorded.
        dgvMonthly.Rows.Add(cmbMonthlyExpenseType.SelectedItem, txtMonthlyExpense.Text)
        ' Inputs are cleared so the next row starts blank, which also makes the next add fail
        ' validation until both fields are filled again.
        txtMonthlyExpense.Text = String.Empty
        cmbMonthlyExpenseType.SelectedIndex = -1
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If ValidateControls("D") = False Then Exit Sub
        dgvDaily.Rows.Add(cmbDailyExpenseType.SelectedItem, txtDailyExpense.Text)
        txtDailyExpense.Text = String.Empty
        cmbDailyExpenseType.SelectedIndex = -1
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' With the accounting module on, Reset sets both lookups to Nothing, so recording stops
        ' here until a payment account is chosen again.
        If lkpPaymentAccount.EditValue Is Nothing Then
            ShowMessageToast(Me, "Please select some Payment Account", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            lkpPaymentAccount.Focus()
            Exit Sub
        End If
        ' The expense account is not checked here, unlike the payment account.
        If dgvMonthly.RowCount = 0 Then
            ShowMessageToast(Me, "Please add some expenses in the grid", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Exit Sub
        End If

        Dim conn As New DBConn
        Try
            conn.Open()

            Dim accPaymentAccount As String = lkpPaymentAccount.EditValue
            Dim accExpenseAccount As String = lkpExpenseAccount.EditValue

            ' The journal ID is fetched once, before the loop, so every row of this batch posts
            ' under the same journal ID.
            Dim lngTransactionJournalID As Long = GetNewTransactionJournalID(g_SelectedCompanyCode)
            ' Everything after this point, including ID generation and balance reads on conn, runs
            ' in one transaction, so one bad row undoes all rows.
            conn.BeginTransaction(IsolationLevel.ReadCommitted)
            For j As Integer = 0 To dgvMonthly.Rows.Count - 1
                ' A new ID is taken per row on the same connection. It becomes the expense row's
                ' ID, the journal SourceID and the narration, e.g. ID 17 gives "Expense # 17".
                Dim lngExpenseID As Long = GetNewIDFromTable("MonthlyExpenses", "ID", conn)
                Dim drExpenses As DataGridViewRow = dgvMonthly.Rows(j)
                ' Month and year are passed as text taken from the picked date, e.g. a March date
                ' gives "3" together with its year, alongside the full standardized date.
                conn.ExecuteNonQuery(cmd.GetCommand_MonthlyExpenses_Insert(dtpDate.Value.Month.ToString(), dtpDate.Value.Year.ToString(), CStandardDate(dtpDate.Value), CStr(drExpenses.Cells("Expense Type").Value), CDec(drExpenses.Cells("Amount").Value), lngExpenseID, LoginedUserName), True)

                'ProcessAccounting
                Dim strDate = CStandardDate(dtpDate.Value)
                Dim Source = GetSourceName(Sources.Monthly_Expenses)
                Dim SourceID As Long = lngExpenseID
                Dim Narration As String = "Expense # " & lngExpenseID.ToString
                ' -1 fills every link field that an expense does not use: card, item, quantity,
                ' purchases and PDC records.
                Dim CardID As Long = -1
                Dim ItemID As Long = -1
                Dim ItemQuantity As Double = -1
                Dim SupplierPurchaseID As Long = -1
                Dim CustomerPurchaseID As Long = -1
                Dim PDCPayableID As Long = -1
                Dim PDCReceivableID As Long = -1

                ' The payment account is posted first with the amount in the second amount slot.
                ' The expense account then gets it in the first slot, so a 250 row yields (0, 250)
                ' and (250, 0).
                Dim AccountCode As String = accPaymentAccount
                ' The balance is read before and after DebitOrCreditAccount, so the journal line
                ' carries the account's balance on both sides of this one posting. Changing that
                ' order would record equal opening and closing balances.
                g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, conn)
                g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, AccountTypes.Debitor, g_SelectedCompanyCode, 0, CDbl(drExpenses.Cells("Amount").Value), conn)
                g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, conn)
                ' The shared globals are overwritten for each entry and are only meaningful until
                ' the next account is processed.
                InsertJournalEntry(lngTransactionJournalID, strDate, Source, SourceID, AccountCode, CardID, ItemID, ItemQuantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, Narration, 0, CDbl(drExpenses.Cells("Amount").Value), g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, conn, "")


                AccountCode = accExpenseAccount
                g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, conn)
                ' Same sequence as the payment account, with the amount arguments swapped.
                g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, AccountTypes.Debitor, g_SelectedCompanyCode, CDbl(drExpenses.Cells("Amount").Value), 0, conn)
                g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, conn)
                InsertJournalEntry(lngTransactionJournalID, strDate, Source, SourceID, AccountCode, CardID, ItemID, ItemQuantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, Narration, CDbl(drExpenses.Cells("Amount").Value), 0, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, conn, "")
                'ProcessAccounting


            Next
            ' Committed only after all rows succeed; the grid keeps its rows afterwards.
            conn.CommitTransaction()
            ShowMessageToast(Me, "Monthly Expenses Recorded", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
        Catch ex As Exception
            ' Any exception, including a bad amount conversion, undoes every row of this batch
            ' before the message is shown.
            conn.RollbackTransaction()
            MsgBox(ex.Message)
        Finally
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the monthly handler, but posts to the daily tables and source, and the insert takes
    ''' only the date, not month and year.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If lkpPaymentAccount.EditValue Is Nothing Then
            ShowMessageToast(Me, "Please select some Payment Account", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            lkpPaymentAccount.Focus()
            Exit Sub
        End If
        If dgvDaily.RowCount = 0 Then
            ShowMessageToast(Me, "Please add some expenses in the grid", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Exit Sub
        End If

        Dim conn As New DBConn
        Try
            conn.Open()

            Dim accPaymentAccount As String = lkpPaymentAccount.EditValue
            Dim accExpenseAccount As String = lkpExpenseAccount.EditValue

            ' One journal ID is shared by all daily rows in this batch.
            Dim lngTransactionJournalID As Long = GetNewTransactionJournalID(g_SelectedCompanyCode)
            conn.BeginTransaction(IsolationLevel.ReadCommitted)
            For j As Integer = 0 To dgvDaily.Rows.Count - 1
                Dim lngExpenseID As Long = GetNewIDFromTable("DailyExpenses", "ID", conn)
                Dim drExpenses As DataGridViewRow = dgvDaily.Rows(j)
                ' The daily insert gets the standardized date, category, amount, new ID and
                ' logged-in user.
                conn.ExecuteNonQuery(cmd.GetCommand_DailyExpenses_Insert(CStandardDate(dtpDate.Value), CStr(drExpenses.Cells("Expense Type").Value), CDec(drExpenses.Cells("Amount").Value), lngExpenseID, LoginedUserName), True)

                'ProcessAccounting
                Dim strDate = CStandardDate(dtpDate.Value)
                ' The daily source name tags these journal entries apart from monthly ones with
                ' the same narration pattern.
                Dim Source = GetSourceName(Sources.Daily_Expenses)
                Dim SourceID As Long = lngExpenseID
                Dim Narration As String = "Expense # " & lngExpenseID.ToString
                Dim CardID As Long = -1
                Dim ItemID As Long = -1
                Dim ItemQuantity As Double = -1
                Dim SupplierPurchaseID As Long = -1
                Dim CustomerPurchaseID As Long = -1
                Dim PDCPayableID As Long = -1
                Dim PDCReceivableID As Long = -1

                Dim AccountCode As String = accPaymentAccount
                g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, conn)
                g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, AccountTypes.Debitor, g_SelectedCompanyCode, 0, CDbl(drExpenses.Cells("Amount").Value), conn)
                g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, conn)
                InsertJournalEntry(lngTransactionJournalID, strDate, Source, SourceID, AccountCode, CardID, ItemID, ItemQuantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, Narration, 0, CDbl(drExpenses.Cells("Amount").Value), g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, conn, "")

                AccountCode = accExpenseAccount
                g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, conn)
                g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, AccountTypes.Debitor, g_SelectedCompanyCode, CDbl(drExpenses.Cells("Amount").Value), 0, conn)
                g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, conn)
                InsertJournalEntry(lngTransactionJournalID, strDate, Source, SourceID, AccountCode, CardID, ItemID, ItemQuantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, Narration, CDbl(drExpenses.Cells("Amount").Value), 0, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, conn, "")
                'ProcessAccounting
            Next
            conn.CommitTransaction()
            ShowMessageToast(Me, "Daily Expenses Recorded", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
        Catch ex As Exception
            conn.RollbackTransaction()
            MsgBox(ex.Message)
        Finally
            conn.Close()
        End Try
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Me.Close()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' The row count is evaluated once at loop start, and removing index 0 on each pass empties
        ' the grid, e.g. 3 rows means three removals of the first row.
        For i As Integer = 0 To dgvMonthly.Rows.Count - 1
            dgvMonthly.Rows.RemoveAt(0)
        Next

        For i As Integer = 0 To dgvDaily.Rows.Count - 1
            dgvDaily.Rows.RemoveAt(0)
        Next
        ' The lookups are cleared only with the accounting module on; otherwise they keep their
        ' locked defaults, and recording can continue.
        If g_bAccountingModule Then
            lkpExpenseAccount.EditValue = Nothing
            lkpPaymentAccount.EditValue = Nothing
        End If

        txtDailyExpense.Text = String.Empty
        txtMonthlyExpense.Text = String.Empty

    End Sub
End Class
