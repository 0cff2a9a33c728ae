' Lists the post-dated cheques that are still open (PDC=1 and PDCtoCDC=0) and lets the user
' convert or cancel them. The public Title field picks the mode. "PDC Payables" reads cheques paid
' through Payments, and any other title reads cheques received through Recovery. FillGrid runs the
' matching query into the DevExpress grid and the dsReport dataset, which the Excel export then
' writes out. Both row actions work on the first selected grid row. Converting opens the PDCToCDC
' dialog. Cancelling sends the row, by Title and ContactType, to one of four routines. Each of
' these deletes the cheque and its voucher, adjusts the party balance, posts reversing journal
' entries and reverses the amounts applied to bills or sales in one transaction, then reloads the
' grid.
Imports DevExpress.XtraEditors.Controls
Public Class ViewPDCs
    'Variables for this form
    Public Title As String = "PDC Payables"
    ''' <summary>
    ''' Comma list of grid columns that FillDevexGrid totals; the queries return a matching Amount
    ''' column.
    ''' </summary>
    Dim SummaryColumnsCommaList As String = "Amount"
    ''' <summary>
    ''' Public so the caller can name columns to pass on to FillDevexGrid as fixed; empty by
    ''' default.
    ''' </summary>
    Public FixedColumnsCommaList As String = ""
    ''' <summary>
    ''' Handed to FillDevexGrid on every refresh and later to the Excel export, so the export writes
    ''' whatever the latest fill left in it.
    ''' </summary>
    Dim dsReport As DataSet = New DataSet
    ''' <summary>
    ''' The caption and the first grid load both read Title, so it has to be set before the form is
    ''' shown.
    ''' </summary>
    Private Sub ViewPDCs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = Title
        Call FillGrid()
    End Sub
    ''' <summary>
    ''' Reloaded on form load, on the refresh button, after a successful conversion and after each
    ''' successful cancel, so the grid drops cheques that are no longer open.
    ''' </summary>
    Sub FillGrid()
        Dim DBConn As DBConn = New DBConn

        Dim sSql As String = String.Empty

        ' Only the exact text "PDC Payables" picks the payables query; any other Title, including
        ' "PDC Receivables", falls through to the receivables query.
        If Title = "PDC Payables" Then
            ' Each half of the UNION ALL joins the cheque to one name table and keeps only rows
            ' whose Payments.ContactType matches it. The literal ContactType column then tells the
            ' cancel button which routine to run. The ORDER BY sorts the combined result by cheque
            ' date, then by party name.
            sSql = "SELECT A.ID, B.Name, 'Supplier' as ContactType, A.ChequeNo, A.ChequeDate, A.BankName, BankAccountNumber, BankAccountName, A.Amount FROM PaymentMethodDetail A LEFT JOIN Suppliers B ON A.CardID=B.Code Left Join Payments P on P.PaymentMethodDetailID=A.ID WHERE A.Type='Payment' And P.ContactType='Supplier' AND PDC=1 AND PDCtoCDC=0 " & _
                    " Union All " & _
                   "SELECT A.ID, B.Name, 'Customer' as ContactType, A.ChequeNo, A.ChequeDate, A.BankName, BankAccountNumber, BankAccountName, A.Amount FROM PaymentMethodDetail A LEFT JOIN Customers B ON A.CardID=B.Code Left Join Payments P on P.PaymentMethodDetailID=A.ID WHERE A.Type='Payment' And P.ContactType='Customer' AND PDC=1 AND PDCtoCDC=0" & _
                   " Order By A.ChequeDate, B.Name"
        Else
            ' Mirror of the payables query for received cheques: Type='Receipt' and the link goes
            ' through Recovery instead of Payments, with customers listed first.
            sSql = "SELECT A.ID, B.Name, 'Customer' as ContactType, A.ChequeNo, A.ChequeDate, A.BankName, BankAccountNumber, BankAccountName, A.Amount FROM PaymentMethodDetail A LEFT JOIN Customers B ON A.CardID=B.Code Left Join Recovery P on P.PaymentMethodDetailID=A.ID WHERE A.Type='Receipt' And P.ContactType='Customer' AND PDC=1 AND PDCtoCDC=0 " & _
                    " Union All " & _
                   "SELECT A.ID, B.Name, 'Supplier' as ContactType, A.ChequeNo, A.ChequeDate, A.BankName, BankAccountNumber, BankAccountName, A.Amount FROM PaymentMethodDetail A LEFT JOIN Suppliers B ON A.CardID=B.Code Left Join Recovery P on P.PaymentMethodDetailID=A.ID WHERE A.Type='Receipt' And P.ContactType='Supplier' AND PDC=1 AND PDCtoCDC=0" & _
                   " Order By A.ChequeDate, B.Name"
        End If

        ' A failing query is reported in a message box and the grid keeps its previous contents.
        Try
            'Fill Grid
            Call FillDevexGrid(Me.GridControl1, Me.GridView, sSql, SummaryColumnsCommaList, FixedColumnsCommaList, False, False, dsReport)

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            DBConn.Close()
        End Try
    End Sub
