' Shared helpers for rent proration, pack arithmetic, folder permissions, stock and cost lookups,
' customer and supplier balances, and building SQL fragments. The query helpers take one of three
' approaches. Some open a DBConn of their own and close it in Finally. Some work on a DBConn the
' caller passes and leave opening and closing to the caller. Where the connection is optional,
' they fall back to ExecuteScalarQuery or a DBConn of their own. Text values placed inside the
' helpers' quoted SQL literals have their single quotes doubled first. Pack quantities are strings
' of two whole numbers joined by x, and their product is the number of loose units in one pack.
Imports System.Security.AccessControl

Partial Module mdlGeneral

    ''' <summary>
    ''' Sums rent over the date slabs that GetMonthsSlabs fills into arrStart and arrEnd. A slab
    ''' running from day 1 to the last day of its end month is charged the full RentPerMonth. Any
    ''' other slab is prorated by its inclusive day count over the days in its start month. For
    ''' example, Jan 10 to Jan 31 at 3100 a month gives 22 * 3100 / 31 = 2200.
    ''' </summary>
    Function CalculateNPBRent(ByVal ContractID As Long, ByVal RentPerMonth As Double, ByVal RentStartDate As Date, ByVal RentEndDate As Date) As Double
        Dim arrStart() As Date
        Dim arrEnd() As Date
        GetMonthsSlabs(RentStartDate, RentEndDate, arrStart, arrEnd)
        Dim RentTotal As Double = 0
        For i As Integer = 0 To UBound(arrStart)
            ' The full-month test checks the start day and the end month's last day, so a slab
            ' from the 1st to month end is charged a flat RentPerMonth whatever that month's
            ' length.
            If arrStart(i).Day = 1 And arrEnd(i).Day = DateTime.DaysInMonth(arrEnd(i).Year, arrEnd(i).Month) Then
                RentTotal += RentPerMonth
            Else
                Dim days As Integer
                Dim DaysMonth As Integer
                ' Adding 1 makes the count inclusive, so a slab that starts and ends on the same
                ' date counts as one day.
                days = (arrEnd(i).Subtract(arrStart(i)).Days + 1)
                DaysMonth = DateTime.DaysInMonth(arrStart(i).Year, arrStart(i).Month)
                RentTotal += (days * RentPerMonth) / DaysMonth
            End If
        Next i
        Return RentTotal
    End Function
    ''' <summary>
    ''' Maps 1 to 12 to three-letter upper-case month abbreviations; any other value reaches the end
    ''' without a Return and so gives Nothing.
    ''' </summary>
    Function GetMonthName(ByVal month As Integer) As String
        Select Case month
            Case 1
                Return "JAN"
            Case 2
                Return "FEB"
            Case 3
                Return "MAR"
            Case 4
                Return "APR"
            Case 5
                Return "MAY"
            Case 6
                Return "JUN"
            Case 7
                Return "JUL"
            Case 8
                Return "AUG"
            Case 9
                Return "SEP"
            Case 10
                Return "OCT"
            Case 11
                Return "NOV"
            Case 12
                Return "DEC"
        End Select
    End Function

    ''' <summary>
    ''' Derives the project folder from the executable's folder by deleting build-output segments,
    ''' e.g. ...\MyApp\bin\Debug becomes ...\MyApp.
    ''' </summary>
    Function GetApplicationPath() As String
        Dim ApplicationPath As String
        ApplicationPath = Application.StartupPath
        ' Order matters: "\bin\Debug" and "\bin\Release" are removed before plain "\bin", or a
        ' trailing "\Debug" or "\Release" would be left behind. Replace works on every occurrence
        ' in the path, not just the end.
        ApplicationPath = ApplicationPath.Replace("\bin\Debug", "").Replace("\bin\Release", "").Replace("\bin", "")
        Return ApplicationPath
    End Function

    ''' <summary>
    ''' Grants UserAccount Modify rights on FolderPath through the folder's own DACL. Reading or
    ''' writing the ACL throws if the process lacks rights to do so.
    ''' </summary>
    Sub GivePermissionsToFolder(ByVal FolderPath As String, ByVal UserAccount As String)
        Dim folderInfo As System.IO.DirectoryInfo
        folderInfo = New System.IO.DirectoryInfo(FolderPath)
        Dim fsSecurity As DirectorySecurity = folderInfo.GetAccessControl()
        ' ContainerInherit plus ObjectInherit with PropagationFlags.None makes the rule apply to
        ' the folder itself and pass down to its subfolders and files.
        Dim accessRule2 As System.Security.AccessControl.FileSystemAccessRule = New FileSystemAccessRule(UserAccount, System.Security.AccessControl.FileSystemRights.Modify, Security.AccessControl.InheritanceFlags.ContainerInherit Or Security.AccessControl.InheritanceFlags.ObjectInherit, System.Security.AccessControl.PropagationFlags.None, System.Security.AccessControl.AccessControlType.Allow)
        fsSecurity.AddAccessRule(accessRule2)
        ' The DACL stays unprotected, so inherited rules and the folder's existing rules are
        ' kept, and the rule above is added to them by SetAccessControl.
        fsSecurity.SetAccessRuleProtection(False, True)

        folderInfo.SetAccessControl(fsSecurity)
    End Sub

    ''' <summary>
    ''' Converts a loose-unit count into packs. With PackQuantity "10x12", one pack holds 120 loose
    ''' units, so 240 loose gives 2.
    ''' </summary>
    Public Function GetStockForPack(ByVal PackQuantity As String, ByVal LooseQuantity As Double) As Double
        Dim PackSplit As String()
        Dim sp As Char() = {"x"c, "X"c}
        ' Splitting on both "x" and "X" accepts either case, so "2X5" and "2x5" both parse. A
        ' string without an x has no element 1 and throws on the next read.
        PackSplit = PackQuantity.Split(sp)

        Dim LooseInOnePack As Integer
        LooseInOnePack = CType(PackSplit(0), Integer) * CType(PackSplit(1), Integer)
        Return LooseQuantity / LooseInOnePack
    End Function
    ''' <summary>
    ''' Turns a quantity into loose units only when Type is PACK, compared case-insensitively; any
    ''' other Type returns Quantity unchanged. The pack string is parsed before Type is checked, so
    ''' it must be well formed either way. For example, "6x4", "Pack" and 3 give 72.
    ''' </summary>
    Public Function ConvertPackQuantityToLooseIfAny(ByVal Type As String, ByVal PackQuantity As String, ByVal Quantity As Double) As Double
        Dim PackSplit As String()
        Dim sp As Char() = {"x"c, "X"c}
        PackSplit = PackQuantity.Split(sp)

        Dim LooseInOnePack As Integer
        LooseInOnePack = CType(PackSplit(0), Integer) * CType(PackSplit(1), Integer)
        Return IIf(Type.ToUpper = "PACK", Quantity * LooseInOnePack, Quantity)
    End Function

    ''' <summary>
    ''' Reads a product's Expires flag on a connection opened here and always closed in Finally. The
    ''' scalar is converted to Boolean on return.
    ''' </summary>
    Function Expires(ByVal ProductCode As String) As Boolean
        Dim dbCon As New DBConn
        Try
            dbCon.Open()
            Return dbCon.ExecuteScalar("Select Expires from ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")
        Catch ex As Exception
            ' A caught error is shown and then passed on to the caller.
            MsgBox(ex.Message)
            Throw

        Finally
            dbCon.Close()
        End Try

    End Function
    ''' <summary>
    ''' Reads a product's IsService flag, showing any error in a message box and closing the
    ''' connection in Finally.
    ''' </summary>
    Function IsService(ByVal ProductCode As String) As Boolean
        Dim dbCon As New DBConn
        Try
            dbCon.Open()
            Return dbCon.ExecuteScalar("Select IsService from ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")
        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            dbCon.Close()
        End Try

    End Function

    ''' <summary>
    ''' Looks up the expiry date of one product batch, keyed on both ProductCode and BatchNo, on a
    ''' connection opened and closed here.
    ''' </summary>
    Function GetExpiryDate(ByVal ProductCode As String, ByVal BatchNo As String) As Date
        Dim dbCon As New DBConn
        Try
            dbCon.Open()
            Return dbCon.ExecuteScalar("Select ExpiryDate from ExpiryManager Where ProductCode='" & Replace(ProductCode, "'", "''") & "' And BatchNo='" & Replace(BatchNo, "'", "''") & "'")
        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            dbCon.Close()
        End Try

    End Function
    'Different method to get the Expires to manage by Sale/PurchaseReturn
    Function Expires(ByVal ProductCode As String, ByRef dbCon As DBConn) As Boolean
        Try
            Return dbCon.ExecuteScalar("Select Expires from ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")
        Catch ex As Exception
            Throw
        Finally

        End Try

    End Function

    ''' <summary>
    ''' With a DBConn the stock is read on it; otherwise ExecuteScalarQuery runs the same query.
    ''' Either way the scalar is converted to Double on return.
    ''' </summary>
    Function GetStockForProduct(ByVal ProductCode As String, Optional ByRef dbCon As DBConn = Nothing) As Double
        If dbCon IsNot Nothing Then
            Return dbCon.ExecuteScalar("Select CurrentStockLoose From ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")
        Else
            Return ExecuteScalarQuery("Select CurrentStockLoose From ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")
        End If
    End Function

    ''' <summary>
    ''' Reads stock for one product and attribute combination. Without a connection, a missing row
    ''' (Nothing) becomes 0 instead of being converted.
    ''' </summary>
    Function GetStockForProductAttributes(ByVal ProductCode As String, ByVal ItemAttributes As String, Optional ByRef dbCon As DBConn = Nothing) As Double
        If dbCon IsNot Nothing Then
            Return dbCon.ExecuteScalar("Select Stock From [ItemAttributesCurrentStock] Where ProductCode='" & Replace(ProductCode, "'", "''") & "' And Attributes='" & Replace(ItemAttributes, "'", "''") & "'")
        Else
            Dim tmpVal As Object = ExecuteScalarQuery("Select Stock From [ItemAttributesCurrentStock] Where ProductCode='" & Replace(ProductCode, "'", "''") & "' And Attributes='" & Replace(ItemAttributes, "'", "''") & "'")
            If tmpVal IsNot Nothing Then
                Return CDbl(tmpVal)
            Else
                Return 0
            End If
        End If
    End Function
    ''' <summary>
    ''' Same lookup as GetStockForProductAttributes, narrowed to one location through
    ''' StockByLocation and keyed on location, product and attributes.
    ''' </summary>
    Function GetStockForProductAttributesLocationWise(ByVal LocationCode As String, ByVal ProductCode As String, ByVal ItemAttributes As String, Optional ByRef dbCon As DBConn = Nothing) As Double
        If dbCon IsNot Nothing Then
            Return dbCon.ExecuteScalar("Select Stock From [StockByLocation] Where LocationCode='" & Replace(LocationCode, "'", "''") & "' And ProductCode='" & Replace(ProductCode, "'", "''") & "' And Attributes='" & Replace(ItemAttributes, "'", "''") & "'")
        Else
            Dim tmpVal As Object = ExecuteScalarQuery("Select Stock From [StockByLocation] Where LocationCode='" & Replace(LocationCode, "'", "''") & "' And ProductCode='" & Replace(ProductCode, "'", "''") & "' And Attributes='" & Replace(ItemAttributes, "'", "''") & "'")
            If tmpVal IsNot Nothing Then
                Return CDbl(tmpVal)
            Else
                Return 0
            End If
        End If
    End Function

    ''' <summary>
    ''' Reads the stored value of one product and attribute combination. Without a connection, a
    ''' missing row gives 0.
    ''' </summary>
    Function GetCurrentValueForProductAttributes(ByVal ProductCode As String, ByVal ItemAttributes As String, Optional ByRef dbCon As DBConn = Nothing) As Double
        If dbCon IsNot Nothing Then
            Return dbCon.ExecuteScalar("Select CurrentValue From ItemAttributesCurrentStock Where ProductCode='" & Replace(ProductCode, "'", "''") & "' And Attributes='" & Replace(ItemAttributes, "'", "''") & "'")
        Else
            Dim tmpVal As Object = ExecuteScalarQuery("Select CurrentValue From ItemAttributesCurrentStock Where ProductCode='" & Replace(ProductCode, "'", "''") & "' And Attributes='" & Replace(ItemAttributes, "'", "''") & "'")
            If tmpVal IsNot Nothing Then
                Return CDbl(tmpVal)
            Else
                Return 0
            End If
        End If
    End Function


    ''' <summary>
    ''' Without a connection, both a NULL Bonus column (DBNull) and a missing product (Nothing) give
    ''' 0 before the conversion to Long.
    ''' </summary>
    Function GetBonusForProduct(ByVal ProductCode As String, Optional ByRef dbCon As DBConn = Nothing) As Long
        If dbCon IsNot Nothing Then
            Return dbCon.ExecuteScalar("Select Bonus From ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")
        Else
            Dim tmpVal As Object = ExecuteScalarQuery("Select Bonus From ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")
            If tmpVal Is DBNull.Value Or tmpVal Is Nothing Then
                Return 0
            Else
                Return CLng(tmpVal)
            End If
        End If
    End Function
    ''' <summary>
    ''' Reads the product's total stored value, the numerator that GetAverageCostForLoose divides by
    ''' stock.
    ''' </summary>
    Function GetCurrentValueForProduct(ByVal ProductCode As String, Optional ByRef dbCon As DBConn = Nothing) As Double
        If dbCon IsNot Nothing Then
            Return dbCon.ExecuteScalar("Select CurrentValue From ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")
        Else
            Return ExecuteScalarQuery("Select CurrentValue From ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")
        End If
    End Function
    ''' <summary>
    ''' Reads the stock held under one batch of a product from ExpiryManager, on a connection opened
    ''' and closed here.
    ''' </summary>
    Function GetStockForProductBatchNo(ByVal ProductCode As String, ByVal BatchNo As String) As Double
        Dim dbCon As New DBConn
        Try
            dbCon.Open()
            Return dbCon.ExecuteScalar("Select Stock From ExpiryManager Where ProductCode='" & Replace(ProductCode, "'", "''") & "' And BatchNo='" & Replace(BatchNo, "'", "''") & "'")
        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            dbCon.Close()
        End Try

    End Function

    ''' <summary>
    ''' Average cost per loose unit is CurrentValue divided by CurrentStockLoose, with zero or
    ''' negative stock giving 0. For example, a value of 500 over 20 units gives 25. A passed
    ''' connection is used as is; otherwise one is opened here and closed in Finally.
    ''' </summary>
    Function GetAverageCostForLoose(ByVal ProductCode As String, Optional ByRef dbCon_Trans As DBConn = Nothing) As Double
        If dbCon_Trans IsNot Nothing Then
            Dim tmpStock As Long
            Dim tmpCurrentValue As Double
            tmpStock = dbCon_Trans.ExecuteScalar("Select CurrentStockLoose from ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")
            tmpCurrentValue = dbCon_Trans.ExecuteScalar("Select CurrentValue from ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")
            Return IIf(tmpStock <= 0, 0, tmpCurrentValue / tmpStock)
        Else
            Dim dbCon As New DBConn
            Try
                dbCon.Open()
                Dim tmpStock As Long
                Dim tmpCurrentValue As Double
                tmpStock = dbCon.ExecuteScalar("Select CurrentStockLoose from ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")
                tmpCurrentValue = dbCon.ExecuteScalar("Select CurrentValue from ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")
                Return IIf(tmpStock <= 0, 0, tmpCurrentValue / tmpStock)
            Catch ex As Exception
                MsgBox(ex.Message)
                Throw
            Finally
                dbCon.Close()
            End Try
            ' Not reached, since a caught error is passed on to the caller.
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Same average-cost rule as GetAverageCostForLoose, but per product and attribute combination
    ''' from ItemAttributesCurrentStock.
    ''' </summary>
    Function GetAverageCostForProductAttributes(ByVal ProductCode As String, ByVal Attributes As String, Optional ByRef dbCon_Trans As DBConn = Nothing) As Double
        If dbCon_Trans IsNot Nothing Then
            Dim tmpStock As Long
            Dim tmpCurrentValue As Double
            tmpStock = dbCon_Trans.ExecuteScalar("Select Stock from ItemAttributesCurrentStock Where ProductCode='" & Replace(ProductCode, "'", "''") & "' And Attributes='" & Replace(Attributes, "'", "''") & "'")
            tmpCurrentValue = dbCon_Trans.ExecuteScalar("Select CurrentValue from ItemAttributesCurrentStock Where ProductCode='" & Replace(ProductCode, "'", "''") & "' And Attributes='" & Replace(Attributes, "'", "''") & "'")
            Return IIf(tmpStock <= 0, 0, tmpCurrentValue / tmpStock)
        Else
            Dim dbCon As New DBConn
            Try
                dbCon.Open()
                Dim tmpStock As Long
                Dim tmpCurrentValue As Double
                tmpStock = dbCon.ExecuteScalar("Select Stock from ItemAttributesCurrentStock Where ProductCode='" & Replace(ProductCode, "'", "''") & "' And Attributes='" & Replace(Attributes, "'", "''") & "'")
                tmpCurrentValue = dbCon.ExecuteScalar("Select CurrentValue from ItemAttributesCurrentStock Where ProductCode='" & Replace(ProductCode, "'", "''") & "' And Attributes='" & Replace(Attributes, "'", "''") & "'")
                Return IIf(tmpStock <= 0, 0, tmpCurrentValue / tmpStock)
            Catch ex As Exception
                MsgBox(ex.Message)

            Finally
                dbCon.Close()
            End Try
            ' Reached when an error was caught and shown, since this Catch does not rethrow, so a
            ' failed read gives 0.
            Return 0
        End If
    End Function

    ''' <summary>
    ''' The SQL CASE turns a NULL batch bonus into 0 inside the query, so only the value itself
    ''' reaches the Long conversion.
    ''' </summary>
    Function GetBonusForProduct(ByVal ProductCode As String, ByVal BatchNo As String) As Long
        Dim dbCon As New DBConn
        Try
            dbCon.Open()
            Return dbCon.ExecuteScalar("Select case when Bonus is null then 0 else bonus end From ExpiryManager Where ProductCode='" & Replace(ProductCode, "'", "''") & "' And BatchNo='" & Replace(BatchNo, "'", "''") & "'")
        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            dbCon.Close()
        End Try

    End Function

    ''' <summary>
    ''' Finds a customer code by exact name; no matching row returns String.Empty.
    ''' </summary>
    Public Function GetCustomerCodeForName(ByVal Name As String) As String
        Dim dbCon As New DBConn
        Try
            dbCon.Open()
            Dim CustomerCode = dbCon.ExecuteScalar("Select [Code] From Customers Where Name='" & Replace(Name, "'", "''") & "'")
            If CustomerCode Is Nothing Then
                Return String.Empty
            Else
                Return CustomerCode
            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            dbCon.Close()
        End Try

    End Function
    ''' <summary>
    ''' Supplier counterpart of GetCustomerCodeForName, returning String.Empty when no supplier has
    ''' that name.
    ''' </summary>
    Public Function GetSupplierCodeForName(ByVal Name As String) As String
        Dim dbCon As New DBConn
        Try
            dbCon.Open()
            Dim SupplierCode = dbCon.ExecuteScalar("Select [Code] From Suppliers Where Name='" & Replace(Name, "'", "''") & "'")
            If SupplierCode Is Nothing Then
                Return String.Empty
            Else
                Return SupplierCode
            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            dbCon.Close()
        End Try

    End Function
    ''' <summary>
    ''' Reads the balance on the caller's connection; an unknown code returns 0, and an error is
    ''' shown and then rethrown.
    ''' </summary>
    Public Function GetCustomerBalance(ByVal Code As String, ByRef dbCon As DBConn) As Double
        Try
            Dim Balance = dbCon.ExecuteScalar("Select Balance From Customers Where Code='" & Replace(Code, "'", "''") & "'")
            If Balance Is Nothing Then
                Return 0
            Else
                Return Balance
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw

        Finally

        End Try

    End Function
    ''' <summary>
    ''' Reads the previous balance stored on one sale, matched by both customer code and the numeric
    ''' SaleID. No match returns 0.
    ''' </summary>
    Public Function GetCustomerPrevBalanceForInvoice(ByVal SaleID As Long, ByVal Code As String, ByRef dbCon As DBConn) As Double
        Try
            Dim Balance = dbCon.ExecuteScalar("Select CustomerPrevBalance From Sales Where CustomerCode='" & Replace(Code, "'", "''") & "' And SaleID=" & SaleID)
            If Balance Is Nothing Then
                Return 0
            Else
                Return Balance
            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        Finally

        End Try

    End Function
    ''' <summary>
    ''' Returns the supplier balance as text, with String.Empty when the supplier code is not found.
    ''' </summary>
    Public Function GetSupplierBalance(ByVal Code As String, ByRef dbCon As DBConn) As String
        Try
            Dim Balance = dbCon.ExecuteScalar("Select Balance From Suppliers Where Code='" & Replace(Code, "'", "''") & "'")
            If Balance Is Nothing Then
                Return String.Empty
            Else
                Return Balance
            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        Finally

        End Try

    End Function

    ''' <summary>
    ''' Counts active products whose stock in packs is at or below MinimumStockLevelPack. A minimum
    ''' of -1 leaves a product out of the check.
    ''' </summary>
    Function CheckForLowStock() As Long
        Dim dbCon As New DBConn
        Dim SQL As String
        SQL = ""
        ' The derived table computes Packs by splitting packquantity at its x and dividing loose
        ' stock by the product of the two parts; stock of 0 or less counts as 0 packs. For
        ' example, "10x12" with 240 loose units gives 2 packs, which is counted when the minimum
        ' is 3.
        SQL &= "Select Count(*) from (select *, Case When CurrentStockLoose <= 0 then 0 else (CurrentStockLoose/(cast(substring(packquantity,1,charindex('x',packquantity)-1) as int) * cast(substring(packquantity,charindex('x',packquantity)+1, len(packquantity)-charindex('x',packquantity)) as int))) end as Packs from ProductsManager ) P Where IsActive=1 And Packs <= MinimumStockLevelPack and MinimumStockLevelPack <> -1 "
        Try
            dbCon.Open()
            Return dbCon.ExecuteScalar(SQL)
        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            dbCon.Close()
        End Try

    End Function

    ''' <summary>
    ''' Counts linked accounts of the selected company (g_SelectedCompanyCode) with ID 8 or above
    ''' whose CodeLinkedAccount is NULL, empty or only spaces. Coalesce with trimming treats all
    ''' three alike.
    ''' </summary>
    Function CheckForNULLSystemAccounts() As Long
        Dim dbCon As New DBConn
        Dim SQL As String
        SQL = ""
        SQL &= "Select Count(*) from linkedaccounts Where CompanyCode='" & Replace(g_SelectedCompanyCode, "'", "''") & "' And ID>=8 And ltrim(rtrim(Coalesce(CodeLinkedAccount, ''))) = '' "
        Try
            dbCon.Open()
            Return dbCon.ExecuteScalar(SQL)
        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            dbCon.Close()
        End Try

    End Function

    ''' <summary>
    ''' Compares RowName against the names of the grid's top-level rows only; nested rows are not
    ''' searched. Each top-level row is cast to CategoryRow by the For Each.
    ''' </summary>
    Function VerticalGridRowExists(ByRef VGridControlDetails As DevExpress.XtraVerticalGrid.VGridControl, ByVal RowName As String)
        For Each Category As DevExpress.XtraVerticalGrid.Rows.CategoryRow In VGridControlDetails.Rows
            If Category.Name = RowName Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Builds extra select-list columns, one per name in the comma-separated AttributesSequence
    ''' option. Each column calls dbo.[String.Split] on ColumnName with a comma and the name's
    ''' position. The text starts with a comma so it can be appended after existing columns. For
    ''' example, "Size,Color" gives a column for position 0 named Size and one for position 1 named
    ''' Color.
    ''' </summary>
    Function GetUserDefinedFieldsSQL(ByVal ColumnName As String) As String

        ' Fragments are produced only for SQL Server in the GeneralRetail business type;
        ' otherwise, or when the option row is missing, an empty string is returned.
        If DatabaseMode = DatabaseModes.SQLServer And BusinessType = BusinessTypes.GeneralRetail Then
            Dim AttributesSequence = ExecuteScalarQuery("Select Value From Options Where Name='AttributesSequence' ")
            If AttributesSequence Is Nothing Then
                Return String.Empty
            End If
            Dim ReturnText As String = String.Empty
            Dim AttributeNames As String() = AttributesSequence.ToString.Split(",")
            For i As Integer = 0 To AttributeNames.Length - 1
                ReturnText &= ",dbo.[String.Split](" & ColumnName & ",','," & i & ") AS [" & AttributeNames(i) & "]"
            Next
            Return ReturnText
        Else
            Return String.Empty
        End If
    End Function

End Module
