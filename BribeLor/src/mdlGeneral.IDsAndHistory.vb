' Shared enumerations plus database helpers that open a private DBConn per call, or reuse one the
' caller passes in, run a single scalar query and close the connection in Finally. SQL text is
' built by concatenation: text keys have single quotes doubled, and numeric keys go through
' IntegerLiteral. Patient history, diagnosis and visit notes are saved by probing with Select 1
' and then running the matching insert or update command from cmd, so saving the same key again
' updates rather than inserts. Inside the Try blocks, errors go to MsgBox and are not rethrown, so
' callers then get the return type's default value. The barcode helpers produce and trim codes to
' 11 characters.
Partial Module mdlGeneral
    Public Enum ApplicationModes
        General = 0
        SchemaExe = 1
    End Enum

    Public Enum DatabaseModes
        SQLCompact = 0
        SQLServer = 1
    End Enum

    Public Enum BusinessTypes
        Distribution = 0
        Pharmacy = 1
        GeneralRetail = 2
    End Enum

    Public Enum Clients
        General = 0
        InstallmentClient = 1
        ForcedTrial = 2
    End Enum

    Public Enum Versions
        Trial = 0
        Final = 1
        FinalWithRenewal = 2
    End Enum

    ''' <summary>
    ''' Explicit values fix each member's integer, 0 through 30, so reordering members does not
    ''' renumber them.
    ''' </summary>
    Public Enum Sources
        Bill_Of_Material = 0
        Stock_Transfer = 1
        Close_PDC_Payable = 2
        Close_PDC_Receivable = 3
        Journal_Voucher = 4
        Supplier_Payment_Voucher = 5
        Customer_Payment_Voucher = 6
        Payment_Reversal = 7
        Receipt_Reversal = 8
        Purchase_Return_Voucher = 9
        Sale_Return_Voucher = 10
        Supplier_Receipt_Voucher = 11
        Customer_Receipt_Voucher = 12
        Add_Cash_To_Petty = 13
        Add_Cash_To_Bank = 14
        Sale_Return = 15
        Purchase_Return = 16
        Monthly_Salaries = 17
        Receive_Employee = 18
        Employee_Payments = 19
        Daily_Expenses = 20
        Monthly_Expenses = 21
        Cash_Transfer = 22
        Bill_Refund = 23
        Pay_Bill = 24
        Invoice_Refund = 25
        Invoice_Receipt = 26
        Sale_Invoice = 27
        Sale_Order = 28
        Purchase_Order = 29
        Purchase_Bill = 30
    End Enum

    Public Enum LoginRoles
        Purchase_Person = 0
        Sales_Person = 1
        Administrator = 2
    End Enum

    Public Enum AccountHeaders
        Assets = 0
        Equity = 1
        Expenses = 2
        Income = 3
        Liabilities = 4
    End Enum

    Public Enum AccountTypes
        Debitor = 0
        Creditor = 1
    End Enum

    Public Enum LabelPrinters
        Thermal = 0
        ThreeStickers = 1
        NameAndPrice = 2
        A4Stickers = 3
    End Enum

    ''' <summary>
    ''' Members have implicit values 0 to 7, but the helpers below store the member name as text,
    ''' not the number.
    ''' </summary>
    Public Enum HistryTypes
        Medical
        Surgical
        O_G
        Other
        Previous_Medicine
        General_Allergy
        Food_Allergy
        Dust_Allergy
    End Enum

    ''' <summary>
    ''' The column name is bracketed and the key value is quoted, so this overload only matches a
    ''' text comparison against one column. The table name is inserted as given.
    ''' </summary>
    Public Function RowExists(ByVal DBTableName As String, ByVal DBColumnName As String, ByVal DBKeyValue As String) As Boolean
        Dim dbCon_Local As DBConn = New DBConn
        Try
            dbCon_Local.Open()
            ' Doubling each single quote keeps the key inside the literal, so O'Neil becomes
            ' 'O''Neil'.
            Dim Value As Object = dbCon_Local.ExecuteScalar("Select [" & DBColumnName & "] From " & DBTableName & " Where [" & _
                                                                        DBColumnName & "] = '" & Replace(DBKeyValue, "'", "''") & "'")
            If Value IsNot Nothing Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' After the message the function falls through and returns False, the Boolean default.
            MsgBox(ex.Message)
        Finally
            dbCon_Local.Close()
        End Try
    End Function

    ''' <summary>
    ''' Criteria is pasted into the Where clause as raw SQL, so the caller must quote and escape its
    ''' own values.
    ''' </summary>
    Public Function RowExists(ByVal DBTableName As String, ByVal Criteria As String, Optional ByRef dbCon_Trans As DBConn = Nothing) As Boolean
        ' With a caller's connection there is no Open, Close or Try, so the query runs inside the
        ' caller's connection state and its exceptions reach the caller.
        If dbCon_Trans IsNot Nothing Then
            Dim Value As Object = dbCon_Trans.ExecuteScalar("Select 1 From " & DBTableName & " Where " & Criteria & " ")
            If Value IsNot Nothing Then
                Return True
            Else
                Return False
            End If
        Else
            Dim dbCon_Local As DBConn = New DBConn
            Try
                dbCon_Local.Open()
                Dim Value As Object = dbCon_Local.ExecuteScalar("Select 1 From " & DBTableName & " Where " & Criteria & " ")
                If Value IsNot Nothing Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                dbCon_Local.Close()
            End Try
        End If
    End Function

    ''' <summary>
    ''' Returns True when another staff row already uses the name. Excluding the given StaffID lets
    ''' a staff member being edited keep their own name without a clash.
    ''' </summary>
    Public Function UserNameExists(ByVal UserName As String, ByVal StaffID As String) As Boolean
        Dim dbCon_Local As DBConn = New DBConn
        Try
            dbCon_Local.Open()
            ' A StaffID that fails IntegerLiteral throws before the query runs and ends in the
            ' MsgBox path, returning False.
            Dim Value As Object = dbCon_Local.ExecuteScalar("Select UserName From Staff Where UserName = " & "'" & Replace(UserName, "'", "''") & "'" & _
            " And StaffID <> " & IntegerLiteral(StaffID))
            If Value IsNot Nothing Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbCon_Local.Close()
        End Try
    End Function

    ''' <summary>
    ''' Upsert keyed by MRN plus the enum member's name. HistryTypes.Food_Allergy is stored as the
    ''' text Food_Allergy, so renaming a member would leave existing rows unmatched.
    ''' </summary>
    Public Sub UpdatePatientHistory(ByVal MRN As String, ByVal HistoryType As HistryTypes, ByVal HistoryDetail As String)
        Dim dbCon As DBConn = New DBConn()
        Try
            dbCon.Open()
            Dim res As Object = dbCon.ExecuteScalar("Select 1 From PatientHistory Where MRN = " & IntegerLiteral(MRN) & " And HistoryType='" & System.Enum.GetName(GetType(HistryTypes), HistoryType) & "'")
            If res Is Nothing Then
                ' The final True argument is passed to DBConn.ExecuteNonQuery for both the insert
                ' and the update.
                dbCon.ExecuteNonQuery(cmd.GetCommand_PatientHistory_Insert(MRN, System.Enum.GetName(GetType(HistryTypes), HistoryType), HistoryDetail, Now(), LoginedStaffID), True)
            Else
                dbCon.ExecuteNonQuery(cmd.GetCommand_PatientHistory_Update(MRN, System.Enum.GetName(GetType(HistryTypes), HistoryType), HistoryDetail, Now(), LoginedStaffID), True)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns String.Empty both when no row exists and, after the MsgBox, the function's Nothing
    ''' default when the query fails.
    ''' </summary>
    Public Function GetPatientHistory(ByVal MRN As String, ByVal HistoryType As HistryTypes) As String
        Dim dbCon As DBConn = New DBConn()
        Try
            dbCon.Open()
            Dim res As Object = dbCon.ExecuteScalar("Select HistoryDetail From PatientHistory Where MRN = " & IntegerLiteral(MRN) & " And HistoryType='" & System.Enum.GetName(GetType(HistryTypes), HistoryType) & "'")
            If res Is Nothing Then
                Return String.Empty
            Else
                Return CStr(res)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbCon.Close()
        End Try
    End Function

    ''' <summary>
    ''' Reads one column of the Diagnosis row for the visit, the same row UpdateDiagnosis writes. A
    ''' missing row gives String.Empty.
    ''' </summary>
    Public Function GetProvincialDiagnosis(ByVal VisitID As String) As String
        Dim dbCon_Local As DBConn = New DBConn
        Try
            dbCon_Local.Open()
            Dim Value As Object = dbCon_Local.ExecuteScalar("Select ProvincialDiagnosis From Diagnosis Where VisitID = " & IntegerLiteral(VisitID))
            If Value Is Nothing Then
                Return String.Empty
            Else
                Return CStr(Value)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbCon_Local.Close()
        End Try
    End Function

    ''' <summary>
    ''' Reads the other column of the same Diagnosis row as GetProvincialDiagnosis, with the same
    ''' empty-string result when no row exists.
    ''' </summary>
    Public Function GetFinalDiagnosis(ByVal VisitID As String) As String
        Dim dbCon_Local As DBConn = New DBConn
        Try
            dbCon_Local.Open()
            Dim Value As Object = dbCon_Local.ExecuteScalar("Select FinalDiagnosis From Diagnosis Where VisitID = " & IntegerLiteral(VisitID))
            If Value Is Nothing Then
                Return String.Empty
            Else
                Return CStr(Value)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbCon_Local.Close()
        End Try
    End Function

    ''' <summary>
    ''' Reads the PatientNotes row that UpdateVisitNotes maintains, one row per VisitID.
    ''' </summary>
    Public Function GetVisitNotes(ByVal VisitID As String) As String
        Dim dbCon_Local As DBConn = New DBConn
        Try
            dbCon_Local.Open()
            Dim Value As Object = dbCon_Local.ExecuteScalar("Select Notes From PatientNotes Where VisitID = " & IntegerLiteral(VisitID))
            If Value Is Nothing Then
                Return String.Empty
            Else
                Return CStr(Value)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbCon_Local.Close()
        End Try
    End Function

    ''' <summary>
    ''' The probe looks only at VisitID, so MRN and both diagnosis texts are written together. An
    ''' update replaces both diagnoses at once.
    ''' </summary>
    Public Sub UpdateDiagnosis(ByVal VisitID As String, ByVal MRN As String, ByVal ProvincialDiagnosis As String, ByVal FinalDiagnosis As String)
        Dim dbCon_Local As DBConn = New DBConn
        Try
            dbCon_Local.Open()
            Dim Value As Object = dbCon_Local.ExecuteScalar("Select 1 From Diagnosis Where VisitID = " & IntegerLiteral(VisitID))
            If Value Is Nothing Then
                dbCon_Local.ExecuteNonQuery(cmd.GetCommand_Diagnosis_Insert(VisitID, MRN, ProvincialDiagnosis, FinalDiagnosis), True)
            Else
                dbCon_Local.ExecuteNonQuery(cmd.GetCommand_Diagnosis_Update(VisitID, MRN, ProvincialDiagnosis, FinalDiagnosis), True)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbCon_Local.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same probe-then-insert-or-update pattern as UpdateDiagnosis, keyed only by VisitID.
    ''' </summary>
    Public Sub UpdateVisitNotes(ByVal VisitID As String, ByVal MRN As String, ByVal Notes As String)
        Dim dbCon_Local As DBConn = New DBConn
        Try
            dbCon_Local.Open()
            Dim Value As Object = dbCon_Local.ExecuteScalar("Select 1 From PatientNotes Where VisitID = " & IntegerLiteral(VisitID))
            If Value Is Nothing Then
                dbCon_Local.ExecuteNonQuery(cmd.GetCommand_PatientNotes_Insert(VisitID, MRN, Notes), True)
            Else
                dbCon_Local.ExecuteNonQuery(cmd.GetCommand_PatientNotes_Update(VisitID, MRN, Notes), True)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbCon_Local.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Computes the next ID as the column's maximum plus one, or 1 when the table is empty and Max
    ''' returns null. With a current maximum of 41 it returns 42. The names go in unbracketed and
    ''' unescaped.
    ''' </summary>
    Public Function GetMaxID(ByVal DBTableName As String, ByVal DBColumnName As String) As Long
        Dim dbCon_Local As DBConn = New DBConn
        Try
            dbCon_Local.Open()
            Return CType(dbCon_Local.ExecuteScalar("Select case when Max(" & DBColumnName & ") is null then 1 else Max(" & DBColumnName & ")+1 end From " & DBTableName), Long)
        Catch ex As Exception
            ' On failure the function returns 0, the Long default, which no successful call can
            ' produce.
            MsgBox(ex.Message)
        Finally
            dbCon_Local.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same max-plus-one rule as GetMaxID, fixed to the Code column of Customers.
    ''' </summary>
    Public Function GetNewCustomerID() As Long
        Dim dbCon_Local As DBConn = New DBConn
        Try
            dbCon_Local.Open()
            Return CType(dbCon_Local.ExecuteScalar("Select case when Max(Code) is null then 1 else Max(Code)+1 end From Customers"), Long)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbCon_Local.Close()
        End Try
    End Function

    ''' <summary>
    ''' With dbCon_Tran supplied, the ID is read on the caller's connection, so it sees that
    ''' connection's uncommitted rows, and errors propagate without a MsgBox.
    ''' </summary>
    Public Function GetNewIDFromTable(ByVal TableName As String, ByVal ColumnName As String, Optional ByRef dbCon_Tran As DBConn = Nothing) As Long
        If dbCon_Tran IsNot Nothing Then
            Return CType(dbCon_Tran.ExecuteScalar("Select case when Max(" & ColumnName & ") is null then 1 else Max(" & ColumnName & ")+1 end From " & TableName), Long)
        Else
            Dim dbCon_Local As DBConn = New DBConn
            Try
                dbCon_Local.Open()
                Return CType(dbCon_Local.ExecuteScalar("Select case when Max(" & ColumnName & ") is null then 1 else Max(" & ColumnName & ")+1 end From " & TableName), Long)
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                dbCon_Local.Close()
            End Try
        End If
    End Function

    ''' <summary>
    ''' Same max-plus-one rule, applied to the Code column of Suppliers.
    ''' </summary>
    Public Function GetNewSupplierID() As Long
        Dim dbCon_Local As DBConn = New DBConn
        Try
            dbCon_Local.Open()
            Return CType(dbCon_Local.ExecuteScalar("Select case when Max(Code) is null then 1 else Max(Code)+1 end From Suppliers"), Long)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbCon_Local.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same max-plus-one rule, applied to the Code column of ProductsManager.
    ''' </summary>
    Public Function GetNewProductID() As Long
        Dim dbCon_Local As DBConn = New DBConn
        Try
            dbCon_Local.Open()
            Return CType(dbCon_Local.ExecuteScalar("Select case when Max(Code) is null then 1 else Max(Code)+1 end From ProductsManager"), Long)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbCon_Local.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same max-plus-one rule, applied to EmployeeCode in EmployeeManager.
    ''' </summary>
    Public Function GetNewEmployeeID() As Long
        Dim dbCon_Local As DBConn = New DBConn
        Try
            dbCon_Local.Open()
            Return CType(dbCon_Local.ExecuteScalar("Select case when Max(EmployeeCode) is null then 1 else Max(EmployeeCode)+1 end From EmployeeManager"), Long)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbCon_Local.Close()
        End Try
    End Function

    ''' <summary>
    ''' Inserts a space before capitals that begin a word. HelloWorld becomes Hello World. MyXMLFile
    ''' becomes My XML File with preserveAcronyms set, or My XMLFile without it.
    ''' </summary>
    Public Function AddSpacesToSentence(ByVal text As String, ByVal preserveAcronyms As Boolean) As String
        If String.IsNullOrWhiteSpace(text) Then Return ""
        ' Twice the length is the worst case, a space before every character, so the builder never
        ' needs to grow.
        Dim newText As New System.Text.StringBuilder(text.Length * 2)
        ' The first character is copied unconditionally, so a leading capital never gets a space
        ' in front of it.
        newText.Append(text(0))
        For i As Integer = 1 To text.Length - 1
            If Char.IsUpper(text(i)) Then
                ' AndAlso binds tighter than OrElse. A space is added either after a lowercase or
                ' other non-space, non-capital character, or, with preserveAcronyms, at the last
                ' capital of an acronym that is followed by a non-capital. The i bound check keeps
                ' text(i + 1) inside the string.
                If text(i - 1) <> " "c AndAlso Not Char.IsUpper(text(i - 1)) OrElse _
                    preserveAcronyms AndAlso Char.IsUpper(text(i - 1)) AndAlso _
                    i < text.Length - 1 AndAlso Not Char.IsUpper(text(i + 1)) Then newText.Append(" "c)
            End If
            newText.Append(text(i))
        Next i
        Return newText.ToString()
    End Function

    ''' <summary>
    ''' One shared instance means successive calls draw from a single sequence instead of each
    ''' creating a separately seeded generator.
    ''' </summary>
    Private ReadOnly BarcodeGenerator As System.Random = New System.Random()

    ''' <summary>
    ''' Joins two zero-padded 9-digit draws into 18 digits and keeps the first 11. Draws of 12345
    ''' and 987654321 give 000012345987654321, trimmed to 00001234598.
    ''' </summary>
    Public Function GetRandomBarcode() As String
        Dim rs As String = BarcodeGenerator.Next(1, 1000000000).ToString("D9")
        GetRandomBarcode = rs
        rs = BarcodeGenerator.Next(1, 1000000000).ToString("D9")
        GetRandomBarcode = GetRandomBarcode & rs
        GetRandomBarcode = Left(GetRandomBarcode, 11)
        Return GetRandomBarcode
    End Function

    ''' <summary>
    ''' Cuts a 12-character code to the 11-character form GetRandomBarcode produces by dropping the
    ''' last character. All other lengths come back unchanged.
    ''' </summary>
    Public Function GetBarcodeCorrect(ByVal Barcode As String) As String
        If Barcode.Length = 12 Then
            Return Left(Barcode, 11)
        End If
        Return Barcode
    End Function

    ''' <summary>
    ''' Round-trips the text through Long with the invariant culture, so only an integer reaches the
    ''' SQL. " 42 " becomes 42. Non-numeric text throws FormatException, and values outside the Long
    ''' range throw OverflowException.
    ''' </summary>
    Private Function IntegerLiteral(ByVal value As String) As String
        Return Long.Parse(value, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

End Module
