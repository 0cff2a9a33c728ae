Imports System.Data.SqlServerCe
Imports System.Data.SqlClient
''' <summary>
''' Builds, without executing, the SqlCommand objects that insert, update and delete rows in
''' accounting, inventory, purchasing, sales, expense, staff and patient-record tables. Each shared
''' factory returns a new SqlCommand whose SQL text is assembled from its arguments. Numbers are
''' concatenated unquoted. Most strings pass through ReplaceQuotes and are wrapped in single quotes.
''' Date arguments equal to Nothing become the literal Null, and other dates go through
''' CStandardDateTime. Booleans go through Bool2Bit. A few methods bind some values as named @
''' parameters, and their SQL placeholders depend on those exact names. The class keeps no state and
''' attaches no connection or transaction, so the caller sets those and chooses the order in which
''' related commands run, for example a header insert, then its detail lines, then stock and ledger
''' adjustments.
''' </summary>
Public Class cmd
    '********************************************** EmployeePayments
    Public Shared Function GetCommand_EmployeePayments_Insert(ByVal ID As Long, ByVal EmployeeCode As Long, ByVal PaymentDate As DateTime, ByVal PaymentType As String, ByVal PaymentAmount As Decimal, ByVal EmployeeBalance As Decimal, ByVal Remarks As String, ByVal PaymentMethodDetailID As Long, ByVal DebitedAccountCode As String, ByVal CreditedAccountCode As String, ByVal CompanyCode As Long, ByVal UserName As String) As SqlCommand
        ' The command starts with no Connection or Transaction, and the same is true of every
        ' factory here. The caller must assign both before calling ExecuteNonQuery. That lets the
        ' caller run this insert together with related writes inside one transaction of its own.
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Builds one INSERT of twelve values. PaymentDate is tested against Nothing, which for a
        ' DateTime means its default value of year 1 at midnight. A date that was never assigned
        ' puts the bare word Null into the VALUES list. Any other date is passed to
        ' CStandardDateTime and wrapped in quotes. IIf evaluates both of its branches, so
        ' CStandardDateTime runs even when Null is the one chosen. PaymentAmount and
        ' EmployeeBalance are Decimals written with VB's default string conversion, and they are
        ' stored exactly as passed.
        cmdTmp.CommandText = "INSERT INTO [EmployeePayments]([ID], [EmployeeCode], [PaymentDate], [PaymentType], [PaymentAmount], [EmployeeBalance], [Remarks], [PaymentMethodDetailID], [DebitedAccountCode], [CreditedAccountCode], [CompanyCode], [UserName])" & _
                            "VALUES(" & ID & ", " & EmployeeCode & ", " & IIf(PaymentDate = Nothing, "Null", "'" & CStandardDateTime(PaymentDate) & "'") & ", '" & ReplaceQuotes(PaymentType) & "', " & PaymentAmount & ", " & EmployeeBalance & ", '" & ReplaceQuotes(Remarks) & "', " & PaymentMethodDetailID & ", '" & ReplaceQuotes(DebitedAccountCode) & "', '" & ReplaceQuotes(CreditedAccountCode) & "', " & CompanyCode & ", '" & ReplaceQuotes(UserName) & "')"
        '***
        GetCommand_EmployeePayments_Insert = cmdTmp
    End Function
    '********************************************** ItemAttributesCurrentStock
    Public Shared Function GetCommand_ItemAttributesCurrentStock_Insert(ByVal ProductCode As Long, ByVal Attributes As String, ByVal Stock As Double, ByVal CurrentValue As Decimal, ByVal InventoryAccountCode As String, ByVal COGSAccountCode As String, ByVal IncomeAccountCode As String) As SqlCommand
        ' Creates the stock row for one ProductCode and Attributes pair. The increment, decrement
        ' and account-update commands below locate rows by that same pair in their WHERE clauses.
        ' Those UPDATEs change zero rows, and do not insert, if this row was never created, so the
        ' insert has to run first.
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Stock is a Double and CurrentValue a Decimal. Both are concatenated unquoted, so the
        ' text SQL Server receives is whatever VB's default conversion produces under the current
        ' culture. The three account codes are quoted text.
        cmdTmp.CommandText = "INSERT INTO [ItemAttributesCurrentStock]([ProductCode], [Attributes], [Stock], [CurrentValue], [InventoryAccountCode], [COGSAccountCode], [IncomeAccountCode])" & _
                             "VALUES(" & ProductCode & ", '" & ReplaceQuotes(Attributes) & "', " & Stock & ", " & CurrentValue & ", '" & ReplaceQuotes(InventoryAccountCode) & "', '" & ReplaceQuotes(COGSAccountCode) & "', '" & ReplaceQuotes(IncomeAccountCode) & "')"
        '***
        GetCommand_ItemAttributesCurrentStock_Insert = cmdTmp
    End Function
    ''' <summary>
    ''' Adjusts stock and value on the server from the columns' existing contents, so no prior read
    ''' is needed and concurrent increments add up. Example: Stock 5 and Value 250 produce SET
    ''' [Stock] = [Stock] + 5, [CurrentValue] = [CurrentValue] + 250. A negative argument such as -3
    ''' renders as + -3, which SQL evaluates as a subtraction. Stock is a Long here, while the
    ''' decrement counterpart takes a Double.
    ''' </summary>
    Public Shared Function GetCommand_ItemAttributesCurrentStock_UpdateIncrementStock(ByVal ProductCode As Long, ByVal Attributes As String, ByVal Stock As Long, ByVal Value As Decimal) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' When no row matches both ProductCode and Attributes, the UPDATE affects zero rows and
        ' raises no error. The count returned by ExecuteNonQuery is then the only sign that the
        ' stock row was missing.
        cmdTmp.CommandText = "UPDATE [ItemAttributesCurrentStock] SET [Stock] = [Stock] + " & Stock & ", [CurrentValue] = [CurrentValue] + " & Value & " WHERE ProductCode=" & ProductCode & "  And Attributes = '" & ReplaceQuotes(Attributes) & "'"
        '***
        GetCommand_ItemAttributesCurrentStock_UpdateIncrementStock = cmdTmp
    End Function
    ''' <summary>
    ''' Rewrites all three account codes of one product and attributes row. VB chooses between this
    ''' method and the next overload of the same name by argument count. Five arguments select this
    ''' one, and three select the parameterised version that changes only InventoryAccountCode.
    ''' </summary>
    Public Shared Function GetCommand_ItemAttributesCurrentStock_UpdateAccounts(ByVal ProductCode As Long, ByVal Attributes As String, ByVal InventoryAccountCode As String, ByVal COGSAccountCode As String, ByVal IncomeAccountCode As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        cmdTmp.CommandText = "UPDATE [ItemAttributesCurrentStock] SET [InventoryAccountCode] = '" & ReplaceQuotes(InventoryAccountCode) & "', [COGSAccountCode] = '" & ReplaceQuotes(COGSAccountCode) & "', [IncomeAccountCode] = '" & ReplaceQuotes(IncomeAccountCode) & "' WHERE ProductCode=" & ProductCode & "  And Attributes = '" & ReplaceQuotes(Attributes) & "'"
        '***
        GetCommand_ItemAttributesCurrentStock_UpdateAccounts = cmdTmp
    End Function
    ''' <summary>
    ''' Changes only InventoryAccountCode. The COGS and income account codes keep their stored
    ''' values.
    ''' </summary>
    Public Shared Function GetCommand_ItemAttributesCurrentStock_UpdateAccounts(ByVal ProductCode As Long, ByVal Attributes As String, ByVal InventoryAccountCode As String) As SqlCommand
        ' This overload sends its values as named parameters instead of splicing them into the
        ' text. The SqlCommand constructor that takes only SQL leaves CommandType at its default
        ' of Text, so no explicit assignment is needed here.
        Dim cmdTmp As New SqlCommand("UPDATE [ItemAttributesCurrentStock] SET [InventoryAccountCode] = @InventoryAccountCode WHERE ProductCode = @ProductCode And Attributes = @Attributes")
        ' AddWithValue infers each SQL type from the .NET value: the String arguments bind as
        ' NVarChar and the Long ProductCode as BigInt. Each name must match its placeholder in the
        ' SQL text exactly, or execution fails because the parameter is not declared.
        cmdTmp.Parameters.AddWithValue("@InventoryAccountCode", InventoryAccountCode)
        cmdTmp.Parameters.AddWithValue("@ProductCode", ProductCode)
        cmdTmp.Parameters.AddWithValue("@Attributes", Attributes)
        Return cmdTmp
    End Function
    ''' <summary>
    ''' Mirrors the increment command and subtracts both quantities in one statement. Example: Stock
    ''' 2.5 and Value 100 give [Stock] = [Stock] - 2.5, [CurrentValue] = [CurrentValue] - 100 under
    ''' a culture that uses a period as its decimal separator. The command sets no floor on the
    ''' result. A decrement larger than the stored stock leaves a negative value unless the table
    ''' itself rejects it.
    ''' </summary>
    Public Shared Function GetCommand_ItemAttributesCurrentStock_UpdateDecrementStock(ByVal ProductCode As Long, ByVal Attributes As String, ByVal Stock As Double, ByVal Value As Decimal) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        cmdTmp.CommandText = "UPDATE [ItemAttributesCurrentStock] SET [Stock] = [Stock] - " & Stock & ", [CurrentValue] = [CurrentValue] - " & Value & " WHERE ProductCode=" & ProductCode & "  And Attributes = '" & ReplaceQuotes(Attributes) & "'"
        '***
        GetCommand_ItemAttributesCurrentStock_UpdateDecrementStock = cmdTmp
    End Function
    ''' <summary>
    ''' Writes one detail line linking a product and attribute set to a source record, identified by
    ''' the numeric SourceID and the Source text. ProductCode, RowID and the Decimal SourceID are
    ''' concatenated unquoted. Attributes and Source go through ReplaceQuotes and are quoted.
    ''' </summary>
    Public Shared Function GetCommand_ItemAttributesStockDetail_Insert(ByVal ProductCode As Long, ByVal RowID As Integer, ByVal Attributes As String, ByVal SourceID As Decimal, ByVal Source As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        cmdTmp.CommandText = "INSERT INTO [ItemAttributesStockDetail]([ProductCode], [RowID], [Attributes], [SourceID], [Source])" & _
                             "VALUES(" & ProductCode & ", " & RowID & ", '" & ReplaceQuotes(Attributes) & "', " & SourceID & ", '" & ReplaceQuotes(Source) & "')"
        '***
        GetCommand_ItemAttributesStockDetail_Insert = cmdTmp
    End Function
    ''' <summary>
    ''' Creates the per-location stock row that the two StockByLocation UPDATE commands below
    ''' adjust. Those commands match on LocationCode, ProductCode and Attributes together. A later
    ''' increment or decrement finds this row only if all three values match the ones used here.
    ''' </summary>
    Public Shared Function GetCommand_StockByLocation_Insert(ByVal LocationCode As Long, ByVal ProductCode As Long, ByVal Attributes As String, ByVal Stock As Long, ByVal CurrentValue As Decimal) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' The opening column list is split across two string pieces. The second piece begins
        ' directly with [LocationCode], so no separator is needed at the join.
        cmdTmp.CommandText = "INSERT INTO [StockByLocation](" & _
                             "[LocationCode], [ProductCode], [Attributes], [Stock], [CurrentValue])VALUES(" & LocationCode & ", " & ProductCode & ", '" & ReplaceQuotes(Attributes) & "', " & Stock & ", " & CurrentValue & ")"
        '***
        GetCommand_StockByLocation_Insert = cmdTmp
    End Function

    ''' <summary>
    ''' Location-level counterpart of the ItemAttributesCurrentStock increment. It adds Stock and
    ''' Value to the row whose three key columns all match. Example: LocationCode 2, ProductCode 15
    ''' and Stock 4 give [Stock] = [Stock] + 4 WHERE [LocationCode] = 2 AND [ProductCode] = 15 And
    ''' [Attributes] = followed by the quoted attributes text. A row that does not exist is not
    ''' created.
    ''' </summary>
    Public Shared Function GetCommand_StockByLocation_UpdateIncrementStock(ByVal LocationCode As Long, ByVal ProductCode As Long, ByVal Attributes As String, ByVal Stock As Long, ByVal Value As Decimal) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' The statement is built from continued string pieces. Each piece ends in a space or a
        ' comma, so SET, WHERE and AND remain separate words once the pieces are joined. Removing
        ' one of those trailing spaces would fuse two SQL keywords or values.
        cmdTmp.CommandText = "UPDATE [StockByLocation] SET " & _
                             "[Stock] = [Stock] + " & Stock & ", " & _
                             "[CurrentValue] = [CurrentValue] + " & Value & " " & _
                             "WHERE [LocationCode] = " & LocationCode & " AND " & _
                                    "[ProductCode] = " & ProductCode & " And [Attributes] = '" & ReplaceQuotes(Attributes) & "' "
        '***
        GetCommand_StockByLocation_UpdateIncrementStock = cmdTmp
    End Function

    ''' <summary>
    ''' Subtracts from the location row that matches all three keys. Stock is a Double here, while
    ''' the insert and the increment for this table take a Long. Value is a Decimal and, like Stock,
    ''' is concatenated unquoted.
    ''' </summary>
    Public Shared Function GetCommand_StockByLocation_UpdateDecrementStock(ByVal LocationCode As Long, ByVal ProductCode As Long, ByVal Attributes As String, ByVal Stock As Double, ByVal Value As Decimal) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        cmdTmp.CommandText = "UPDATE [StockByLocation] SET " & _
                             "[Stock] = [Stock] - " & Stock & ", " & _
                             "[CurrentValue] = [CurrentValue] - " & Value & " " & _
                             "WHERE [LocationCode] = " & LocationCode & " AND " & _
                                    "[ProductCode] = " & ProductCode & " And [Attributes] = '" & ReplaceQuotes(Attributes) & "' "
        '***
        GetCommand_StockByLocation_UpdateDecrementStock = cmdTmp
    End Function

    ''' <summary>
    ''' Records one transfer line between two locations. The location codes arrive as Strings and
    ''' are quoted, unlike the Long location codes that StockByLocation uses unquoted. This command
    ''' changes no stock columns; any change in per-location quantities needs the separate
    ''' StockByLocation commands.
    ''' </summary>
    Public Shared Function GetCommand_StockTransfers_Insert(ByVal ID As Decimal, ByVal RowID As Integer, ByVal TranDate As DateTime, ByVal FromLocationCode As String, ByVal ToLocationCode As String, ByVal ProductCode As Long, ByVal Attributes As String, ByVal QuantityTransferred As Double, ByVal username As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        cmdTmp.CommandType = CommandType.Text
        ' SystemDate is filled by the server's GetDate() when the statement runs, not from a
        ' client value, so it reflects execution time. TranDate comes from the caller and becomes
        ' Null when it is left at the default DateTime.
        cmdTmp.CommandText = "INSERT INTO [StockTransfers]([ID], [RowID], [TranDate], [FromLocationCode], [ToLocationCode], [ProductCode], [Attributes], [QuantityTransferred], [SystemDate],[UserName])" & _
                            "VALUES(" & ID & ", " & RowID & ", " & IIf(TranDate = Nothing, "Null", "'" & CStandardDateTime(TranDate) & "'") & ", '" & ReplaceQuotes(FromLocationCode) & "', '" & ReplaceQuotes(ToLocationCode) & "', " & _
                            ProductCode & ", '" & ReplaceQuotes(Attributes) & "', " & QuantityTransferred & ", GetDate(),'" & ReplaceQuotes(username) & "')"
        GetCommand_StockTransfers_Insert = cmdTmp
    End Function


    '********************************************** BillOfMaterial_Input
    Public Shared Function GetCommand_BillOfMaterial_Input_Insert(ByVal BillID As Long, ByVal RowID As Integer, ByVal ProductCode As Long, ByVal Attributes As String, ByVal Quantity As Double, ByVal Unit As String, ByVal UnitCost As Decimal, ByVal Amount As Decimal, ByVal InventoryCreditAccount As String) As SqlCommand
        ' Writes one input line of the bill identified by BillID. Amount is stored as given and is
        ' not computed from Quantity and UnitCost. Example: Quantity 3 at UnitCost 40 needs Amount
        ' 120 passed in if the three values are meant to agree.
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Quantity is a Double and UnitCost and Amount are Decimals, all concatenated unquoted.
        ' Unit and InventoryCreditAccount are quoted text after ReplaceQuotes.
        cmdTmp.CommandText = "INSERT INTO [BillOfMaterial_Input]([BillID], [RowID], [ProductCode], [Attributes], [Quantity], [Unit], [UnitCost], [Amount], [InventoryCreditAccount])" & _
                             "VALUES(" & BillID & ", " & RowID & ", " & ProductCode & ", '" & ReplaceQuotes(Attributes) & "', " & Quantity & ", '" & ReplaceQuotes(Unit) & "', " & UnitCost & ", " & Amount & ", '" & ReplaceQuotes(InventoryCreditAccount) & "')"
        '***
        GetCommand_BillOfMaterial_Input_Insert = cmdTmp
    End Function
    '********************************************** BillOfMaterial_Master
    Public Shared Function GetCommand_BillOfMaterial_Master_Insert(ByVal BillID As Long, ByVal BillDate As DateTime, ByVal LocationCode As Long, ByVal Remarks As String, ByVal CompanyCode As Long, ByVal UserName As String) As SqlCommand
        ' Writes the header row of a bill. The input and output line commands carry a BillID as
        ' well, so the header and its lines share whatever BillID value the caller passes to each
        ' of them.
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' BillDate follows the usual rule: the default DateTime becomes Null, and any other value
        ' goes through CStandardDateTime and is quoted. LocationCode and CompanyCode are Longs
        ' written unquoted.
        cmdTmp.CommandText = "INSERT INTO [BillOfMaterial_Master]([BillID], [BillDate], [LocationCode], [Remarks], [CompanyCode], [UserName])" & _
                             "VALUES(" & BillID & ", " & IIf(BillDate = Nothing, "Null", "'" & CStandardDateTime(BillDate) & "'") & ", " & LocationCode & ", '" & ReplaceQuotes(Remarks) & "', " & CompanyCode & ", '" & ReplaceQuotes(UserName) & "')"
        '***
        GetCommand_BillOfMaterial_Master_Insert = cmdTmp
    End Function

    '********************************************** BillOfMaterial_Output
    Public Shared Function GetCommand_BillOfMaterial_Output_Insert(ByVal BillID As Long, ByVal RowID As Integer, ByVal ProductCode As Long, ByVal Attributes As String, ByVal Quantity As Double, ByVal Unit As String, ByVal SalePrice As Decimal, ByVal Amount As Decimal, ByVal InventoryDebitAccount As String, ByVal ManufacturingDate As Date, ByVal UnitPackingCost As Decimal) As SqlCommand
        ' Writes one output line of a bill. Like the input line, Amount is not derived here.
        ' Quantity 10 at SalePrice 25 needs Amount 250 supplied by the caller if those values
        ' should agree.
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' ManufacturingDate is a Date and gets the same Null-on-default handling as the DateTime
        ' arguments elsewhere. UnitPackingCost is the last value and is written unquoted.
        cmdTmp.CommandText = "INSERT INTO [BillOfMaterial_Output]([BillID], [RowID], [ProductCode], [Attributes], [Quantity], [Unit], [SalePrice], [Amount], [InventoryDebitAccount], [ManufacturingDate], [UnitPackingCost])" & _
                             "VALUES(" & BillID & ", " & RowID & ", " & ProductCode & ", '" & ReplaceQuotes(Attributes) & "', " & Quantity & ", '" & ReplaceQuotes(Unit) & "', " & SalePrice & ", " & Amount & ", '" & ReplaceQuotes(InventoryDebitAccount) & "', " & IIf(ManufacturingDate = Nothing, "Null", "'" & CStandardDateTime(ManufacturingDate) & "'") & ", " & UnitPackingCost & ")"
        '***
        GetCommand_BillOfMaterial_Output_Insert = cmdTmp
    End Function

    '********************************************** InventoryLedger
    Public Shared Function GetCommand_InventoryLedger_Insert(ByVal TranDate As Date, ByVal ProductCode As Long, ByVal SourceID As Long, ByVal Source As String, ByVal OpeningQuantity As Double, ByVal ClosingQuantity As Double, ByVal OpeningValue As Decimal, ByVal ClosingValue As Decimal, ByVal CompanyCode As Integer, ByVal OpeningBonus As Long, ByVal ClosingBonus As Long, ByVal Attributes As String) As SqlCommand
        ' Appends a ledger entry holding before-and-after quantity, value and bonus for one
        ' product, tied to a source by Source and SourceID. The closing figures are not computed
        ' here. An opening quantity of 20 followed by an outgoing 5 needs ClosingQuantity 15
        ' passed in explicitly.
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' SystemDate comes from the server's GetDate() at execution time, and TranDate comes from
        ' the caller. OpeningBonus and ClosingBonus are Longs, while the quantities are Doubles
        ' and the values Decimals.
        cmdTmp.CommandText = "INSERT INTO [InventoryLedger]([TranDate], [ProductCode], [SourceID], [Source], [OpeningQuantity], [ClosingQuantity], [OpeningValue], [ClosingValue], [CompanyCode], [OpeningBonus], [ClosingBonus], [SystemDate], [Attributes])" & _
                             "VALUES(" & IIf(TranDate = Nothing, "Null", "'" & CStandardDateTime(TranDate) & "'") & ", " & ProductCode & ", " & SourceID & ", '" & ReplaceQuotes(Source) & "', " & OpeningQuantity & ", " & ClosingQuantity & ", " & OpeningValue & ", " & ClosingValue & ", " & CompanyCode & ", " & OpeningBonus & ", " & ClosingBonus & ", GetDate(), '" & ReplaceQuotes(Attributes) & "')"
        '***
        GetCommand_InventoryLedger_Insert = cmdTmp
    End Function

    '********************************************** PaymentsDetail
    Public Shared Function GetCommand_PaymentsDetail_Insert(ByVal PVID As Long, ByVal POID As Integer, ByVal AppliedAmount As Double) As SqlCommand
        ' Records how much of the payment identified by PVID is applied to the record identified
        ' by POID. Several rows with the same PVID split one payment. An amount of 500 spread over
        ' two records is written as two calls, with AppliedAmount 300 and 200.
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        cmdTmp.CommandText = "INSERT INTO [PaymentsDetail]([PVID], [POID], [AppliedAmount])" & _
                             "VALUES(" & PVID & ", " & POID & ", " & AppliedAmount & ")"
        '***
        GetCommand_PaymentsDetail_Insert = cmdTmp
    End Function
    '********************************************** PaymentMethod
    Public Shared Function GetCommand_PaymentMethodDetail_Insert(ByVal ID As Long, ByVal PaymentMethod As String, ByVal CardID As Decimal, ByVal ChequeNo As String, ByVal BankName As String, ByVal BankAccountNumber As String, ByVal BankAccountName As String, ByVal ChequeDate As Date, ByVal PDC As Boolean, ByVal PDCtoCDC As Boolean, ByVal CreditOrDebitCardNo As String, ByVal CreditOrDebitCardType As String, ByVal CardExpiryDate As Date, ByVal Amount As Double, ByVal Notes As String, ByVal Type As String) As SqlCommand
        ' Stores method-specific details. ChequeDate and CardExpiryDate each become Null on their
        ' own when left at the default DateTime, so a payment that has no cheque or card can leave
        ' both unset. PDC and PDCtoCDC go through Bool2Bit, and CardID is a Decimal written
        ' unquoted.
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Every text field is written as a quoted ReplaceQuotes result, including fields that do
        ' not apply to the chosen method. What an unused cheque or card field holds is therefore
        ' whatever the caller passes for it.
        cmdTmp.CommandText = "INSERT INTO [PaymentMethodDetail]([ID], [PaymentMethod], [CardID], [ChequeNo], [BankName], BankAccountNumber, BankAccountName, [ChequeDate], [PDC], [PDCtoCDC], [CreditOrDebitCardNo], [CreditOrDebitCardType], [CardExpiryDate], [Amount], [Notes], [Type])" & _
                             "VALUES(" & ID & ", '" & ReplaceQuotes(PaymentMethod) & "', " & CardID & ", '" & ReplaceQuotes(ChequeNo) & "', '" & ReplaceQuotes(BankName) & "', '" & ReplaceQuotes(BankAccountNumber) & "', '" & ReplaceQuotes(BankAccountName) & "', " & IIf(ChequeDate = Nothing, "Null", "'" & CStandardDateTime(ChequeDate) & "'") & ", " & Bool2Bit(PDC) & ", " & Bool2Bit(PDCtoCDC) & ", '" & ReplaceQuotes(CreditOrDebitCardNo) & "', '" & ReplaceQuotes(CreditOrDebitCardType) & "', " & IIf(CardExpiryDate = Nothing, "Null", "'" & CStandardDateTime(CardExpiryDate) & "'") & ", " & Amount & ", '" & ReplaceQuotes(Notes) & "', '" & ReplaceQuotes(Type) & "')"
        '***
        GetCommand_PaymentMethodDetail_Insert = cmdTmp
    End Function

    ''' <summary>
    ''' Adds one account type together with its debitor or creditor side. Both values are quoted
    ''' text after ReplaceQuotes, and no other column is written.
    ''' </summary>
    Public Shared Function GetCommand_AccountTypes_Insert(ByVal AccountType As String, ByVal DebitorOrCreditor As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        cmdTmp.CommandText = "INSERT INTO [AccountTypes]([AccountType], [DebitorOrCreditor])" & _
                            "VALUES('" & ReplaceQuotes(AccountType) & "', '" & ReplaceQuotes(DebitorOrCreditor) & "')"
        '***
        GetCommand_AccountTypes_Insert = cmdTmp
    End Function

    ''' <summary>
    ''' Inserts a full chart-of-accounts node. AccountCode is text, while its master and numeric
    ''' parts are stored separately as unquoted Longs. The caller must keep those parts consistent
    ''' with the code, because nothing here derives one from the other.
    ''' </summary>
    Public Shared Function GetCommand_ChartOfAccounts_Insert(ByVal AccountCode As String, ByVal AccountCodeMasterPart As Long, ByVal AccountCodeNumericPart As Long, _
                                                ByVal ParentAccountCode As String, ByVal TopParentOfSameType As String, _
                                                ByVal Name As String, ByVal Description As String, ByVal OpeningBalance As Double, _
                                                ByVal ClosingBalance As Double, ByVal DebitorOrCreditor As String, _
                                                ByVal AccountType As String, ByVal Hidden As Boolean, ByVal LeafNode As Boolean, _
                                                ByVal DepthLevel As Long, ByVal EquityRelated As Boolean, ByVal CompanyCode As Integer) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Hidden, LeafNode and EquityRelated go through Bool2Bit. DepthLevel and CompanyCode are
        ' numeric and written unquoted. OpeningBalance and ClosingBalance are Doubles stored
        ' exactly as passed.
        cmdTmp.CommandText = "INSERT INTO [ChartOfAccounts]([AccountCode], [AccountCodeMasterPart], [AccountCodeNumericPart], [ParentAccountCode], [TopParentOfSameType], [Name], [Description], [OpeningBalance], [ClosingBalance], [DebitorOrCreditor], [AccountType], [Hidden], [LeafNode], [DepthLevel], [EquityRelated], CompanyCode)" & _
                            "VALUES('" & ReplaceQuotes(AccountCode) & "', " & AccountCodeMasterPart & ", " & AccountCodeNumericPart & ", '" & ReplaceQuotes(ParentAccountCode) & "', '" & ReplaceQuotes(TopParentOfSameType) & "', '" & ReplaceQuotes(Name) & "', '" & ReplaceQuotes(Description) & "', " & OpeningBalance & ", " & ClosingBalance & ", '" & ReplaceQuotes(DebitorOrCreditor) & "', '" & ReplaceQuotes(AccountType) & "', " & Bool2Bit(Hidden) & ", " & Bool2Bit(LeafNode) & ", " & DepthLevel & ", " & Bool2Bit(EquityRelated) & ", " & CompanyCode & ")"
        '***
        GetCommand_ChartOfAccounts_Insert = cmdTmp
    End Function

    ''' <summary>
    ''' Shorter update overload, selected when six arguments are passed. It changes only Name,
    ''' Description, DebitorOrCreditor and OpeningBalance. The account's place in the tree, meaning
    ''' its parent, depth and leaf flag, is left untouched.
    ''' </summary>
    Public Shared Function GetCommand_ChartOfAccounts_Update(ByVal Condition_AccountCode As String, ByVal Name As String, ByVal Description As String, ByVal OpeningBalance As Double, ByVal DebitorOrCreditor As String, ByVal CompanyCode As Integer) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        cmdTmp.CommandText = "UPDATE [ChartOfAccounts] SET [Name] = '" & ReplaceQuotes(Name) & "', [Description] = '" & ReplaceQuotes(Description) & "', [DebitorOrCreditor] = '" & ReplaceQuotes(DebitorOrCreditor) & "', [OpeningBalance] = " & OpeningBalance & "WHERE [AccountCode] = '" & ReplaceQuotes(Condition_AccountCode) & "'"
        '***
        GetCommand_ChartOfAccounts_Update = cmdTmp
    End Function

    ''' <summary>
    ''' Full update overload. Every listed column except AccountCode is rewritten for the row named
    ''' by Condition_AccountCode, so the caller must pass the current values of any field it does
    ''' not mean to change. This method cannot change AccountCode itself.
    ''' </summary>
    Public Shared Function GetCommand_ChartOfAccounts_Update(ByVal Condition_AccountCode As String, _
                                                ByVal AccountCodeMasterPart As Long, ByVal AccountCodeNumericPart As Long, _
                                                ByVal ParentAccountCode As String, ByVal TopParentOfSameType As String, _
                                                ByVal Name As String, ByVal Description As String, ByVal OpeningBalance As Double, _
                                                ByVal ClosingBalance As Double, ByVal DebitorOrCreditor As String, _
                                                ByVal AccountType As String, ByVal Hidden As Boolean, ByVal LeafNode As Boolean, _
                                                ByVal DepthLevel As Long, ByVal EquityRelated As Boolean) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' ClosingBalance is overwritten with the value passed in. A caller that only edits
        ' descriptive fields still has to supply the current balance, or the stored figure is
        ' replaced.
        cmdTmp.CommandText = "UPDATE [ChartOfAccounts] SET [AccountCodeMasterPart] = " & AccountCodeMasterPart & ", [AccountCodeNumericPart] = " & AccountCodeNumericPart & ", [ParentAccountCode] = '" & ReplaceQuotes(ParentAccountCode) & "', [TopParentOfSameType] = '" & ReplaceQuotes(TopParentOfSameType) & "', [Name] = '" & ReplaceQuotes(Name) & "', [Description] = '" & ReplaceQuotes(Description) & "', [OpeningBalance] = " & OpeningBalance & ", [ClosingBalance] = " & ClosingBalance & ", [DebitorOrCreditor] = '" & ReplaceQuotes(DebitorOrCreditor) & "', [AccountType] = '" & ReplaceQuotes(AccountType) & "', [Hidden] = " & Bool2Bit(Hidden) & ", [LeafNode] = " & Bool2Bit(LeafNode) & ", [DepthLevel] = " & DepthLevel & ", [EquityRelated] = " & Bool2Bit(EquityRelated) & " WHERE [AccountCode] = '" & ReplaceQuotes(Condition_AccountCode) & "'"
        '***
        GetCommand_ChartOfAccounts_Update = cmdTmp
    End Function

    '********************************************** HospitalInfo
    Public Shared Function GetCommand_HospitalInfo_Insert(ByVal Name As String, ByVal Address As String, ByVal Phone As String) As SqlCommand
        ' Adds one HospitalInfo row. Name, Address and Phone are each passed through ReplaceQuotes
        ' and quoted.
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        cmdTmp.CommandText = "INSERT INTO [HospitalInfo]([Name], [Address], [Phone])" & _
                            "VALUES('" & ReplaceQuotes(Name) & "', '" & ReplaceQuotes(Address) & "', '" & ReplaceQuotes(Phone) & "')"
        '***
        GetCommand_HospitalInfo_Insert = cmdTmp
    End Function
    '**
    Public Shared Function GetCommand_HospitalInfo_Update(ByVal Name As String, ByVal Address As String, ByVal Phone As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' With no WHERE clause, the UPDATE sets Name, Address and Phone on every row in
        ' HospitalInfo. On an empty table it changes nothing and inserts nothing, so the insert
        ' above must have run first.
        cmdTmp.CommandText = "UPDATE [HospitalInfo] SET [Name] = '" & ReplaceQuotes(Name) & "', [Address] = '" & ReplaceQuotes(Address) & "', [Phone] = '" & ReplaceQuotes(Phone) & "' "
        '***
        GetCommand_HospitalInfo_Update = cmdTmp
    End Function
    '********************************************** Diagnosis
    Public Shared Function GetCommand_Diagnosis_Insert(ByVal VisitID As Long, ByVal MRN As Long, ByVal ProvincialDiagnosis As String, ByVal FinalDiagnosis As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' The row is identified later by VisitID and MRN together, both unquoted Longs. The two
        ' diagnosis texts are quoted after ReplaceQuotes.
        cmdTmp.CommandText = "INSERT INTO [Diagnosis]([VisitID], [MRN], [ProvincialDiagnosis], [FinalDiagnosis])" & _
                             "VALUES(" & VisitID & ", " & MRN & ", '" & ReplaceQuotes(ProvincialDiagnosis) & "', '" & ReplaceQuotes(FinalDiagnosis) & "')"
        '***
        GetCommand_Diagnosis_Insert = cmdTmp
    End Function

    ''' <summary>
    ''' Replaces both diagnosis texts on the row where VisitID and MRN both match. If either value
    ''' differs, the statement affects zero rows and creates nothing.
    ''' </summary>
    Public Shared Function GetCommand_Diagnosis_Update(ByVal VisitID As Long, ByVal MRN As Long, ByVal ProvincialDiagnosis As String, ByVal FinalDiagnosis As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        cmdTmp.CommandText = "UPDATE [Diagnosis] SET [ProvincialDiagnosis] = '" & ReplaceQuotes(ProvincialDiagnosis) & "', [FinalDiagnosis] = '" & ReplaceQuotes(FinalDiagnosis) & "' WHERE [VisitID] = " & VisitID & " And [MRN] = " & MRN
        '***
        GetCommand_Diagnosis_Update = cmdTmp
    End Function
    '********************************************** PatientNotes
    Public Shared Function GetCommand_PatientNotes_Insert(ByVal VisitID As Long, ByVal MRN As Long, ByVal Notes As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Inserts one notes row for the given VisitID and MRN. No check is made for an existing
        ' row with that pair; any duplicate rule rests with the table.
        cmdTmp.CommandText = "INSERT INTO [PatientNotes]([VisitID], [MRN], [Notes])VALUES(" & VisitID & ", " & MRN & ", '" & ReplaceQuotes(Notes) & "')"
        '***
        GetCommand_PatientNotes_Insert = cmdTmp
    End Function
    '**
    Public Shared Function GetCommand_PatientNotes_Update(ByVal VisitID As Long, ByVal MRN As Long, ByVal Notes As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' VisitID and MRN are set to the same values the WHERE clause matches on, so only Notes
        ' actually changes. This command cannot move notes to a different visit or patient.
        cmdTmp.CommandText = "UPDATE [PatientNotes] SET [VisitID] = " & VisitID & ", [MRN] = " & MRN & ", [Notes] = '" & ReplaceQuotes(Notes) & "' WHERE [VisitID] = " & VisitID & " And [MRN] = " & MRN
        '***
        GetCommand_PatientNotes_Update = cmdTmp
    End Function
    '********************************************** Treatment
    Public Shared Function GetCommand_Treatment_Insert(ByVal VisitID As Long, ByVal MRN As Long, ByVal Medicine As String, ByVal UrduText As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' UrduText is written as an N'...' literal, so SQL Server reads it as Unicode. Medicine
        ' uses a plain quoted literal, which SQL Server reads as non-Unicode text in the
        ' database's code page.
        cmdTmp.CommandText = "INSERT INTO [Treatment]([VisitID], [MRN], [Medicine], [UrduText])VALUES(" & VisitID & ", " & MRN & ", '" & ReplaceQuotes(Medicine) & "', N'" & ReplaceQuotes(UrduText) & "')"
        '***
        GetCommand_Treatment_Insert = cmdTmp
    End Function
    '********************************************** Medicines
    Public Shared Function GetCommand_Medicines_Insert(ByVal Code As Integer, ByVal Name As String, ByVal IsActive As Boolean) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Code is an Integer written unquoted, and IsActive goes through Bool2Bit.
        cmdTmp.CommandText = "INSERT INTO [Medicines]([Code], [Name], [IsActive])VALUES(" & Code & ", '" & ReplaceQuotes(Name) & "', " & Bool2Bit(IsActive) & ")"
        '***
        GetCommand_Medicines_Insert = cmdTmp
    End Function
    '********************************************** Investigation
    Public Shared Function GetCommand_Investigation_Insert(ByVal VisitID As Long, ByVal MRN As Long, ByVal TestName As String, ByVal TestNotes As String, ByVal DateModified As DateTime, ByVal UpdatedBy As Integer) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' DateModified becomes Null when it is left at the default DateTime. UpdatedBy is an
        ' Integer written unquoted.
        cmdTmp.CommandText = "INSERT INTO [Investigation]([VisitID], [MRN], [TestName], [TestNotes], [DateModified], [UpdatedBy])" & _
                                "VALUES(" & VisitID & ", " & MRN & ", '" & ReplaceQuotes(TestName) & "', '" & ReplaceQuotes(TestNotes) & "', " & IIf(DateModified = Nothing, "Null", "'" & CStandardDateTime(DateModified) & "'") & ", " & UpdatedBy & ")"
        '***
        GetCommand_Investigation_Insert = cmdTmp
    End Function
    '********************************************** PatientVitals
    Public Shared Function GetCommand_PatientVitals_Insert(ByVal VisitID As Long, ByVal MRN As Long, ByVal BloodPressure As String, ByVal Temperature As String, ByVal PulseRate As String, ByVal RespiratoryRate As String, ByVal Weight As String, ByVal Height As String, ByVal DateModified As DateTime, ByVal UpdatedBy As Integer) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' All six vital readings are Strings, quoted after ReplaceQuotes. A value such as 120/80
        ' is therefore stored as text, and units or formats are whatever the caller supplies.
        cmdTmp.CommandText = "INSERT INTO [PatientVitals]([VisitID], [MRN], [BloodPressure], [Temperature], [PulseRate], [RespiratoryRate], [Weight], [Height], [DateModified], [UpdatedBy])" & _
                            "VALUES(" & VisitID & ", " & MRN & ", '" & ReplaceQuotes(BloodPressure) & "', '" & ReplaceQuotes(Temperature) & "', '" & ReplaceQuotes(PulseRate) & "', '" & ReplaceQuotes(RespiratoryRate) & "', '" & ReplaceQuotes(Weight) & "', '" & ReplaceQuotes(Height) & "', " & IIf(DateModified = Nothing, "Null", "'" & CStandardDateTime(DateModified) & "'") & ", " & UpdatedBy & ")"
        '***
        GetCommand_PatientVitals_Insert = cmdTmp
    End Function

    '********************************************** PatientHistory
    Public Shared Function GetCommand_PatientHistory_Insert(ByVal MRN As Long, ByVal HistoryType As String, ByVal HistoryDetail As String, ByVal DateModified As DateTime, ByVal UpdatedBy As Integer) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Inserts one history row per call. The MRN and HistoryType pair written here is the pair
        ' that the update below uses to find the row.
        cmdTmp.CommandText = "INSERT INTO [PatientHistory]([MRN], [HistoryType], [HistoryDetail], [DateModified], [UpdatedBy])" & _
                            "VALUES(" & MRN & ", '" & ReplaceQuotes(HistoryType) & "', '" & ReplaceQuotes(HistoryDetail) & "', " & IIf(DateModified = Nothing, "Null", "'" & CStandardDateTime(DateModified) & "'") & ", " & UpdatedBy & ")"
        '***
        GetCommand_PatientHistory_Insert = cmdTmp
    End Function
    '**
    Public Shared Function GetCommand_PatientHistory_Update(ByVal MRN As String, ByVal HistoryType As String, ByVal HistoryDetail As String, ByVal DateModified As DateTime, ByVal UpdatedBy As Integer) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' The statement mixes two styles. MRN is matched through the @MRN placeholder, while
        ' HistoryType and the new values are spliced into the text. Only HistoryDetail,
        ' DateModified and UpdatedBy change. A default DateModified clears the stored date to Null
        ' instead of leaving it unchanged.
        cmdTmp.CommandText = "UPDATE [PatientHistory] SET [HistoryDetail] = '" & ReplaceQuotes(HistoryDetail) & "', " & _
                             "[DateModified] = " & IIf(DateModified = Nothing, "Null", "'" & CStandardDateTime(DateModified) & "'") & ", " & _
                             "[UpdatedBy] = " & UpdatedBy & " " & _
                             "Where MRN = @MRN And HistoryType='" & ReplaceQuotes(HistoryType) & "'"
        ' MRN is a String in this method, so AddWithValue binds it as NVarChar. The placeholder in
        ' the text resolves only because this parameter has exactly the same name.
        cmdTmp.Parameters.AddWithValue("@MRN", MRN)
        '***
        GetCommand_PatientHistory_Update = cmdTmp
    End Function
    '********************************************** LabTests
    Public Shared Function GetCommand_LabTests_Insert(ByVal MRN As Long, ByVal TestName As String, ByVal TestNotes As String, ByVal TestDate As DateTime, ByVal DateModified As DateTime, ByVal UpdatedBy As Integer, ByVal RecommendedBy As Integer, ByVal DocumentName As String, ByVal Document As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' TestDate and DateModified are each checked separately, and each becomes Null when it
        ' holds the default DateTime. Document is spliced in without quotes and without
        ' ReplaceQuotes, so the caller must pass text that is already a valid SQL expression;
        ' Nothing yields Null. DocumentName is quoted in the usual way.
        cmdTmp.CommandText = "INSERT INTO [LabTests]([MRN], [TestName], [TestNotes], [TestDate], [DateModified], [UpdatedBy], [RecommendedBy], [DocumentName], [Document])" & _
                            "VALUES(" & MRN & ", '" & ReplaceQuotes(TestName) & "', '" & ReplaceQuotes(TestNotes) & "', " & IIf(TestDate = Nothing, "Null", "'" & CStandardDateTime(TestDate) & "'") & ", " & IIf(DateModified = Nothing, "Null", "'" & CStandardDateTime(DateModified) & "'") & ", " & UpdatedBy & ", " & RecommendedBy & ", '" & ReplaceQuotes(DocumentName) & "', " & IIf(Document Is Nothing, "Null", Document) & ")"
        '***
        GetCommand_LabTests_Insert = cmdTmp
    End Function

    '********************************************** ConsentForm
    Public Shared Function GetCommand_ConsentForm_Insert(ByVal VisitID As Long, ByVal MRN As Long, ByVal GuardianName As String, ByVal Relationship As String, ByVal Signed As Boolean, ByVal FileName As String, ByVal Document As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Document is handled as in LabTests: it goes in as unquoted text, or as Null when it is
        ' Nothing. Signed goes through Bool2Bit, and FileName is quoted.
        cmdTmp.CommandText = "INSERT INTO [ConsentForm]([VisitID], [MRN], [GuardianName], [Relationship], [Signed], [FileName], [Document])" & _
                            "VALUES(" & VisitID & ", " & MRN & ", '" & ReplaceQuotes(GuardianName) & "', '" & ReplaceQuotes(Relationship) & "', " & Bool2Bit(Signed) & ", '" & ReplaceQuotes(FileName) & "', " & IIf(Document Is Nothing, "Null", Document) & ")"
        '***
        GetCommand_ConsentForm_Insert = cmdTmp
    End Function

    Public Shared Function GetCommand_ConsentForm_Update(ByVal VisitID As Long, ByVal MRN As Long, ByVal GuardianName As String, ByVal Relationship As String, ByVal Signed As Boolean) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Changes only GuardianName, Relationship and Signed on the row matched by VisitID and
        ' MRN. FileName and Document keep their stored values.
        cmdTmp.CommandText = "UPDATE [ConsentForm] SET [GuardianName] = '" & ReplaceQuotes(GuardianName) & "', [Relationship] = '" & ReplaceQuotes(Relationship) & "', [Signed] = " & Bool2Bit(Signed) & " WHERE [VisitID] = " & VisitID & " And [MRN] = " & MRN
        '***
        GetCommand_ConsentForm_Update = cmdTmp
    End Function

    '********************************************** Employee
    Public Shared Function GetCommand_Employee_Insert(ByVal Employee_ID As Long, ByVal First_Name As String, ByVal Last_Name As String, ByVal Date_of_Birth As DateTime, ByVal Country As String, ByVal Email_Address As String, ByVal Age As Integer, ByVal IsActive As Boolean) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Age is stored as passed and is not computed from Date_of_Birth, so the caller keeps the
        ' two consistent. Employee_ID is the key that the update below matches on.
        cmdTmp.CommandText = "INSERT INTO [Employee]([Employee_ID], [First_Name], [Last_Name], [Date_of_Birth], [Country], [Email_Address], [Age], [IsActive])" & _
                            "VALUES(" & Employee_ID & ", '" & ReplaceQuotes(First_Name) & "', '" & ReplaceQuotes(Last_Name) & "', " & IIf(Date_of_Birth = Nothing, "Null", "'" & CStandardDateTime(Date_of_Birth) & "'") & ", '" & ReplaceQuotes(Country) & "', '" & ReplaceQuotes(Email_Address) & "', " & Age & ", " & Bool2Bit(IsActive) & ")"
        '***
        GetCommand_Employee_Insert = cmdTmp
    End Function
    '**
    Public Shared Function GetCommand_Employee_Update(ByVal Condition_Employee_ID As Long, ByVal First_Name As String, ByVal Last_Name As String, ByVal Date_of_Birth As DateTime, ByVal Country As String, ByVal Email_Address As String, ByVal Age As Integer, ByVal IsActive As Boolean) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Rewrites every column except Employee_ID for the row named by Condition_Employee_ID.
        ' Passing the default DateTime for Date_of_Birth clears the stored date to Null instead of
        ' keeping it.
        cmdTmp.CommandText = "UPDATE [Employee] " & _
                             "SET [First_Name] = '" & ReplaceQuotes(First_Name) & "', " & _
                             "[Last_Name] = '" & ReplaceQuotes(Last_Name) & "', " & _
                             "[Date_of_Birth] = " & IIf(Date_of_Birth = Nothing, "Null", "'" & CStandardDateTime(Date_of_Birth) & "'") & ", " & _
                             "[Country] = '" & ReplaceQuotes(Country) & "', " & _
                             "[Email_Address] = '" & ReplaceQuotes(Email_Address) & "', " & _
                             "[Age] = " & Age & ", " & _
                             "[IsActive] = " & Bool2Bit(IsActive) & " " & _
                             "WHERE [Employee_ID] = " & Condition_Employee_ID
        '***
        GetCommand_Employee_Update = cmdTmp
    End Function

    '********************************************** MonthlyExpenses
    Public Shared Function GetCommand_MonthlyExpenses_Insert(ByVal Month As Integer, ByVal Year As Integer, ByVal ExpenseDate As DateTime, ByVal Expense As String, ByVal Amount As Decimal, ByVal ID As Long, ByVal UserName As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Month and Year are stored as Integers alongside ExpenseDate, and nothing here derives
        ' them from the date. An ExpenseDate in March needs Month 3 passed explicitly if the two
        ' are meant to agree.
        cmdTmp.CommandText = "INSERT INTO [MonthlyExpenses]([Month], [Year], [ExpenseDate], [Expense], [Amount], [ID], [UserName])" & _
                            "VALUES(" & Month & ", " & Year & ", " & IIf(ExpenseDate = Nothing, "Null", "'" & CStandardDateTime(ExpenseDate) & "'") & ", '" & ReplaceQuotes(Expense) & "', " & Amount & ", " & ID & ", '" & ReplaceQuotes(UserName) & "')"
        '***
        GetCommand_MonthlyExpenses_Insert = cmdTmp
    End Function

    '********************************************** DailyExpenses
    Public Shared Function GetCommand_DailyExpenses_Insert(ByVal ExpenseDate As DateTime, ByVal Expense As String, ByVal Amount As Decimal, ByVal ID As Long, ByVal UserName As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Same shape as the monthly insert without Month and Year. ID and the Decimal Amount are
        ' written unquoted.
        cmdTmp.CommandText = "INSERT INTO [DailyExpenses]([ExpenseDate], [Expense], [Amount], [ID], [UserName])" & _
                            "VALUES(" & IIf(ExpenseDate = Nothing, "Null", "'" & CStandardDateTime(ExpenseDate) & "'") & ", '" & ReplaceQuotes(Expense) & "', " & Amount & ", " & ID & ", '" & ReplaceQuotes(UserName) & "')"
        '***
        GetCommand_DailyExpenses_Insert = cmdTmp
    End Function

    '********************************************** DailyExpenseTypes
    Public Shared Function GetCommand_DailyExpenseTypes_Insert(ByVal Category As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Adds one category name as quoted text. It is the row that
        ' GetCommand_DailyExpenseTypes_Delete later removes by matching the same text.
        cmdTmp.CommandText = "INSERT INTO [DailyExpenseTypes]([Category])VALUES('" & ReplaceQuotes(Category) & "')"
        '***
        GetCommand_DailyExpenseTypes_Insert = cmdTmp
    End Function

    '********************************************** MonthlyExpenseTypes
    Public Shared Function GetCommand_MonthlyExpenseTypes_Insert(ByVal Category As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Adds one monthly expense category. Removal goes through the matching delete command,
        ' which compares the same text.
        cmdTmp.CommandText = "INSERT INTO [MonthlyExpenseTypes]([Category])VALUES('" & ReplaceQuotes(Category) & "')"
        '***
        GetCommand_MonthlyExpenseTypes_Insert = cmdTmp
    End Function

    '********************************************** EmployeeExpenseTypes
    Public Shared Function GetCommand_EmployeeExpenseTypes_Insert(ByVal Category As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Adds one employee expense category as quoted text after ReplaceQuotes.
        cmdTmp.CommandText = "INSERT INTO [EmployeeExpenseTypes]([Category])VALUES('" & ReplaceQuotes(Category) & "')"
        '***
        GetCommand_EmployeeExpenseTypes_Insert = cmdTmp
    End Function


    '********************************************** Transactions
    Public Shared Function GetCommand_Transactions_Insert(ByVal TransID As Long, ByVal TransDate As DateTime, ByVal Account As String, ByVal Source As String, ByVal SourceNo As Long, ByVal Memo As String, ByVal DebitAmount As Double, ByVal CreditAmount As Double) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' DebitAmount and CreditAmount are formatted with InvariantCulture, so 1234.5 is always
        ' written with a period whatever the machine's regional settings. Other numeric values in
        ' this class use VB's default conversion, which follows the current culture. Both amounts
        ' are written as given; the command does not check that one of them is zero.
        cmdTmp.CommandText = "INSERT INTO [Transactions]([TransID], [TransDate], [Account], [Source], [SourceNo], [Memo], [DebitAmount], [CreditAmount])" & _
                            "VALUES(" & TransID & ", " & IIf(TransDate = Nothing, "Null", "'" & CStandardDateTime(TransDate) & "'") & ", '" & ReplaceQuotes(Account) & "', '" & ReplaceQuotes(Source) & "', " & SourceNo & ", '" & ReplaceQuotes(Memo) & "', " & DebitAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & CreditAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
        '***
        GetCommand_Transactions_Insert = cmdTmp
    End Function

    '********************************************** ProductsManager
    Public Shared Function GetCommand_ProductsManager_Insert(ByVal Code As String, ByVal Name As String, ByVal Company As String, ByVal Category As String, ByVal PackQuantity As String, ByVal CurrentStockLoose As Double, ByVal CurrentValue As Double, ByVal LastPurchasePriceLoose As Double, ByVal LastPurchasePricePack As Double, ByVal LastSalePriceLoose As Double, ByVal LastSalePricePack As Double, ByVal Description As String, ByVal Specification As String, ByVal IsActive As Int16, ByVal LastModifiedDate As DateTime, ByVal MinimumStockLevelPack As Integer, ByVal Expires As Integer, ByVal discountRs As Double) As SqlCommand
        ' Shorter insert overload, selected by its 18 arguments. Code is a String and is quoted.
        ' Columns left out of the list, such as Barcode, Unit and the account codes, take whatever
        ' the table supplies for them.
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' The Discount column is always written as the literal 0.00, while DiscountRs comes from
        ' the caller. CurrentStockLoose and the four price fields are Doubles written with the
        ' default conversion.
        cmdTmp.CommandText = "INSERT INTO [ProductsManager]([Code], [Name], [Company], [Category], [PackQuantity], [CurrentStockLoose], [CurrentValue], [LastPurchasePriceLoose], [LastPurchasePricePack], [LastSalePriceLoose], [LastSalePricePack], [Description], [Specification], [IsActive], [LastModifiedDate], [MinimumStockLevelPack], [Expires], [Discount],[DiscountRs])" & _
                            "VALUES('" & ReplaceQuotes(Code) & "', '" & ReplaceQuotes(Name) & "', '" & ReplaceQuotes(Company) & "', '" & ReplaceQuotes(Category) & "', '" & ReplaceQuotes(PackQuantity) & "', " & CurrentStockLoose & "," & CurrentValue & "," & LastPurchasePriceLoose & "," & LastPurchasePricePack & "," & LastSalePriceLoose & "," & LastSalePricePack & ", '" & ReplaceQuotes(Description) & "', '" & ReplaceQuotes(Specification) & "', " & IsActive & ", " & IIf(LastModifiedDate = Nothing, "Null", "'" & CStandardDateTime(LastModifiedDate) & "'") & "," & MinimumStockLevelPack & "," & Expires & ",0.00," & discountRs & ")"
        '***
        GetCommand_ProductsManager_Insert = cmdTmp
    End Function

    ''' <summary>
    ''' Shorter update overload with 11 arguments. It matches on the product's current Name and can
    ''' rename the product in the same statement: Condition_Name 'Widget A' with Name 'Widget B'
    ''' changes that row's name. Nothing else narrows the match, so every row with the old name is
    ''' updated.
    ''' </summary>
    Public Shared Function GetCommand_ProductsManager_Update(ByVal Condition_Name As String, ByVal Name As String, ByVal Company As String, ByVal Category As String, ByVal PackQuantity As String, ByVal LastSalePriceLoose As Double, ByVal LastSalePricePack As Double, ByVal Description As String, ByVal Specification As String, ByVal LastModifiedDate As DateTime, ByVal MinimumStockLevelPack As Integer) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        cmdTmp.CommandText = "UPDATE [ProductsManager] SET " & _
                             "[Company] = '" & ReplaceQuotes(Company) & "', " & _
                             "[Name] = '" & ReplaceQuotes(Name) & "', " & _
                             "[Category] = '" & ReplaceQuotes(Category) & "', " & _
                             "[PackQuantity] = '" & ReplaceQuotes(PackQuantity) & "', " & _
                             "[MinimumStockLevelPack] = " & MinimumStockLevelPack & ", " & _
                             "[LastSalePriceLoose] = " & LastSalePriceLoose & ", " & _
                             "[LastSalePricePack] = " & LastSalePricePack & ", " & _
                             "[Description] = '" & ReplaceQuotes(Description) & "', " & _
                             "[Specification] = '" & ReplaceQuotes(Specification) & "', " & _
                             "[LastModifiedDate] = " & IIf(LastModifiedDate = Nothing, "Null", "'" & CStandardDateTime(LastModifiedDate) & "'") & " " & _
                             "WHERE [Name] = '" & ReplaceQuotes(Condition_Name) & "'"
        '***
        GetCommand_ProductsManager_Update = cmdTmp
    End Function

    ''' <summary>
    ''' Longer insert overload with 27 arguments. Here Code is a Long written unquoted, unlike the
    ''' String code of the 18-argument version. It also fills barcode, unit, company, the three
    ''' account codes, bonus, discount and the service flag.
    ''' </summary>
    Public Shared Function GetCommand_ProductsManager_Insert(ByVal Code As Long, _
                                                ByVal Name As String, ByVal Company As String, ByVal Category As String, _
                                                ByVal PackQuantity As String, ByVal CurrentStockLoose As Long, ByVal CurrentValue As Decimal, _
                                                ByVal LastPurchasePriceLoose As Decimal, ByVal LastPurchasePricePack As Decimal, _
                                                ByVal LastSalePriceLoose As Decimal, ByVal LastSalePricePack As Decimal, ByVal _
                                                Description As String, ByVal Specification As String, ByVal IsActive As Int16, _
                                                ByVal LastModifiedDate As DateTime, ByVal MinimumStockLevelPack As Integer, _
                                                    ByVal Expires As Int16, ByVal Barcode As String, ByVal Unit As String, _
                                                    ByVal CompanyCode As Long, ByVal InventoryAccountCode As String, _
                                                    ByVal COGSAccountCode As String, ByVal IncomeAccountCode As String, _
                                                    ByVal Bonus As Integer, ByVal Discount As Double, ByVal IsService As Int16, ByVal DiscountRs As Double) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' IsActive, Expires and IsService are Int16 values written as plain numbers, not through
        ' Bool2Bit, so the caller supplies 0 or 1 directly. The Discount column takes the passed
        ' value here instead of a fixed 0.00.
        cmdTmp.CommandText = "INSERT INTO [ProductsManager]([Code], [Name], [Company], [Category], [PackQuantity], [CurrentStockLoose], [CurrentValue], [LastPurchasePriceLoose], [LastPurchasePricePack], [LastSalePriceLoose], [LastSalePricePack], [Description], [Specification], [IsActive], [LastModifiedDate], [MinimumStockLevelPack], [Expires], [Barcode], [Unit], [CompanyCode], [InventoryAccountCode], [COGSAccountCode], [IncomeAccountCode], [Bonus], [Discount], [IsService], [DiscountRs])" & _
                            "VALUES(" & Code & ", '" & ReplaceQuotes(Name) & "', '" & ReplaceQuotes(Company) & "', '" & ReplaceQuotes(Category) & "', '" & ReplaceQuotes(PackQuantity) & "', " & CurrentStockLoose & ", " & CurrentValue & ", " & LastPurchasePriceLoose & ", " & LastPurchasePricePack & ", " & LastSalePriceLoose & ", " & LastSalePricePack & ", '" & ReplaceQuotes(Description) & "', '" & ReplaceQuotes(Specification) & "', " & IsActive & ", " & IIf(LastModifiedDate = Nothing, "Null", "'" & CStandardDateTime(LastModifiedDate) & "'") & ", " & MinimumStockLevelPack & ", " & Expires & ", '" & ReplaceQuotes(Barcode) & "', '" & ReplaceQuotes(Unit) & "', " & CompanyCode & ", '" & ReplaceQuotes(InventoryAccountCode) & "', '" & ReplaceQuotes(COGSAccountCode) & "', '" & ReplaceQuotes(IncomeAccountCode) & "', " & Bonus & ", " & Discount & ", " & IsService & "," & DiscountRs & ")"
        '***
        GetCommand_ProductsManager_Insert = cmdTmp
    End Function

    Public Shared Function GetCommand_ProductsManager_Update(ByVal Condition_Name As String, _
                                                ByVal Name As String, ByVal Company As String, ByVal Category As String, _
                                                ByVal PackQuantity As String, ByVal LastSalePriceLoose As Double, _
                                                ByVal LastSalePricePack As Double, ByVal Description As String, _
                                                ByVal Specification As String, ByVal LastModifiedDate As DateTime, _
                                                ByVal MinimumStockLevelPack As Integer, ByVal Barcode As String, _
                                                ByVal Unit As String, ByVal CompanyCode As String, ByVal InventoryAccountCode As String, _
                                                    ByVal COGSAccountCode As String, ByVal IncomeAccountCode As String, ByVal discount As Double, ByVal discountRs As Double) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' discount and discountRs are Doubles that are turned into text for ReplaceQuotes and then
        ' quoted. SQL Server therefore receives quoted strings for those two columns and converts
        ' them to the column type itself.
        cmdTmp.CommandText = "UPDATE [ProductsManager] SET " & _
                             "[Company] = '" & ReplaceQuotes(Company) & "', " & _
                             "[Name] = '" & ReplaceQuotes(Name) & "', " & _
                             "[Category] = '" & ReplaceQuotes(Category) & "', " & _
                             "[PackQuantity] = '" & ReplaceQuotes(PackQuantity) & "', " & _
                             "[MinimumStockLevelPack] = " & MinimumStockLevelPack & ", " & _
                             "[LastSalePriceLoose] = " & LastSalePriceLoose & ", " & _
                             "[LastSalePricePack] = " & LastSalePricePack & ", " & _
                             "[Description] = '" & ReplaceQuotes(Description) & "', " & _
                             "[Specification] = '" & ReplaceQuotes(Specification) & "', " & _
                             "[Barcode] = '" & ReplaceQuotes(Barcode) & "', " & _
                             "[Unit] = '" & ReplaceQuotes(Unit) & "', " & _
                             "[InventoryAccountCode] = '" & ReplaceQuotes(InventoryAccountCode) & "', " & _
                             "[COGSAccountCode] = '" & ReplaceQuotes(COGSAccountCode) & "', " & _
                             "[Discount] = '" & ReplaceQuotes(discount) & "', " & _
                             "[DiscountRs] = '" & ReplaceQuotes(discountRs) & "', " & _
                             "[IncomeAccountCode] = '" & ReplaceQuotes(IncomeAccountCode) & "', " & _
                             "[LastModifiedDate] = " & IIf(LastModifiedDate = Nothing, "Null", "'" & CStandardDateTime(LastModifiedDate) & "'") & " " & _
                             "WHERE [Name] = '" & ReplaceQuotes(Condition_Name) & "' And CompanyCode=@CompanyCode"
        ' CompanyCode arrives as a String, so AddWithValue binds it as NVarChar. It is the only
        ' value in the statement sent as a parameter, and its name must match @CompanyCode in the
        ' text.
        cmdTmp.Parameters.AddWithValue("@CompanyCode", CompanyCode)
        '***
        GetCommand_ProductsManager_Update = cmdTmp
    End Function
    '**
    Public Shared Function GetCommand_ProductsManager_Delete(ByVal Condition_Name As String, ByVal CompanyCode As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Removes every ProductsManager row with that name within the company bound through
        ' @CompanyCode. Rows in other tables that reference the product are not touched by this
        ' command.
        cmdTmp.CommandText = "Delete From [ProductsManager] " & _
                             "WHERE [Name] = '" & ReplaceQuotes(Condition_Name) & "' And CompanyCode=@CompanyCode"
        cmdTmp.Parameters.AddWithValue("@CompanyCode", CompanyCode)
        '***
        GetCommand_ProductsManager_Delete = cmdTmp
    End Function

    '********************************************** Recovery
    Public Shared Function GetCommand_Recovery_Insert(ByVal CustomerCode As Long, ByVal RVID As Long, ByVal RecoveryDate As DateTime, ByVal RecoveryAmount As Decimal, ByVal CustomerBalance As Decimal, ByVal Remarks As String, ByVal PaymentMethodDetailID As Long, ByVal DebitedAccountCode As String, ByVal CreditedAccountCode As String, ByVal AmountInWords As String, ByVal CompanyCode As Long, ByVal Source As String, ByVal UserName As String, ByVal ContactType As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Writes one recovery row with fourteen values, including AmountInWords as text supplied
        ' by the caller. The debited and credited account codes are only stored here; this command
        ' adds nothing to Transactions.
        cmdTmp.CommandText = "INSERT INTO [Recovery]([CustomerCode], [RVID], [RecoveryDate], [RecoveryAmount], [CustomerBalance], [Remarks], [PaymentMethodDetailID], [DebitedAccountCode], [CreditedAccountCode], [AmountInWords], [CompanyCode], [Source], [UserName], [ContactType])" & _
                            "VALUES(" & CustomerCode & ", " & RVID & ", " & IIf(RecoveryDate = Nothing, "Null", "'" & CStandardDateTime(RecoveryDate) & "'") & ", " & RecoveryAmount & ", " & CustomerBalance & ", '" & ReplaceQuotes(Remarks) & "', " & PaymentMethodDetailID & ", '" & ReplaceQuotes(DebitedAccountCode) & "', '" & ReplaceQuotes(CreditedAccountCode) & "', '" & ReplaceQuotes(AmountInWords) & "', " & CompanyCode & ", '" & ReplaceQuotes(Source) & "', '" & ReplaceQuotes(UserName) & "', '" & ReplaceQuotes(ContactType) & "')"
        '***
        GetCommand_Recovery_Insert = cmdTmp
    End Function
    '********************************************** RecoveryDetail
    Public Shared Function GetCommand_RecoveryDetail_Insert(ByVal RVID As Long, ByVal SaleID As Integer, ByVal AppliedAmount As Double) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Applies part of the recovery identified by RVID to one sale. An amount of 1000 spread
        ' over two sales is two calls, with AppliedAmount 600 and 400.
        cmdTmp.CommandText = "INSERT INTO [RecoveryDetail]([RVID], [SaleID], [AppliedAmount])" & _
                             "VALUES(" & RVID & ", " & SaleID & ", " & AppliedAmount & ")"
        '***
        GetCommand_RecoveryDetail_Insert = cmdTmp
    End Function

    '********************************************** Payments
    Public Shared Function GetCommand_Payments_Insert(ByVal SupplierCode As Long, ByVal PVID As Long, ByVal PaymentDate As DateTime, ByVal PaymentAmount As Decimal, ByVal SupplierBalance As Decimal, ByVal Remarks As String, ByVal PaymentMethodDetailID As Long, ByVal DebitedAccountCode As String, ByVal CreditedAccountCode As String, ByVal AmountInWords As String, ByVal CompanyCode As Long, ByVal Source As String, ByVal UserName As String, ByVal ContactType As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Supplier-side counterpart of the Recovery insert, with the same column shape built on
        ' SupplierCode, PVID and SupplierBalance. SupplierBalance is stored as passed and is not
        ' computed here.
        cmdTmp.CommandText = "INSERT INTO [Payments]([SupplierCode], [PVID], [PaymentDate], [PaymentAmount], [SupplierBalance], [Remarks], [PaymentMethodDetailID], [DebitedAccountCode], [CreditedAccountCode], [AmountInWords], [CompanyCode], [Source], [UserName], [ContactType])" & _
                            "VALUES(" & SupplierCode & ", " & PVID & ", " & IIf(PaymentDate = Nothing, "Null", "'" & CStandardDateTime(PaymentDate) & "'") & ", " & PaymentAmount & ", " & SupplierBalance & ", '" & ReplaceQuotes(Remarks) & "', " & PaymentMethodDetailID & ", '" & ReplaceQuotes(DebitedAccountCode) & "', '" & ReplaceQuotes(CreditedAccountCode) & "', '" & ReplaceQuotes(AmountInWords) & "', " & CompanyCode & ", '" & ReplaceQuotes(Source) & "', '" & ReplaceQuotes(UserName) & "', '" & ReplaceQuotes(ContactType) & "')"
        '***
        GetCommand_Payments_Insert = cmdTmp
    End Function

    '********************************************** PurchaseQuotation
    Public Shared Function GetCommand_PurchaseQuotation_Insert(ByVal PQID As Long, ByVal QuoteDate As DateTime, ByVal SupplierCode As String, ByVal SubTotal As Double, ByVal Discount As Double, ByVal Freight As Double, ByVal TotalAmount As Double) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' SupplierCode is a String and is quoted here, while the purchase bill insert takes a Long
        ' that it writes unquoted. TotalAmount is not derived. SubTotal 1000, Discount 50 and
        ' Freight 30 need 980 passed in if the total is meant to equal SubTotal minus Discount
        ' plus Freight.
        cmdTmp.CommandText = "INSERT INTO [PurchaseQuotation]([PQID], [QuoteDate], [SupplierCode], [SubTotal], [Discount], [Freight], [TotalAmount])" & _
                            "VALUES(" & PQID & ", " & IIf(QuoteDate = Nothing, "Null", "'" & CStandardDateTime(QuoteDate) & "'") & ", '" & ReplaceQuotes(SupplierCode) & "', " & SubTotal & ", " & Discount & ", " & Freight & ", " & TotalAmount & ")"
        '***
        GetCommand_PurchaseQuotation_Insert = cmdTmp
    End Function
    '********************************************** PurchaseQuotationDetail
    Public Shared Function GetCommand_PurchaseQuotationDetail_Insert(ByVal PQID As Long, ByVal RowID As Integer, ByVal ProductCode As String, ByVal Quantity As Double, ByVal QuantityType As String, ByVal PurchasePrice As Double, ByVal Discount As Double, ByVal Amount As Double) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' ProductCode is quoted text. Quantity, PurchasePrice, Discount and Amount are Doubles
        ' written unquoted, and Amount is not computed from the others.
        cmdTmp.CommandText = "INSERT INTO [PurchaseQuotationDetail]([PQID], [RowID], [ProductCode], [Quantity], [QuantityType], [PurchasePrice], [Discount], [Amount])" & _
                             "VALUES(" & PQID & ", " & RowID & ", '" & ReplaceQuotes(ProductCode) & "', " & Quantity & ", '" & ReplaceQuotes(QuantityType) & "', " & PurchasePrice & ", " & Discount & ", " & Amount & ")"
        '***
        GetCommand_PurchaseQuotationDetail_Insert = cmdTmp
    End Function
    '********************************************** PurchaseBill
    Public Shared Function GetCommand_PurchaseBill_Insert(ByVal POID As Long, ByVal PurchaseDate As DateTime, ByVal SupplierCode As Long, ByVal SupplierInvoiceNo As String, ByVal SubTotal As Decimal, ByVal Freight As Decimal, ByVal Discount As Decimal, ByVal TotalAmount As Decimal, ByVal AppliedAmount As Decimal, ByVal CompanyCode As Long, ByVal UserName As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Writes a purchase header. SubTotal, Freight, Discount, TotalAmount and AppliedAmount are
        ' Decimals stored exactly as given, and no total is calculated here.
        cmdTmp.CommandText = "INSERT INTO [PurchaseBill]([POID], [PurchaseDate], [SupplierCode], [SupplierInvoiceNo], [SubTotal], [Freight], [Discount], [TotalAmount], [AppliedAmount], [CompanyCode], [UserName])" & _
                             "VALUES(" & POID & ", " & IIf(PurchaseDate = Nothing, "Null", "'" & CStandardDateTime(PurchaseDate) & "'") & ", " & SupplierCode & ", '" & ReplaceQuotes(SupplierInvoiceNo) & "', " & SubTotal & ", " & Freight & ", " & Discount & ", " & TotalAmount & ", " & AppliedAmount & ", " & CompanyCode & ", '" & ReplaceQuotes(UserName) & "')"
        '***
        GetCommand_PurchaseBill_Insert = cmdTmp
    End Function

    Public Shared Function GetCommand_PurchasesOrder_Insert(ByVal POID As Long, ByVal PurchaseDate As DateTime, ByVal SupplierCode As Long, ByVal SupplierInvoiceNo As String, ByVal SubTotal As Decimal, ByVal Freight As Decimal, ByVal Discount As Decimal, ByVal TotalAmount As Decimal, ByVal AppliedAmount As Decimal, ByVal CompanyCode As Long, ByVal UserName As String, ByVal Converted As Integer) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Same columns as the purchase bill header plus Converted, an Integer written unquoted
        ' after UserName.
        cmdTmp.CommandText = "INSERT INTO [PurchasesOrder]([POID], [PurchaseDate], [SupplierCode], [SupplierInvoiceNo], [SubTotal], [Freight], [Discount], [TotalAmount], [AppliedAmount], [CompanyCode], [UserName], [Converted])" & _
                             "VALUES(" & POID & ", " & IIf(PurchaseDate = Nothing, "Null", "'" & CStandardDateTime(PurchaseDate) & "'") & ", " & SupplierCode & ", '" & ReplaceQuotes(SupplierInvoiceNo) & "', " & SubTotal & ", " & Freight & ", " & Discount & ", " & TotalAmount & ", " & AppliedAmount & ", " & CompanyCode & ", '" & ReplaceQuotes(UserName) & "'," & Converted & ")"
        '***
        GetCommand_PurchasesOrder_Insert = cmdTmp
    End Function

    '********************************************** PurchaseBillDetail
    Public Shared Function GetCommand_PurchaseBillDetail_Insert(ByVal POID As Long, ByVal RowID As Integer, ByVal ProductCode As String, ByVal Quantity As Double, ByVal RetailPrice As Double, ByVal TradePrice As Double, ByVal FixedDiscount As Double, ByVal ExtraDiscount As Double, ByVal Amount As Double, ByVal Type As String, ByVal BatchNo As String, ByVal ExpiryDate As DateTime, ByVal CompanyCode As Integer, ByVal Bonus As Double) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Writes one purchase line. ExpiryDate becomes Null when left at the default DateTime.
        ' BatchNo is quoted text and can be used to match the ProductCode and BatchNo key of
        ' ExpiryManager.
        cmdTmp.CommandText = "INSERT INTO [PurchaseBillDetail]([POID], [RowID], [ProductCode], [Quantity], [RetailPrice], [TradePrice], [FixedDiscount], [ExtraDiscount], [Amount], [Type], [BatchNo], [ExpiryDate], CompanyCode, Bonus)" & _
                             "VALUES(" & POID & ", " & RowID & ", '" & ReplaceQuotes(ProductCode) & "', " & Quantity & ", " & RetailPrice & ", " & TradePrice & ", " & FixedDiscount & ", " & ExtraDiscount & ", " & Amount & ", '" & ReplaceQuotes(Type) & "','" & ReplaceQuotes(BatchNo) & "'," & IIf(ExpiryDate = Nothing, "Null", "'" & CStandardDateTime(ExpiryDate) & "'") & ", " & CompanyCode & ", " & Bonus & ")"
        '***
        GetCommand_PurchaseBillDetail_Insert = cmdTmp
    End Function
    '********************************************** PurchasesOrderDetail
    Public Shared Function GetCommand_PurchasesOrderDetail_Insert(ByVal POID As Long, ByVal RowID As Integer, ByVal ProductCode As String, ByVal Quantity As Double, ByVal RetailPrice As Double, ByVal TradePrice As Double, ByVal FixedDiscount As Double, ByVal ExtraDiscount As Double, ByVal Amount As Double, ByVal Type As String, ByVal BatchNo As String, ByVal ExpiryDate As DateTime, ByVal CompanyCode As Integer, ByVal Bonus As Double) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Order-line counterpart of the bill detail insert: the same fourteen columns, written to
        ' PurchasesOrderDetail instead.
        cmdTmp.CommandText = "INSERT INTO [PurchasesOrderDetail]([POID], [RowID], [ProductCode], [Quantity], [RetailPrice], [TradePrice], [FixedDiscount], [ExtraDiscount], [Amount], [Type], [BatchNo], [ExpiryDate], CompanyCode, Bonus)" & _
                             "VALUES(" & POID & ", " & RowID & ", '" & ReplaceQuotes(ProductCode) & "', " & Quantity & ", " & RetailPrice & ", " & TradePrice & ", " & FixedDiscount & ", " & ExtraDiscount & ", " & Amount & ", '" & ReplaceQuotes(Type) & "','" & ReplaceQuotes(BatchNo) & "'," & IIf(ExpiryDate = Nothing, "Null", "'" & CStandardDateTime(ExpiryDate) & "'") & ", " & CompanyCode & ", " & Bonus & ")"
        '***
        GetCommand_PurchasesOrderDetail_Insert = cmdTmp
    End Function

    '********************************************** ExpiryManager
    Public Shared Function GetCommand_ExpiryManager_Insert(ByVal ProductCode As String, ByVal BatchNo As String, ByVal Stock As Long, ByVal ExpiryDate As DateTime, ByVal Bonus As Long, ByVal CompanyCode As Long) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Creates the batch row that the increment and decrement commands below find by
        ' ProductCode and BatchNo together. Both of those values are text and are quoted.
        cmdTmp.CommandText = "INSERT INTO [ExpiryManager]([ProductCode], [BatchNo], [Stock], [ExpiryDate], [Bonus], [CompanyCode])" & _
                             "VALUES('" & ReplaceQuotes(ProductCode) & "', '" & ReplaceQuotes(BatchNo) & "', " & Stock & ", " & IIf(ExpiryDate = Nothing, "Null", "'" & CStandardDateTime(ExpiryDate) & "'") & ", " & Bonus & ", " & CompanyCode & ")"
        '***
        GetCommand_ExpiryManager_Insert = cmdTmp
    End Function
    '**
    Public Shared Function GetCommand_ExpiryManager_Update_IncrementStock(ByVal Condition_ProductCode As String, ByVal Condition_BatchNo As String, ByVal Stock As Long, ByVal Bonus As Long) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Adds to Stock and Bonus in one statement. Stock 10 and Bonus 2 give [Stock] = [Stock] +
        ' 10, [Bonus] = [Bonus] + 2. Passing 0 for either one leaves that column's value
        ' unchanged.
        cmdTmp.CommandText = "UPDATE [ExpiryManager] SET [Stock] = [Stock] + " & Stock & ", [Bonus] = [Bonus] + " & Bonus & " WHERE [ProductCode] = '" & ReplaceQuotes(Condition_ProductCode) & "' AND [BatchNo] = '" & ReplaceQuotes(Condition_BatchNo) & "'"
        '***
        GetCommand_ExpiryManager_Update_IncrementStock = cmdTmp
    End Function
    '**
    Public Shared Function GetCommand_ExpiryManager_Update_DecrementStock(ByVal Condition_ProductCode As String, ByVal Condition_BatchNo As String, ByVal Stock As Long, ByVal Bonus As Long) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Subtracts from both columns of the matching batch. Stock 3 with Bonus 0 takes 3 from
        ' Stock and leaves Bonus as it was. No lower bound is applied to either column.
        cmdTmp.CommandText = "UPDATE [ExpiryManager] SET [Stock] = [Stock] - " & Stock & ", [Bonus] = [Bonus] - " & Bonus & " WHERE [ProductCode] = '" & ReplaceQuotes(Condition_ProductCode) & "' AND [BatchNo] = '" & ReplaceQuotes(Condition_BatchNo) & "'"
        '***
        GetCommand_ExpiryManager_Update_DecrementStock = cmdTmp
    End Function

    '********************************************** Customers
    Public Shared Function GetCommand_Customers_Insert(ByVal Code As String, ByVal Name As String, ByVal VehicleNo As String, ByVal ContactPerson As String, ByVal Telephone As String, ByVal Fax As String, ByVal Mobile As String, ByVal Address As String, ByVal City As String, ByVal Country As String, ByVal Website As String, ByVal Email As String, ByVal Remarks As String, ByVal Balance As Double, ByVal IsActive As Int16, ByVal LastModifiedDate As DateTime, ByVal CompanyCode As Integer, ByVal ReceivablesAccountCode As String, ByVal TermsCode As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' ReceivablesAccountCode is written into the column named ReceivableAccountCode. TermsCode
        ' goes through ConvertToNULLIfNothing and is placed without surrounding quotes, so that
        ' helper's result becomes part of the SQL exactly as returned. Balance is set only here;
        ' the update below never writes it.
        cmdTmp.CommandText = "INSERT INTO [Customers]([Code], [Name], [VehicleNo], [ContactPerson], [Telephone], [Fax], [Mobile], [Address], [City], [Country], [Website], [Email], [Remarks], [Balance], [IsActive], [LastModifiedDate], CompanyCode, ReceivableAccountCode, TermsCode)" & _
                            "VALUES('" & ReplaceQuotes(Code) & "', '" & ReplaceQuotes(Name) & "', '" & ReplaceQuotes(VehicleNo) & "', '" & ReplaceQuotes(ContactPerson) & "', '" & ReplaceQuotes(Telephone) & "', '" & ReplaceQuotes(Fax) & "', '" & ReplaceQuotes(Mobile) & "', '" & ReplaceQuotes(Address) & "', '" & ReplaceQuotes(City) & "', '" & ReplaceQuotes(Country) & "', '" & ReplaceQuotes(Website) & "', '" & ReplaceQuotes(Email) & "', '" & ReplaceQuotes(Remarks) & "', " & Balance & ", " & IsActive & ", " & IIf(LastModifiedDate = Nothing, "Null", "'" & CStandardDateTime(LastModifiedDate) & "'") & ", " & CompanyCode & ", '" & ReplaceQuotes(ReceivablesAccountCode) & "', " & ConvertToNULLIfNothing(TermsCode) & ")"
        '***
        GetCommand_Customers_Insert = cmdTmp
    End Function
    '**
    Public Shared Function GetCommand_Customers_Update(ByVal Condition_Name As String, ByVal Code As String, ByVal Name As String, ByVal VehicleNo As String, ByVal ContactPerson As String, ByVal Telephone As String, ByVal Fax As String, ByVal Mobile As String, ByVal Address As String, ByVal City As String, ByVal Country As String, ByVal Website As String, ByVal Email As String, ByVal Remarks As String, ByVal LastModifiedDate As DateTime, ByVal CompanyCode As Integer, ByVal ReceivablesAccountCode As String, ByVal TermsCode As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Matches on the current Name together with CompanyCode, which is concatenated unquoted in
        ' this method. Balance and IsActive are absent from the SET list, so they keep their
        ' stored values.
        cmdTmp.CommandText = "UPDATE [Customers] SET [Name] = '" & ReplaceQuotes(Name) & "', " & _
                                                     "[ContactPerson] = '" & ReplaceQuotes(ContactPerson) & "', " & _
                                                     "[Telephone] = '" & ReplaceQuotes(Telephone) & "', " & _
                                                     "[Fax] = '" & ReplaceQuotes(Fax) & "', " & _
                                                     "[Mobile] = '" & ReplaceQuotes(Mobile) & "', " & _
                                                     "[Address] = '" & ReplaceQuotes(Address) & "', " & _
                                                     "[City] = '" & ReplaceQuotes(City) & "', " & _
                                                     "[Country] = '" & ReplaceQuotes(Country) & "', " & _
                                                     "[Website] = '" & ReplaceQuotes(Website) & "', " & _
                                                     "[Email] = '" & ReplaceQuotes(Email) & "', " & _
                                                     "[VehicleNo] = '" & ReplaceQuotes(VehicleNo) & "', " & _
                                                     "[TermsCode] = " & ConvertToNULLIfNothing(TermsCode) & ", " & _
                                                     "[ReceivableAccountCode] = '" & ReplaceQuotes(ReceivablesAccountCode) & "', " & _
                                                     "[Remarks] = '" & ReplaceQuotes(Remarks) & "', " & _
                                                     "[LastModifiedDate] = " & IIf(LastModifiedDate = Nothing, "Null", "'" & CStandardDateTime(LastModifiedDate) & "'") & " " & _
                                                     "WHERE [Name] = '" & ReplaceQuotes(Condition_Name) & "' And CompanyCode=" & CompanyCode
        '***
        GetCommand_Customers_Update = cmdTmp
    End Function
    '**
    Public Shared Function GetCommand_Customers_SetActivation(ByVal Condition_Code As String, ByVal IsActive As Int16, ByVal CompanyCode As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Condition_Code is compared with the Name column, so the caller must pass the customer's
        ' name. CompanyCode is the only value bound as a parameter; IsActive is an Int16 written
        ' unquoted.
        cmdTmp.CommandText = "UPDATE [Customers] SET [IsActive] = " & IsActive & " WHERE [Name] = '" & ReplaceQuotes(Condition_Code) & "' And CompanyCode=@CompanyCode"
        cmdTmp.Parameters.AddWithValue("@CompanyCode", CompanyCode)
        '***
        GetCommand_Customers_SetActivation = cmdTmp
    End Function

    '********************************************** Suppliers
    Public Shared Function GetCommand_Suppliers_Insert(ByVal Code As String, ByVal Name As String, ByVal ContactPerson As String, ByVal Telephone As String, ByVal Fax As String, ByVal Mobile As String, ByVal Address As String, ByVal City As String, ByVal Country As String, ByVal Website As String, ByVal Email As String, ByVal PaymentTerms As String, ByVal DeliveryTerms As String, ByVal Remarks As String, ByVal Balance As Double, ByVal IsActive As Int16, ByVal LastModifiedDate As DateTime, ByVal CompanyCode As Integer, ByVal PayablesAccountCode As String, ByVal TermsCode As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Same pattern as the customer insert. PayablesAccountCode goes into the
        ' PayableAccountCode column, and TermsCode is placed unquoted from ConvertToNULLIfNothing.
        cmdTmp.CommandText = "INSERT INTO [Suppliers]([Code], [Name], [ContactPerson], [Telephone], [Fax], [Mobile], [Address], [City], [Country], [Website], [Email], [PaymentTerms], [DeliveryTerms], [Remarks], [Balance], [IsActive], [LastModifiedDate], CompanyCode, PayableAccountCode, TermsCode)" & _
                            "VALUES('" & ReplaceQuotes(Code) & "', '" & ReplaceQuotes(Name) & "', '" & ReplaceQuotes(ContactPerson) & "', '" & ReplaceQuotes(Telephone) & "', '" & ReplaceQuotes(Fax) & "', '" & ReplaceQuotes(Mobile) & "', '" & ReplaceQuotes(Address) & "', '" & ReplaceQuotes(City) & "', '" & ReplaceQuotes(Country) & "', '" & ReplaceQuotes(Website) & "', '" & ReplaceQuotes(Email) & "', '" & ReplaceQuotes(PaymentTerms) & "', '" & ReplaceQuotes(DeliveryTerms) & "', '" & ReplaceQuotes(Remarks) & "', " & Balance & ", " & IsActive & ", " & IIf(LastModifiedDate = Nothing, "Null", "'" & CStandardDateTime(LastModifiedDate) & "'") & ", " & CompanyCode & ", '" & ReplaceQuotes(PayablesAccountCode) & "', " & ConvertToNULLIfNothing(TermsCode) & ")"
        '***
        GetCommand_Suppliers_Insert = cmdTmp
    End Function
    '**
    Public Shared Function GetCommand_Suppliers_Update(ByVal Condition_Name As String, ByVal Code As String, ByVal Name As String, ByVal ContactPerson As String, ByVal Telephone As String, ByVal Fax As String, ByVal Mobile As String, ByVal Address As String, ByVal City As String, ByVal Country As String, ByVal Website As String, ByVal Email As String, ByVal PaymentTerms As String, ByVal DeliveryTerms As String, ByVal Remarks As String, ByVal LastModifiedDate As DateTime, ByVal CompanyCode As Integer, ByVal PayablesAccountCode As String, ByVal TermsCode As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Matches on Name and an unquoted CompanyCode. Balance and IsActive are not in the SET
        ' list and keep their stored values.
        cmdTmp.CommandText = "UPDATE [Suppliers] SET [Name] = '" & ReplaceQuotes(Name) & "', " & _
                                           "[ContactPerson] = '" & ReplaceQuotes(ContactPerson) & "', " & _
                                           "[Telephone] = '" & ReplaceQuotes(Telephone) & "', " & _
                                           "[Fax] = '" & ReplaceQuotes(Fax) & "', " & _
                                           "[Mobile] = '" & ReplaceQuotes(Mobile) & "', " & _
                                           "[Address] = '" & ReplaceQuotes(Address) & "', " & _
                                           "[City] = '" & ReplaceQuotes(City) & "', " & _
                                           "[Country] = '" & ReplaceQuotes(Country) & "', " & _
                                           "[Website] = '" & ReplaceQuotes(Website) & "', " & _
                                           "[Email] = '" & ReplaceQuotes(Email) & "', " & _
                                           "[PaymentTerms] = '" & ReplaceQuotes(PaymentTerms) & "', " & _
                                           "[TermsCode] = " & ConvertToNULLIfNothing(TermsCode) & ", " & _
                                           "[PayableAccountCode] = '" & ReplaceQuotes(PayablesAccountCode) & "', " & _
                                           "[DeliveryTerms] = '" & ReplaceQuotes(DeliveryTerms) & "', " & _
                                           "[Remarks] = '" & ReplaceQuotes(Remarks) & "', " & _
                                           "[LastModifiedDate] = " & IIf(LastModifiedDate = Nothing, "Null", "'" & CStandardDateTime(LastModifiedDate) & "'") & " " & _
                                           "WHERE [Name] = '" & ReplaceQuotes(Condition_Name) & "' And CompanyCode=" & CompanyCode
        '***
        GetCommand_Suppliers_Update = cmdTmp
    End Function
    '**
    Public Shared Function GetCommand_Suppliers_SetActivation(ByVal Condition_Code As String, ByVal IsActive As Int16, ByVal CompanyCode As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' As with customers, Condition_Code is compared with the Name column. CompanyCode is bound
        ' as @CompanyCode, so its name must match the placeholder.
        cmdTmp.CommandText = "UPDATE [Suppliers] SET [IsActive] = " & IsActive & " WHERE [Name] = '" & ReplaceQuotes(Condition_Code) & "' And CompanyCode=@CompanyCode"
        cmdTmp.Parameters.AddWithValue("@CompanyCode", CompanyCode)
        '***
        GetCommand_Suppliers_SetActivation = cmdTmp
    End Function

    Public Shared Function GetCommand_ProductsManager_SetActivation(ByVal Condition_Name As String, ByVal IsActive As Int16, ByVal CompanyCode As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        cmdTmp.CommandText = "UPDATE [ProductsManager] SET [IsActive] = " & IsActive & " WHERE [Name] = '" & ReplaceQuotes(Condition_Name) & "' And CompanyCode=@CompanyCode"
        cmdTmp.Parameters.AddWithValue("@CompanyCode", CompanyCode)
        '***
        GetCommand_ProductsManager_SetActivation = cmdTmp
    End Function
    '********************************************** Country
    Public Shared Function GetCommand_Country_Insert(ByVal Country As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Adds one country name to Countries as quoted text after ReplaceQuotes.
        cmdTmp.CommandText = "INSERT INTO [Countries]([Country])" & _
                            "VALUES('" & ReplaceQuotes(Country) & "')"
        '***
        GetCommand_Country_Insert = cmdTmp
    End Function
    ''' <summary>
    ''' Deletes every Countries row whose text equals the argument. If no row matches, zero rows are
    ''' affected and no error is raised.
    ''' </summary>
    Public Shared Function GetCommand_Country_Delete(ByVal Condition_Country As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        cmdTmp.CommandText = "DELETE FROM [Countries] " & _
                             " WHERE [Country] = '" & ReplaceQuotes(Condition_Country) & "'"
        '***
        GetCommand_Country_Delete = cmdTmp
    End Function
    '********************************************** Categories
    Public Shared Function GetCommand_Categories_Insert(ByVal Category As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Adds one category as quoted text. The Categories delete further down removes rows by the
        ' same text.
        cmdTmp.CommandText = "INSERT INTO [Categories]([Category])" & _
                            "VALUES('" & ReplaceQuotes(Category) & "')"
        '***
        GetCommand_Categories_Insert = cmdTmp
    End Function
    '********************************************** Units
    Public Shared Function GetCommand_Units_Insert(ByVal Unit As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Adds one unit to Units. ProductUnits is a separate table with its own insert and delete
        ' commands.
        cmdTmp.CommandText = "INSERT INTO [Units]([Unit])" & _
                            "VALUES('" & ReplaceQuotes(Unit) & "')"
        '***
        GetCommand_Units_Insert = cmdTmp
    End Function
    ''' <summary>
    ''' Deletes every Units row equal to the given text. Rows in ProductUnits are not affected.
    ''' </summary>
    Public Shared Function GetCommand_Units_Delete(ByVal Condition_Unit As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        cmdTmp.CommandText = "DELETE FROM [Units] " & _
                             " WHERE [Unit] = '" & ReplaceQuotes(Condition_Unit) & "'"
        '***
        GetCommand_Units_Delete = cmdTmp
    End Function
    '********************************************** Categories
    Public Shared Function GetCommand_Categories_Delete(ByVal Condition_Category As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Removes every Categories row equal to the given text. Products that still carry the
        ' category as text are not touched.
        cmdTmp.CommandText = "DELETE FROM [Categories] " & _
                             " WHERE [Category] = '" & ReplaceQuotes(Condition_Category) & "'"
        '***
        GetCommand_Categories_Delete = cmdTmp
    End Function

    '********************************************** DailyExpenseTypes
    Public Shared Function GetCommand_DailyExpenseTypes_Delete(ByVal Condition_Category As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Deletes daily expense categories by exact text, so the value must match what
        ' GetCommand_DailyExpenseTypes_Insert stored.
        cmdTmp.CommandText = "DELETE FROM [DailyExpenseTypes] " & _
                             " WHERE [Category] = '" & ReplaceQuotes(Condition_Category) & "'"
        '***
        GetCommand_DailyExpenseTypes_Delete = cmdTmp
    End Function

    '********************************************** MonthlyExpenseTypes
    Public Shared Function GetCommand_MonthlyExpenseTypes_Delete(ByVal Condition_Category As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Deletes monthly expense categories by exact text. It affects zero rows when nothing
        ' matches.
        cmdTmp.CommandText = "DELETE FROM [MonthlyExpenseTypes] " & _
                             " WHERE [Category] = '" & ReplaceQuotes(Condition_Category) & "'"
        '***
        GetCommand_MonthlyExpenseTypes_Delete = cmdTmp
    End Function

    '********************************************** EmployeeExpenseTypes
    Public Shared Function GetCommand_EmployeeExpenseTypes_Delete(ByVal Condition_Category As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Deletes employee expense categories whose text equals the argument.
        cmdTmp.CommandText = "DELETE FROM [EmployeeExpenseTypes] " & _
                             " WHERE [Category] = '" & ReplaceQuotes(Condition_Category) & "'"
        '***
        GetCommand_EmployeeExpenseTypes_Delete = cmdTmp
    End Function

    '********************************************** Companies
    Public Shared Function GetCommand_Companies_Insert(ByVal Company As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Adds one company name as quoted text after ReplaceQuotes.
        cmdTmp.CommandText = "INSERT INTO [Companies]([Company])" & _
                            "VALUES('" & ReplaceQuotes(Company) & "')"
        '***
        GetCommand_Companies_Insert = cmdTmp
    End Function
    '**
    Public Shared Function GetCommand_Companies_Delete(ByVal Condition_Company As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Deletes every Companies row with this name. Product rows that store the company as text
        ' keep their value.
        cmdTmp.CommandText = "DELETE FROM [Companies] " & _
                             " WHERE [Company] = '" & ReplaceQuotes(Condition_Company) & "'"
        '***
        GetCommand_Companies_Delete = cmdTmp
    End Function

    ''' <summary>
    ''' Adds a unit to ProductUnits, a table kept apart from Units.
    ''' </summary>
    Public Shared Function GetCommand_ProductUnits_Insert(ByVal Unit As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        cmdTmp.CommandText = "INSERT INTO [ProductUnits]([Unit])" & _
                            "VALUES('" & ReplaceQuotes(Unit) & "')"
        '***
        GetCommand_ProductUnits_Insert = cmdTmp
    End Function

    ''' <summary>
    ''' Deletes ProductUnits rows by exact text. The WHERE piece begins without a leading space,
    ''' which still parses because the previous piece ends in a space.
    ''' </summary>
    Public Shared Function GetCommand_ProductUnits_Delete(ByVal Condition_Unit As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        cmdTmp.CommandText = "DELETE FROM [ProductUnits] " & _
                              "WHERE [Unit] = '" & ReplaceQuotes(Condition_Unit) & "'"
        '***
        GetCommand_ProductUnits_Delete = cmdTmp
    End Function
    '********************************************** NewStock
    Public Shared Function GetCommand_NewStock_Insert(ByVal Code As String, ByVal PurchaseDate As DateTime, ByVal NewStock As Long, ByVal NewPurchasePrice As Double, ByVal NewSalePrice As Double) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Records one stock arrival. Code is quoted text, NewStock is a Long, and the two prices
        ' are Doubles. PurchaseDate becomes Null when it is left at the default DateTime.
        cmdTmp.CommandText = "INSERT INTO [NewStock]([Code], [PurchaseDate], [NewStock], [NewPurchasePrice], [NewSalePrice])" & _
                            "VALUES('" & ReplaceQuotes(Code) & "', " & IIf(PurchaseDate = Nothing, "Null", "'" & CStandardDateTime(PurchaseDate) & "'") & ", " & NewStock & ", " & NewPurchasePrice & ", " & NewSalePrice & ")"
        '***
        GetCommand_NewStock_Insert = cmdTmp
    End Function
    '********************************************** EmployeeManager
    Public Shared Function GetCommand_EmployeeManager_Insert(ByVal EmployeeCode As Long, ByVal Name As String, ByVal Login As String, ByVal Password As String, ByVal Role As String, ByVal Telephone As String, ByVal Mobile As String, ByVal Email As String, ByVal Address As String, ByVal City As String, ByVal Country As String, ByVal Salary As Decimal, ByVal Allowances As Decimal, ByVal Balance As Decimal, ByVal IsActive As Int16, ByVal LastModifiedDate As DateTime, ByVal PayableAccountCode As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Writes every employee field, including Balance and IsActive, which the update below does
        ' not change. Salary, Allowances and Balance are Decimals written unquoted, and Password
        ' is stored as the quoted ReplaceQuotes result.
        cmdTmp.CommandText = "INSERT INTO [EmployeeManager]([EmployeeCode], [Name], [Login], [Password], [Role], [Telephone], [Mobile], [Email], [Address], [City], [Country], [Salary], [Allowances], [Balance], [IsActive], [LastModifiedDate], [PayableAccountCode])" & _
                            "VALUES(" & EmployeeCode & ", '" & ReplaceQuotes(Name) & "', '" & ReplaceQuotes(Login) & "', '" & ReplaceQuotes(Password) & "', '" & ReplaceQuotes(Role) & "', '" & ReplaceQuotes(Telephone) & "', '" & ReplaceQuotes(Mobile) & "', '" & ReplaceQuotes(Email) & "', '" & ReplaceQuotes(Address) & "', '" & ReplaceQuotes(City) & "', '" & ReplaceQuotes(Country) & "', " & Salary & ", " & Allowances & ", " & Balance & ", " & IsActive & ", " & IIf(LastModifiedDate = Nothing, "Null", "'" & CStandardDateTime(LastModifiedDate) & "'") & ", '" & ReplaceQuotes(PayableAccountCode) & "')"
        '***
        GetCommand_EmployeeManager_Insert = cmdTmp
    End Function
    '**
    Public Shared Function GetCommand_EmployeeManager_Update(ByVal Condition_Name As String, ByVal Name As String, ByVal Login As String, ByVal Password As String, ByVal Role As String, ByVal Telephone As String, ByVal Mobile As String, ByVal Email As String, ByVal Address As String, ByVal City As String, ByVal Country As String, ByVal Salary As Double, ByVal Allowances As Double, ByVal LastModifiedDate As DateTime, ByVal CompanyCode As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Matches on the employee's current Name alone and can rename the employee in the same
        ' statement. Salary and Allowances are Doubles here, while the insert takes Decimals.
        ' Balance and IsActive keep their stored values.
        cmdTmp.CommandText = "UPDATE [EmployeeManager] SET " & _
                             "[Name] = '" & ReplaceQuotes(Name) & "', " & _
                             "[Login] = '" & ReplaceQuotes(Login) & "', " & _
                             "[Password] = '" & ReplaceQuotes(Password) & "', " & _
                             "[Role] = '" & ReplaceQuotes(Role) & "', " & _
                             "[Telephone] = '" & ReplaceQuotes(Telephone) & "', " & _
                             "[Mobile] = '" & ReplaceQuotes(Mobile) & "', " & _
                             "[Email] = '" & ReplaceQuotes(Email) & "', " & _
                             "[Address] = '" & ReplaceQuotes(Address) & "', " & _
                             "[City] = '" & ReplaceQuotes(City) & "', " & _
                             "[Country] = '" & ReplaceQuotes(Country) & "', " & _
                             "[Salary] = " & Salary & ", " & _
                             "[Allowances] = " & Allowances & ", " & _
                             "[LastModifiedDate] = " & IIf(LastModifiedDate = Nothing, "Null", "'" & CStandardDateTime(LastModifiedDate) & "'") & " " & _
                             "WHERE [Name] = '" & ReplaceQuotes(Condition_Name) & "'"
        '***
        GetCommand_EmployeeManager_Update = cmdTmp
    End Function
    '**
    Public Shared Function GetCommand_EmployeeManager_Delete(ByVal Condition_Name As String, ByVal CompanyCode As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Removes every EmployeeManager row with this name. No other condition narrows the match.
        cmdTmp.CommandText = "Delete From [EmployeeManager] " & _
                             "WHERE [Name] = '" & ReplaceQuotes(Condition_Name) & "'"
        '***
        GetCommand_EmployeeManager_Delete = cmdTmp
    End Function
    '**
    Public Shared Function GetCommand_EmployeeManager_SetActivation(ByVal Condition_Name As String, ByVal IsActive As Int16, ByVal CompanyCode As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Sets IsActive on every EmployeeManager row with this name. The Int16 value is written as
        ' a number.
        cmdTmp.CommandText = "UPDATE [EmployeeManager] SET [IsActive] = " & IsActive & " " & _
                             "WHERE [Name] = '" & ReplaceQuotes(Condition_Name) & "'"
        '***
        GetCommand_EmployeeManager_SetActivation = cmdTmp
    End Function

    '********************************************** Designations
    Public Shared Function GetCommand_Designations_Insert(ByVal Designation As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Adds one designation as quoted text after ReplaceQuotes.
        cmdTmp.CommandText = "INSERT INTO [Designations]([Designation])" & _
                            "VALUES('" & ReplaceQuotes(Designation) & "')"
        '***
        GetCommand_Designations_Insert = cmdTmp
    End Function
    Public Shared Function GetCommand_Designations_Delete(ByVal Condition_Designation As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Deletes every designation equal to the given text. It affects zero rows when nothing
        ' matches.
        cmdTmp.CommandText = "DELETE FROM [Designations] " & _
                             " WHERE [Designation] = '" & ReplaceQuotes(Condition_Designation) & "'"
        '***
        GetCommand_Designations_Delete = cmdTmp
    End Function
    '********************************************** SaleReturn
    Public Shared Function GetCommand_SaleReturn_Insert(ByVal SaleID As Long, ByVal SubTotal As Decimal, ByVal Discount As Decimal, ByVal TotalAmount As Decimal, ByVal PaidAmount As Decimal, ByVal SaleDate As DateTime, ByVal CustomerCode As Long, ByVal CompanyCode As Long, ByVal UserName As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        cmdTmp.CommandType = CommandType.Text
        ' Writes the header of a sale return. SaleID is a Long written unquoted, while the detail
        ' insert below takes SaleID as quoted text. The amounts are stored exactly as given.
        cmdTmp.CommandText = "INSERT INTO [SaleReturn]([SaleID], [SubTotal], [Discount], [TotalAmount], [PaidAmount], [SaleDate], [CustomerCode], [CompanyCode], [UserName])" & _
                            "VALUES(" & SaleID & ", " & SubTotal & ", " & Discount & ", " & TotalAmount & ", " & PaidAmount & ", " & IIf(SaleDate = Nothing, "Null", "'" & CStandardDateTime(SaleDate) & "'") & ", " & CustomerCode & ", " & CompanyCode & ", '" & ReplaceQuotes(UserName) & "')"
        GetCommand_SaleReturn_Insert = cmdTmp
    End Function
    '********************************************** SaleReturnDetail
    Public Shared Function GetCommand_SaleReturnDetail_Insert(ByVal SaleID As String, ByVal RowID As Integer, ByVal ProductCode As String, ByVal Type As String, ByVal RetailPrice As Double, ByVal Quantity As Double, ByVal Discount As Double, ByVal Amount As Double, ByVal Investment As Double, ByVal Profit As Double, ByVal BatchNo As String, ByVal CompanyCode As Integer, ByVal Bonus As Double) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Investment and Profit are stored as passed, not derived. Amount 500 with Investment 350
        ' needs Profit 150 supplied if the three are meant to agree. BatchNo is quoted text.
        cmdTmp.CommandText = "INSERT INTO [SaleReturnDetail]([SaleID], [RowID], [ProductCode], [Type], [RetailPrice], [Quantity], [Discount], [Amount], [Investment], [Profit], [BatchNo], CompanyCode, Bonus)" & _
                             "VALUES('" & ReplaceQuotes(SaleID) & "', " & RowID & ", '" & ReplaceQuotes(ProductCode) & "', '" & ReplaceQuotes(Type) & "', " & RetailPrice & ", " & Quantity & ", " & Discount & ", " & Amount & ", " & Investment & ", " & Profit & ", '" & ReplaceQuotes(BatchNo) & "', " & CompanyCode & ", " & Bonus & ")"
        '***
        GetCommand_SaleReturnDetail_Insert = cmdTmp
    End Function
    '********************************************** SalesOrder
    Public Shared Function GetCommand_SalesOrder_Insert(ByVal SaleID As Long, ByVal SubTotal As Decimal, ByVal Freight As Decimal, ByVal Discount As Decimal, ByVal TotalAmount As Decimal, ByVal PaidAmount As Decimal, ByVal SaleDate As DateTime, ByVal CustomerCode As Long, ByVal CompanyCode As Long, ByVal UserName As String, ByVal CustomerPrevBalance As Decimal, ByVal Converted As Integer) As SqlCommand
        Dim cmdTmp As New SqlCommand
        cmdTmp.CommandType = CommandType.Text
        ' Same columns as the Sales header plus Converted, an Integer written unquoted at the end.
        cmdTmp.CommandText = "INSERT INTO [SalesOrder]([SaleID], [SubTotal], [Freight], [Discount], [TotalAmount], [PaidAmount], [SaleDate], [CustomerCode], [CompanyCode], [UserName], [CustomerPrevBalance], [Converted])" & _
                            "VALUES(" & SaleID & ", " & SubTotal & ", " & Freight & ", " & Discount & ", " & TotalAmount & ", " & PaidAmount & ", " & IIf(SaleDate = Nothing, "Null", "'" & CStandardDateTime(SaleDate) & "'") & ", " & CustomerCode & ", " & CompanyCode & ", '" & ReplaceQuotes(UserName) & "'," & CustomerPrevBalance & "," & Converted & ")"
        GetCommand_SalesOrder_Insert = cmdTmp
    End Function
    '********************************************** Sales
    Public Shared Function GetCommand_Sales_Insert(ByVal SaleID As Long, ByVal SubTotal As Decimal, ByVal Freight As Decimal, ByVal Discount As Decimal, ByVal TotalAmount As Decimal, ByVal PaidAmount As Decimal, ByVal SaleDate As DateTime, ByVal CustomerCode As Long, ByVal CompanyCode As Long, ByVal UserName As String, ByVal CustomerPrevBalance As Decimal) As SqlCommand
        Dim cmdTmp As New SqlCommand
        cmdTmp.CommandType = CommandType.Text
        ' Writes a sale header. CustomerPrevBalance is stored as passed, and no total or balance
        ' is computed here. SaleDate becomes Null when it is left at the default DateTime.
        cmdTmp.CommandText = "INSERT INTO [Sales]([SaleID], [SubTotal], [Freight], [Discount], [TotalAmount], [PaidAmount], [SaleDate], [CustomerCode], [CompanyCode], [UserName], [CustomerPrevBalance])" & _
                            "VALUES(" & SaleID & ", " & SubTotal & ", " & Freight & ", " & Discount & ", " & TotalAmount & ", " & PaidAmount & ", " & IIf(SaleDate = Nothing, "Null", "'" & CStandardDateTime(SaleDate) & "'") & ", " & CustomerCode & ", " & CompanyCode & ", '" & ReplaceQuotes(UserName) & "'," & CustomerPrevBalance & ")"
        GetCommand_Sales_Insert = cmdTmp
    End Function
    '********************************************** PurchaseReturn
    Public Shared Function GetCommand_PurchaseReturn_Insert(ByVal PRID As Long, ByVal ReturnDate As DateTime, ByVal SupplierCode As Long, ByVal SupplierInvoiceNo As String, ByVal TotalAmount As Decimal, ByVal AppliedAmount As Decimal, ByVal CompanyCode As Long, ByVal UserName As String) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Writes the header of a purchase return. TotalAmount and AppliedAmount are Decimals
        ' stored as given, and ReturnDate follows the usual Null-on-default rule.
        cmdTmp.CommandText = "INSERT INTO [PurchaseReturn]([PRID], [ReturnDate], [SupplierCode], [SupplierInvoiceNo], [TotalAmount], [AppliedAmount], [CompanyCode], [UserName])" & _
                            "VALUES(" & PRID & ", " & IIf(ReturnDate = Nothing, "Null", "'" & CStandardDateTime(ReturnDate) & "'") & ", " & SupplierCode & ", '" & ReplaceQuotes(SupplierInvoiceNo) & "', " & TotalAmount & ", " & AppliedAmount & ", " & CompanyCode & ", '" & ReplaceQuotes(UserName) & "')"
        '***
        GetCommand_PurchaseReturn_Insert = cmdTmp
    End Function
    '********************************************** PurchaseReturnDetail
    Public Shared Function GetCommand_PurchaseReturnDetail_Insert(ByVal PRID As Long, ByVal RowID As Integer, ByVal ProductCode As String, ByVal Quantity As Double, ByVal ReturnPrice As Double, ByVal Amount As Double, ByVal Type As String, ByVal Investment As Double, ByVal Profit As Double, ByVal BatchNo As String, ByVal CompanyCode As Integer, ByVal Bonus As Double) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Writes one purchase-return line. ProductCode, Type and BatchNo are quoted text, and the
        ' numeric values, including Investment and Profit, are stored as passed.
        cmdTmp.CommandText = "INSERT INTO [PurchaseReturnDetail]([PRID], [RowID], [ProductCode], [Quantity], [ReturnPrice], [Amount], [Type], [Investment], [Profit], [BatchNo], CompanyCode, Bonus)" & _
                             "VALUES(" & PRID & ", " & RowID & ", '" & ReplaceQuotes(ProductCode) & "', " & Quantity & ", " & ReturnPrice & ", " & Amount & ", '" & ReplaceQuotes(Type) & "', " & Investment & ", " & Profit & ", '" & ReplaceQuotes(BatchNo) & "', " & CompanyCode & ", " & Bonus & ")"
        '***
        GetCommand_PurchaseReturnDetail_Insert = cmdTmp
    End Function
    '********************************************** SalesDetail 
    Public Shared Function GetCommand_NewSalesDetail_Insert(ByVal SaleID As String, ByVal RowID As Integer, ByVal ProductCode As String, ByVal Type As String, ByVal RetailPrice As Double, ByVal Quantity As Double, ByVal Discount As Double, ByVal Amount As Double, ByVal Investment As Double, ByVal Profit As Double, ByVal BatchNo As String, ByVal CompanyCode As Integer, ByVal Bonus As Double) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Writes a sale line into SalesDetail. SaleID is a String and is quoted, while the Sales
        ' header insert takes a Long SaleID written unquoted.
        cmdTmp.CommandText = "INSERT INTO [SalesDetail]([SaleID], [RowID], [ProductCode], [Type], [RetailPrice], [Quantity], [Discount], [Amount], [Investment], [Profit], [BatchNo], CompanyCode, Bonus)" & _
                             "VALUES('" & ReplaceQuotes(SaleID) & "', " & RowID & ", '" & ReplaceQuotes(ProductCode) & "', '" & ReplaceQuotes(Type) & "', " & RetailPrice & ", " & Quantity & ", " & Discount & ", " & Amount & ", " & Investment & ", " & Profit & ", '" & ReplaceQuotes(BatchNo) & "', " & CompanyCode & ", " & Bonus & ")"
        '***
        GetCommand_NewSalesDetail_Insert = cmdTmp
    End Function
    '********************************************** SalesOrderDetail
    Public Shared Function GetCommand_SalesOrderDetail_Insert(ByVal SaleID As String, ByVal RowID As Integer, ByVal ProductCode As String, ByVal Type As String, ByVal RetailPrice As Double, ByVal Quantity As Double, ByVal Discount As Double, ByVal Amount As Double, ByVal Investment As Double, ByVal Profit As Double, ByVal BatchNo As String, ByVal CompanyCode As Integer, ByVal Bonus As Double) As SqlCommand
        Dim cmdTmp As New SqlCommand
        '***
        cmdTmp.CommandType = CommandType.Text
        ' Same thirteen columns as the sales line insert, written to SalesOrderDetail. SaleID is
        ' again quoted text.
        cmdTmp.CommandText = "INSERT INTO [SalesOrderDetail]([SaleID], [RowID], [ProductCode], [Type], [RetailPrice], [Quantity], [Discount],[Amount], [Investment], [Profit], [BatchNo], CompanyCode, Bonus)" & _
                             "VALUES('" & ReplaceQuotes(SaleID) & "', " & RowID & ", '" & ReplaceQuotes(ProductCode) & "', '" & ReplaceQuotes(Type) & "', " & RetailPrice & ", " & Quantity & ", " & Discount & "," & Amount & ", " & Investment & ", " & Profit & ", '" & ReplaceQuotes(BatchNo) & "', " & CompanyCode & ", " & Bonus & ")"
        '***
        GetCommand_SalesOrderDetail_Insert = cmdTmp
    End Function
End Class
