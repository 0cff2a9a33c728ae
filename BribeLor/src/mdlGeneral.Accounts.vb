Partial Module mdlGeneral

    ''' <summary>
    ''' Returns the company's leaf accounts, meaning codes that no row uses as ParentAccountCode,
    ''' minus the fixed root codes and the linked folder accounts. AccountCodeName joins code and
    ''' name with a space, so a code 1001 named Cash shows as "1001 Cash". No space follows the
    ''' closing bracket of the subquery; the appended filter supplies it, because its text begins
    ''' with a space.
    ''' </summary>
    Public Function GetLeafNodeAccountsList(ByVal CompanyCode As Integer) As DataTable
        Dim SelectCommandText As String
        SelectCommandText = "SELECT AccountCode, Name as AccountName, " _
                                    & "AccountCode+' '+Name as AccountCodeName, " _
                                    & "AccountType From ChartOfAccounts " _
                                    & "Where CompanyCode='" & CompanyCode.ToString & "' " _
                                    & "and accountcode not in " _
                                    & "(select distinct parentaccountcode " _
                                      & "from chartofaccounts)" _
                                    & GetSystemSubHeadersAccountsQuery()

        Return ExecuteDataTable(SelectCommandText)
    End Function

    ''' <summary>
    ''' Builds a WHERE fragment that leaves out every account listed as CodeLinkedAccount for the
    ''' seven LinkedAccounts IDs below. The variables are typed String but given integers, so VB
    ''' converts them, and the fragment reads " and accountcode not in (select CodeLinkedAccount
    ''' From LinkedAccounts Where ID in (17, 18, 19, 20, 11, 13, 26)) ".
    ''' </summary>
    Public Function GetFolderAccountsQuery() As String
        Dim InventoryHeaderID As String
        Dim SuppliersHeaderID As String
        Dim CustomersHeaderID As String
        Dim BanksHeaderID As String
        Dim SalesHeaderID As String
        Dim COGSHeaderID As String
        Dim EmployeesHeaderID As String

        InventoryHeaderID = 17
        SuppliersHeaderID = 18
        CustomersHeaderID = 19
        BanksHeaderID = 20
        SalesHeaderID = 11
        COGSHeaderID = 13
        EmployeesHeaderID = 26

        Return " and accountcode not in " _
                & "(select CodeLinkedAccount From LinkedAccounts Where ID in " _
                & "(" & InventoryHeaderID & ", " & SuppliersHeaderID & ", " _
                & "" & CustomersHeaderID & ", " & BanksHeaderID & ", " _
                & "" & SalesHeaderID & ", " & COGSHeaderID & ", " _
                & "" & EmployeesHeaderID & ")) "
    End Function

    ''' <summary>
    ''' Both fragments start with " and" and end with a space, so they can only follow a WHERE
    ''' clause that already holds a condition, and further text can follow them directly.
    ''' </summary>
    Public Function GetRootHeadersAccountsQuery() As String
        Return " and accountcode not in " _
            & "('001', '002', '003', '004', '005') "
    End Function

    ''' <summary>
    ''' Root codes first, then the linked folder accounts. Every leaf-account query in this module
    ''' that uses it gets both exclusions.
    ''' </summary>
    Public Function GetSystemSubHeadersAccountsQuery() As String
        Return GetRootHeadersAccountsQuery() & GetFolderAccountsQuery()
    End Function

    ''' <summary>
    ''' Same as the company-only overload, but also limited to AccountType equal to the enum
    ''' member's name. AccountHeaders.Assets gives AccountType='Assets'. PopulateItemAttributes
    ''' fills its account lookups with this overload, using Assets, Income and Expenses.
    ''' </summary>
    Public Function GetLeafNodeAccountsList(ByVal CompanyCode As Integer, _
                                            ByVal AccountHeader As AccountHeaders) As DataTable
        Dim SelectCommandText As String
        SelectCommandText = "SELECT AccountCode, Name as AccountName, " _
                                    & "AccountCode+' '+Name as AccountCodeName, " _
                                    & "AccountType From ChartOfAccounts " _
                                    & "Where AccountType='" _
                                    & [Enum].GetName(GetType(AccountHeaders), AccountHeader) _
                                    & "' And CompanyCode='" & CompanyCode.ToString & "' " _
                                    & "and accountcode not in " _
                                    & "(select distinct parentaccountcode " _
                                      & "from chartofaccounts) " _
                                      & GetSystemSubHeadersAccountsQuery()

        Return ExecuteDataTable(SelectCommandText)
    End Function

    ''' <summary>
    ''' Payment accounts are the children of the account linked to LinkedAccounts ID 20, which is
    ''' the same ID as BanksHeaderID in GetFolderAccountsQuery, plus the default petty cash account.
    ''' Unlike the leaf lists, no parent or root exclusion applies here, and the rows are sorted by
    ''' AccountCode.
    ''' </summary>
    Public Function GetPaymentAccountsList(ByVal CompanyCode As Integer) As DataTable

        Dim SelectCommandText As String

        SelectCommandText = "SELECT AccountCode, Name as AccountName, " _
                                    & "AccountCode+' '+Name as AccountCodeName, " _
                                    & "AccountType From ChartOfAccounts " _
                                    & "Where (parentaccountcode in " _
                                    & "(select CodeLinkedAccount From LinkedAccounts Where ID=20) " _
                                    & "or accountcode='" & GetDefaultPettyCashAccount() & "') " _
                                    & "And CompanyCode='" & CompanyCode.ToString & "' " _
                                    & "Order By AccountCode"

        Return ExecuteDataTable(SelectCommandText)
    End Function

    ''' <summary>
    ''' Unlike GetLeafNodeAccountsList, only the five root codes are excluded here, so leaf accounts
    ''' linked through LinkedAccounts still appear.
    ''' </summary>
    Public Function GetLeafNodeAccountsListExcludingHeaders(ByVal CompanyCode As Integer) As DataTable
        Dim SelectCommandText As String
        SelectCommandText = "SELECT AccountCode, Name as AccountName, " _
                                    & "AccountCode+' '+Name as AccountCodeName, " _
                                    & "AccountType From ChartOfAccounts " _
                                    & "Where CompanyCode='" & CompanyCode.ToString & "' " _
                                    & "and accountcode not in " _
                                    & "(select distinct parentaccountcode from chartofaccounts) " _
                                    & "and accountcode not in " _
                                    & "('001', '002', '003', '004', '005') "

        Return ExecuteDataTable(SelectCommandText)
    End Function

    ''' <summary>
    ''' No exclusions and no ORDER BY, so row order is whatever the database returns.
    ''' </summary>
    Public Function GetAllAccountsList(ByVal CompanyCode As Integer) As DataTable
        Dim SelectCommandText As String
        SelectCommandText = "SELECT AccountCode, Name as AccountName, " _
                                    & "AccountCode+' '+Name as AccountCodeName, " _
                                    & "AccountType From ChartOfAccounts " _
                                    & "Where CompanyCode='" & CompanyCode.ToString & "'"

        Return ExecuteDataTable(SelectCommandText)
    End Function

    ''' <summary>
    ''' Header accounts below the root level, which are parents of other accounts, stay in this
    ''' list; only the five root codes are removed.
    ''' </summary>
    Public Function GetAllAccountsListExcludingHeaders(ByVal CompanyCode As Integer) As DataTable
        Dim SelectCommandText As String
        SelectCommandText = "SELECT AccountCode, Name as AccountName, " _
                                    & "AccountCode+' '+Name as AccountCodeName, " _
                                    & "AccountType From ChartOfAccounts " _
                                    & "Where accountCode not in ('001', '002', '003', '004', '005') " _
                                    & "And CompanyCode='" & CompanyCode.ToString & "'"
        Return ExecuteDataTable(SelectCommandText)
    End Function

    ''' <summary>
    ''' With bReturnDefaultIfNull False, the stored value comes back unchanged, even when it is
    ''' Nothing or empty. With True and no stored account, a custom chart of accounts raises an
    ''' error, because no general fallback is assumed; otherwise the default supplier payables
    ''' account is returned.
    ''' </summary>
    Public Function GetSupplierPaymentAccount(ByVal SupplierCode As String, ByVal bReturnDefaultIfNull As Boolean) As String
        Dim SelectCommand As String
        Dim objPayableAccount

        SelectCommand = "SELECT PayableAccountCode From Suppliers Where Code='" & SupplierCode.ToString & "'"
        objPayableAccount = ExecuteScalarQuery(SelectCommand)

        If bReturnDefaultIfNull = False _
        Or (Not objPayableAccount Is Nothing _
        And objPayableAccount <> String.Empty) Then

            Return objPayableAccount

        ElseIf g_bCustomChartOfAccountsSetup Then

            Throw New Exception("Error! Supplier Payment Account is not configured.")

        Else 'Use the general payables account

            Return GetDefaultSupplierPayablesAccount()

        End If
    End Function

    ''' <summary>
    ''' Follows the same rule as GetSupplierPaymentAccount, but reads from EmployeeManager and falls
    ''' back to the default employee payables account.
    ''' </summary>
    Public Function GetEmployeePaymentAccount(ByVal EmployeeCode As String, ByVal bReturnDefaultIfNull As Boolean) As String
        Dim SelectCommand As String
        Dim objPayableAccount

        SelectCommand = "SELECT PayableAccountCode From EmployeeManager Where Code='" & EmployeeCode.ToString & "'"
        objPayableAccount = ExecuteScalarQuery(SelectCommand)

        If bReturnDefaultIfNull = False _
        Or (Not objPayableAccount Is Nothing _
        And objPayableAccount <> String.Empty) Then

            Return objPayableAccount

        ElseIf g_bCustomChartOfAccountsSetup Then

            Throw New Exception("Error! Employee Payment Account is not configured.")

        Else 'Use the general payables account

            Return GetDefaultEmployeePayablesAccount()

        End If
    End Function

    ''' <summary>
    ''' Unlike the supplier and employee versions, this has no custom-chart check. A missing account
    ''' always falls back to the default receivables account when bReturnDefaultIfNull is True.
    ''' </summary>
    Public Function GetCustomerReceivableAccount(ByVal CustomerCode As String, ByVal bReturnDefaultIfNull As Boolean) As String
        Dim SelectCommand As String
        Dim objReceivableAccount

        SelectCommand = "SELECT ReceivableAccountCode From Customers Where Code='" & CustomerCode.ToString & "'"
        objReceivableAccount = ExecuteScalarQuery(SelectCommand)

        If bReturnDefaultIfNull = False _
        Or (Not objReceivableAccount Is Nothing _
        And objReceivableAccount <> String.Empty) Then

            Return objReceivableAccount

        Else 'Use the general receivables account

            Return GetDefaultCustomerReceivablesAccount()

        End If
    End Function

    ''' <summary>
    ''' dbCon is handed to ExecuteScalarQuery, so the lookup can run on the caller's open
    ''' connection, for example inside a posting transaction. A product without an
    ''' InventoryAccountCode gets the default inventory account unless the flag is False.
    ''' </summary>
    Public Function GetProductInventoryAccount(ByVal ProductCode As String, Optional ByVal bReturnDefaultIfNull As Boolean = True, Optional ByRef dbCon As DBConn = Nothing) As String
        Dim SelectCommand As String
        Dim objInventoryAccount

        SelectCommand = "SELECT InventoryAccountCode From ProductsManager Where Code='" & ProductCode.ToString & "'"
        objInventoryAccount = ExecuteScalarQuery(SelectCommand, dbCon)

        If bReturnDefaultIfNull = False _
        Or (Not objInventoryAccount Is Nothing _
        And objInventoryAccount <> String.Empty) Then

            Return objInventoryAccount

        Else 'Use the general inventory account

            Return GetDefaultInventoryAccount()

        End If
    End Function

    ''' <summary>
    ''' Matches the stock row by exact Attributes text, in the "Name=Value,Name=Value" form that
    ''' GetSelectedAttributesFromGrid builds, such as "Color=Red,Size=L". The same pairs in another
    ''' order, such as "Size=L,Color=Red", match no row and fall back to the default inventory
    ''' account.
    ''' </summary>
    Public Function GetProductAttributesInventoryAccount(ByVal ProductCode As String, ByVal Attributes As String, Optional ByVal bReturnDefaultIfNull As Boolean = True, Optional ByRef dbCon As DBConn = Nothing) As String
        Dim SelectCommand As String
        Dim objInventoryAccount

        SelectCommand = "SELECT InventoryAccountCode From [ItemAttributesCurrentStock] Where ProductCode='" & ProductCode.ToString & "' And Attributes='" & Attributes & "'"
        objInventoryAccount = ExecuteScalarQuery(SelectCommand, dbCon)

        If bReturnDefaultIfNull = False _
        Or (Not objInventoryAccount Is Nothing _
        And objInventoryAccount <> String.Empty) Then

            Return objInventoryAccount

        Else 'Use the general inventory account

            Return GetDefaultInventoryAccount()

        End If
    End Function

    ''' <summary>
    ''' Income works like GetProductInventoryAccount but falls back to the default sales account.
    ''' </summary>
    Public Function GetProductIncomeAccount(ByVal ProductCode As String, Optional ByVal bReturnDefaultIfNull As Boolean = True, Optional ByRef dbCon As DBConn = Nothing) As String
        Dim SelectCommand As String
        Dim objIncomeAccount

        SelectCommand = "SELECT IncomeAccountCode From ProductsManager Where Code='" & ProductCode.ToString & "'"
        objIncomeAccount = ExecuteScalarQuery(SelectCommand, dbCon)

        If bReturnDefaultIfNull = False _
        Or (Not objIncomeAccount Is Nothing _
        And objIncomeAccount <> String.Empty) Then

            Return objIncomeAccount

        Else 'Use the general sales account

            Return GetDefaultSalesAccount()

        End If
    End Function

    ''' <summary>
    ''' Attribute-level income account, using the same exact-text Attributes match and the same
    ''' sales-account fallback.
    ''' </summary>
    Public Function GetProductAttributesIncomeAccount(ByVal ProductCode As String, ByVal Attributes As String, Optional ByVal bReturnDefaultIfNull As Boolean = True, Optional ByRef dbCon As DBConn = Nothing) As String
        Dim SelectCommand As String
        Dim objIncomeAccount

        SelectCommand = "SELECT IncomeAccountCode From [ItemAttributesCurrentStock] Where ProductCode='" & ProductCode.ToString & "' And Attributes='" & Attributes & "'"
        objIncomeAccount = ExecuteScalarQuery(SelectCommand, dbCon)

        If bReturnDefaultIfNull = False _
        Or (Not objIncomeAccount Is Nothing _
        And objIncomeAccount <> String.Empty) Then

            Return objIncomeAccount

        Else 'Use the general sales account

            Return GetDefaultSalesAccount()

        End If
    End Function

    ''' <summary>
    ''' Cost of goods sold account per product, falling back to the default COGS account.
    ''' </summary>
    Public Function GetProductCOGSAccount(ByVal ProductCode As String, Optional ByVal bReturnDefaultIfNull As Boolean = True, Optional ByRef dbCon As DBConn = Nothing) As String
        Dim SelectCommand As String
        Dim objCOGSAccount

        SelectCommand = "SELECT COGSAccountCode From ProductsManager Where Code='" & ProductCode.ToString & "'"
        objCOGSAccount = ExecuteScalarQuery(SelectCommand, dbCon)

        If bReturnDefaultIfNull = False _
        Or (Not objCOGSAccount Is Nothing _
        And objCOGSAccount <> String.Empty) Then

            Return objCOGSAccount

        Else 'Use the general COGS account

            Return GetDefaultCOGSAccount()

        End If
    End Function

    ''' <summary>
    ''' Attribute-level COGS account. Its matching and fallback rules are the same as the other
    ''' attribute lookups.
    ''' </summary>
    Public Function GetProductAttributesCOGSAccount(ByVal ProductCode As String, ByVal Attributes As String, Optional ByVal bReturnDefaultIfNull As Boolean = True, Optional ByRef dbCon As DBConn = Nothing) As String
        Dim SelectCommand As String
        Dim objCOGSAccount

        SelectCommand = "SELECT COGSAccountCode From [ItemAttributesCurrentStock] Where ProductCode='" & ProductCode.ToString & "' And Attributes='" & Attributes & "'"
        objCOGSAccount = ExecuteScalarQuery(SelectCommand, dbCon)

        If bReturnDefaultIfNull = False _
        Or (Not objCOGSAccount Is Nothing _
        And objCOGSAccount <> String.Empty) Then

            Return objCOGSAccount

        Else 'Use the general COGS account

            Return GetDefaultCOGSAccount()

        End If
    End Function

    ''' <summary>
    ''' The next TransactionID is counted per company: the largest existing one plus 1, or 1 for a
    ''' company with no journal rows. If the maximum is 41, the result is 42. The return type is not
    ''' declared, so callers get an Object.
    ''' </summary>
    Public Function GetNewTransactionJournalID(ByVal CompanyCode As Integer)
        Dim SelectCommand As String

        SelectCommand = "Select case when Max(TransactionID) is null then 1 else Max(TransactionID)+1 end From Journal Where CompanyCode='" & CompanyCode.ToString & "'"

        Return ExecuteScalarQuery(SelectCommand)
    End Function

    ''' <summary>
    ''' EntryID has no CompanyCode filter, so it runs across all companies, unlike TransactionID.
    ''' The caller's connection is passed through so the read can use the same connection as the
    ''' inserts that follow it.
    ''' </summary>
    Public Function GetNewEntryJournalID(Optional ByRef dbCon_Trans As DBConn = Nothing)
        Dim SelectCommand As String

        SelectCommand = "Select case when Max(EntryID) is null then 1 else Max(EntryID)+1 end From Journal "

        Return ExecuteScalarQuery(SelectCommand, dbCon_Trans)
    End Function

    ''' <summary>
    ''' Debitor accounts rise by debit minus credit, and creditor accounts by credit minus debit.
    ''' With debit 100 and credit 30, a debitor balance gains 70 and the function returns 70; a
    ''' creditor balance loses 70 and it returns -70. For any other AccountType, the command stays
    ''' empty, ExecuteNonQuery is still called with it, and 0 is returned.
    ''' </summary>
    Public Function DebitOrCreditAccount(ByVal AccountCode As String, _
                                        ByVal AccountType As AccountTypes, _
                                        ByVal CompanyCode As Integer, _
                                        ByVal DebitAmount As Double, _
                                        ByVal CreditAmount As Double, _
                                        Optional ByRef dbCon_Trans As DBConn = Nothing) As Double
        Dim UpdateCommand As String
        Dim ReturnValue As Double

        UpdateCommand = String.Empty

        If AccountType = AccountTypes.Debitor Then

            UpdateCommand = "UPDATE ChartOfAccounts SET ClosingBalance = (ClosingBalance + " & DebitAmount & " - " & CreditAmount & ") WHERE CompanyCode='" & CompanyCode.ToString & "' And AccountCode = '" & AccountCode & "'"

            ReturnValue = DebitAmount - CreditAmount

        ElseIf AccountType = AccountTypes.Creditor Then

            UpdateCommand = "UPDATE ChartOfAccounts SET ClosingBalance = (ClosingBalance + " & CreditAmount & " - " & DebitAmount & ") WHERE CompanyCode='" & CompanyCode.ToString & "' And AccountCode = '" & AccountCode & "'"

            ReturnValue = CreditAmount - DebitAmount

        End If

        ExecuteNonQuery(UpdateCommand, dbCon_Trans)

        Return ReturnValue
    End Function

    ''' <summary>
    ''' Text fields are quoted, but transactionID, sourceID, cardID, itemID, itemQuantity and the
    ''' four purchase and PDC IDs go in unquoted. Callers must therefore pass a number or the
    ''' literal NULL, which ConvertToNULLIfNothing produces. SystemDate comes from the server's
    ''' GetDate(), while EntryDate is whatever string the caller supplies.
    ''' </summary>
    Public Sub InsertJournalEntry(ByVal transactionID As String, _
                                  ByVal entryDate As String, _
                                  ByVal source As String, _
                                  ByVal sourceID As String, _
                                  ByVal AccountCode As String, _
                                  ByVal cardID As String, _
                                  ByVal itemID As String, _
                                  ByVal itemQuantity As String, _
                                  ByVal SupplierPUrchaseID As String, _
                                  ByVal CustomerPurchaseID As String, _
                                  ByVal PDCPayableID As String, _
                                  ByVal PDCReceivableID As String, _
                                  ByVal Description As String, _
                                  ByVal debit As Double, _
                                  ByVal credit As Double, _
                                  ByVal OpeningBalance As Double, _
                                  ByVal ClosingBalance As Double, _
                                  ByVal CompanyCode As Integer, _
                                  ByRef dbCon_Trans As DBConn, Optional ByVal Attributes As String = "")

        Dim InsertCommand As String
        ' The EntryID is read on the same connection just before the insert, so each call takes
        ' the current maximum plus 1.
        Dim entryID As Long = GetNewEntryJournalID(dbCon_Trans)

        InsertCommand = "INSERT INTO Journal(EntryID, TransactionID, EntryDate, Source, SourceID, AccountCode, CardID, ItemID, ItemQuantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, Description, DebitAmount, CreditAmount, OpeningBalance, ClosingBalance, CompanyCode, [SystemDate], [Attributes]) " _
                & "VALUES(" & entryID & ", " & transactionID & ", '" & entryDate & "', '" & source & "', " & sourceID & ", '" & AccountCode & "', " & cardID & ", " & itemID & ", " & itemQuantity & ", " & SupplierPUrchaseID & ", " & CustomerPurchaseID & ", " & PDCPayableID & ", " & PDCReceivableID & ", '" & Description & "', " & debit & ", " & credit & ", " & OpeningBalance & ", " & ClosingBalance & ", " & CompanyCode & ", GetDate(), '" & Attributes & "')"

        ExecuteNonQuery(InsertCommand, dbCon_Trans)
    End Sub

    ''' <summary>
    ''' The combo is cleared first, so repeated calls do not duplicate entries. Each item is the
    ''' text "Code - Name" of an active company, ordered by code. HideTextEditor lets the user pick
    ''' from the list but not type free text.
    ''' </summary>
    Public Sub PopulateGlobalCompanies()
        Dim oRow As DataRow
        Dim SelectCommandText As String

        MDIMain.RepositoryItemComboBox1.Items.Clear()
        MDIMain.RepositoryItemComboBox1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor

        SelectCommandText = "Select Distinct Code, cast(Code as nvarchar) + ' - ' + Name as Company From CompaniesManager Where IsActive=1 Order By Code"

        Dim dt As DataTable = ExecuteDataTable(SelectCommandText)

        For Each oRow In dt.Rows
            MDIMain.RepositoryItemComboBox1.Items.Add(oRow("Company"))
        Next
    End Sub

    ''' <summary>
    ''' Returns every column of Terms, ordered by Code.
    ''' </summary>
    Public Function GetPaymentTermsList() As DataTable
        Dim SelectCommandText As String

        SelectCommandText = "SELECT * From Terms Order by Code"

        Return ExecuteDataTable(SelectCommandText)
    End Function

    ''' <summary>
    ''' Nothing becomes the text NULL for SQL built by concatenation. Any other value, including
    ''' DBNull and an empty string, is returned unchanged.
    ''' </summary>
    Public Function ConvertToNULLIfNothing(ByVal Value)
        If Value Is Nothing Then
            Return "NULL"
        Else
            Return Value
        End If
    End Function

    ''' <summary>
    ''' The option name is placed in the query text. The result is returned as an Object, and
    ''' IsWizardCompleted treats Nothing as an unset option.
    ''' </summary>
    Public Function GetOptionValue(ByVal OptionName As String)
        Dim sSQL As String = _
        "Select Value From Options Where Name='" & OptionName & "' "
        Return ExecuteScalarQuery(sSQL)
    End Function

    ''' <summary>
    ''' Completed means the option exists and its text is not "0". For example, "1" or "yes" gives
    ''' True, while a missing row or "0" gives False.
    ''' </summary>
    Function IsWizardCompleted() As Boolean
        Dim WizardCompleted
        WizardCompleted = GetOptionValue("WizardCompleted")

        If Not WizardCompleted Is Nothing AndAlso WizardCompleted.ToString() <> "0" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Writes a Schema.xml holding two tables, ServerSchema and Keys, which are the table names
    ''' SynchronizeDatabase reads back. For a varchar-family type, the size comes from max_length,
    ''' which counts bytes. So varchar(50) becomes nvarchar(50), nvarchar(50) becomes nvarchar(100),
    ''' and any size over 4000 is capped at nvarchar(4000).
    ''' </summary>
    Public Sub GenerateDatabaseSchemaFile()
        Dim dsSchema As New DataSet
        Dim SelectCmd As String

        SelectCmd = ""
        SelectCmd = SelectCmd & "select t.Name as tablename, c.Name as columnname, case when y.name like '%varchar%' and c.max_length > 4000 then 'nvarchar(4000)' when y.name like '%varchar%' then 'nvarchar('+cast(c.max_length as nvarchar)+')' when y.name='varbinary' then 'varbinary(4000)' when y.name='decimal' or y.name='numeric' then y.name+'('+cast(c.precision as nvarchar)+','+cast(c.scale as nvarchar)+')' else y.name end as datatype, c.column_id as columnorder"
        SelectCmd = SelectCmd & " from sys.tables t inner join sys.columns c on c.object_id=t.object_id inner join sys.types y on y.system_type_id=c.system_type_id where y.name <> 'sysname'"
        SelectCmd = SelectCmd & " order by TableName, column_id"

        FillDataSet(dsSchema, "ServerSchema", SelectCmd)

        'The primary key for each table
        SelectCmd = ""
        ' There is one row per key column, ordered by table and key position, so a table with a
        ' two-column key gives two rows.
        SelectCmd = SelectCmd & "SELECT KU.table_name as tablename,column_name as primarykeycolumn"
        SelectCmd = SelectCmd & " FROM INFORMATION_SCHEMA.TABLE_CONSTRAINTS AS TC"
        SelectCmd = SelectCmd & " INNER Join"
        SelectCmd = SelectCmd & " INFORMATION_SCHEMA.KEY_COLUMN_USAGE AS KU"
        SelectCmd = SelectCmd & " ON TC.CONSTRAINT_TYPE = 'PRIMARY KEY' AND"
        SelectCmd = SelectCmd & " TC.CONSTRAINT_NAME = KU.CONSTRAINT_NAME"
        SelectCmd = SelectCmd & " ORDER BY KU.TABLE_NAME, KU.ORDINAL_POSITION"

        FillDataSet(dsSchema, "Keys", SelectCmd)

        ' The file goes to the application folder and replaces any earlier Schema.xml there.
        dsSchema.WriteXml(GetApplicationPath() & "\Schema.xml")
    End Sub

End Module
