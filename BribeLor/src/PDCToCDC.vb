' Turns a post-dated cheque record into a current one. The form reads one PaymentMethodDetail row
' by PDCID and shows its cheque details. On OK it flags the row and posts two journal lines for
' the same amount under one journal ID. Callers must set PDCID and Type before the form loads,
' because LoadData, the label text and the posting branch all read them. Type "Payable" joins
' Suppliers and uses the default PDC payables account; any other value joins Customers and uses
' the PDC receivables account.
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors.Controls
Imports System.Data.SqlServerCe
Imports BribeLor.JellyEntityFormSimple

Public Class PDCToCDC
    ''' <summary>
    ''' -1 means no cheque is selected; btnOK_Click returns without doing anything while it holds
    ''' -1.
    ''' </summary>
    Public PDCID As Long = -1
    ''' <summary>
    ''' Only the exact text "Payable" selects the supplier path; every other value is handled as
    ''' receivable by LoadData and the posting code.
    ''' </summary>
    Public Type As String = "Payable"
    ''' <summary>
    ''' Amount, ChequeDate and CardName are filled by LoadData and later read by btnOK_Click. If no
    ''' row matched PDCID, they keep their default values.
    ''' </summary>
    Private Amount As Double
    Private ChequeDate As Date
    Private CardName As String

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Lazily creates one shared form and builds a new one if the previous form was disposed, so
    ''' closing the form does not leave a dead instance behind.
    ''' </summary>
    Public Shared Property DefInstance() As PDCToCDC
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New PDCToCDC()
                m_InitializingDefInstance = False
            End If
            Return m_vb6FormDefInstance
        End Get
        Set(ByVal value As PDCToCDC)
            m_vb6FormDefInstance = value
        End Set
    End Property
    Private Shared m_vb6FormDefInstance As PDCToCDC

    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' The account list is loaded before LoadData because LoadData sets the lookup's EditValue to a
    ''' matched account code.
    ''' </summary>
    Private Sub PDCToCDC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        XtraSuiteFunctions.LookupEdit_AddRefreshButton(lkpPaymentAccount)
        PopulatePaymentAccountsCombo()
        LoadData()
        If Me.Type = "Payable" Then
            Me.lblAccountType.Text = "Credit Account"
        Else
            Me.lblAccountType.Text = "Debit Account"
        End If
    End Sub

    Sub PopulatePaymentAccountsCombo()
        Dim Data As DataTable = GetPaymentAccountsList(g_SelectedCompanyCode)
        ' The lookup stores AccountCode as its value and shows AccountCodeName. Its three grid
        ' columns are 100, 130 and 100 wide, and the filter keeps rows with an empty code out of
        ' the list.
        Call XtraSuiteFunctions.LookupEdit_Load(lkpPaymentAccount, Data, "AccountCode", "AccountCodeName", _
                                "AccountCode,AccountName,AccountType", _
                                "Account Code,Account Name,Account Type", "100,130,100", 330, 10, "AccountCode", "AccountCode <> ''")
    End Sub
    Private Sub lkpPaymentAccount_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles lkpPaymentAccount.ButtonClick
        If e.Button.Caption = "Refresh" Then
            PopulatePaymentAccountsCombo()
        ElseIf e.Button.Caption = "Add" Then
            Dim form As New ChartOfAccounts
            form.ShowDialog()
            PopulatePaymentAccountsCombo()
        End If
    End Sub

    Private Sub LoadData()
        Try
            ' The join switches to Suppliers or Customers by Type, and B.Name becomes the card
            ' name used in the narration.
            Dim Sql As String = "SELECT A.*, B.Name From PaymentMethodDetail A INNER JOIN " + _
                IIf(Type = "Payable", "Suppliers", "Customers") + " B ON A.CardID=B.Code WHERE A.ID=" & PDCID
            Dim Data As DataTable = ExecuteDataTable(Sql, Nothing)
            ' A match on ID should give at most one row. If no row comes back, the text boxes stay
            ' unchanged and Amount stays zero.
            For Each Row As DataRow In Data.Rows
                ' Appending "" turns a DBNull column into an empty string instead of raising an
                ' error.
                Me.txtChequeNo.Text = Row("ChequeNo") & ""
                Me.txtBank.Text = Row("BankName") & ""
                Me.ChequeDate = Row("ChequeDate")
                Me.txtBankAccountNo.Text = Row("BankAccountNumber")
                Me.txtBankTitle.Text = Row("BankAccountName")
                Me.txtChequeDate.Text = Me.ChequeDate
                Me.Amount = Row("Amount")
                Me.txtAmount.Text = Me.Amount
                Me.CardName = Row("Name") & ""
            Next

            ' Picks the first account whose name contains both the bank name and the account
            ' number. For example, bank "ABC" with number "123" matches an account named "ABC 123
            ' Current". Single quotes are doubled so they cannot end the SQL literal.
            Dim BankAcccountCode As String = ExecuteScalarQuery("Select top 1 AccountCode From ChartOfAccounts Where Name like '%" & txtBank.Text.Replace("'", "''") & "%' And Name like '%" & txtBankAccountNo.Text.Replace("'", "''") & "%' ", Nothing)
            Me.lkpPaymentAccount.EditValue = BankAcccountCode
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, g_ApplicationTitle)
        End Try
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If PDCID = -1 Then
            Exit Sub
        End If

        ' Only the message wording differs by Type: a payable cheque credits the chosen account, a
        ' receivable one debits it.
        If Type = "Payable" And lkpPaymentAccount.EditValue Is Nothing Then
            MsgBox("Please Select Account to Credit", MsgBoxStyle.Information, g_ApplicationTitle)
            lkpPaymentAccount.Focus()
            Exit Sub

        ElseIf Type = "Receivable" And lkpPaymentAccount.EditValue Is Nothing Then
            MsgBox("Please Select Account to Debit", MsgBoxStyle.Information, g_ApplicationTitle)
            lkpPaymentAccount.Focus()
            Exit Sub
        End If

        Dim DBConn As New DBConn
        Try
            DBConn.Open()

            Dim AccountCode As String = Me.lkpPaymentAccount.EditValue
            ' Both default accounts are read, but each branch uses only one of them.
            Dim Account As String = GetDefaultPDCPayablesAccount()
            Dim PDCReceivablesAccount As String = GetDefaultPDCReceivablesAccount()
            ' The journal ID is taken before the transaction starts and is shared by both journal
            ' lines.
            Dim JournalID As Long = GetNewTransactionJournalID(g_SelectedCompanyCode)

            DBConn.BeginTransaction(IsolationLevel.ReadCommitted)
            ' The flag update, both balance changes and both journal lines commit or roll back
            ' together.
            DBConn.ExecuteNonQuery("UPDATE PaymentMethodDetail SET PDCtoCDC=1 WHERE ID=" & PDCID)

            If Me.Type = "Payable" Then
                Dim Narration As String = ""
                Dim EntryDate As String = CStandardDate(Me.ChequeDate)
                Dim SourceName As String = GetSourceName(Sources.Close_PDC_Payable)
                Dim SourceID As Long = PDCID
                Narration = CardName & "; Cheque No: " & txtChequeNo.Text & ", Bank Name: " & txtBank.Text
                Dim CardID As Long = -1, ItemID As Long = -1, ItemQuantity As Double = -1, SupplierPurchaseID As Long, CustomerPurchaseID As Long = -1, PDCPayableID As Long = -1, PDCReceivableID As Long = -1
                ' The balance is read before DebitOrCreditAccount and again after it, so the
                ' journal line records the balance on either side of the posting. Reordering these
                ' calls would store the wrong figures.
                g_AccountOpeningBalance = GetAccountClosingBalance(Account, g_SelectedCompanyCode, DBConn)
                g_DebitOrCreditAmount = DebitOrCreditAccount(Account, AccountTypes.Creditor, g_SelectedCompanyCode, Me.Amount, 0, DBConn)
                g_AccountClosingBalance = GetAccountClosingBalance(Account, g_SelectedCompanyCode, DBConn)
                InsertJournalEntry(JournalID, EntryDate, SourceName, SourceID, Account, CardID, ItemID, ItemQuantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, Narration, Me.Amount, 0, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, DBConn, "")

                ' The second line posts the same amount against the account chosen in the lookup,
                ' using the other amount slot of DebitOrCreditAccount and InsertJournalEntry.
                Account = AccountCode
                g_AccountOpeningBalance = GetAccountClosingBalance(Account, g_SelectedCompanyCode, DBConn)
                g_DebitOrCreditAmount = DebitOrCreditAccount(Account, AccountTypes.Debitor, g_SelectedCompanyCode, 0, Me.Amount, DBConn)
                g_AccountClosingBalance = GetAccountClosingBalance(Account, g_SelectedCompanyCode, DBConn)
                InsertJournalEntry(JournalID, EntryDate, SourceName, SourceID, Account, CardID, ItemID, ItemQuantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, Narration, 0, Me.Amount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, DBConn, "")


            Else

                Dim Narration As String = ""
                Dim EntryDate As String = CStandardDate(Me.ChequeDate)
                Dim SourceName As String = GetSourceName(Sources.Close_PDC_Receivable)
                Dim SourceID As Long = PDCID
                Narration = CardName & "; Cheque No: " & txtChequeNo.Text & ", Bank Name: " & txtBank.Text
                Dim CardID As Long = -1, ItemID As Long = -1, ItemQuantity As Double = -1, SupplierPurchaseID As Long, CustomerPurchaseID As Long = -1, PDCPayableID As Long = -1, PDCReceivableID As Long = -1
                ' The receivable path starts from the PDC receivables account and puts Amount in
                ' the second amount slot, the reverse of the payable path's first line.
                Account = PDCReceivablesAccount
                g_AccountOpeningBalance = GetAccountClosingBalance(Account, g_SelectedCompanyCode, DBConn)
                g_DebitOrCreditAmount = DebitOrCreditAccount(Account, AccountTypes.Debitor, g_SelectedCompanyCode, 0, Me.Amount, DBConn)
                g_AccountClosingBalance = GetAccountClosingBalance(Account, g_SelectedCompanyCode, DBConn)
                InsertJournalEntry(JournalID, EntryDate, SourceName, SourceID, Account, CardID, ItemID, ItemQuantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, Narration, 0, Me.Amount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, DBConn, "")

                ' The chosen account gets Amount in the first slot, mirroring the first receivable
                ' line.
                Account = AccountCode
                g_AccountOpeningBalance = GetAccountClosingBalance(Account, g_SelectedCompanyCode, DBConn)
                g_DebitOrCreditAmount = DebitOrCreditAccount(Account, AccountTypes.Debitor, g_SelectedCompanyCode, Me.Amount, 0, DBConn)
                g_AccountClosingBalance = GetAccountClosingBalance(Account, g_SelectedCompanyCode, DBConn)
                InsertJournalEntry(JournalID, EntryDate, SourceName, SourceID, Account, CardID, ItemID, ItemQuantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, Narration, Me.Amount, 0, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, DBConn, "")

            End If
            ' The toast is shown only after a successful commit.
            DBConn.CommitTransaction()

            ShowMessageToast(Me, "PDC Closed.", ToastPosition.ScreenCenter, ToastIcon.Information)
        Catch ex As Exception
            ' Any failure undoes the flag update and any balances or journal lines already written
            ' in this transaction, then shows the error.
            DBConn.RollbackTransaction()
            MsgBox(ex.Message, MsgBoxStyle.Information, g_ApplicationTitle)
        Finally
            DBConn.Close()

        End Try
        ' These two lines run after success and after a rolled-back failure alike, so the caller
        ' gets DialogResult.OK in both cases.
        Me.Close()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