#Region " Export Buttons "

    ''' <summary>
    ''' Exports the dataset filled by the last FillGrid rather than reading the grid control, so it
    ''' contains the rows as they were queried.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        'Export To Excel
        Dim saveFileDialog1 As New SaveFileDialog()
        saveFileDialog1.Filter = "Excel Files (*.xls)|*.xls|All files (*.*)|*.*"
        saveFileDialog1.AddExtension = True
        saveFileDialog1.RestoreDirectory = True
        saveFileDialog1.Title = "Where do you want to save the Report?"
        saveFileDialog1.ShowHelp = True
        Dim ExcelFileName As String
        saveFileDialog1.OverwritePrompt = True
        ' The dialog result is not checked; cancelling leaves FileName empty, and the check below
        ' then ends the handler.
        saveFileDialog1.ShowDialog()
        ExcelFileName = saveFileDialog1.FileName()
        If ExcelFileName Is Nothing Or ExcelFileName = "" Then
            Exit Sub
        End If
        ' The chosen path is passed straight to the exporter; the overwrite prompt above is the
        ' only guard against replacing an existing file.
        Excel.ExcelSummary.ExportToExcel_Fast(dsReport, ExcelFileName)
        ShowMessageToast(Me, "Export Done!", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
    End Sub

#End Region
    ''' <summary>
    ''' Manual refresh; it reruns the query for the current Title.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        FillGrid()
    End Sub
    ''' <summary>
    ''' Hands the selected cheque to the PDCToCDC dialog, which performs the conversion; this form
    ''' only passes the ID and direction and refreshes afterwards.
    ''' </summary>
    Private Sub btnClosePDC_Click(sender As System.Object, e As System.EventArgs) Handles btnClosePDC.Click
        If GridView.SelectedRowsCount = 0 Then
            ShowMessageToast(Me, "Please select some record.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Exit Sub
        End If

        ' With several rows selected, only the first selected row is used.
        Dim SelectedRow As DataRow = GridView.GetDataRow(GridView.GetSelectedRows(0))
        ' ID is the PaymentMethodDetail key selected as A.ID by both queries.
        Dim PDCID As Long = SelectedRow("ID")

        Dim frmPDCToCDC As PDCToCDC = New PDCToCDC
        With frmPDCToCDC
            .PDCID = PDCID
            ' The dialog's direction is derived from Title by the same exact-match rule as
            ' FillGrid, so any title other than "PDC Payables" gives "Receivable".
            .Type = IIf(Title = "PDC Payables", "Payable", "Receivable")

            ' The grid is reloaded only when the dialog returns OK; any other close leaves it
            ' unchanged.
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                FillGrid()
            End If

            ' A form shown with ShowDialog is not disposed when it closes, so it is released here
            ' explicitly.
            .Dispose()
        End With
    End Sub
    ''' <summary>
    ''' Routes the first selected row to one of four reversal routines. The direction comes from
    ''' Title and the party comes from the ContactType column that the queries set. No confirmation
    ''' is asked before the reversal runs.
    ''' </summary>
    Private Sub btnCancelPDC_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelPDC.Click
        If GridView.SelectedRowsCount = 0 Then
            ShowMessageToast(Me, "Please select some record.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Exit Sub
        End If

        Dim SelectedRow As DataRow = GridView.GetDataRow(GridView.GetSelectedRows(0))
        Dim PDCID As Long = SelectedRow("ID")
        ' Holds the literal 'Supplier' or 'Customer' written by the query; the comparisons below
        ' upper-case it before matching.
        Dim ContactType As String = SelectedRow("ContactType")

        ' Title must equal "PDC Payables" or "PDC Receivables" exactly. With any other Title the
        ' grid still shows receivables, but no branch matches and nothing is cancelled.
        If Title = "PDC Payables" And ContactType.ToString().ToUpper() = "SUPPLIER" Then
            CancelPDCPayableForSupplier(PDCID)
        ElseIf Title = "PDC Payables" And ContactType.ToString().ToUpper() = "CUSTOMER" Then
            CancelPDCPayableForCustomer(PDCID)
        ElseIf Title = "PDC Receivables" And ContactType.ToString().ToUpper() = "CUSTOMER" Then
            CancelPDCReceivableForCustomer(PDCID)
        ElseIf Title = "PDC Receivables" And ContactType.ToString().ToUpper() = "SUPPLIER" Then
            CancelPDCReceivableForSupplier(PDCID)
        End If

    End Sub

    ''' <summary>
    ''' Reverses a post-dated cheque paid to a supplier. It reads the voucher's detail rows, then in
    ''' one transaction removes the cheque and voucher and lowers the supplier balance. It posts a
    ''' debit to the PDC payables account and one credit per bill to the supplier account, and takes
    ''' each applied amount back off its PurchaseBill. The caller passes a Long, which is narrowed
    ''' to Integer here.
    ''' </summary>
    Sub CancelPDCPayableForSupplier(ByVal pdcID As Integer)
        Dim DBConn As DBConn = New DBConn

        Try
            DBConn.Open()

            ' Returns one row per PaymentsDetail line, that is one per bill (POID) the voucher
            ' paid. The voucher, supplier and total columns repeat on each row. Only active
            ' suppliers of the selected company match.
            Dim sSql As String = "Select P.PVID, S.Code as SupplierCode, POID, PaymentAmount as TotalAmount, Round(cast(AppliedAmount as decimal(18,2)), 2) AS AppliedAmount from Payments P " & _
                                 "Inner Join PaymentsDetail PD on P.PVID=PD.PVID " & _
                                 "Inner Join PaymentMethodDetail PMD on PMD.ID=P.PaymentMethodDetailID " & _
                                 "Inner Join Suppliers S on S.Code=P.SupplierCode Where S.IsActive=1 And S.CompanyCode=" & g_SelectedCompanyCode & " And PMD.ID=" & pdcID & " Order By POID"
            Dim dtPayment As DataTable = ExecuteDataTable(sSql, Nothing)

            Dim SupplierCode As Integer
            Dim PDCAccount As String
            Dim PartyAccount As String
            Dim TotalAmount As Double
            Dim PVID As Long


            ' If the cheque has no matching row, for example an inactive supplier or another
            ' company, Rows(0) throws before the transaction begins and the Catch reports it. The
            ' header values are read from the first row because every row carries the same ones.
            SupplierCode = dtPayment.Rows(0)("SupplierCode")
            TotalAmount = dtPayment.Rows(0)("TotalAmount")
            PVID = dtPayment.Rows(0)("PVID")

            PartyAccount = GetSupplierPaymentAccount(SupplierCode, True)
            PDCAccount = GetDefaultPDCPayablesAccount()

            ' One journal ID is shared by the header entry and every per-bill entry, so the whole
            ' reversal is grouped under it.
            Dim TransactionJournal As Long = GetNewTransactionJournalID(g_SelectedCompanyCode)

            Dim ItemID As Long
            Dim ItemQuantity As Double
            Dim PDCReceivableID As Long
            Dim SupplierPurchaseID As Long
            Dim PDCPayableID As Long
            Dim TransactionDetail As String
            Dim SourceName As String
            Dim SourceID As Long
            Dim AccountCode As String
            Dim AccountType As AccountTypes
            Dim PartyCode As Long
            Dim CustomerPurchaseID As Long
            Dim DebitAmount As Double
            Dim CreditAmount As Double
            Dim InsertDate As String

            ' Every write from here until CommitTransaction goes through DBConn inside this
            ' transaction, so any exception rolls back the deletes, balance change and journal
            ' entries together.
            DBConn.BeginTransaction(IsolationLevel.ReadCommitted)
            DBConn.ExecuteNonQuery("Delete From PaymentMethodDetail Where ID=" & pdcID)
            ' Lowers the supplier balance by the whole cheque amount; for example, a balance of
            ' 12000 and a cheque of 5000 leave 7000. Code is compared as a quoted string.
            DBConn.ExecuteNonQuery("Update Suppliers Set Balance = Balance - " & TotalAmount & " Where Code='" & SupplierCode & "'")
            DBConn.ExecuteNonQuery("Delete From Payments Where PVID=" & PVID)
            DBConn.ExecuteNonQuery("Delete From PaymentsDetail Where PVID=" & PVID)

            ' Every entry of this reversal carries the same timestamp, source and source ID (the
            ' voucher number).
            InsertDate = CStandardDate(Now)
            SourceName = GetSourceName(Sources.Payment_Reversal)
            SourceID = PVID
            TransactionDetail = "Reversal Payment Voucher # " & PVID
            PartyCode = SupplierCode
            ' The header entry starts with every link field at -1; only the PDC payable link is
            ' then set. It stays set for the per-bill entries in the loop as well.
            ItemID = -1 : ItemQuantity = -1 : SupplierPurchaseID = -1 : CustomerPurchaseID = -1 : PDCPayableID = -1 : PDCReceivableID = -1
            AccountCode = PDCAccount
            AccountType = AccountTypes.Creditor
            PDCPayableID = pdcID
            SupplierPurchaseID = -1
            ' The header entry debits the PDC payables account with the whole cheque. The loop
            ' credits the supplier account bill by bill, so the two sides agree when the rounded
            ' applied amounts add up to the total, e.g. 5000 against 3000 + 2000.
            DebitAmount = TotalAmount
            CreditAmount = 0
            ' Each posting follows the same order: read the balance, post through
            ' DebitOrCreditAccount, read the balance again, then write the journal row with both
            ' balances. The shared g_ globals hold these values and are overwritten on every
            ' posting.
            g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBConn)
            g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, AccountType, g_SelectedCompanyCode, DebitAmount, CreditAmount, DBConn)
            g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBConn)
            InsertJournalEntry(TransactionJournal, InsertDate, SourceName, SourceID, AccountCode, PartyCode, ItemID, ItemQuantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, TransactionDetail, DebitAmount, CreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, DBConn, "")

            'Now Update the Main table (Paid to Supplier) Record
            For Each drPayment As DataRow In dtPayment.Rows
                ' AppliedAmount was rounded to 2 decimals in SQL. It is held as text here and
                ' converted with CDbl for the update, and implicitly for the credit.
                Dim AppliedAmount As String = drPayment("AppliedAmount")
                Dim POID As String = drPayment("POID")

                ' Takes this voucher's share back off the bill; for example, a bill with 3000
                ' applied and a 1200 share ends at 1800 applied.
                DBConn.ExecuteNonQuery("Update [PurchaseBill] Set AppliedAmount=AppliedAmount-" & CDbl(AppliedAmount) & " Where POID=" & POID)

                'Bring back the supplier Amount (which is further Paid to customer via PDC)

                TransactionDetail = "Reversal Payment Voucher # " & PVID
                AccountCode = PartyAccount
                ' Links the entry to the bill; POID is text and is converted implicitly to the
                ' Long field.
                SupplierPurchaseID = POID
                DebitAmount = 0
                ' Credits the supplier's payment account with the bill's share, leaving the
                ' supplier owed that amount again.
                CreditAmount = AppliedAmount
                AccountType = AccountTypes.Creditor

                g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBConn)
                g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, AccountType, g_SelectedCompanyCode, DebitAmount, CreditAmount, DBConn)
                g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBConn)
                InsertJournalEntry(TransactionJournal, InsertDate, SourceName, SourceID, AccountCode, PartyCode, ItemID, ItemQuantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, TransactionDetail, DebitAmount, CreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, DBConn, "")

            Next

            ' The success toast and the grid reload come only after the commit; on failure the
            ' Catch rolls back and neither runs.
            DBConn.CommitTransaction()
            ShowMessageToast(Me, "PDC Cancelled.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            FillGrid()

        Catch ex As Exception
            DBConn.RollbackTransaction()
            MsgBox(ex.Message)
        Finally
            DBConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reverses a post-dated cheque paid to a customer in the same way as the supplier routine. The
    ''' party is looked up in Customers, the party entries use the customer's receivable account as
    ''' a Debitor, and the bills adjusted are still PurchaseBill rows.
    ''' </summary>
    Sub CancelPDCPayableForCustomer(ByVal pdcID As Integer)
        Dim DBConn As DBConn = New DBConn

        Try
            DBConn.Open()

            ' The customer is matched through Payments.SupplierCode, the same column the supplier
            ' routine uses, and only active customers of the selected company qualify.
            Dim sSql As String = "Select P.PVID, S.Code as CustomerCode, POID, PaymentAmount as TotalAmount, Round(cast(AppliedAmount as decimal(18,2)), 2) AS AppliedAmount from Payments P " & _
                                 "Inner Join PaymentsDetail PD on P.PVID=PD.PVID " & _
                                 "Inner Join PaymentMethodDetail PMD on PMD.ID=P.PaymentMethodDetailID " & _
                                 "Inner Join Customers S on S.Code=P.SupplierCode Where S.IsActive=1 And S.CompanyCode=" & g_SelectedCompanyCode & _
                                 " And PMD.ID=" & pdcID & " Order By POID"
            Dim dtPayment As DataTable = ExecuteDataTable(sSql, Nothing)

            Dim CustomerCode As Integer
            Dim PDCAccount As String
            Dim PartyAccount As String
            Dim TotalAmount As Double
            Dim PVID As Long


            ' An empty result throws here, before the transaction starts, and ends in the Catch.
            CustomerCode = dtPayment.Rows(0)("CustomerCode")
            TotalAmount = dtPayment.Rows(0)("TotalAmount")
            PVID = dtPayment.Rows(0)("PVID")

            PartyAccount = GetCustomerReceivableAccount(CustomerCode, True)
            ' The cheque was issued as a payment, so the PDC payables account is debited even
            ' though the party is a customer.
            PDCAccount = GetDefaultPDCPayablesAccount()

            Dim TransactionJournal As Long = GetNewTransactionJournalID(g_SelectedCompanyCode)

            Dim ItemID As Long
            Dim ItemQuantity As Double
            Dim PDCReceivableID As Long
            Dim SupplierPurchaseID As Long
            Dim PDCPayableID As Long
            Dim TransactionDetail As String
            Dim SourceName As String
            Dim SourceID As Long
            Dim AccountCode As String
            Dim AccountType As AccountTypes
            Dim PartyCode As Long
            Dim CustomerPurchaseID As Long
            Dim DebitAmount As Double
            Dim CreditAmount As Double
            Dim InsertDate As String

            DBConn.BeginTransaction(IsolationLevel.ReadCommitted)
            DBConn.ExecuteNonQuery("Delete From PaymentMethodDetail Where ID=" & pdcID)
            ' Lowers the customer balance by the whole cheque amount, as the supplier routine does
            ' for suppliers.
            DBConn.ExecuteNonQuery("Update Customers Set Balance = Balance - " & TotalAmount & " Where Code='" & CustomerCode & "'")
            DBConn.ExecuteNonQuery("Delete From Payments Where PVID=" & PVID)
            DBConn.ExecuteNonQuery("Delete From PaymentsDetail Where PVID=" & PVID)

            InsertDate = CStandardDate(Now)
            SourceName = GetSourceName(Sources.Payment_Reversal)
            SourceID = PVID
            TransactionDetail = "Reversal Payment Voucher # " & PVID
            PartyCode = CustomerCode
            ItemID = -1 : ItemQuantity = -1 : SupplierPurchaseID = -1 : CustomerPurchaseID = -1 : PDCPayableID = -1 : PDCReceivableID = -1
            AccountCode = PDCAccount
            AccountType = AccountTypes.Creditor
            PDCPayableID = pdcID
            SupplierPurchaseID = -1
            DebitAmount = TotalAmount
            CreditAmount = 0
            g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBConn)
            g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, AccountType, g_SelectedCompanyCode, DebitAmount, CreditAmount, DBConn)
            g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBConn)
            InsertJournalEntry(TransactionJournal, InsertDate, SourceName, SourceID, AccountCode, PartyCode, ItemID, ItemQuantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, TransactionDetail, DebitAmount, CreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, DBConn, "")

            'Now Update the Main table (Paid to Customer) Record
            For Each drPayment As DataRow In dtPayment.Rows
                Dim AppliedAmount As String = drPayment("AppliedAmount")
                Dim POID As String = drPayment("POID")

                ' Each line's applied amount is taken back off the PurchaseBill named by its POID.
                DBConn.ExecuteNonQuery("Update [PurchaseBill] Set AppliedAmount=AppliedAmount-" & CDbl(AppliedAmount) & " Where POID=" & POID)

                'Bring back the Customer Amount (which is further Paid to Customer via PDC)

                TransactionDetail = "Reversal Payment Voucher # " & PVID
                AccountCode = PartyAccount
                ' The bill ID goes into the supplier purchase link, as in the supplier routine.
                SupplierPurchaseID = POID
                DebitAmount = 0
                CreditAmount = AppliedAmount
                ' The customer's receivable account is posted as a Debitor, unlike the Creditor
                ' posting in the supplier routine.
                AccountType = AccountTypes.Debitor

                g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBConn)
                g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, AccountType, g_SelectedCompanyCode, DebitAmount, CreditAmount, DBConn)
                g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBConn)
                InsertJournalEntry(TransactionJournal, InsertDate, SourceName, SourceID, AccountCode, PartyCode, ItemID, ItemQuantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, TransactionDetail, DebitAmount, CreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, DBConn, "")

            Next

            DBConn.CommitTransaction()
            ShowMessageToast(Me, "PDC Cancelled.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            FillGrid()

        Catch ex As Exception
            DBConn.RollbackTransaction()
            MsgBox(ex.Message)
        Finally
            DBConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reverses a post-dated cheque received from a customer. It reads the receipt voucher's detail
    ''' rows, then in one transaction removes the cheque and voucher and raises the customer
    ''' balance. It credits the PDC receivables account and debits the customer per sale, and takes
    ''' each applied amount back off the sale's PaidAmount.
    ''' </summary>
    Sub CancelPDCReceivableForCustomer(ByVal pdcID As Integer)
        Dim DBConn As DBConn = New DBConn

        Try
            DBConn.Open()

            ' Returns one row per RecoveryDetail line, one per sale the receipt settled. The
            ' voucher, customer and total columns repeat on each row.
            Dim sSql As String = "Select R.RVID, C.Code as CustomerCode, SaleID, RecoveryAmount as TotalAmount, Round(cast(AppliedAmount as decimal(18,2)), 2) AS AppliedAmount from Recovery R " & _
                                 "Inner Join RecoveryDetail RD on R.RVID=RD.RVID " & _
                                 "Inner Join PaymentMethodDetail PMD on PMD.ID=R.PaymentMethodDetailID " & _
                                 "Inner Join Customers C on C.Code=R.CustomerCode Where C.IsActive=1 And C.CompanyCode=" & g_SelectedCompanyCode & _
                                 " And PMD.ID=" & pdcID & " Order By R.RVID"
            Dim dtRecovery As DataTable = ExecuteDataTable(sSql, Nothing)

            Dim CustomerCode As Integer
            Dim PartyAccount As String
            Dim PDCAccount As String
            Dim TotalAmount As Double
            Dim RVID As Long

            ' An empty result throws here, before the transaction starts; otherwise the header
            ' values come from the first row.
            CustomerCode = dtRecovery.Rows(0)("CustomerCode")
            TotalAmount = dtRecovery.Rows(0)("TotalAmount")
            RVID = dtRecovery.Rows(0)("RVID")

            PartyAccount = GetCustomerReceivableAccount(CustomerCode, True)
            ' The receivable-side PDC account is used here, in contrast to the payable routines.
            PDCAccount = GetDefaultPDCReceivablesAccount()

            Dim TransactionJournal As Long = GetNewTransactionJournalID(g_SelectedCompanyCode)

            Dim ItemID As Long
            Dim ItemQuantity As Double
            Dim PDCReceivableID As Long
            Dim SupplierPurchaseID As Long
            Dim PDCPayableID As Long
            Dim TransactionDetail As String
            Dim SourceName As String
            Dim SourceID As Long
            Dim AccountCode As String
            Dim AccountType As AccountTypes
            Dim PartyCode As Long
            Dim CustomerPurchaseID As Long
            Dim DebitAmount As Double
            Dim CreditAmount As Double
            Dim InsertDate As String

            DBConn.BeginTransaction(IsolationLevel.ReadCommitted)
            DBConn.ExecuteNonQuery("Delete From PaymentMethodDetail Where ID=" & pdcID)
            ' Receipt reversals raise the balance: a customer balance of 2000 and a cheque of 750
            ' end at 2750.
            DBConn.ExecuteNonQuery("Update Customers Set Balance = Balance + " & TotalAmount & " Where Code='" & CustomerCode & "'")
            DBConn.ExecuteNonQuery("Delete From Recovery Where RVID=" & RVID)
            DBConn.ExecuteNonQuery("Delete From RecoveryDetail Where RVID=" & RVID)

            InsertDate = CStandardDate(Now)
            ' Receipt reversals are tagged with the Receipt_Reversal source and the receipt
            ' voucher number.
            SourceName = GetSourceName(Sources.Receipt_Reversal)
            SourceID = RVID
            TransactionDetail = "Reversal Receipt Voucher # " & RVID
            PartyCode = CustomerCode
            ItemID = -1 : ItemQuantity = -1 : SupplierPurchaseID = -1 : CustomerPurchaseID = -1 : PDCPayableID = -1 : PDCReceivableID = -1
            AccountCode = PDCAccount
            AccountType = AccountTypes.Debitor
            ' The whole cheque is credited to the PDC receivables account, and the loop debits
            ' the party account per sale.
            PDCReceivableID = pdcID
            SupplierPurchaseID = -1
            DebitAmount = 0
            CreditAmount = TotalAmount
            g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBConn)
            g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, AccountType, g_SelectedCompanyCode, DebitAmount, CreditAmount, DBConn)
            g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBConn)
            InsertJournalEntry(TransactionJournal, InsertDate, SourceName, SourceID, AccountCode, PartyCode, ItemID, ItemQuantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, TransactionDetail, DebitAmount, CreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, DBConn, "")

            'Now Update the Main table (Receive from Customer) Record
            For Each drRecovery As DataRow In dtRecovery.Rows
                Dim AppliedAmount As String = drRecovery("AppliedAmount")
                Dim SaleID As String = drRecovery("SaleID")

                ' The sale's paid amount drops by this receipt's share, leaving that much unpaid
                ' again; for example, 900 paid minus a 400 share leaves 500.
                DBConn.ExecuteNonQuery("Update [Sales] Set PaidAmount=PaidAmount-" & CDbl(AppliedAmount) & " Where SaleID=" & SaleID)

                'Receive back the Receivable Amount (which is further Received from Customer via PDC)

                TransactionDetail = "Reversal Receipt Voucher # " & RVID
                AccountCode = PartyAccount
                ' The sale ID goes into the customer purchase link, while the supplier purchase
                ' link stays -1.
                CustomerPurchaseID = SaleID
                ' Debits the customer's receivable account with the sale's share, restoring what
                ' the customer owes.
                DebitAmount = AppliedAmount
                CreditAmount = 0
                AccountType = AccountTypes.Debitor

                g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBConn)
                g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, AccountType, g_SelectedCompanyCode, DebitAmount, CreditAmount, DBConn)
                g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBConn)
                InsertJournalEntry(TransactionJournal, InsertDate, SourceName, SourceID, AccountCode, PartyCode, ItemID, ItemQuantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, TransactionDetail, DebitAmount, CreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, DBConn, "")

            Next

            DBConn.CommitTransaction()
            ShowMessageToast(Me, "PDC Cancelled.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            FillGrid()

        Catch ex As Exception
            DBConn.RollbackTransaction()
            MsgBox(ex.Message)
        Finally
            DBConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reverses a post-dated cheque received from a supplier. It follows the customer receivable
    ''' routine step by step, but the party is looked up in Suppliers, and the party account is the
    ''' supplier's payment account posted as a Creditor.
    ''' </summary>
    Sub CancelPDCReceivableForSupplier(ByVal pdcID As Integer)
        Dim DBConn As DBConn = New DBConn

        Try
            DBConn.Open()

            ' The supplier is matched through Recovery.CustomerCode, and only active suppliers of
            ' the selected company qualify.
            Dim sSql As String = "Select R.RVID, C.Code as SupplierCode, SaleID, RecoveryAmount as TotalAmount, Round(cast(AppliedAmount as decimal(18,2)), 2) AS AppliedAmount from Recovery R " & _
                                 "Inner Join RecoveryDetail RD on R.RVID=RD.RVID " & _
                                 "Inner Join PaymentMethodDetail PMD on PMD.ID=R.PaymentMethodDetailID " & _
                                 "Inner Join Suppliers C on C.Code=R.CustomerCode Where C.IsActive=1 And C.CompanyCode=" & g_SelectedCompanyCode & _
                                 " And PMD.ID=" & pdcID & " Order By R.RVID"
            Dim dtRecovery As DataTable = ExecuteDataTable(sSql, Nothing)

            Dim SupplierCode As Integer
            Dim PartyAccount As String
            Dim PDCAccount As String
            Dim TotalAmount As Double
            Dim RVID As Long


            ' An empty result throws here, before the transaction starts, and ends in the Catch.
            SupplierCode = dtRecovery.Rows(0)("SupplierCode")
            TotalAmount = dtRecovery.Rows(0)("TotalAmount")
            RVID = dtRecovery.Rows(0)("RVID")

            PartyAccount = GetSupplierPaymentAccount(SupplierCode, True)
            PDCAccount = GetDefaultPDCReceivablesAccount()

            Dim TransactionJournal As Long = GetNewTransactionJournalID(g_SelectedCompanyCode)

            Dim ItemID As Long
            Dim ItemQuantity As Double
            Dim PDCReceivableID As Long
            Dim SupplierPurchaseID As Long
            Dim PDCPayableID As Long
            Dim TransactionDetail As String
            Dim SourceName As String
            Dim SourceID As Long
            Dim AccountCode As String
            Dim AccountType As AccountTypes
            Dim PartyCode As Long
            Dim CustomerPurchaseID As Long
            Dim DebitAmount As Double
            Dim CreditAmount As Double
            Dim InsertDate As String

            DBConn.BeginTransaction(IsolationLevel.ReadCommitted)
            DBConn.ExecuteNonQuery("Delete From PaymentMethodDetail Where ID=" & pdcID)
            ' As in the customer receipt reversal, the balance rises by the whole cheque amount.
            DBConn.ExecuteNonQuery("Update Suppliers Set Balance = Balance + " & TotalAmount & " Where Code='" & SupplierCode & "'")
            DBConn.ExecuteNonQuery("Delete From Recovery Where RVID=" & RVID)
            DBConn.ExecuteNonQuery("Delete From RecoveryDetail Where RVID=" & RVID)

            InsertDate = CStandardDate(Now)
            SourceName = GetSourceName(Sources.Receipt_Reversal)
            SourceID = RVID
            TransactionDetail = "Reversal Receipt Voucher # " & RVID
            PartyCode = SupplierCode
            ItemID = -1 : ItemQuantity = -1 : SupplierPurchaseID = -1 : CustomerPurchaseID = -1 : PDCPayableID = -1 : PDCReceivableID = -1
            AccountCode = PDCAccount
            AccountType = AccountTypes.Debitor
            PDCReceivableID = pdcID
            SupplierPurchaseID = -1
            DebitAmount = 0
            CreditAmount = TotalAmount
            g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBConn)
            g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, AccountType, g_SelectedCompanyCode, DebitAmount, CreditAmount, DBConn)
            g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBConn)
            InsertJournalEntry(TransactionJournal, InsertDate, SourceName, SourceID, AccountCode, PartyCode, ItemID, ItemQuantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, TransactionDetail, DebitAmount, CreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, DBConn, "")

            'Now Update the Main table (Receive From Supplier) Record
            For Each drRecovery As DataRow In dtRecovery.Rows
                Dim AppliedAmount As String = drRecovery("AppliedAmount")
                Dim SaleID As String = drRecovery("SaleID")

                ' The sales adjusted are rows of Sales, keyed by the SaleID of each detail line.
                DBConn.ExecuteNonQuery("Update [Sales] Set PaidAmount=PaidAmount-" & CDbl(AppliedAmount) & " Where SaleID=" & SaleID)

                TransactionDetail = "Reversal Receipt Voucher # " & RVID
                AccountCode = PartyAccount
                CustomerPurchaseID = SaleID
                DebitAmount = AppliedAmount
                CreditAmount = 0
                ' The supplier account is debited as a Creditor; the customer receipt routine uses
                ' Debitor here.
                AccountType = AccountTypes.Creditor

                g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBConn)
                g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, AccountType, g_SelectedCompanyCode, DebitAmount, CreditAmount, DBConn)
                g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, DBConn)
                InsertJournalEntry(TransactionJournal, InsertDate, SourceName, SourceID, AccountCode, PartyCode, ItemID, ItemQuantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, TransactionDetail, DebitAmount, CreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, DBConn, "")

            Next

            ' Commit, toast and grid reload follow the same order as the other cancel routines.
            DBConn.CommitTransaction()
            ShowMessageToast(Me, "PDC Cancelled.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            FillGrid()

        Catch ex As Exception
            DBConn.RollbackTransaction()
            MsgBox(ex.Message)
        Finally
            DBConn.Close()
        End Try
    End Sub

End Class
