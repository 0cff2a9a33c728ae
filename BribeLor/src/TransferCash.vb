''' <summary>
''' Moves an amount from one cash or bank account to another. One save writes two Transactions
''' rows, named PettyCash or BankCash as View Transactions lists them, and credits the first
''' account and debits the second in the journal, all in one transaction.
''' </summary>
Public Class TransferCash

    Private Sub TransferCash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both lookups share the selected company's payment accounts, with empty account codes
        ' filtered out.
        For Each lkp As DevExpress.XtraEditors.LookUpEdit In {lkpFromAccount, lkpToAccount}
            LookupEdit_Load(lkp, GetPaymentAccountsList(g_SelectedCompanyCode), "AccountCode", "AccountCodeName", "AccountCode,AccountName,AccountType", "Account Code,Account Name,Account Type", "100,130,100", 330, 10, "AccountCode", "AccountCode <> ''")
        Next
        ' From defaults to the petty cash account.
        lkpFromAccount.EditValue = GetDefaultPettyCashAccount()
        ' The transfer number is the next TransID. The save uses it and it plus 1 as the two row
        ' IDs.
        txtTransferNo.Text = CStr(GetNewIDFromTable("Transactions", "TransID", Nothing))
    End Sub

    ' The Transactions name of a ledger account: the petty cash account or a bank.
    Private Function CashName(ByVal AccountCode As String) As String
        ' Any account other than the default petty cash account counts as BankCash.
        Return If(AccountCode = GetDefaultPettyCashAccount(), "PettyCash", "BankCash")
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The checks run in order: both accounts chosen, accounts different, then a positive
        ' amount. The first failure shows a toast and nothing is written.
        If lkpFromAccount.EditValue Is Nothing Or lkpToAccount.EditValue Is Nothing Then
            ShowMessageToast(Me, "Please select both accounts", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
        ElseIf CStr(lkpFromAccount.EditValue) = CStr(lkpToAccount.EditValue) Then
            ShowMessageToast(Me, "Please select two different accounts", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
        ElseIf Not IsNumericGreaterThanZero(txtAmount.Text) Then
            ShowMessageToast(Me, "Please enter Amount in proper format and greater than Zero", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtAmount.Focus()
        Else
            Dim Amount As Double = CDbl(txtAmount.Text)
            Dim TransferNo As Long = CLng(txtTransferNo.Text)
            Dim Source As String = GetSourceName(Sources.Cash_Transfer)
            Dim DBConn As New DBConn
            Try
                DBConn.Open()
                ' The journal ID is fetched on the open connection before the transaction starts.
                Dim JournalID As Long = GetNewTransactionJournalID(g_SelectedCompanyCode)
                DBConn.BeginTransaction(IsolationLevel.ReadCommitted)
                ' In Transactions money going out is a debit and money coming in a credit, as the
                ' sales register writes its refunds and receipts.
                DBConn.ExecuteNonQuery(cmd.GetCommand_Transactions_Insert(TransferNo, dtpDate.Value, CashName(lkpFromAccount.EditValue), Source, TransferNo, txtRemarks.Text, Amount, 0), True)
                ' The second row takes TransferNo plus 1 as its own ID but keeps TransferNo as the
                ' reference, linking the pair.
                DBConn.ExecuteNonQuery(cmd.GetCommand_Transactions_Insert(TransferNo + 1, dtpDate.Value, CashName(lkpToAccount.EditValue), Source, TransferNo, txtRemarks.Text, 0, Amount), True)
                For Each AccountCode As String In {lkpFromAccount.EditValue, lkpToAccount.EditValue}
                    ' The two accounts differ, so only the To account is debited. Transferring 500
                    ' gives From debit 0 and credit 500, and To debit 500 and credit 0.
                    Dim DebitAmount As Double = If(AccountCode = lkpToAccount.EditValue, Amount, 0)
                    ' Balances are read on the same connection just before and after the posting,
                    ' so the journal line records this change.
                    g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBConn)
                    g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, AccountTypes.Debitor, g_SelectedCompanyCode, DebitAmount, Amount - DebitAmount, DBConn)
                    g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBConn)
                    InsertJournalEntry(JournalID, CStandardDate(dtpDate.Value), Source, TransferNo, AccountCode, -1, -1, -1, -1, -1, -1, -1, "Cash Transfer # " & TransferNo, DebitAmount, Amount - DebitAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, DBConn, "")
                Next
                ' Commits only after both rows and both journal entries are written. Any exception
                ' rolls all of them back.
                DBConn.CommitTransaction()
                ShowMessageToast(Me, "Cash Transferred.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                ' The From account and the date stay as they are. The To account, amount and
                ' remarks are cleared and a fresh number is fetched.
                ResetControls()
            Catch ex As Exception
                DBConn.RollbackTransaction()
                MsgBox(ex.Message)
            Finally
                DBConn.Close()
            End Try
        End If
    End Sub

    Public Sub ResetControls()
        txtAmount.Text = ""
        txtRemarks.Text = ""
        lkpToAccount.EditValue = Nothing
        txtTransferNo.Text = CStr(GetNewIDFromTable("Transactions", "TransID", Nothing))
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ResetControls()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
