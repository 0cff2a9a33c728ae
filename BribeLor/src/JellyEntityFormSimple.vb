''' <summary>
''' The record editor of one table: its active records in the grid, the picked one in the vertical grid, built from
''' EntityList, ComboInfoList and LookupEditInfoList.
''' </summary>
Public Class JellyEntityFormSimple
    Public Title As String = ""
    ''' <summary>
    ''' Load reads DBTableName and DBKeyColumnName, so both must be set before the form is shown.
    ''' The table is listed, numbered, saved and deactivated through them.
    ''' </summary>
    Public DBTableName As String = ""
    Public DBKeyColumnName As String = ""
    ''' <summary>
    ''' Read once at Load: True hides the Delete button.
    ''' </summary>
    Public bDisableDeleteButton As Boolean
    ''' <summary>
    ''' ShowRecord, RecordIsValid and saving all walk this list. Each entry gives a column's name,
    ''' display name, default, visibility and validation rule.
    ''' </summary>
    Public EntityList As New List(Of JellyEntityClass)
    ''' <summary>
    ''' This list and the next are passed unchanged to FillVerticalGrid, which gives the chosen
    ''' columns a combo or lookup editor.
    ''' </summary>
    Public ComboInfoList As New List(Of ComboDBInfo)
    Public LookupEditInfoList As New List(Of LookupEditDBInfo)

    ''' <summary>
    ''' Sets where ShowMessageToast places its message. Every call in this code passes ScreenCenter.
    ''' </summary>
    Public Enum ToastPosition
        ScreenCenter
        CurrentMousePosition
    End Enum

    Public Enum ToastIcon
        Information
        ErrorIcon
    End Enum

    Private Sub JellyEntityFormSimple_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnDelete.Visible = Not bDisableDeleteButton
        LoadRecords()
    End Sub

    ''' <summary>
    ''' Refills the grid from the table, then shows the focused row. With no rows, GetDataRow gives
    ''' Nothing and the form opens on a new record.
    ''' </summary>
    Private Sub LoadRecords()
        FillDevexGrid(GridControl1, GridView1, DBTableName, EntityList)
        ShowRecord(GridView1.GetDataRow(GridView1.FocusedRowHandle))
    End Sub

    ''' <summary>
    ''' Puts ValuesRow in the vertical grid, or the defaults of a new record when it is Nothing.
    ''' </summary>
    Private Sub ShowRecord(ByVal ValuesRow As DataRow)
        FillVerticalGrid(VGridControl1, EntityList, ComboInfoList, LookupEditInfoList, ValuesRow, DBKeyColumnName)
        ' A category starts hidden, and each visible child row ORs it back on. So a category shows
        ' only when at least one of its rows does.
        For Each Category As DevExpress.XtraVerticalGrid.Rows.CategoryRow In VGridControl1.Rows
            Category.Visible = False
            For Each Row As DevExpress.XtraVerticalGrid.Rows.EditorRow In Category.ChildRows
                Dim Enty As JellyEntityClass = GetEntityByName(Row.Name, EntityList)
                ' For a new record, a column whose default is the text MaxID is prefilled from
                ' GetMaxID on that table and column.
                If ValuesRow Is Nothing AndAlso "MaxID".Equals(Enty.DefaultValue) Then Row.Properties.Value = GetMaxID(DBTableName, Enty.ColumnName)
                Row.Visible = (Enty.Visble = JellyEntityClass.JellyFieldVisibility.Show)
                Category.Visible = Category.Visible Or Row.Visible
            Next
        Next
        ResizeVerticalGrid(VGridControl1)
    End Sub

    ''' <summary>
    ''' Checks columns in EntityList order and stops at the first failure with one toast. Null or
    ''' DBNull counts as empty text. Example: "0" in an IsNumericGreatherThanZero column passes
    ''' IsNumeric but fails CDbl &gt; 0, giving "must be a number greater than zero".
    ''' </summary>
    Private Function RecordIsValid() As Boolean
        For Each Enty As JellyEntityClass In EntityList
            Dim Value As Object = GetVerticalGridColumnValue(VGridControl1, Enty.ColumnName)
            Dim Text As String = If(Value Is Nothing OrElse Value Is DBNull.Value, "", Value.ToString.Trim)
            Dim Problem As String = ""
            If Enty.ValidationRule = JellyEntityClass.JellyValidationRules.NotEmpty AndAlso Text = "" Then Problem = " can not be empty."
            If Enty.ValidationRule = JellyEntityClass.JellyValidationRules.IsNumeric AndAlso Not IsNumeric(Text) Then Problem = " must be a number."
            ' AndAlso keeps CDbl from running on text that is not numeric.
            If Enty.ValidationRule = JellyEntityClass.JellyValidationRules.IsNumericGreatherThanZero AndAlso Not (IsNumeric(Text) AndAlso CDbl(Text) > 0) Then Problem = " must be a number greater than zero."
            If Problem <> "" Then
                ShowMessageToast(Me, Enty.ColumnDisplayName & Problem, JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.ErrorIcon)
                Return False
            End If
        Next
        Return True
    End Function

    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        ' Moving the focus in the grid shows that record in the vertical grid.
        ShowRecord(GridView1.GetDataRow(e.FocusedRowHandle))
    End Sub

    Private Sub VGridControl1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles VGridControl1.Resize
        ResizeVerticalGrid(VGridControl1)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Clearing the grid focus first means no grid row stays selected while the new record's
        ' defaults are shown.
        GridView1.FocusedRowHandle = DevExpress.XtraGrid.GridControl.InvalidRowHandle
        ShowRecord(Nothing)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Commits the cell still being edited, so validation and saving read its new value.
        VGridControl1.CloseEditor()
        If Not RecordIsValid() Then Return
        ' The key taken from the vertical grid tells SaveVerticalGridRecord which record to write.
        ' The list is reloaded only when the save succeeds.
        If SaveVerticalGridRecord(VGridControl1, EntityList, DBTableName, DBKeyColumnName, GetVerticalGridColumnValue(VGridControl1, DBKeyColumnName)) Then
            ShowMessageToast(Me, "Record Saved", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            LoadRecords()
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim KeyValue As String = CStr(GetVerticalGridColumnValue(VGridControl1, DBKeyColumnName))
        ' A new record not saved yet has nothing to delete.
        If Not RowExists(DBTableName, DBKeyColumnName, KeyValue) Then Return
        ' AndAlso means DeactiveRecord runs only after the user answers Yes. The list is reloaded
        ' only when that call succeeds.
        If MsgBox("Selected record would be deleted. Proceed?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes AndAlso DeactiveRecord(DBTableName, DBKeyColumnName, KeyValue) Then
            ShowMessageToast(Me, "Record Deleted", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            LoadRecords()
        End If
    End Sub
End Class

''' <summary>
''' EmployeePayment passes BottomRight as an account lookup's drop-down row count, where the other lookups pass 10.
''' </summary>
Public Enum ToastLocation
    BottomRight = 10
End Enum

''' <summary>
''' Fills the ComboBox editor of column PopulateForColumnName with the values of DBTableName.DBColumnName.
''' </summary>
Public Class ComboDBInfo
    Public PopulateForColumnName As String
    Public DBTableName As String
    Public DBColumnName As String

    ''' <summary>
    ''' Holds the three names only; it queries nothing itself.
    ''' </summary>
    Public Sub New(ByVal PopulateForColumnName As String, ByVal DBTableName As String, ByVal DBColumnName As String)
        Me.PopulateForColumnName = PopulateForColumnName
        Me.DBTableName = DBTableName
        Me.DBColumnName = DBColumnName
    End Sub
End Class

''' <summary>
''' Fills the LookUpEdit editor of column PopulateForColumnName from DBTableName, keeping ValueMember and showing DisplayMember.
''' </summary>
Public Class LookupEditDBInfo
    Public PopulateForColumnName As String
    Public DBTableName As String
    Public ValueMember As String
    Public DisplayMember As String

    Public Sub New(ByVal PopulateForColumnName As String, ByVal DBTableName As String, ByVal ValueMember As String, ByVal DisplayMember As String)
        Me.PopulateForColumnName = PopulateForColumnName
        Me.DBTableName = DBTableName
        Me.ValueMember = ValueMember
        Me.DisplayMember = DisplayMember
    End Sub
End Class
