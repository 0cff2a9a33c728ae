Partial Module mdlGeneral


   
#Region "Vertical Grid Methods"
    ''' <summary>
    ''' Binds the query result to the vertical grid and sets whether it can be edited. DateTime rows
    ''' get a day-month-year format with 24-hour time, and each row's value is centred before
    ''' BestFit sizes the grid.
    ''' </summary>
    Public Sub FillVerticalGrid(ByRef Grid As DevExpress.XtraVerticalGrid.VGridControl, ByVal Query As String, Optional ByVal IsEditable As Boolean = False)
        Dim ds As New DataSet
        Dim DBCon As New DBConn
        Try
            DBCon.Open()
            DBCon.FillDataSet(ds, "Data", Query)
            Grid.DataSource = ds.Tables("Data")
            Grid.OptionsBehavior.Editable = IsEditable

            'Grid Look And Styling
            For Each Row As DevExpress.XtraVerticalGrid.Rows.EditorRow In Grid.Rows
                If Row.Properties.RowType = System.Type.GetType("System.DateTime") Then
                    Row.Properties.Format.FormatString = "dd-MMM-yyyy  HH:mm:ss"
                    Row.Properties.Format.FormatType = DevExpress.Utils.FormatType.DateTime
                End If
                Row.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
            Next

            Grid.BestFit()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            DBCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch in two passes. The first pass creates one repository editor
    ''' per entity, named by its ColumnName. The second pass creates an editor row per entity, bound
    ''' by that name, filled from ValuesRow or from the entity default, and placed under a category
    ''' row. BeginUpdate and EndUpdate hold repainting until every row is in place.
    ''' </summary>
    Public Sub FillVerticalGrid(ByRef Grid As DevExpress.XtraVerticalGrid.VGridControl,
                                       ByRef EntityList As List(Of JellyEntityClass), _
                                            ByRef ComboInfoList As List(Of ComboDBInfo), _
                                                  ByRef LookupEditInfoList As List(Of LookupEditDBInfo), _
                                                    ByVal ValuesRow As DataRow, _
                                                                 ByVal KeyColumnName As String)

        Grid.BeginUpdate()
        ' Closing the open cell editor first keeps it from staying attached to rows that are about
        ' to be cleared.
        Grid.CloseEditor()
        Grid.Rows.Clear()
        Grid.RepositoryItems.Clear()

        Dim CategoryRow As DevExpress.XtraVerticalGrid.Rows.CategoryRow
        Dim RepoItem As DevExpress.XtraEditors.Repository.RepositoryItem = Nothing

        'Populating Necessary Repositories
        For Each Enty As JellyEntityClass In EntityList
            If Enty.ControlType = JellyEntityClass.JellyControlTypes.TextBox _
                Or Enty.ControlType = JellyEntityClass.JellyControlTypes.TextBoxReadOnly Then
                RepoItem = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit

            ElseIf Enty.ControlType = JellyEntityClass.JellyControlTypes.MemoExEdit Then
                RepoItem = New DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit
                CType(RepoItem, DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit).AutoHeight = True
                CType(RepoItem, DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit).ShowIcon = False
                CType(RepoItem, DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit).AcceptsTab = False

            ElseIf Enty.ControlType = JellyEntityClass.JellyControlTypes.PickImage Then
                RepoItem = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
                CType(RepoItem, DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit).SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Stretch
                CType(RepoItem, DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit).PictureStoreMode = DevExpress.XtraEditors.Controls.PictureStoreMode.ByteArray

            ElseIf Enty.ControlType = JellyEntityClass.JellyControlTypes.Password Then
                RepoItem = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
                CType(RepoItem, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).PasswordChar = "*"

            ElseIf Enty.ControlType = JellyEntityClass.JellyControlTypes.ComboBox Then
                RepoItem = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox
                ' Every ComboDBInfo whose PopulateForColumnName matches adds its values to the
                ' same combo, so two matches put both lists in it.
                For Each ComboItem As ComboDBInfo In ComboInfoList
                    If ComboItem.PopulateForColumnName = Enty.ColumnName Then
                        Call mdlGeneral.FillDevexRepositoryItemCombox(RepoItem, ComboItem.DBTableName, ComboItem.DBColumnName)
                    End If
                Next

            ElseIf Enty.ControlType = JellyEntityClass.JellyControlTypes.LookupEdit Then
                RepoItem = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
                ' Lookup data comes from each LookupEditDBInfo whose PopulateForColumnName matches
                ' this entity.
                For Each LKItem As LookupEditDBInfo In LookupEditInfoList
                    If LKItem.PopulateForColumnName = Enty.ColumnName Then
                        Call mdlGeneral.FillDevexRepositoryLookupEdit(RepoItem, LKItem.DBTableName, LKItem.ValueMember, LKItem.DisplayMember)
                    End If
                Next
            ElseIf Enty.ControlType = JellyEntityClass.JellyControlTypes.DatePicker Then
                RepoItem = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
            ElseIf Enty.ControlType = JellyEntityClass.JellyControlTypes.Spin Then
                RepoItem = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
                RepoItem.Name = Enty.ColumnName
                CType(RepoItem, DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit).IsFloatValue = False

            ElseIf Enty.ControlType = JellyEntityClass.JellyControlTypes.CheckBox Then
                RepoItem = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
            End If
            RepoItem.Name = Enty.ColumnName
            Grid.RepositoryItems.Add(RepoItem)
        Next

        'Now Putting Rows By Adding Multiple Categories if Any
        CategoryRow = Nothing
        For Each Enty As JellyEntityClass In EntityList
            Dim RowItem As New DevExpress.XtraVerticalGrid.Rows.EditorRow
            RowItem.Properties.Caption = Enty.ColumnDisplayName
            RowItem.Name = Enty.ColumnName
            ' The row finds its editor through the name given in the first pass, so ColumnName
            ' must match between the two loops.
            RowItem.Properties.RowEdit = Grid.RepositoryItems.Item(Enty.ColumnName)

            Dim myvalue As Object = Nothing
            ' A ValuesRow means an existing record is being shown. Nothing means a new one, which
            ' starts from each entity's DefaultValue.
            If ValuesRow IsNot Nothing Then
                myvalue = ValuesRow(Enty.ColumnName)
            ElseIf ValuesRow Is Nothing Then
                myvalue = Enty.DefaultValue
            End If
            RowItem.Properties.Value = myvalue

            'Making the KeyColumn or Controls that were declared Readonly - Readonly
            If Enty.ColumnName = KeyColumnName Or Enty.ControlType = JellyEntityClass.JellyControlTypes.TextBoxReadOnly Or Enty.IsReadonly Then
                RowItem.Enabled = False
            Else
                RowItem.Enabled = True
            End If

            RowItem.Appearance.Options.UseTextOptions = True
            RowItem.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near

            ' A category row is created the first time its name is met, so categories appear in
            ' order of first use. Entities of the same category are grouped together even when
            ' they are not adjacent in EntityList.
            If Not VerticalGridRowExists(Grid, Enty.Category) Then
                CategoryRow = New DevExpress.XtraVerticalGrid.Rows.CategoryRow(Enty.Category)
                CategoryRow.Name = Enty.Category
                Grid.Rows.Add(CategoryRow)
            Else
                ' Top-level rows are all categories here, as VerticalGridRowExists takes them.
                For Each ExistingRow As DevExpress.XtraVerticalGrid.Rows.CategoryRow In Grid.Rows
                    If ExistingRow.Name = Enty.Category Then CategoryRow = ExistingRow : Exit For
                Next
            End If

            ' Rows are appended under their category in EntityList order.
            CategoryRow.ChildRows.Add(RowItem)
        Next

        Grid.EndUpdate()

    End Sub
#End Region

#Region "DataRow"
    ''' <summary>
    ''' Returns the first row of the query result, or Nothing when there are no rows. On an
    ''' exception it shows the message and also returns Nothing.
    ''' </summary>
    Public Function GetDataRow(ByVal Query As String) As DataRow
        Dim ds As New DataSet
        Dim DBCon As New DBConn
        Try
            DBCon.Open()
            DBCon.FillDataSet(ds, "Data", Query)
            If ds.Tables(0).Rows.Count > 0 Then
                Return ds.Tables(0).Rows(0)
            Else
                Return Nothing
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            DBCon.Close()
        End Try
    End Function
#End Region

#Region "FillDevexRepositoryItemCombox"
    ''' <summary>
    ''' Adds every value of one column, sorted by that column, to the combo's items. Items are
    ''' appended without clearing, so filling the same combo twice lists each value twice.
    ''' HideTextEditor lets the user pick from the list but not type.
    ''' </summary>
    Public Sub FillDevexRepositoryItemCombox(ByRef Combo As DevExpress.XtraEditors.Repository.RepositoryItemComboBox, ByVal ComboDBTableName As String, ByVal ComboDBColumnName As String)
        Dim ds As New DataSet
        Dim DBCon As New DBConn
        Dim Query As String = ""
        Try
            DBCon.Open()
            Query = "Select " + ComboDBColumnName + _
                "  From  " + ComboDBTableName + _
                " Order By " + ComboDBColumnName

            DBCon.FillDataSet(ds, "Data", Query)

            For I As Integer = 0 To ds.Tables("Data").Rows.Count - 1
                Combo.Items.Add(ds.Tables("Data").Rows(I).Item(ComboDBColumnName))
            Next

            Combo.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            DBCon.Close()
        End Try
    End Sub


