' Holds application-wide settings and session state as module fields, plus the data-access helpers
' the program uses for chart-of-accounts work. Each Execute/Fill helper either runs on a DBConn
' the caller passes in, joining that connection and any transaction on it, or opens its own
' connection and closes it in Finally. The linked-account getters read from dsLinkedAccounts, a
' cache that FillLinkedAccountsDataSet builds for g_SelectedCompanyCode. That cache must be filled
' before any getter is called, and filled again after the selected company changes. The other
' helpers build dash-separated hierarchical account codes and run per-company queries against
' ChartOfAccounts and related tables.
Imports BribeLor.Utility
Imports System.Data.SqlClient
Partial Module mdlGeneral

    Public g_AccountOpeningBalance As Double
    Public g_AccountClosingBalance As Double
    Public g_DebitOrCreditAmount As Double

    ''' <summary>
    ''' GetCodeformat builds a zero pattern of this length, so 4 gives "0000".
    ''' </summary>
    Public Const CODE_LENGTH As Integer = 4
    Public Const SEPARATOR As String = ""
    Public Const CURRENCY_SYMBOL As String = ""
    Public UserName As String = ""
    Public UserShortName As String = ""
    Public securityGroupID As Long = -1

    Public g_ApplicationTitle As String = "BribeLor"
    Public NotAuthorizedMsg As String = "You are not authorized to use this application. Please visit www.vendor.example for further assistance."

    Public key As String = "YOUR_KEY_HERE"
    ''' <summary>
    ''' Sits under the per-user application data folder. ConnectionString_Compact is built from this
    ''' value once, when the module initialises, so changing CompactDatabasePath later does not
    ''' change that connection string.
    ''' </summary>
    Public CompactDatabasePath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\BribeLor\BribeLor.sdf"
    Public ConnectionString_Compact As String = "Data Source=" + CompactDatabasePath
    ''' <summary>
    ''' A composite format string whose placeholders {0} to {3} are the data source, database, user
    ''' id and password, filled in with String.Format.
    ''' </summary>
    Public ConnectionString_SQLServer As String = "Data Source={0};Database={1};User id={2};password={3};async=true;MultipleActiveResultSets=True"

    ''' <summary>
    ''' Stores the code of the selected product in the find item form.
    ''' </summary>
    Public SelectedFindItemCode As String = String.Empty
    ''' <summary>
    ''' Stores the name of the selected product in the find item form.
    ''' </summary>
    Public SelectedFindItemName As String = String.Empty

    Public LowStockThreshold As Integer = Integer.MaxValue

    Public ApplicationMode As ApplicationModes = ApplicationModes.General

    Public BusinessType As BusinessTypes = BusinessTypes.GeneralRetail

    Public DatabaseMode As DatabaseModes = DatabaseModes.SQLCompact '' defaults to compact database

    Public g_bMultiCompany As Boolean = False
    Public g_bMultiLocation As Boolean = True
    Public g_bManufacturing As Boolean = True
    Public g_bAccountingModule As Boolean = True
    Public g_bItemAttributes As Boolean = True
    Public g_bCustomChartOfAccountsSetup As Boolean = False

    Public g_bHideDevelopedByLabel As Boolean = True

    Public Client As Clients = Clients.General

    Public LabelPrinterType As LabelPrinters = LabelPrinters.ThreeStickers

    Public TrialTransactionsCount As Integer = 500
    Public TrialTransactionsCountForInstallmentClient As Integer = 3000
    Public g_VersionInfo As String = "Trial Version"
    Public g_ApplicationVersion As String = "2.0"

    Public g_bAutomaticPartyLedgers As Boolean = True
    Public g_bAutomaticBankLedgers As Boolean = True
    Public g_bAutomaticInventoryLedgers As Boolean = False
    Public g_bShowVoucherButtons As Boolean = False
    Public g_SelectedCompany As String = ""
    ''' <summary>
    ''' Declared as String, so the numeric initialiser is stored as the text "-1". GetNewAccountCode
    ''' converts it back to Integer implicitly, and FillLinkedAccountsDataSet quotes it as text.
    ''' </summary>
    Public g_SelectedCompanyCode As String = -1
    ''' <summary>
    ''' A shared list that lives for the whole session; any form can change it.
    ''' </summary>
    Public g_AccountsListForVoucher As New List(Of AccountInfoForVoucher)
    Public SelectedMRN As String = -1
    Public bCopyMRN As Boolean = False

    Public g_ReportTitle As String = ""

    Public LoginedStaffID As Integer = 1
    Public LoginedUserName As String = String.Empty
    Public LoginedName As String = String.Empty
    Public LoginedRole As LoginRoles = LoginRoles.Administrator
    Public AllowedNumberOfLogins As Integer = 4

    Public Function GetDefaultAssetsHeaderAccount() As String
        ' The number is the LinkedAccounts ID, and the name is used only in the error message.
        Return GetLinkedAccount(1, "Assets Header")
    End Function

    Public Function GetDefaultLiabilitiesHeaderAccount() As String
        Return GetLinkedAccount(2, "LiabilitiesHeader")
    End Function

    Public Function GetDefaultEquityHeaderAccount() As String
        Return GetLinkedAccount(3, "Equity Header")
    End Function

    Public Function GetDefaultEquityEarningsAccount() As String
        Return GetLinkedAccount(4, "Equity Earnings")
    End Function

    Public Function GetDefaultExpensesHeaderAccount() As String
        Return GetLinkedAccount(5, "Expenses Header")
    End Function

    Public Function GetDefaultPettyCashAccount() As String
        Return GetLinkedAccount(6, "Petty Cash")
    End Function

    Public Function GetDefaultCustomerReceivablesAccount() As String
        Return GetLinkedAccount(7, "Customer Receivables")
    End Function

    Public Function GetDefaultPDCReceivablesAccount() As String
        Return GetLinkedAccount(8, "PDC Receivables")
    End Function

    Public Function GetDefaultSupplierPayablesAccount() As String
        Return GetLinkedAccount(9, "Supplier Payables")
    End Function

    Public Function GetDefaultPDCPayablesAccount() As String
        Return GetLinkedAccount(10, "PDC Payables")
    End Function

    Public Function GetSalesHeaderAccount() As String
        Return GetLinkedAccount(11, "Sales Header")
    End Function

    Public Function GetDefaultFreightCollectedAccount() As String
        Return GetLinkedAccount(12, "Freight Collected")
    End Function

    Public Function GetCostOfGoodsSoldHeaderAccount() As String
        Return GetLinkedAccount(13, "COGS Header")
    End Function

    Public Function GetDefaultDiscountsGivenAccount() As String
        Return GetLinkedAccount(14, "Discounts Given")
    End Function

    Public Function GetDefaultFreightPaidAccount() As String
        Return GetLinkedAccount(15, "Freight Paid")
    End Function

    Public Function GetDefaultDiscountTakenAccount() As String
        Return GetLinkedAccount(16, "Discount Taken")
    End Function

    Public Function GetInventoryHeaderAccount() As String
        Return GetLinkedAccount(17, "Inventory Header")
    End Function

    Public Function GetSuppliersHeaderAccount() As String
        Return GetLinkedAccount(18, "Suppliers Header")
    End Function

    Public Function GetCustomersHeaderAccount() As String
        Return GetLinkedAccount(19, "Customers Header")
    End Function

    Public Function GetBanksHeaderAccount() As String
        Return GetLinkedAccount(20, "Banks Header")
    End Function

    Public Function GetDefaultGeneralExpenseAccount() As String
        Return GetLinkedAccount(21, "General Expense")
    End Function

    Public Function GetDefaultInventoryAccount() As String
        Return GetLinkedAccount(22, "Inventory")
    End Function

    Public Function GetDefaultSalesAccount() As String
        Return GetLinkedAccount(23, "Sales")
    End Function

    Public Function GetDefaultCOGSAccount() As String
        Return GetLinkedAccount(24, "Cost of Goods Sold")
    End Function

    Public Function GetDefaultEmployeePayablesAccount() As String
        Return GetLinkedAccount(25, "Employee Payables")
    End Function

    Public Function GetEmployeesHeaderAccount() As String
        Return GetLinkedAccount(26, "Employee Header")
    End Function

    ''' <summary>
    ''' Rows.Find searches on the primary key that FillLinkedAccountsDataSet sets on column 0. A
    ''' missing row makes Find return Nothing, and indexing it throws. The Catch turns that, and an
    ''' unloaded cache, into the same "not configured" message, so callers get one message for every
    ''' failure.
    ''' </summary>
    Public Function GetLinkedAccount(ByVal linkedAccountID As Integer, AccountName As String) As String
        Try
            Dim o As Object = dsLinkedAccounts.Tables("LinkedAccounts").Rows.Find(linkedAccountID)("CodeLinkedAccount")
            ' DBNull covers the NULL that Delete_ChartOfAccounts writes when it unlinks a deleted
            ' account. The empty-string test covers a link that was saved blank.
            If o Is DBNull.Value OrElse o Is Nothing OrElse o.ToString() = String.Empty Then
                Throw New Exception("Error! " & AccountName & " Account is not configured.")
            Else
                Return o.ToString()
            End If
        Catch ex As Exception
            GetLinkedAccount = Nothing
            Throw New Exception("Error! " & AccountName & " Account is not configured.")
        End Try
    End Function

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a '...' SQL literal, for example
    ''' O'Neil becomes O''Neil. Nothing becomes an empty string.
    ''' </summary>
    Private Function QuoteSqlText(ByVal value As String) As String
        Return If(value, String.Empty).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Parses the text as a 64-bit integer and writes it back with the invariant culture, so only
    ''' digits and an optional minus sign reach the SQL. For example "12" gives "12", and
    ''' non-numeric text throws before any query is built.
    ''' </summary>
    Private Function ToSqlInteger(ByVal value As String) As String
        Return Convert.ToInt64(value).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Used as a numeric format pattern. With CODE_LENGTH 4, 7.ToString(GetCodeformat()) gives
    ''' "0007".
    ''' </summary>
    Public Function GetCodeformat() As String
        Dim CodeFormat As String = ""
        For i As Integer = 0 To CODE_LENGTH - 1
            CodeFormat = CodeFormat & "0"
        Next
        Return CodeFormat
    End Function

    ''' <summary>
    ''' With a caller's connection, errors propagate so the caller can roll back. With its own
    ''' connection, errors are shown in a message box and the method returns 0 rows affected.
    ''' </summary>
    Public Function ExecuteCommand(ByVal Command As SqlCommand, Optional ByRef dbCon_Trans As DBConn = Nothing) As Integer
        Dim Result As Integer = 0

        If Not dbCon_Trans Is Nothing Then
            Result = dbCon_Trans.ExecuteNonQuery(Command, True)
        Else
            Dim dbCon As New DBConn
            Dim Query As String = ""
            Dim DS As New DataSet
            Try
                dbCon.Open()
                Result = dbCon.ExecuteNonQuery(Command, True)
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                dbCon.Close()
            End Try
        End If

        Return Result
    End Function

    ''' <summary>
    ''' Unlike ExecuteCommand, this rethrows on its own connection too. Only the message is kept in
    ''' the new exception, so callers cannot catch by the original exception type.
    ''' </summary>
    Public Function ExecuteNonQuery(ByVal Query As String, Optional ByRef dbCon_Trans As DBConn = Nothing) As Integer
        Dim Result As Integer = 0

        If Not dbCon_Trans Is Nothing Then
            Result = dbCon_Trans.ExecuteNonQuery(Query)
        Else
            Dim dbCon As New DBConn
            Dim DS As New DataSet
            Try
                dbCon.Open()
                Result = dbCon.ExecuteNonQuery(Query)
            Catch ex As Exception
                Throw New Exception(ex.Message)
            Finally
                dbCon.Close()
            End Try
        End If

        Return Result
    End Function

    ''' <summary>
    ''' Returns Nothing when its own connection fails, after the message box. Callers must check for
    ''' Nothing before using the table.
    ''' </summary>
    Public Function ExecuteDataTable(ByVal Query As String, Optional ByRef dbCon_Trans As DBConn = Nothing) As DataTable
        Dim dt As DataTable = Nothing

        If Not dbCon_Trans Is Nothing Then
            dt = dbCon_Trans.ExecuteDataTable(Query)
        Else
            Dim dbCon As New DBConn
            Dim DS As New DataSet
            Try
                dbCon.Open()
                dt = dbCon.ExecuteDataTable(Query)
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                dbCon.Close()
            End Try
        End If

        Return dt
    End Function


    ''' <summary>
    ''' Fills the table named TableName inside the caller's DataSet. Errors on a private connection
    ''' are shown and swallowed, so the table may be missing afterwards.
    ''' </summary>
    Public Sub FillDataSet(ByRef DS As DataSet, ByVal TableName As String, ByVal Query As String, Optional ByRef dbCon_Trans As DBConn = Nothing)

        If Not dbCon_Trans Is Nothing Then
            dbCon_Trans.FillDataSet(DS, TableName, Query)
        Else
            Dim dbCon As New DBConn
            Try
                dbCon.Open()
                dbCon.FillDataSet(DS, TableName, Query)
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                dbCon.Close()
            End Try
        End If

    End Sub


    ''' <summary>
    ''' Returns Nothing when its own connection fails. Callers in this module treat Nothing as "no
    ''' row found".
    ''' </summary>
    Public Function ExecuteScalarQuery(ByVal Query As String, Optional ByRef dbCon_Trans As DBConn = Nothing) As Object
        Dim Result As Object = Nothing
        If Not dbCon_Trans Is Nothing Then
            Result = dbCon_Trans.ExecuteScalar(Query)
        Else
            Dim dbCon As New DBConn
            Try
                dbCon.Open()
                Result = dbCon.ExecuteScalar(Query)
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                dbCon.Close()
            End Try
        End If

        Return Result
    End Function

    ''' <summary>
    ''' The insert command comes from GetCommand_ChartOfAccounts_Insert. It runs on a fresh
    ''' connection and returns the number of rows affected, or 0 after a message box.
    ''' </summary>
    Public Function Add_ChartOfAccounts(AccountCode As String, AccountCodeMasterPart As Long, AccountCodeNumericPart As Long, ParentAccountCode As String, TopParentOfSameType As String, Name As String, _
                                                Description As String, OpeningBalance As Double, ClosingBalance As Double, DebitorOrCreditor As String, AccountType As String, Hidden As Boolean, LeafNode As Boolean, _
                                                DepthLevel As Long, EquityRelated As Boolean, CompanyCode As Integer)

        Dim cmd As SqlCommand = GetCommand_ChartOfAccounts_Insert(AccountCode, AccountCodeMasterPart, AccountCodeNumericPart, ParentAccountCode, TopParentOfSameType, Name, Description, OpeningBalance, ClosingBalance, _
                                       DebitorOrCreditor, AccountType, Hidden, LeafNode, DepthLevel, EquityRelated, CompanyCode)
        ' A variable holding Nothing, passed ByRef, makes ExecuteCommand open and close its own
        ' connection.
        Dim dbCon As DBConn = Nothing
        Return ExecuteCommand(cmd, dbCon)
    End Function

    ''' <summary>
    ''' Changes only name, description, opening balance and side. Code, parent and hierarchy fields
    ''' are left as they are.
    ''' </summary>
    Public Function Update_ChartOfAccounts(AccountCode As String, Name As String, Description As String, OpeningBalance As Double, DebitorOrCreditor As String, CompanyCode As Integer)

        Dim cmd As SqlCommand = GetCommand_ChartOfAccounts_Update(AccountCode, Name, Description, OpeningBalance, DebitorOrCreditor, CompanyCode)
        Dim dbCon As DBConn = Nothing
        Return ExecuteCommand(cmd, dbCon)
    End Function
    Public Sub Delete_ChartOfAccounts(AccountCode As String, CompanyCode As Integer)
        ' Deletes the account, then blanks every reference to it in dependent tables. Each
        ' statement runs and commits on its own connection. Because ExecuteNonQuery rethrows, a
        ' failure stops the later statements while the earlier ones stay applied.
        Dim Query As String = "Delete From ChartOfAccounts Where CompanyCode='" & CompanyCode.ToString() & "' And AccountCode='" & QuoteSqlText(AccountCode) & "'"
        Dim dbCon As DBConn = Nothing
        ExecuteNonQuery(Query, dbCon)

        Query = "Update Suppliers Set PayableAccountCode='' Where CompanyCode='" & CompanyCode.ToString() & "' And PayableAccountCode='" & QuoteSqlText(AccountCode) & "'"
        dbCon = Nothing
        ExecuteNonQuery(Query, dbCon)

        Query = "Update Customers Set ReceivableAccountCode='' Where CompanyCode='" & CompanyCode.ToString() & "' And ReceivableAccountCode='" & QuoteSqlText(AccountCode) & "'"
        dbCon = Nothing
        ExecuteNonQuery(Query, dbCon)

        ' BankAccounts has no CompanyCode column, so matching references are cleared in every
        ' company.
        Query = "Update BankAccounts Set LedgerAccountCode='' Where LedgerAccountCode='" & QuoteSqlText(AccountCode) & "'"
        dbCon = Nothing
        ExecuteNonQuery(Query, dbCon)

        ' Linked accounts are cleared to NULL, not ''. GetLinkedAccount rejects both forms the
        ' same way.
        Query = "Update LinkedAccounts Set CodeLinkedAccount=NULL Where CompanyCode='" & CompanyCode.ToString() & "' And CodeLinkedAccount='" & QuoteSqlText(AccountCode) & "'"
        dbCon = Nothing
        ExecuteNonQuery(Query, dbCon)

        Query = "Update ProductsManager Set InventoryAccountCode='' Where CompanyCode='" & CompanyCode.ToString() & "' And InventoryAccountCode='" & QuoteSqlText(AccountCode) & "'"
        dbCon = Nothing
        ExecuteNonQuery(Query, dbCon)

        Query = "Update ProductsManager Set COGSAccountCode='' Where CompanyCode='" & CompanyCode.ToString() & "' And COGSAccountCode='" & QuoteSqlText(AccountCode) & "'"
        dbCon = Nothing
        ExecuteNonQuery(Query, dbCon)

        Query = "Update ProductsManager Set IncomeAccountCode='' Where CompanyCode='" & CompanyCode.ToString() & "' And IncomeAccountCode='" & QuoteSqlText(AccountCode) & "'"
        dbCon = Nothing
        ExecuteNonQuery(Query, dbCon)

        ' Reloads the cache so the getters see the cleared links. It loads g_SelectedCompanyCode,
        ' not the CompanyCode passed in.
        FillLinkedAccountsDataSet()
    End Sub
    Public Function GetAccountsChildCount(Account As String, CompanyCode As Integer) As Integer
        ' Counts direct children only, meaning rows whose ParentAccountCode equals Account. The
        ' Object result is converted to Integer implicitly, so a failed query returns 0.
        Dim Query As String = "Select Count(*) From ChartOfAccounts Where CompanyCode='" & CompanyCode.ToString() & "' And ParentAccountCode='" + QuoteSqlText(Account) + "'"
        Dim dbCon As DBConn = Nothing
        Return ExecuteScalarQuery(Query, dbCon)
    End Function
    Public Sub Update_LinkedAccounts(AccountingFunction As String, AccountCode As String, CompanyCode As Integer)

        ' Matches the row by its function name, not by ID. The cache is not reloaded here, so call
        ' FillLinkedAccountsDataSet before the getters need the new link.
        Dim Query As String = "Update LinkedAccounts Set CodeLinkedAccount='" & QuoteSqlText(AccountCode) & "' Where CompanyCode='" & CompanyCode.ToString() & "' And NameAccountToLink='" & QuoteSqlText(AccountingFunction) & "'"
        Dim dbCon As DBConn = Nothing
        ExecuteNonQuery(Query, dbCon)
    End Sub
    Public Sub Update_OpeningBalances(AccountCode As String, OpeningBalance As Double, CompanyCode As Integer)

        ' The invariant culture keeps the decimal point as '.', so 1234.5 is written as 1234.5
        ' even under a regional setting that uses a comma. ClosingBalance is left unchanged.
        Dim Query As String = "Update ChartOfAccounts Set OpeningBalance= " & OpeningBalance.ToString(System.Globalization.CultureInfo.InvariantCulture) & " Where AccountCode='" & QuoteSqlText(AccountCode) & "' And CompanyCode='" & CompanyCode.ToString() & "'"
        Dim dbCon As DBConn = Nothing
        ExecuteNonQuery(Query, dbCon)
    End Sub
    ''' <summary>
    ''' Returns Nothing if the load fails, after the message box.
    ''' </summary>
    Public Function Get_ChartOfAccounts_List(CompanyCode As Integer) As DataTable
        Dim ResultDataTable As DataTable = Nothing
        Dim dbCon As New DBConn
        Dim Query As String = ""
        Dim DS As New DataSet
        Try
            dbCon.Open()
            Query = "Select * From ChartOfAccounts Where CompanyCode='" & CompanyCode.ToString() & "' Order By AccountCode "
            dbCon.FillDataSet(DS, "Data", Query)
            ResultDataTable = DS.Tables(0)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbCon.Close()
        End Try
        Return ResultDataTable
    End Function

    Public Function GetBankAccountDetails(LedgerAccountCode As String) As DataTable
        ' Requires both the bank and the bank account to be active. With TOP 1 and no ORDER BY,
        ' SQL does not define which row comes back when several accounts share the ledger code.
        Dim strQuery As String = "select top 1 BankName, BankAccountNumber, BankAccountName from bankaccounts BA Inner Join Banks B on B.ID=BA.BankID Where LedgerAccountCode='" & QuoteSqlText(LedgerAccountCode) & "' and B.IsActive=1 And BA.IsActive=1"
        Dim dbCon As DBConn = Nothing
        Return ExecuteDataTable(strQuery, dbCon)
    End Function

    ''' <summary>
    ''' Takes the last three characters of each child code, casts them to int and returns the
    ''' maximum plus 1, or 1 when the parent has no children. For example, children 001-001 and
    ''' 001-002 under 001 give 3. Returns 0 if the query fails.
    ''' </summary>
    Public Function Get_ChartOfAccounts_MaxID(ParentCode As String, CompanyCode As Integer) As Integer

        Dim dbCon As New DBConn
        Dim Query As String = ""
        Dim ID As Integer = 0
        Dim DS As New DataSet
        Try
            dbCon.Open()
            Query = "SELECT case when max(substring(AccountCode,len(AccountCode)-2, 3)) is null then 1 else max(cast(substring(AccountCode,len(AccountCode)-2, 3) as int)) + 1 end AS ID " & _
                    " FROM ChartOfAccounts WHERE CompanyCode='" & CompanyCode.ToString() & "' And ParentAccountCode = '" & QuoteSqlText(ParentCode) & "' "
            ID = dbCon.ExecuteScalar(Query)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbCon.Close()
        End Try
        Return ID
    End Function

    Public Function Get_AccountTypes_List() As DataTable
        Dim ResultDataTable As DataTable = Nothing
        Dim dbCon As New DBConn
        Dim Query As String = ""
        Dim DS As New DataSet
        Try
            dbCon.Open()
            Query = "Select * From AccountTypes Order By AccountType "
            dbCon.FillDataSet(DS, "Data", Query)
            ResultDataTable = DS.Tables(0)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbCon.Close()
        End Try
        Return ResultDataTable
    End Function


    ''' <summary>
    ''' Copies a fixed list of header and sub-header accounts from company 1 with balances set to
    ''' zero, then copies all of company 1's linked-account rows. Company 1 must already hold these
    ''' rows. Both inserts have no column list, so the SELECT order must match the table's column
    ''' order. ToSqlInteger throws on a non-numeric code before anything is written.
    ''' </summary>
    Public Sub SetupNewCompany(CompanyCode As String)
        Dim Query As String = "Insert Into ChartOfAccounts select AccountCode, AccountCodeMasterPart, AccountCodeNumericPart, ParentAccountCode, TopParentOfSameType, Name, Description, 0 as OpeningBalance, 0 as ClosingBalance, DebitorOrCreditor, AccountType, Hidden, LeafNode, DepthLevel, EquityRelated, " & ToSqlInteger(CompanyCode) & " as CompanyCode from chartofaccounts where accountcode in ('001','001-001','001-002','001-003','001-004','001-005','001-006','001-007','002','002-001','002-002','002-003','002-004','003','003-001','003-002','003-003','003-004','004','004-001','004-002','004-003','005','005-001','005-002','005-003','005-004','005-005') and companycode=1"
        Dim dbCon As DBConn = Nothing
        ExecuteNonQuery(Query, dbCon)

        Query = "Insert Into linkedaccounts select ID, NameAccountToLink, CodeLinkedAccount, ReadOnly, " & ToSqlInteger(CompanyCode) & " as CompanyCode from linkedaccounts where companycode=1"
        dbCon = Nothing
        ExecuteNonQuery(Query, dbCon)
    End Sub
    ''' <summary>
    ''' Removes only the ChartOfAccounts and LinkedAccounts rows for the company. Other tables keyed
    ''' by CompanyCode are not touched here.
    ''' </summary>
    Public Sub DeleteCompany(CompanyCode As String)
        Dim Query As String = "Delete From ChartOfAccounts Where companycode=" & ToSqlInteger(CompanyCode)
        Dim dbCon As DBConn = Nothing
        ExecuteNonQuery(Query, dbCon)

        Query = "Delete From LinkedAccounts Where companycode=" & ToSqlInteger(CompanyCode)
        dbCon = Nothing
        ExecuteNonQuery(Query, dbCon)

    End Sub

    Public Function IsSystemAccount(AccountCode As String, CompanyCode As String) As Boolean
        ' The table is chosen by g_bCustomChartOfAccountsSetup. The len > 3 test leaves out
        ' three-character top-level codes such as 001, so those are never reported as system
        ' accounts.
        Dim Query As String = "Select AccountCode from " + IIf(g_bCustomChartOfAccountsSetup, "ChartOfAccounts_BribeLor", "ChartOfAccounts_Retaila") + " where len(accountcode) > 3 and accountcode='" + QuoteSqlText(AccountCode) + "' and CompanyCode = " + ToSqlInteger(CompanyCode)
        Dim ID As Object
        Dim Con As DBConn = Nothing
        ID = ExecuteScalarQuery(Query, Con)
        If Not ID Is Nothing Then
            Return True
        End If
        Return False
    End Function

    Public Function GetNewAccountCode(ParentAccountCode As String) As String
        ' A parent with three segments, such as 001-001-001, gets a four-digit suffix; every other
        ' parent gets three digits. For example, parent 001 whose highest child suffix is 002
        ' gives 001-003. A childless 001-001-001 gives 001-001-001-0001.
        Select Case ParentAccountCode.Split("-"c).Length
            Case Is = 3
                Return ParentAccountCode & "-" & Convert.ToInt64(Get_ChartOfAccounts_MaxID(ParentAccountCode, g_SelectedCompanyCode)).ToString("0000")
            Case Else
                Return ParentAccountCode & "-" & Convert.ToInt64(Get_ChartOfAccounts_MaxID(ParentAccountCode, g_SelectedCompanyCode)).ToString("000")
        End Select
    End Function
    ''' <summary>
    ''' The level is the number of dashes, so 001 is 0 and 001-002 is 1. The count is returned as a
    ''' String through implicit conversion.
    ''' </summary>
    Public Function GetAccountLevel(AccountCode As String) As String
        Return (AccountCode.Split("-"c).Length - 1)
    End Function

    ''' <summary>
    ''' Returns a Double. When the query fails on its own connection, the balance stays at its
    ''' default of 0.
    ''' </summary>
    Public Function GetAccountClosingBalance(AccountCode As String, CompanyCode As String, Optional ByRef dbCon_Trans As DBConn = Nothing) As Double
        Dim ClosingBalance As Double

        Try
            ' The nolock hint reads uncommitted rows. Passing dbCon_Trans runs the read inside the
            ' caller's transaction. A missing account gives 0. A failure inside the caller's
            ' transaction propagates; otherwise it shows a message box and also gives 0.
            Dim Query As String = "Select ClosingBalance from chartofaccounts With (nolock) where accountcode='" & QuoteSqlText(AccountCode) & "' And CompanyCode = " & ToSqlInteger(CompanyCode)
            Dim objCB As Object = ExecuteScalarQuery(Query, dbCon_Trans)
            If Not objCB Is Nothing Then
                ClosingBalance = CDbl(objCB)
            Else
                ClosingBalance = 0
            End If
        Catch ex As Exception
            If Not dbCon_Trans Is Nothing Then Throw
            MsgBox(ex.Message)
        End Try

        Return ClosingBalance
    End Function

    ''' <summary>
    ''' A company counts as existing if it has any chart-of-accounts row, so a company with no
    ''' accounts reads as absent. SetupNewCompany copies accounts in, so a company it has set up is
    ''' found.
    ''' </summary>
    Public Function CompanyExists(CompanyCode As String) As Boolean
        Dim Query As String = "Select CompanyCode From ChartOfAccounts Where CompanyCode = " & ToSqlInteger(CompanyCode)
        Dim ID As Object
        Dim Con As DBConn = Nothing
        ID = ExecuteScalarQuery(Query, Con)
        If Not ID Is Nothing Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' FillLinkedAccountsDataSet replaces this cache with a new DataSet rather than clearing it.
    ''' Code that kept the old reference keeps the old data.
    ''' </summary>
    Public dsLinkedAccounts As New DataSet
    Public ExpireAfterDays As Integer = 15
    Public version As Versions = Versions.Trial
    Public g_PrintCopies As Short = 1

    Public Sub FillLinkedAccountsDataSet()
        Dim dbCon As New DBConn
        Dim Query As String = ""
        ' The new DataSet is assigned before the query runs. If the load fails, the cache has no
        ' LinkedAccounts table and every getter reports "not configured".
        dsLinkedAccounts = New DataSet
        Try
            dbCon.Open()
            Query = "Select * From LinkedAccounts Where CompanyCode='" & QuoteSqlText(g_SelectedCompanyCode) & "' Order By ID"
            dbCon.FillDataSet(dsLinkedAccounts, "LinkedAccounts", Query)
            ' Makes the first column, the ID, the key. GetLinkedAccount's Rows.Find depends on
            ' this key.
            dsLinkedAccounts.Tables("LinkedAccounts").PrimaryKey = {dsLinkedAccounts.Tables("LinkedAccounts").Columns(0)}
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbCon.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Filtering on ID -1 loads the table's columns without any rows. A single blank row is then
    ''' added so that bound controls have something to show.
    ''' </summary>
    Public Sub AddDummyRowToMethodDetailDataSet(ByRef DS As DataSet)
        Dim dbCon As New DBConn
        Dim Query As String = ""
        Try
            dbCon.Open()
            Query = "Select * From PaymentMethodDetail Where ID = -1"
            dbCon.FillDataSet(DS, "MethodDetail", Query)
            Dim drNew As System.Data.DataRow = DS.Tables("MethodDetail").NewRow()
            drNew("PaymentMethod") = ""
            drNew("ID") = 0
            drNew("BankName") = ""
            drNew("BankAccountNumber") = ""
            drNew("BankAccountName") = ""
            drNew("ChequeNo") = ""
            drNew("Type") = ""
            drNew("CreditOrDebitCardNo") = ""
            drNew("CreditOrDebitCardType") = ""
            drNew("Notes") = ""
            drNew("ChequeDate") = Today
            drNew("PDC") = False
            ' Expiry defaults to the first day of the current month. ChequeDate defaults to today.
            drNew("CardExpiryDate") = New DateTime(Today.Year, Today.Month, 1)
            DS.Tables("MethodDetail").Rows.Add(drNew)

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbCon.Close()
        End Try
    End Sub

    Public Function AccountExistsAtLeafNode(AccountCode As String, CompanyCode As Integer) As Boolean
        ' The parent subquery is limited to the same company, so an account counts as a leaf only
        ' if it is no one's parent in that company.
        Dim Query As String = "SELECT COUNT(AccountCode) " & _
         "FROM ChartOfAccounts Where CompanyCode='" & CompanyCode.ToString() & "' And AccountCode = '" & QuoteSqlText(AccountCode) & "' And accountcode not in (select distinct parentaccountcode from chartofaccounts where CompanyCode='" & CompanyCode.ToString() & "')"

        Dim dbCon As DBConn = Nothing
        Dim ID As Integer = ExecuteScalarQuery(Query, dbCon)

        ' The count is 1 when the account exists and is no one's parent. It is 0 when the account
        ' is missing or has children.
        If ID > 0 Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' True when any journal line in that company uses the account.
    ''' </summary>
    Public Function AccountExistsInJournal(AccountCode As String, CompanyCode As Integer) As Boolean
        Dim Query As String = "SELECT COUNT(AccountCode) " & _
         "FROM Journal Where CompanyCode='" & CompanyCode.ToString() & "' And AccountCode = '" & QuoteSqlText(AccountCode) & "'"

        Dim dbCon As DBConn = Nothing
        Dim ID As Integer = ExecuteScalarQuery(Query, dbCon)

        If ID > 0 Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Lists active banks only, sorted by name. Returns Nothing on failure, as ExecuteDataTable
    ''' does.
    ''' </summary>
    Public Function GetBanksList() As DataTable
        Dim Query As String = "SELECT ID, BankName From Banks Where IsActive=1 Order By BankName"

        Dim dbCon As DBConn = Nothing
        Return ExecuteDataTable(Query, dbCon)
    End Function


    Public Function GetAccountType(AccountCode As String) As String
        ' Not filtered by company, so when several companies share the code, the type comes from
        ' whichever row the query returns first.
        Dim Query As String = "SELECT AccountType From ChartOfAccounts Where AccountCode='" & QuoteSqlText(AccountCode.ToString()) & "'"
        Dim dbCon As DBConn = Nothing
        Return ExecuteScalarQuery(Query, dbCon)
    End Function

    ''' <summary>
    ''' Also not filtered by company. Passing dbCon runs the lookup on the caller's connection, and
    ''' errors there propagate.
    ''' </summary>
    Public Function GetAccountNameForCode(AccountCode As String, Optional dbCon As DBConn = Nothing) As String
        Return ExecuteScalarQuery("SELECT Name From ChartOfAccounts Where AccountCode='" & QuoteSqlText(AccountCode.ToString()) & "'", dbCon)
    End Function

End Module
