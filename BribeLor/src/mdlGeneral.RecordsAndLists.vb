Imports System.Data
Imports System.Data.SqlClient
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraVerticalGrid
Imports DevExpress.XtraVerticalGrid.Rows
Imports System.Windows.Forms

Partial Module mdlGeneral

#Region "Get Enumerated Type Items"
    ''' <summary>
    ''' Builds an INSERT and an UPDATE from the same rows, then runs only one of them, chosen by
    ''' RowExists on the key. Each column is the Name of an EditorRow under a top-level CategoryRow.
    ''' Each value is formatted by the control type that GetEntityByName finds in EntityList.
    ''' Returns False after a refused Staff login or after a database error is shown, and True
    ''' otherwise.
    ''' </summary>
    Public Function SaveVerticalGridRecord(ByRef VGridControlDetails As VGridControl, ByRef EntityList As List(Of JellyEntityClass), ByVal DBTableName As String, ByVal DBKeyColumnName As String, ByVal DBKeyValue As String) As Boolean
        ' SetupNewCompany runs before anything is written, so it has already happened even if the
        ' save below later fails.
        If DBTableName = "CompaniesManager" Then If CompanyExists(DBKeyValue) = False Then SetupNewCompany(DBKeyValue)

        ' Login checks apply only when the grid holds a non-empty UserName. The limit counts only
        ' for a staff member who has no user name yet. Example: with 5 allowed and 5 existing
        ' logins, a new login is refused, but renaming an existing one is not.
        If DBTableName = "Staff" Then
            Dim UserName As String = GetUserNameForStaffID(DBKeyValue)
            If GetVerticalGridColumnValue(VGridControlDetails, "UserName") IsNot DBNull.Value AndAlso GetVerticalGridColumnValue(VGridControlDetails, "UserName") <> String.Empty Then
                If UserName = String.Empty And GetLoginsCount() >= AllowedNumberOfLogins Then XtraMessageBox.Show("Maximum of " & AllowedNumberOfLogins & " logins can be created.", "", MessageBoxButtons.OK, MessageBoxIcon.Information) : Return False
                If UserNameExists(GetVerticalGridColumnValue(VGridControlDetails, "UserName"), DBKeyValue) = True Then XtraMessageBox.Show("This UserName is already assigned to another staff member. Please choose some other.", "", MessageBoxButtons.OK, MessageBoxIcon.Information) : Return False
            End If
        End If

        ' The trailing comma left by the loop is removed before the column list is closed.
        Dim strSql As String = "Insert Into " & DBTableName & "("
        For Each vgcat As CategoryRow In VGridControlDetails.Rows
            For Each vgedt As EditorRow In vgcat.ChildRows
                strSql &= "[" & vgedt.Name & "],"
            Next
        Next : Dim PictureField As String = "@Picture"
        ' Only one image parameter exists. If several PickImage rows hold values, every
        ' placeholder binds the value of the last such row visited.
        Dim Picture As Object = Nothing
        strSql = strSql.Remove(strSql.Length - 1, 1) & ") " & vbNewLine & " Values("
        For Each vgcat As CategoryRow In VGridControlDetails.Rows
            For Each vgedt As EditorRow In vgcat.ChildRows
                ' Each editor row name must match a ColumnName in EntityList. Otherwise
                ' GetEntityByName returns Nothing and reading ControlType throws before the Try,
                ' so the exception reaches the caller.
                If GetEntityByName(vgedt.Name, EntityList).ControlType = JellyEntityClass.JellyControlTypes.CheckBox Then
                    ' Check boxes are never written as Null. A Nothing value converts to False and
                    ' gives 0.
                    strSql &= Bool2Bit(vgedt.Properties.Value) & ","
                ElseIf GetEntityByName(vgedt.Name, EntityList).ControlType = JellyEntityClass.JellyControlTypes.DatePicker Then
                    strSql &= If(vgedt.Properties.Value Is Nothing Or vgedt.Properties.Value Is DBNull.Value, "Null", "'" & CStandardDateTime(vgedt.Properties.Value) & "'") & ","
                ElseIf GetEntityByName(vgedt.Name, EntityList).ControlType = JellyEntityClass.JellyControlTypes.TextBoxUnicode Then
                    ' The N prefix keeps Unicode text intact. ReplaceQuotes trims the text and
                    ' turns ' into a backtick, so " O'Neil " is stored as O`Neil.
                    strSql &= If(vgedt.Properties.Value Is Nothing Or vgedt.Properties.Value Is DBNull.Value, "Null", "N'" & ReplaceQuotes(vgedt.Properties.Value.ToString) & "'") & ","
                ElseIf GetEntityByName(vgedt.Name, EntityList).ControlType = JellyEntityClass.JellyControlTypes.PickImage Then
                    strSql &= IIf(vgedt.Properties.Value Is Nothing Or vgedt.Properties.Value Is DBNull.Value, "Null", PictureField) & ","
                    Picture = vgedt.Properties.Value
                Else
                    strSql &= If(vgedt.Properties.Value Is Nothing Or vgedt.Properties.Value Is DBNull.Value, "Null", "'" & ReplaceQuotes(vgedt.Properties.Value.ToString) & "'") & ","
                End If
            Next
        Next
        strSql = strSql.Remove(strSql.Length - 1, 1) & ")"

        ' The UPDATE walks the rows in the same order with the same formatting rules, so both
        ' statements write identical values and differ only in shape.
        Dim UpdateStatement As String = "Update " & DBTableName & " SET " & vbNewLine
        For Each vgcat As CategoryRow In VGridControlDetails.Rows
            For Each vgedt As EditorRow In vgcat.ChildRows
                If GetEntityByName(vgedt.Name, EntityList).ControlType = JellyEntityClass.JellyControlTypes.CheckBox Then
                    UpdateStatement &= "[" & vgedt.Name & "] = " & Bool2Bit(vgedt.Properties.Value) & ","
                ElseIf GetEntityByName(vgedt.Name, EntityList).ControlType = JellyEntityClass.JellyControlTypes.DatePicker Then
                    UpdateStatement &= "[" & vgedt.Name & "] = " & If(vgedt.Properties.Value Is Nothing Or vgedt.Properties.Value Is DBNull.Value, "Null", "'" & CStandardDateTime(vgedt.Properties.Value) & "'") & ","
                ElseIf GetEntityByName(vgedt.Name, EntityList).ControlType = JellyEntityClass.JellyControlTypes.TextBoxUnicode Then
                    UpdateStatement &= "[" & vgedt.Name & "] = " & If(vgedt.Properties.Value Is Nothing Or vgedt.Properties.Value Is DBNull.Value, "Null", "N'" & ReplaceQuotes(vgedt.Properties.Value.ToString) & "'") & ","
                ElseIf GetEntityByName(vgedt.Name, EntityList).ControlType = JellyEntityClass.JellyControlTypes.PickImage Then
                    UpdateStatement &= "[" & vgedt.Name & "] = " & IIf(vgedt.Properties.Value Is Nothing Or vgedt.Properties.Value Is DBNull.Value, "Null", PictureField) & ","
                    Picture = vgedt.Properties.Value
                Else
                    UpdateStatement &= "[" & vgedt.Name & "] = " & If(vgedt.Properties.Value Is Nothing Or vgedt.Properties.Value Is DBNull.Value, "Null", "'" & ReplaceQuotes(vgedt.Properties.Value.ToString) & "'") & ","
                End If
            Next
        Next
        Dim KeyField As String = "@KeyValue"
        ' Only the key value is bound as a parameter. The table and key column names are
        ' concatenated into the text as given.
        UpdateStatement = UpdateStatement.Remove(UpdateStatement.Length - 1, 1) & " Where [" & DBKeyColumnName & "] = " & KeyField

        Dim dbCon As New DBConn

        Try
            dbCon.Open() : dbCon.ClearParameters()
            ' The INSERT and UPDATE gain @Picture under the same condition, so testing the insert
            ' text also covers the update.
            If strSql.Contains(PictureField) Then dbCon.AddParameter(PictureField, Picture)

            Dim IsExistingRow As Boolean = RowExists(DBTableName, DBKeyColumnName, DBKeyValue)
            ' In a single-line If, both statements joined by ":" belong to Then. The key parameter
            ' is added only when the UPDATE runs.
            If IsExistingRow Then dbCon.AddParameter(KeyField, DBKeyValue) : dbCon.ExecuteNonQuery(UpdateStatement) Else dbCon.ExecuteNonQuery(strSql)

            ' For a new bank account with automatic ledgers, a ledger account is created and its
            ' code is written back. This happens after the row is saved, so a failure here returns
            ' False but leaves the row in place.
            If DBTableName = "BankAccounts" Then
                If g_bAutomaticBankLedgers AndAlso Not IsExistingRow Then
                    ' BankID contributes its displayed text, not its stored value. The three parts
                    ' are joined by spaces, for example "BankName 12345 Payroll".
                    Dim strBankAccount As String = GetVerticalGridColumnDisplayText(VGridControlDetails, "BankID") + " " + GetVerticalGridColumnValue(VGridControlDetails, "BankAccountNumber") + " " + GetVerticalGridColumnValue(VGridControlDetails, "BankAccountName")
                    Dim BankAccountCode As String = AddBankLedgerAccount(strBankAccount)
                    ' Clearing the parameters stops @Picture from the save being sent with this
                    ' second statement.
                    dbCon.ClearParameters()
                    dbCon.AddParameter("@LedgerAccountCode", BankAccountCode)
                    dbCon.AddParameter(KeyField, DBKeyValue)
                    ' This statement filters on the ID column, whatever DBKeyColumnName was.
                    dbCon.ExecuteNonQuery("Update BankAccounts Set LedgerAccountCode=@LedgerAccountCode Where ID=" & KeyField)
                End If
            End If

        Catch ex As Exception : MsgBox(ex.Message) : Return False
        Finally
            dbCon.Close()
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Creates a child account under the banks header. It takes a new code from GetNewAccountCode,
    ''' sits one level below the header, is typed as Assets, and belongs to the selected company.
    ''' The new code is returned.
    ''' </summary>
    Function AddBankLedgerAccount(ByVal Name As String) As String
        Dim AcDescType As String = "Debitor"
        Dim BanksHead As String = GetBanksHeaderAccount()

        Dim BankAccountCode As String = GetNewAccountCode(BanksHead)
        Add_ChartOfAccounts(BankAccountCode, 0, 0, BanksHead, "", Name, "System Generated Bank Account", 0, 0, AcDescType, "Assets", False, False, GetAccountLevel(BanksHead) + 1, False, g_SelectedCompanyCode)

        Return BankAccountCode
    End Function

    ''' <summary>
    ''' Linear search that returns the first entity whose ColumnName equals Name, or Nothing when
    ''' none matches.
    ''' </summary>
    Function GetEntityByName(ByVal Name As String, ByRef EntityList As List(Of JellyEntityClass)) As JellyEntityClass
        Dim FoundEntity As JellyEntityClass = Nothing

        For Each entity As JellyEntityClass In EntityList
            If entity.ColumnName = Name Then
                FoundEntity = entity
                Exit For
            End If
        Next

        Return FoundEntity
    End Function

    ''' <summary>
    ''' Walks the rows the same way as the save. A top-level row that is not a CategoryRow, or a
    ''' child that is not an EditorRow, raises InvalidCastException in the For Each. Returns Nothing
    ''' when no row has this name.
    ''' </summary>
    Function GetVerticalGridColumnValue(ByRef VGridControlDetails As VGridControl, ByVal ColumnName As String) As Object
        For Each vgcat As CategoryRow In VGridControlDetails.Rows
            For Each vgedt As EditorRow In vgcat.ChildRows
                If vgedt.Name = ColumnName Then Return vgedt.Properties.Value
            Next
        Next
        Return Nothing
    End Function

    Function GetVerticalGridColumnDisplayText(ByRef VGridControlDetails As VGridControl, ByVal ColumnName As String) As Object
        For Each vgcat As CategoryRow In VGridControlDetails.Rows
            For Each vgedt As EditorRow In vgcat.ChildRows
                ' Record index 0 is read, which assumes the grid shows a single record.
                If vgedt.Name = ColumnName Then Return VGridControlDetails.GetCellDisplayText(vgedt, 0)
            Next
        Next
        Return Nothing
    End Function

    Function GetSourceName(ByVal src As Sources) As Object
        ' Underscores in the enum member name become spaces, so a member named A_B gives "A B".
        Return [Enum].GetName(GetType(Sources), src).Replace("_", " ")
    End Function

    Function GetNewTransactionID(ByRef dbCon As DBConn) As Long
        Try
            ' Returns one more than the highest TransID, or 1 when the table is empty. The value
            ' is computed on the caller's connection and is not reserved by this query.
            Return dbCon.ExecuteScalar("Select case when Max(TransID) is null then 1 else Max(TransID)+1 end From Transactions")
        Catch ex As Exception : MsgBox(ex.Message)
        End Try
        ' Reached only after an error has been shown. -1 tells the caller that no ID was obtained.
        Return -1
    End Function

    Public Function ReplaceQuotes(ByVal InputString As String) As String
        ' Appending "" turns Nothing into an empty string before trimming. Single quotes become
        ' backticks, so "it's" gives "it`s".
        Return (InputString & "").Trim.Replace("'", "`")
    End Function

    Public Sub PopCombo(ByRef combo As Windows.Forms.ComboBox, ByRef ds As DataSet, ByVal Datasets_Table_Name As String, ByVal _DisplayMember As String, ByVal _ValueMember As String)
        combo.DataSource = ds.Tables(Datasets_Table_Name)
        combo.DisplayMember = _DisplayMember
        combo.ValueMember = _ValueMember
    End Sub

    Public Sub PopCombo(ByRef combo As Windows.Forms.ComboBox, ByRef ds As DataSet, ByVal Datasets_Table_Index As Integer, ByVal _DisplayMember As String, ByVal _ValueMember As String)
        combo.DataSource = ds.Tables(Datasets_Table_Index)
        combo.DisplayMember = _DisplayMember
        combo.ValueMember = _ValueMember
    End Sub

    Public Function Bool2Bit(ByVal Value As Boolean) As String
        If Value Then
            ' The Integer is converted to the String "1" or "0", which is inlined into SQL as a
            ' bit value.
            Return 1
        Else
            Return 0
        End If
    End Function

    Public Function IsNumeric(ByVal MyValue As Object) As Boolean
        Try
            ' Parsing uses the current culture. Nothing, an empty string or non-numeric text
            ' throws and gives False.
            Dim val As Double = Double.Parse(MyValue)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Function IsNumericGreaterThanZero(ByVal MyValue As Object) As Boolean
        Try
            Dim val As Double = Double.Parse(MyValue)
        Catch ex As Exception
            Return False
        End Try
        ' The value is parsed a second time here. Zero and negative numbers give False.
        If Double.Parse(MyValue) > 0 Then Return True Else Return False
    End Function
#End Region

    Public Sub XtraReport1_PrintingSystem_StartPrint(ByVal sender As Object, ByVal e As DevExpress.XtraPrinting.PrintDocumentEventArgs)
        Try
            ' If assigning the copy count throws, the job falls back to a single copy.
            e.PrintDocument.PrinterSettings.Copies = g_PrintCopies
        Catch ex As Exception
            e.PrintDocument.PrinterSettings.Copies = 1
        End Try
    End Sub

#Region "ListView Methods"
    ''' <summary>
    ''' Fills the list with the first column as item text and every other table column as a subitem.
    ''' Subitems append "" so DBNull shows as blank, but a DBNull in the first column raises
    ''' InvalidCastException.
    ''' </summary>
    Public Sub FillListView(ByRef listView As Windows.Forms.ListView, ByRef DView As DataView, ByVal alternateColor As System.Drawing.Color, Optional ByVal autoResizeColIndex As Integer = -1, Optional ByVal colMinWidth As Integer = 10, Optional ByVal stateImageIndex As Integer = -1, Optional ByVal selectFirstRecord As Boolean = True)
        listView.Items.Clear()
        Dim numOfCols As Int16 = DView.Table.Columns.Count
        Dim ColCounter As Int16
        Dim useAlternateColor As Boolean = False
        For Each RV As DataRowView In DView
            Dim RowItem As New ListViewItem
            RowItem.Text = RV(0)
            If stateImageIndex <> -1 Then RowItem.StateImageIndex = stateImageIndex
            For ColCounter = 1 To numOfCols - 1
                RowItem.SubItems.Add(RV(ColCounter) & "")
            Next
            ' The flag starts False, so the second, fourth and later even rows get the alternate
            ' color.
            If useAlternateColor Then
                RowItem.BackColor = alternateColor
                useAlternateColor = False
            Else
                useAlternateColor = True
            End If

            listView.Items.Add(RowItem)
        Next

        If selectFirstRecord Then
            ' The list is focused first so the selection of item 0 is visible.
            If listView.Items.Count > 0 Then listView.Select() : listView.Items(0).Selected = True
        End If

        ' An index of -1 stretches the last column. Any other index stretches that column instead.
        If autoResizeColIndex = -1 Then SetLastColumnWidth(listView) Else SetColumnWidth(listView, autoResizeColIndex, colMinWidth)
    End Sub

    ''' <summary>
    ''' The last column gets the list width minus the other columns minus 4, with a floor of
    ''' lastColumnMinWidth. Another 17 is taken off when a scroll bar is expected. Example: width
    ''' 400, other columns 300 and height 150 give 96, then 9 - 1 = 8 visible rows, so 10 items give
    ''' 79.
    ''' </summary>
    Public Sub SetLastColumnWidth(ByRef listView As ListView, Optional ByVal lastColumnMinWidth As Integer = 10)
        Try
            Dim i As Integer
            Dim widthsSum As Integer = 0
            For i = 0 To listView.Columns.Count - 2
                widthsSum += listView.Columns(i).Width
            Next
            Dim width As Integer = listView.Width - widthsSum - 4
            If width < lastColumnMinWidth Then width = lastColumnMinWidth
            ' Assigning the Double quotient to an Integer rounds it rather than truncating.
            Dim NumItemsVisible As Integer = (listView.Height - 33) / 13
            NumItemsVisible -= 1 ' to calculate visible scroll bar width and compute it from listview width
            If listView.Items.Count > NumItemsVisible Then width = width - 17
            listView.Columns(listView.Columns.Count - 1).Width = width
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same sizing as SetLastColumnWidth, but columnIndex is left out of the sum and is the column
    ''' resized. An index out of range is caught silently and nothing changes.
    ''' </summary>
    Public Sub SetColumnWidth(ByRef listView As ListView, ByVal columnIndex As Integer, Optional ByVal columnMinWidth As Integer = 10)
        Try
            Dim i As Integer
            Dim widthsSum As Integer = 0
            For i = 0 To listView.Columns.Count - 1
                If (i <> columnIndex) Then
                    widthsSum += listView.Columns(i).Width
                End If
            Next
            Dim width As Integer = listView.Width - widthsSum - 4
            If width < columnMinWidth Then width = columnMinWidth
            Dim NumItemsVisible As Integer = (listView.Height - 33) / 13
            NumItemsVisible -= 1 ' to calculate visible scroll bar width and compute it from listview width
            If listView.Items.Count > NumItemsVisible Then width = width - 17
            listView.Columns(columnIndex).Width = width
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first row whose text in columnIndex equals item exactly, compared
    ''' case-sensitively. A miss also returns 0, which cannot be told apart from a match on the
    ''' first row.
    ''' </summary>
    Public Function ListViewItemIndex(ByRef list As ListView, ByVal item As String, Optional ByVal columnIndex As Integer = 0)
        Dim n As Integer
        For n = 0 To list.Items.Count - 1
            Dim item2 As String = list.Items.Item(n).SubItems(columnIndex).Text
            If item2.Equals(item) Then
                Return n
            End If
        Next
        Return 0
    End Function
#End Region

    Public Function CStandardDate(ByVal dateObj As Date) As String
        Return dateObj.ToString("yyyy-MM-dd")
    End Function

    Public Function CStandardDateTime(ByVal dateObj As Date) As String
        ' This is the text SaveVerticalGridRecord inlines as a quoted SQL date literal.
        Return dateObj.ToString("yyyy-MM-dd HH:mm:ss")
    End Function

    Public Function CStandardDatePrinting(ByVal dateObj As Date) As String
        Return dateObj.ToString("dd-MMM-yyyy")
    End Function

    Public Function CStandardDateTimePrinting(ByVal dateObj As Date) As String
        Return dateObj.ToString("dd-MMM-yyyy HH:mm:ss")
    End Function

    ''' <summary>
    ''' Splits the range into calendar-month slabs with times dropped. Example: 15 Jan to 10 Mar in
    ''' a non-leap year gives starts 15 Jan, 1 Feb, 1 Mar and ends 31 Jan, 28 Feb, 10 Mar. When
    ''' FromDate is after ToDate, the loop never runs and one slab from FromDate to ToDate comes
    ''' back.
    ''' </summary>
    Public Sub GetMonthsSlabs(ByVal FromDate As Date, ByVal ToDate As Date, ByRef FromDateArray() As Date, ByRef ToDateArray() As Date)
        ReDim FromDateArray(0)
        FromDate = FromDate.Date : ToDate = ToDate.Date
        Dim FromDateCounter As Date = FromDate
        FromDateArray(0) = FromDate
        While FromDateCounter <= ToDate
            Dim LastDate As New Date(FromDateCounter.Year, FromDateCounter.Month, DateTime.DaysInMonth(FromDateCounter.Year, FromDateCounter.Month))
            ' The counter jumps to the first day of the next month. It becomes a new slab start
            ' only while it is not past ToDate.
            FromDateCounter = LastDate.AddDays(1)
            If FromDateCounter <= ToDate Then ReDim Preserve FromDateArray(UBound(FromDateArray) + 1) : FromDateArray(UBound(FromDateArray)) = FromDateCounter
        End While

        Dim i As Integer = 0
        For i = 1 To FromDateArray.Length - 1
            ReDim Preserve ToDateArray(i - 1)
            ' Each slab except the last ends the day before the next slab starts.
            ToDateArray(i - 1) = FromDateArray(i).AddDays(-1)
        Next

        ' With a single slab the loop above never ran, so the array is created here and holds only
        ' ToDate.
        If FromDateArray.Length = 1 Then
            ReDim ToDateArray(0) : ToDateArray(0) = ToDate
        Else
            ReDim Preserve ToDateArray(UBound(ToDateArray) + 1) : ToDateArray(UBound(ToDateArray)) = ToDate
        End If
    End Sub

End Module