#End Region


#Region "FillDevexRepositoryLookupEdit"
    ''' <summary>
    ''' Binds a table's value and display columns, ordered by the value column, as the lookup's data
    ''' source.
    ''' </summary>
    Public Sub FillDevexRepositoryLookupEdit(ByRef LookupEdit As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit, ByVal DBTableName As String, ByVal ValueMember As String, ByVal DisplayMember As String)
        Dim ds As New DataSet
        Dim DBCon As New DBConn
        Dim Query As String = ""
        Try
            DBCon.Open()

            ' For ChartOfAccounts, only Assets accounts of the selected company are listed. The
            ' text from GetSystemSubHeadersAccountsQuery is appended to that Where clause.
            If DBTableName = "ChartOfAccounts" Then
                Query = "Select " + ValueMember + "," + DisplayMember + _
                   "  From  " + DBTableName + _
                   " Where AccountType='Assets' " + GetSystemSubHeadersAccountsQuery() + _
                   " And CompanyCode=" + g_SelectedCompanyCode + _
                   " Order By " + ValueMember
            Else
                Query = "Select " + ValueMember + "," + DisplayMember + _
                         "  From  " + DBTableName + " Order By " + ValueMember
            End If


            DBCon.FillDataSet(ds, "Data", Query)

            LookupEdit.DataSource = ds.Tables("Data")
            LookupEdit.DisplayMember = DisplayMember
            LookupEdit.ValueMember = ValueMember

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            DBCon.Close()
        End Try
    End Sub
#End Region

#Region "Fill Infos"
    ''' <summary>
    ''' Runs a caller-supplied query. Its result must contain the columns named by ValueMember and
    ''' DisplayMember for the lookup to show and store values.
    ''' </summary>
    Public Sub FillLookupEdit(ByRef LookupEditCtrl As DevExpress.XtraEditors.LookUpEdit, ByVal Query As String, _
            ByVal ValueMember As String, ByVal DisplayMember As String)
        Dim ds As New DataSet
        Dim DBCon As New DBConn
        Try
            DBCon.Open()

            DBCon.FillDataSet(ds, "Data", Query)

            LookupEditCtrl.Properties.DataSource = ds.Tables("Data")
            LookupEditCtrl.Properties.DisplayMember = DisplayMember
            LookupEditCtrl.Properties.ValueMember = ValueMember

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            DBCon.Close()
        End Try
    End Sub
#End Region


#Region "Closing all TabbedViews"
    Public Sub CloseAllTabs()
        ' Disposing a document removes it from the collection, so the loop counts down. Counting
        ' up would skip every other tab.
        For I = MDIMain.TabbedView1.Documents.Count - 1 To 0 Step -1
            MDIMain.TabbedView1.Documents(I).Dispose()
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Deletes every row whose key column equals the value, and returns True on success. The key
    ''' value is placed in the SQL without quotes, so it must be valid as an SQL literal by itself,
    ''' such as a number. Company 1 and location 1 are refused with a toast and return False. A
    ''' failed delete shows the message and returns False.
    ''' </summary>
    Public Function DeactiveRecord(ByVal DBTableName As String, ByVal DBKeyColumnName As String, ByVal DBKeyColumnValue As String) As Boolean
        Dim DBConn As New DBConn
        Dim sql As String = ""

        If DBTableName = "CompaniesManager" And DBKeyColumnValue = "1" Then
            ShowMessageToast(MDIMain, "Default Company can not be deleted.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Return False
        End If

        If DBTableName = "LocationsManager" And DBKeyColumnValue = "1" Then
            ShowMessageToast(MDIMain, "Default Location can not be deleted.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Return False
        End If

        Try
            DBConn.Open()

            sql = "Delete From " & DBTableName & _
                  "  Where " & DBKeyColumnName & " = " & DBKeyColumnValue

            DBConn.ExecuteNonQuery(sql)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        Finally
            DBConn.Close()
        End Try

        'This is premature implementation
        'I realized very late that CompanyCode is a FK in so many tables
        'and for thousands of Rows so now on deleting a company we will delete all
        'its respective rows in respective tables... I consider it a cascading delete

        If DBTableName = "CompaniesManager" Then
            ' This is reached only after the main delete succeeded, since the Catch returns first.
            ' Afterwards the global company is reset to -1 and the selector cleared before the
            ' list is refilled.
            DeleteCompany(DBKeyColumnValue)

            'Changing the Global Company if required
            g_SelectedCompanyCode = -1
            MDIMain.BarEditItem1.EditValue = ""
            PopulateGlobalCompanies()
        End If

        Return True
    End Function

    ''' <summary>
    ''' Counts active staff with a non-blank UserName; Coalesce makes a null name count as blank. On
    ''' an exception it shows the message and returns 0.
    ''' </summary>
    Public Function GetLoginsCount() As Integer
        Dim DBCon As New DBConn
        Dim Query As String = ""
        Try
            DBCon.Open()
            Query = "Select Count(*) From Staff Where IsActive=1 And Ltrim(Rtrim(Coalesce(UserName, ''))) <> '' "
            Dim ctr As Integer = DBCon.ExecuteScalar(Query)
            Return ctr
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            DBCon.Close()
        End Try
    End Function

    ''' <summary>
    ''' StaffID is appended to the SQL without quotes. A missing or inactive staff member, or a null
    ''' UserName, gives an empty string.
    ''' </summary>
    Public Function GetUserNameForStaffID(ByVal StaffID As String) As String
        Dim DBCon As New DBConn
        Dim Query As String = ""
        Try
            DBCon.Open()
            Query = "Select UserName From Staff Where IsActive=1 And StaffID= " + StaffID
            Dim result As Object = DBCon.ExecuteScalar(Query)
            If result Is Nothing OrElse IsDBNull(result) Then
                Return String.Empty
            Else
                Return CType(result, String)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            DBCon.Close()
        End Try
    End Function


End Module
