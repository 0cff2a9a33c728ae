Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports System.Runtime.InteropServices
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid.Drawing
Imports DevExpress.XtraPrinting
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Imports DevExpress.Utils.Text

''' <summary>
''' Holds no fields, so helpers can be called in any order except where one method builds the editor
''' shape another method expects, such as the BindingSource lookup read back by
''' GridView_ShownEditor.
''' </summary>
Public Class XtraSuiteFunctions

    ''' <summary>
    ''' Binds the table and then regenerates the main view's columns from it, so the view's columns
    ''' follow the table's column order; the index-based column setters below depend on that order.
    ''' </summary>
    Public Shared Sub Grid_Bind(ByRef p_Grid As DevExpress.XtraGrid.GridControl, ByRef p_DataTable As DataTable)
        p_Grid.DataSource = p_DataTable
        p_Grid.MainView.PopulateColumns()
    End Sub

#Region "GridView"


    ''' <summary>
    ''' Loads a saved view layout from an XML file; if loading throws for any reason, such as the
    ''' file not existing yet, the current layout is written to that path instead, so the next call
    ''' has a file to read.
    ''' </summary>
    Public Shared Sub GridView_RestoreLayoutFromXml(ByRef p_GrdView As GridView, ByVal p_Path As String)
        Try
            p_GrdView.RestoreLayoutFromXml(p_Path)
        Catch ex As Exception
            ' Falls back to saving, which itself swallows errors, so this method never lets an
            ' exception out.
            GridView_SaveLayoutToXml(p_GrdView, p_Path)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the view layout to p_Path; any failure (bad path, no access) is silently ignored and
    ''' the caller gets no signal.
    ''' </summary>
    Public Shared Sub GridView_SaveLayoutToXml(ByRef p_GrdView As GridView, ByVal p_Path As String)
        Try
            p_GrdView.SaveLayoutToXml(p_Path)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' One entry of settings for a grid column, consumed by the array overload of
    ''' GridView_Set_Columns, which matches entries to view columns by array position.
    ''' </summary>
    Structure GridView_Column_Properties
        Dim Column As String
        Dim Caption As String
        Dim Width As Integer
        Dim Visible As Boolean
        Dim AllowFocus As Boolean
        Dim AllowEdit As Boolean
        Dim AllowSort As DefaultBoolean
        Dim AllowFilter As Boolean
    End Structure

    ''' <summary>
    ''' Applies p_Columns(i) to the view's column at index i, so the array must follow the view's
    ''' column order, as produced by Grid_Bind's PopulateColumns; the view needs at least as many
    ''' columns as the array has entries.
    ''' </summary>
    Public Shared Sub GridView_Set_Columns(ByRef p_GrdView As GridView, ByVal p_Columns() As GridView_Column_Properties)

        ' SByte holds at most 127, so an array of 128 or more entries overflows the counter.
        Dim m_counter1 As SByte

        For m_counter1 = 0 To p_Columns.Length - 1

            p_GrdView.Columns.Item(m_counter1).Caption = p_Columns(m_counter1).Caption
            p_GrdView.Columns.Item(m_counter1).Width = p_Columns(m_counter1).Width
            p_GrdView.Columns.Item(m_counter1).Visible = p_Columns(m_counter1).Visible
            p_GrdView.Columns.Item(m_counter1).OptionsColumn.AllowFocus = p_Columns(m_counter1).AllowFocus
            p_GrdView.Columns.Item(m_counter1).OptionsColumn.AllowEdit = p_Columns(m_counter1).AllowEdit
            p_GrdView.Columns.Item(m_counter1).OptionsColumn.AllowSort = p_Columns(m_counter1).AllowSort
            p_GrdView.Columns.Item(m_counter1).OptionsFilter.AllowFilter = p_Columns(m_counter1).AllowFilter

        Next

    End Sub

    ''' <summary>
    ''' Each row of the two-dimensional array configures one column: slot 1 names the column to
    ''' change, then 2 caption, 3 width, 4 visible, 5 focus, 6 edit, 7 sort, 8 filter; slot 0 is not
    ''' read. For example a row {_, "Qty", "Quantity", 80, True, True, True, True, False} captions
    ''' the Qty column "Quantity", 80 wide, sortable but not filterable.
    ''' </summary>
    Public Shared Sub GridView_Set_Columns(ByRef p_GrdView As GridView, ByVal p_Columns(,) As Object)

        Dim m_counter1 As SByte

        ' UBound on dimension 1 gives the last row index, so every row of the array is applied;
        ' the SByte counter caps this at 128 rows.
        For m_counter1 = 0 To UBound(p_Columns, 1)

            p_GrdView.Columns.Item(p_Columns(m_counter1, 1)).Caption = CStr(p_Columns(m_counter1, 2))
            p_GrdView.Columns.Item(p_Columns(m_counter1, 1)).Width = CInt(p_Columns(m_counter1, 3))
            p_GrdView.Columns.Item(p_Columns(m_counter1, 1)).Visible = CBool(p_Columns(m_counter1, 4))
            p_GrdView.Columns.Item(p_Columns(m_counter1, 1)).OptionsColumn.AllowFocus = CBool(p_Columns(m_counter1, 5))
            p_GrdView.Columns.Item(p_Columns(m_counter1, 1)).OptionsColumn.AllowEdit = CBool(p_Columns(m_counter1, 6))
            ' AllowSort is a DefaultBoolean rather than a Boolean, so the flag in slot 7 is mapped
            ' to DefaultBoolean.True or DefaultBoolean.False.
            p_GrdView.Columns.Item(p_Columns(m_counter1, 1)).OptionsColumn.AllowSort = IIf(p_Columns(m_counter1, 7), DefaultBoolean.True, DefaultBoolean.False)
            p_GrdView.Columns.Item(p_Columns(m_counter1, 1)).OptionsFilter.AllowFilter = CBool(p_Columns(m_counter1, 8))

        Next

    End Sub

    ''' <summary>
    ''' Preset for editable detail grids: fixed column widths with horizontal scrolling, no
    ''' indicator or group panel, a new-item row at the bottom, Enter moving to the next cell
    ''' without leaving the row, and a tinted focused row.
    ''' </summary>
    Public Shared Sub GridView_Custom_Detail(ByRef Grid As GridView)
        With Grid
            .OptionsView.ColumnAutoWidth = False
            .OptionsView.ShowIndicator = False
            .OptionsView.ShowGroupPanel = False
            .OptionsCustomization.AllowColumnMoving = True
            .OptionsView.NewItemRowPosition = NewItemRowPosition.Bottom
            .OptionsNavigation.EnterMoveNextColumn = True
            .OptionsNavigation.AutoMoveRowFocus = False
            ' Alpha 60 of 255 makes the blue focused-row colour mostly transparent, so the row's
            ' own appearance still shows through.
            .Appearance.FocusedRow.BackColor = Color.FromArgb(60, 54, 136, 245)
        End With
    End Sub

    ''' <summary>
    ''' Same navigation and new-item-row preset as GridView_Custom_Detail but keeps automatic column
    ''' widths and the default focused-row colour.
    ''' </summary>
    Public Shared Sub GridView_Detail_Custom(ByRef Grid As GridView)
        With Grid
            .OptionsView.ShowIndicator = False
            .OptionsView.ShowGroupPanel = False
            .OptionsCustomization.AllowColumnMoving = True
            .OptionsView.NewItemRowPosition = NewItemRowPosition.Bottom
            .OptionsNavigation.EnterMoveNextColumn = True
            .OptionsNavigation.AutoMoveRowFocus = False
        End With
    End Sub

    ''' <summary>
    ''' Preset for read-only search grids: the focused cell is not highlighted apart from its row,
    ''' columns keep their own widths, and neither the indicator nor the group panel is shown.
    ''' </summary>
    Public Shared Sub GridView_Custom_Search(ByRef Grid As GridView)
        With Grid
            .OptionsSelection.EnableAppearanceFocusedCell = False
            .OptionsView.ColumnAutoWidth = False
            .OptionsView.ShowIndicator = False
            .OptionsView.ShowGroupPanel = False
        End With
    End Sub

    ''' <summary>
    ''' Like GridView_Custom_Detail without a new-item row and with automatic column widths, for
    ''' grids where rows are not added by typing at the bottom.
    ''' </summary>
    Public Shared Sub GridView_Custom_POS(ByRef Grid As GridView)
        With Grid
            .OptionsView.ShowIndicator = False
            .OptionsView.ShowGroupPanel = False
            .OptionsCustomization.AllowColumnMoving = True
            .OptionsNavigation.EnterMoveNextColumn = True
            .OptionsNavigation.AutoMoveRowFocus = False
            .Appearance.FocusedRow.BackColor = Color.FromArgb(60, 54, 136, 245)
        End With
    End Sub

    ''' <summary>
    ''' Configures the column at position Index; this overload never touches AllowFocus and leaves
    ''' any earlier format conditions alone.
    ''' </summary>
    Public Shared Sub GridView_Column_Setup(ByRef Grid As GridView, ByVal Caption As String, ByVal Width As Integer, ByVal AllowSort As Boolean, ByVal AllowEdit As Boolean, ByVal AllowFilter As Boolean, ByVal AllowVisible As Boolean, ByVal Index As Integer)
        With Grid
            .Columns(Index).Caption = Caption
            ' A Width of -1 keeps the column's current width, for example the one set by a
            ' restored layout.
            If Width <> -1 Then
                .Columns(Index).Width = Width
            End If
            .Columns(Index).OptionsColumn.AllowEdit = AllowEdit
            If AllowSort = True Then
                .Columns(Index).OptionsColumn.AllowSort = DefaultBoolean.True
            Else
                .Columns(Index).OptionsColumn.AllowSort = DefaultBoolean.False
            End If
            .Columns(Index).OptionsFilter.AllowFilter = AllowFilter
            .Columns(Index).Visible = AllowVisible
        End With
    End Sub

    ''' <summary>
    ''' Configures the column at position Index including AllowFocus, always overwrites Width, and
    ''' for read-only columns adds a background format condition.
    ''' </summary>
    Public Shared Sub GridView_Column_Setup(ByRef Grid As GridView, ByVal Caption As String, ByVal Width As Integer, ByVal AllowSort As Boolean, ByVal AllowEdit As Boolean, ByVal AllowFilter As Boolean, ByVal AllowVisible As Boolean, ByVal AllowFocus As Boolean, ByVal Index As Integer)
        With Grid
            .Columns(Index).Caption = Caption
            .Columns(Index).Width = Width
            .Columns(Index).OptionsColumn.AllowEdit = AllowEdit
            If AllowSort = True Then
                .Columns(Index).OptionsColumn.AllowSort = DefaultBoolean.True
            Else
                .Columns(Index).OptionsColumn.AllowSort = DefaultBoolean.False
            End If
            .Columns(Index).OptionsFilter.AllowFilter = AllowFilter
            .Columns(Index).Visible = AllowVisible
            .Columns(Index).OptionsColumn.AllowFocus = AllowFocus
            ' Each call with AllowEdit False adds a new StyleFormatCondition to the view's
            ' FormatConditions, so calling it again for the same column stacks further conditions
            ' instead of replacing the first.
            If AllowEdit = False Then
                ' The condition targets only this column and carries a WhiteSmoke background,
                ' visually setting non-editable columns apart from editable ones.
                Dim styleFormatCondition1 As New StyleFormatCondition()
                Grid.FormatConditions.Add(styleFormatCondition1)
                styleFormatCondition1.Column = Grid.Columns(Index)
                styleFormatCondition1.Condition = FormatConditionEnum.GreaterOrEqual
                styleFormatCondition1.Value1 = Nothing
                styleFormatCondition1.Value2 = ""
                styleFormatCondition1.Appearance.BackColor = System.Drawing.Color.WhiteSmoke
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sets seven view options in one call; NewItemRowPosition lets the caller choose top, bottom
    ''' or no new-item row.
    ''' </summary>
    Public Shared Sub GridView_Set_Options(ByRef p_GridView As GridView, ByVal p_ColumnAutoWidth As Boolean, ByVal p_ShowIndicator As Boolean, ByVal p_ShowGroupPanel As Boolean, ByVal p_AllowColumnMoving As Boolean, ByVal p_EnterMoveNextColumn As Boolean, ByVal p_AutoMoveRowFocus As Boolean, ByVal p_EnableAppearanceFocusedCell As Boolean, ByVal p_NewItemRowPosition As DevExpress.XtraGrid.Views.Grid.NewItemRowPosition)
        With p_GridView
            .OptionsView.ColumnAutoWidth = p_ColumnAutoWidth
            .OptionsView.ShowIndicator = p_ShowIndicator
            .OptionsView.ShowGroupPanel = p_ShowGroupPanel
            .OptionsCustomization.AllowColumnMoving = p_AllowColumnMoving
            .OptionsNavigation.EnterMoveNextColumn = p_EnterMoveNextColumn
            .OptionsNavigation.AutoMoveRowFocus = p_AutoMoveRowFocus
            .OptionsView.NewItemRowPosition = p_NewItemRowPosition
        End With
    End Sub

    ''' <summary>
    ''' Marks every selected data row for deletion through the underlying DataRow; rows stay in the
    ''' table as Deleted until the table accepts changes or is saved.
    ''' </summary>
    Shared Sub GridView_DeleteSelectedRows(ByVal p_GridView As GridView)
        If p_GridView.RowCount = 0 Then Exit Sub
        ' SelectedRowsCount is an Integer tested as a Boolean, so any non-zero count enters the
        ' loop.
        If p_GridView.SelectedRowsCount Then
            Dim currentRowIndex As Integer
            Dim dr As DataRow
            Dim i As Integer
            ' Walks the selection from last to first so that rows removed outright (newly added
            ' rows vanish when deleted) do not shift the positions of selections still to be
            ' processed.
            For i = p_GridView.SelectedRowsCount - 1 To 0 Step -1
                currentRowIndex = p_GridView.GetSelectedRows(i)
                ' Only handles between 0 and RowCount - 1 are data rows; group rows have negative
                ' handles and are skipped here.
                If currentRowIndex >= 0 And currentRowIndex <= p_GridView.RowCount - 1 Then
                    dr = p_GridView.GetDataRow(currentRowIndex)
                    ' GetDataRow returns the DataRow behind the handle, so the delete goes to the
                    ' bound DataTable and not just the grid's display.
                    dr.Delete()
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds a new row to the view when the first selected handle is a data row within 0 to RowCount
    ''' - 1; the new row is positioned by the view's own new-item row settings.
    ''' </summary>
    Shared Sub GridView_InsertSelectedRows(ByVal p_GridView As GridView)
        Dim currentRowIndex As Integer
        Dim dr As DataRow
        currentRowIndex = p_GridView.GetSelectedRows(0)
        If currentRowIndex >= 0 And currentRowIndex <= p_GridView.RowCount - 1 Then
            dr = p_GridView.GetDataRow(currentRowIndex)
            p_GridView.AddNewRow()
        End If
    End Sub

#Region "GridView - Smart Code - DirectCodeSearch - without 3 columns, without item sorting"

    ''' <summary>
    ''' Builds a repository lookup editor for grid cells from the first table of p_DataSet;
    ''' p_Columns, p_ColumnsLength and p_ColumnsCaption are parallel comma lists, e.g. "Code,Name",
    ''' "60,200", "Code,Item Name" gives two popup columns 60 and 200 wide.
    ''' </summary>
    Public Shared Function GridView_LookupEdit(ByVal p_DataSet As DataSet, ByVal p_DropDownRows As Int32, ByVal p_PopupWidth As String, ByVal p_ValueMember As String, ByVal p_DisplayMember As String, ByVal p_Columns As String, ByVal p_ColumnsLength As String, ByVal p_ColumnsCaption As String) As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
        Dim m_repositoryItemLookUpEdit As New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
        ' F1 is set as the close-up key, so pressing it closes the dropdown.
        Dim m_CloseUp As New DevExpress.Utils.KeyShortcut(Shortcut.F1)
        Dim m_splitColumns() As String
        Dim m_splitColumnsLength() As String
        Dim m_splitColumnsCaption() As String
        Dim m_LookUpInfo As DevExpress.XtraEditors.Controls.LookUpColumnInfo
        Dim m_Counter1 As Int32

        ' Split on "," gives one array per list; the width and caption lists must have at least as
        ' many entries as the field list or indexing them below throws.
        m_splitColumns = Split(p_Columns, ",")
        m_splitColumnsLength = Split(p_ColumnsLength, ",")
        m_splitColumnsCaption = Split(p_ColumnsCaption, ",")

        With m_repositoryItemLookUpEdit
            ' Only Tables(0) is used; any further tables in the DataSet are ignored.
            .DataSource = p_DataSet.Tables(0)
            ' p_PopupWidth arrives as a String and is converted implicitly, so it must be numeric
            ' text.
            .PopupWidth = p_PopupWidth
            .DropDownRows = p_DropDownRows
            .DisplayMember = p_DisplayMember
            .ValueMember = p_ValueMember
            .CloseUpKey = m_CloseUp
            .NullText = ""
        End With

        ' The LookUpColumnInfo constructor takes field name, width and caption; the field name is
        ' passed as the caption too, then replaced by the caption from the list on the next line.
        For m_Counter1 = 0 To UBound(m_splitColumns, 1)
            ' CInt on the width text throws on non-numeric input, unlike the Val-based
            ' LookupEdit_Load overloads further down, which turn it into 0.
            m_LookUpInfo = New DevExpress.XtraEditors.Controls.LookUpColumnInfo(m_splitColumns(m_Counter1), CInt(m_splitColumnsLength(m_Counter1)), m_splitColumns(m_Counter1))
            m_LookUpInfo.Caption = m_splitColumnsCaption(m_Counter1)
            m_repositoryItemLookUpEdit.Columns.Add(m_LookUpInfo)
        Next

        Return m_repositoryItemLookUpEdit

    End Function

    ''' <summary>
    ''' Same build as the DataSet overload, but binds the given DataTable directly.
    ''' </summary>
    Public Shared Function GridView_LookupEdit(ByVal dtTable As DataTable, ByVal p_DropDownRows As Int32, ByVal p_PopupWidth As String, ByVal p_ValueMember As String, ByVal p_DisplayMember As String, ByVal p_Columns As String, ByVal p_ColumnsLength As String, ByVal p_ColumnsCaption As String) As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
        Dim m_repositoryItemLookUpEdit As New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
        Dim m_CloseUp As New DevExpress.Utils.KeyShortcut(Shortcut.F1)
        Dim m_splitColumns() As String
        Dim m_splitColumnsLength() As String
        Dim m_splitColumnsCaption() As String
        Dim m_LookUpInfo As DevExpress.XtraEditors.Controls.LookUpColumnInfo
        Dim m_Counter1 As Int32

        m_splitColumns = Split(p_Columns, ",")
        m_splitColumnsLength = Split(p_ColumnsLength, ",")
        m_splitColumnsCaption = Split(p_ColumnsCaption, ",")

        With m_repositoryItemLookUpEdit
            .DataSource = dtTable
            .PopupWidth = p_PopupWidth
            .DropDownRows = p_DropDownRows
            .DisplayMember = p_DisplayMember
            .ValueMember = p_ValueMember
            .CloseUpKey = m_CloseUp
            .NullText = ""
        End With

        For m_Counter1 = 0 To UBound(m_splitColumns, 1)
            m_LookUpInfo = New DevExpress.XtraEditors.Controls.LookUpColumnInfo(m_splitColumns(m_Counter1), CInt(m_splitColumnsLength(m_Counter1)), m_splitColumns(m_Counter1))
            m_LookUpInfo.Caption = m_splitColumnsCaption(m_Counter1)
            m_repositoryItemLookUpEdit.Columns.Add(m_LookUpInfo)
        Next

        Return m_repositoryItemLookUpEdit

    End Function

    ''' <summary>
    ''' Configures an existing repository lookup editor in place and returns it as Object; with
    ''' Criteria the popup shows a sorted, filtered DataView, otherwise the whole table and
    ''' p_SortColumns is ignored.
    ''' </summary>
    Public Shared Function GridView_LookupEdit(ByRef rpLookUpEdit As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit, ByVal dtTable As DataTable, ByVal p_DropDownRows As Int32, ByVal p_PopupWidth As String, ByVal p_ValueMember As String, ByVal p_DisplayMember As String, ByVal p_Columns As String, ByVal p_ColumnsLength As String, ByVal p_ColumnsCaption As String, ByVal p_SortColumns As String, Optional ByVal Criteria As String = "") As Object

        Try

            Dim m_CloseUp As New DevExpress.Utils.KeyShortcut(Shortcut.F1)
            Dim m_splitColumns() As String
            Dim m_splitColumnsLength() As String
            Dim m_splitColumnsCaption() As String
            Dim m_LookUpInfo As DevExpress.XtraEditors.Controls.LookUpColumnInfo
            Dim m_Counter1 As Int32

            ' Len of an empty or Nothing Criteria is 0, so both mean no filter.
            If Len(Criteria) = 0 Then
                rpLookUpEdit.DataSource = dtTable
            Else

                ' The DataView is a new view over dtTable, so sorting and filtering here do not
                ' change dtTable.DefaultView or other controls bound to it.
                Dim m_DataView As New DataView
                With m_DataView
                    .Table = dtTable
                    .Sort = p_SortColumns
                    .RowFilter = Criteria
                End With

                rpLookUpEdit.DataSource = m_DataView

            End If

            m_splitColumns = Split(p_Columns, ",")
            m_splitColumnsLength = Split(p_ColumnsLength, ",")
            m_splitColumnsCaption = Split(p_ColumnsCaption, ",")

            With rpLookUpEdit
                .PopupWidth = p_PopupWidth
                .DropDownRows = p_DropDownRows
                .DisplayMember = p_DisplayMember
                .ValueMember = p_ValueMember
                .CloseUpKey = m_CloseUp
                .NullText = ""
            End With

            ' Columns are appended without clearing first, so calling this again on the same
            ' editor adds a second set of popup columns.
            For m_Counter1 = 0 To UBound(m_splitColumns, 1)
                m_LookUpInfo = New DevExpress.XtraEditors.Controls.LookUpColumnInfo(m_splitColumns(m_Counter1), CInt(m_splitColumnsLength(m_Counter1)), m_splitColumns(m_Counter1))
                m_LookUpInfo.Caption = m_splitColumnsCaption(m_Counter1)
                rpLookUpEdit.Columns.Add(m_LookUpInfo)
            Next

            Return rpLookUpEdit

        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Builds a repository search-lookup editor whose popup is a grid view; columns are generated
    ''' from the data source and then captioned and sized by field name from the comma lists.
    ''' </summary>
    Public Shared Function GridView_SearchLookupEdit(ByVal dtTable As DataTable, ByVal p_DropDownRows As Int32, ByVal p_PopupWidth As String, ByVal p_ValueMember As String, ByVal p_DisplayMember As String, ByVal p_Columns As String, ByVal p_ColumnsLength As String, ByVal p_ColumnsCaption As String, ByVal p_SortColumns As String, Optional ByVal Criteria As String = "") As DevExpress.XtraEditors.Repository.RepositoryItemSearchLookUpEdit
        Try
            Dim m_repositoryItemSearchLookUpEdit As New DevExpress.XtraEditors.Repository.RepositoryItemSearchLookUpEdit
            Dim m_CloseUp As New DevExpress.Utils.KeyShortcut(Shortcut.F1)
            Dim m_splitColumns() As String
            Dim m_splitColumnsLength() As String
            Dim m_splitColumnsCaption() As String
            Dim m_LookUpInfo As DevExpress.XtraEditors.Controls.LookUpColumnInfo
            Dim m_Counter1 As Int32

            ' With Criteria the source is a sorted and filtered DataView over dtTable; without it
            ' the whole table is used and p_SortColumns has no effect.
            If Len(Criteria) = 0 Then
                m_repositoryItemSearchLookUpEdit.DataSource = dtTable
            Else

                Dim m_DataView As New DataView
                With m_DataView
                    .Table = dtTable
                    .Sort = p_SortColumns
                    .RowFilter = Criteria
                End With

                m_repositoryItemSearchLookUpEdit.DataSource = m_DataView

            End If

            m_splitColumns = Split(p_Columns, ",")
            m_splitColumnsLength = Split(p_ColumnsLength, ",")
            m_splitColumnsCaption = Split(p_ColumnsCaption, ",")

            With m_repositoryItemSearchLookUpEdit
                If Len(Criteria) = 0 Then .DataSource = dtTable
                ' PopulateViewColumns creates one view column per field of the current data
                ' source, so the lookups by field name below succeed only for names present in the
                ' source.
                .PopulateViewColumns()
                ' The popup size takes p_PopupWidth, converted with CInt, as width and
                ' p_DropDownRows as height in pixels.
                .PopupFormSize = New Size(CInt(p_PopupWidth), p_DropDownRows)
                .DisplayMember = p_DisplayMember
                .ValueMember = p_ValueMember
                .CloseUpKey = m_CloseUp
                .NullText = ""

                ' Only the listed columns get captions and widths; other generated columns keep
                ' their defaults and remain in the view.
                For m_Counter1 = 0 To UBound(m_splitColumns, 1)
                    .View.Columns(m_splitColumns(m_Counter1)).Caption = m_splitColumnsCaption(m_Counter1)
                    .View.Columns(m_splitColumns(m_Counter1)).Width = CInt(m_splitColumnsLength(m_Counter1))
                Next
            End With

            Return m_repositoryItemSearchLookUpEdit

        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Instance method that builds a repository grid-lookup editor with an auto-filter row and an
    ''' always-visible filter panel; p_ColumnsVisible is a fourth parallel list of Boolean texts
    ''' such as "True,False" deciding which generated columns show.
    ''' </summary>
    Public Function GridView_GridLookupEdit(ByRef dtTable As DataTable, ByVal p_PopupWidth As Integer, ByVal p_ValueMember As String, ByVal p_DisplayMember As String, ByVal p_Columns As String, ByVal p_ColumnsLength As String, ByVal p_ColumnsVisible As String, ByVal p_ColumnsCaption As String, Optional ByVal p_FilterColumn As Integer = 0) As DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit

        Dim RepositoryItemgridLookUpEdit As New DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit
        Dim m_splitColumns() As String
        Dim m_splitColumnsLength() As String
        Dim m_splitColumnsVisible() As String
        Dim m_splitColumnsCaption() As String
        Dim m_Counter1 As Int32

        m_splitColumns = Split(p_Columns, ",")
        m_splitColumnsLength = Split(p_ColumnsLength, ",")
        m_splitColumnsVisible = Split(p_ColumnsVisible, ",")
        m_splitColumnsCaption = Split(p_ColumnsCaption, ",")

        With RepositoryItemgridLookUpEdit
            ' ImmediatePopup opens the dropdown as soon as the user starts typing in the cell.
            .ImmediatePopup = True
            .DataSource = dtTable
            .DisplayMember = p_DisplayMember
            .ValueMember = p_ValueMember
            ' Columns are generated here, after DataSource, DisplayMember and ValueMember are set,
            ' so the per-column loop below can find them by field name.
            .PopulateViewColumns()
            .View.OptionsView.ShowAutoFilterRow = True
            .View.OptionsView.ShowIndicator = False
            .View.OptionsView.ShowVerticalLines = True
            .PopupFormWidth = p_PopupWidth
            .NullText = ""
            .ShowFooter = False
            .View.OptionsView.ShowFilterPanelMode = Views.Base.ShowFilterPanelMode.ShowAlways
        End With

        For m_Counter1 = 0 To UBound(m_splitColumns, 1)
            RepositoryItemgridLookUpEdit.View.Columns(m_splitColumns(m_Counter1)).OptionsFilter.AllowFilter = True
            ' CBool of a text such as "False" hides the column while keeping it available as value
            ' or display member.
            RepositoryItemgridLookUpEdit.View.Columns(m_splitColumns(m_Counter1)).Visible = CBool(m_splitColumnsVisible(m_Counter1))
            RepositoryItemgridLookUpEdit.View.Columns(m_splitColumns(m_Counter1)).Caption = m_splitColumnsCaption(m_Counter1)
            ' Val reads the leading number of the width text, so "120px" gives 120 and an empty or
            ' non-numeric entry gives 0.
            RepositoryItemgridLookUpEdit.View.Columns(m_splitColumns(m_Counter1)).Width = CInt(Val(m_splitColumnsLength(m_Counter1)))

            ' p_FilterColumn is a position in the comma lists; because it must be greater than 0,
            ' the first listed column can never receive the Contains condition and the default 0
            ' means none does.
            If p_FilterColumn > 0 Then
                If p_FilterColumn = m_Counter1 Then
                    ' Contains makes the auto-filter row match the typed text anywhere in this
                    ' column's values rather than only at the start.
                    RepositoryItemgridLookUpEdit.View.Columns(m_splitColumns(m_Counter1)).OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
                End If
            End If

        Next

        Return RepositoryItemgridLookUpEdit

    End Function

    ''' <summary>
    ''' Compares each pair of rows on the listed column indices and returns one line per pair whose
    ''' values all match, e.g. m_Columns "0,2" with rows 1 and 3 equal in both columns adds "Record
    ''' Number--&gt;1 at 3"; an empty string means no duplicates were found.
    ''' </summary>
    Public Function GridView_CheckDuplicateRow(ByVal p_GridView As GridView, ByVal m_Text As String, ByVal m_Columns As String) As String

        Dim m_result As String = ""
        Dim m_SplitColumns() As String
        Dim icounter3 As Integer
        m_SplitColumns = Split(m_Columns, ",")

        With p_GridView

            ' Both loops stop at RowCount - 2, so the view's last row takes part in no comparison;
            ' the blSingleRow overload scans to RowCount - 1.
            For icounter1 As Integer = 0 To .RowCount - 2

                For icounter2 As Integer = icounter1 + 1 To .RowCount - 2

                    Dim m_CountRow As Integer = 0
                    For icounter3 = 0 To UBound(m_SplitColumns, 1)
                        ' Object.Equals needs equal type and value, so DBNull matches DBNull, but
                        ' an Int32 5 and a Double 5 do not match.
                        If Object.Equals(.GetRowCellValue(icounter1, p_GridView.Columns(CInt(m_SplitColumns(icounter3)))), .GetRowCellValue(icounter2, p_GridView.Columns(CInt(m_SplitColumns(icounter3))))) Then
                            m_CountRow += 1
                        End If
                    Next

                    ' After the inner For loop icounter3 equals the number of listed columns, e.g.
                    ' 2 for "0,2", so a pair is reported only when every listed column matched.
                    If m_CountRow = icounter3 Then
                        m_result = m_result & vbNewLine & "Record Number-->" & icounter1 + 1 & " at " & icounter2 + 1
                    End If

                Next

            Next
        End With


        Return m_result

    End Function

    ''' <summary>
    ''' Same duplicate scan as the first overload but over all rows up to RowCount - 1, comparing
    ''' with the late-bound = operator instead of Object.Equals; blSingleRow only selects this
    ''' overload.
    ''' </summary>
    Public Function GridView_CheckDuplicateRow(ByVal p_GridView As GridView, ByVal m_Text As String, ByVal m_Columns As String, ByVal blSingleRow As Boolean) As String

        Dim m_result As String = ""
        Dim m_SplitColumns() As String
        Dim icounter3 As Integer
        m_SplitColumns = Split(m_Columns, ",")

        With p_GridView

            For icounter1 As Integer = 0 To .RowCount - 1

                For icounter2 As Integer = icounter1 + 1 To .RowCount - 1

                    Dim m_CountRow As Integer = 0
                    For icounter3 = 0 To UBound(m_SplitColumns, 1)
                        If .GetRowCellValue(icounter1, p_GridView.Columns(CInt(m_SplitColumns(icounter3)))) = .GetRowCellValue(icounter2, p_GridView.Columns(CInt(m_SplitColumns(icounter3)))) Then
                            m_CountRow += 1
                        End If
                    Next

                    If m_CountRow = icounter3 Then
                        m_result = m_result & vbNewLine & "Record Number-->" & icounter1 + 1 & " at " & icounter2 + 1
                    End If

                Next

            Next
        End With


        Return m_result

    End Function

    ''' <summary>
    ''' Checks duplicates in the single column at index m_Column, with the same row range and report
    ''' format as the first overload, and reports each matching pair once.
    ''' </summary>
    Public Function GridView_CheckDuplicateRow(ByVal p_GridView As GridView, ByVal m_Text As String, ByVal m_Column As Integer) As String

        Dim m_result As String = ""

        With p_GridView

            For icounter1 As Integer = 0 To .RowCount - 2

                For icounter2 As Integer = icounter1 + 1 To .RowCount - 2

                    If .GetRowCellValue(icounter1, p_GridView.Columns(m_Column)) = .GetRowCellValue(icounter2, p_GridView.Columns(m_Column)) Then
                        m_result = m_result & vbNewLine & "Record Number-->" & icounter1 + 1 & " at " & icounter2 + 1
                    End If

                Next

            Next
        End With

        Return m_result

    End Function

    ''' <summary>
    ''' Checks each row except the last for required values in the listed column indices and returns
    ''' one "Record Number--&gt;n Field Name--&gt;caption" line per failing cell; an empty result
    ''' means all checks passed.
    ''' </summary>
    Public Function GridView_CheckCompulsoryColumns(ByVal p_GridView As GridView, ByVal m_Text As String, ByVal m_Columns As String, ByVal blCompulsory As Boolean) As String

        Dim m_result As String = ""
        Dim m_ColType As String
        Dim m_CellValue As Object
        Dim m_SplitColumns() As String
        m_SplitColumns = Split(m_Columns, ",")

        With p_GridView

            ' With blCompulsory True a view of zero or one row returns only the no-record message,
            ' matching the loop below which leaves out the last row.
            If .RowCount <= 1 And blCompulsory = True Then
                Return "No record found in " & m_Text
            End If

            ' Row numbers in the report are 1-based (m_Counter1 + 1).
            For m_Counter1 As Integer = 0 To .RowCount - 2

                For m_Counter2 As Integer = 0 To UBound(m_SplitColumns, 1)

                    m_CellValue = .GetRowCellValue(m_Counter1, .Columns(CInt(m_SplitColumns(m_Counter2))))
                    m_ColType = .Columns(CInt(m_SplitColumns(m_Counter2))).ColumnType.FullName

                    ' The column's data type decides the test; types other than String, Double,
                    ' Int32, DateTime and Boolean, such as Decimal, are never reported.
                    If m_ColType = "System.String" Then

                        If IsDBNull(m_CellValue) = True Then
                            m_result = m_result & vbNewLine & "Record Number-->" & m_Counter1 + 1 & " Field Name-->" & .Columns(CInt(m_SplitColumns(m_Counter2))).Caption
                        ElseIf m_CellValue = "" Then
                            m_result = m_result & vbNewLine & "Record Number-->" & m_Counter1 + 1 & " Field Name-->" & .Columns(CInt(m_SplitColumns(m_Counter2))).Caption
                        End If

                    ElseIf m_ColType = "System.Double" Or m_ColType = "System.Int32" Then

                        If IsDBNull(m_CellValue) = True Then
                            m_result = m_result & vbNewLine & "Record Number-->" & m_Counter1 + 1 & " Field Name-->" & .Columns(CInt(m_SplitColumns(m_Counter2))).Caption
                        ElseIf m_CellValue < 0 Then
                            m_result = m_result & vbNewLine & "Record Number-->" & m_Counter1 + 1 & " Field Name-->" & .Columns(CInt(m_SplitColumns(m_Counter2))).Caption
                        End If

                    ElseIf m_ColType = "System.DateTime" Then

                        If IsDBNull(m_CellValue) = True Then
                            m_result = m_result & vbNewLine & "Record Number-->" & m_Counter1 + 1 & " Field Name-->" & .Columns(CInt(m_SplitColumns(m_Counter2))).Caption
                        End If

                    ElseIf m_ColType = "System.Boolean" Then

                        If IsDBNull(m_CellValue) = True Then
                            m_result = m_result & vbNewLine & "Record Number-->" & m_Counter1 + 1 & " Field Name-->" & .Columns(CInt(m_SplitColumns(m_Counter2))).Caption
                        End If

                    End If

                Next

            Next

        End With

        Return m_result

    End Function

    ''' <summary>
    ''' Variant of the compulsory check that scans all rows up to RowCount - 1, rejects numeric
    ''' values of 0 or less, and does not test DateTime columns; blSingleRow only selects this
    ''' overload.
    ''' </summary>
    Public Function GridView_CheckCompulsoryColumns(ByVal p_GridView As GridView, ByVal m_Text As String, ByVal m_Columns As String, ByVal blCompulsory As Boolean, ByVal blSingleRow As Boolean) As String

        Dim m_result As String = ""
        Dim m_ColType As String
        Dim m_CellValue As Object
        Dim m_SplitColumns() As String
        m_SplitColumns = Split(m_Columns, ",")

        With p_GridView

            ' RowCount - 1 < 0 holds only when RowCount is 0, so a single row is enough here.
            If .RowCount - 1 < 0 And blCompulsory = True Then
                Return "No record found in " & m_Text
            End If

            For m_Counter1 As Integer = 0 To .RowCount - 1

                For m_Counter2 As Integer = 0 To UBound(m_SplitColumns, 1)

                    m_CellValue = .GetRowCellValue(m_Counter1, .Columns(CInt(m_SplitColumns(m_Counter2))))
                    m_ColType = .Columns(CInt(m_SplitColumns(m_Counter2))).ColumnType.FullName

                    If m_ColType = "System.String" Then

                        If IsDBNull(m_CellValue) = True Then
                            m_result = m_result & vbNewLine & "Record Number-->" & m_Counter1 + 1 & " Field Name-->" & .Columns(CInt(m_SplitColumns(m_Counter2))).Caption
                        ElseIf m_CellValue = "" Then
                            m_result = m_result & vbNewLine & "Record Number-->" & m_Counter1 + 1 & " Field Name-->" & .Columns(CInt(m_SplitColumns(m_Counter2))).Caption
                        End If

                    ElseIf m_ColType = "System.Double" Or m_ColType = "System.Int32" Then

                        If IsDBNull(m_CellValue) = True Then
                            m_result = m_result & vbNewLine & "Record Number-->" & m_Counter1 + 1 & " Field Name-->" & .Columns(CInt(m_SplitColumns(m_Counter2))).Caption
                        ElseIf m_CellValue <= 0 Then
                            m_result = m_result & vbNewLine & "Record Number-->" & m_Counter1 + 1 & " Field Name-->" & .Columns(CInt(m_SplitColumns(m_Counter2))).Caption
                        End If

                    ElseIf m_ColType = "System.Boolean" Then

                        If IsDBNull(m_CellValue) = True Then
                            m_result = m_result & vbNewLine & "Record Number-->" & m_Counter1 + 1 & " Field Name-->" & .Columns(CInt(m_SplitColumns(m_Counter2))).Caption
                        End If

                    End If

                Next

            Next

        End With

        Return m_result

    End Function


#End Region

#End Region

    ''' <summary>
    ''' Configures a standalone SearchLookUpEdit control in place and returns it as Object,
    ''' following the same steps as GridView_SearchLookupEdit but through the control's Properties.
    ''' </summary>
    Public Shared Function SearchLookupEdit(ByRef rpLookUpEdit As DevExpress.XtraEditors.SearchLookUpEdit, ByVal dtTable As DataTable, ByVal p_DropDownRows As Int32, ByVal p_PopupWidth As String, ByVal p_ValueMember As String, ByVal p_DisplayMember As String, ByVal p_Columns As String, ByVal p_ColumnsLength As String, ByVal p_ColumnsCaption As String, ByVal p_SortColumns As String, Optional ByVal Criteria As String = "") As Object

        Try

            Dim m_CloseUp As New DevExpress.Utils.KeyShortcut(Shortcut.F1)
            Dim m_splitColumns() As String
            Dim m_splitColumnsLength() As String
            Dim m_splitColumnsCaption() As String
            Dim m_LookUpInfo As DevExpress.XtraGrid.Columns.GridColumn
            Dim m_Counter1 As Int32

            If Len(Criteria) = 0 Then
                rpLookUpEdit.Properties.DataSource = dtTable
            Else

                Dim m_DataView As New DataView
                With m_DataView
                    .Table = dtTable
                    .Sort = p_SortColumns
                    .RowFilter = Criteria
                End With

                rpLookUpEdit.Properties.DataSource = m_DataView

            End If

            m_splitColumns = Split(p_Columns, ",")
            m_splitColumnsLength = Split(p_ColumnsLength, ",")
            m_splitColumnsCaption = Split(p_ColumnsCaption, ",")

            With rpLookUpEdit

                ' When no Criteria is given the table is assigned again just before
                ' PopulateViewColumns, so the generated columns come from dtTable itself.
                If Len(Criteria) = 0 Then .Properties.DataSource = dtTable
                .Properties.PopulateViewColumns()
                .Properties.PopupFormSize = New Size(CInt(p_PopupWidth), p_DropDownRows)
                .Properties.DisplayMember = p_DisplayMember
                .Properties.ValueMember = p_ValueMember
                .Properties.CloseUpKey = m_CloseUp
                .Properties.NullText = ""

                ' Each listed field name must exist in the data source; a missing one ends in the
                ' Catch block with a message box and a Nothing result.
                For m_Counter1 = 0 To UBound(m_splitColumns, 1)
                    .Properties.View.Columns(m_splitColumns(m_Counter1)).Caption = m_splitColumnsCaption(m_Counter1)
                    .Properties.View.Columns(m_splitColumns(m_Counter1)).Width = CInt(m_splitColumnsLength(m_Counter1))
                Next

            End With

            Return rpLookUpEdit

        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Instance method that builds a repository lookup editor whose DataSource is a BindingSource
    ''' over p_DataSource and the table named by p_DataMember; this is the shape
    ''' GridView_ShownEditor reads back when it narrows the popup.
    ''' </summary>
    Public Function GridView_LookupEdit(ByVal p_DataSource As DataSet, ByVal p_DataMember As String, ByVal p_DropDownRows As Int32, ByVal p_PopupWidth As String, ByVal p_ValueMember As String, ByVal p_DisplayMember As String, ByVal p_Columns As String, ByVal p_ColumnsWidth As String, ByVal p_ColumnsCaption As String) As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit

        Dim m_RepositoryItemLookUpEdit As New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
        Dim m_BindingSource As New BindingSource
        Dim m_SplitColumns() As String
        Dim m_SplitColumnsWidth() As String
        Dim m_SplitColumnsCaption() As String
        Dim m_LookUpInfo As DevExpress.XtraEditors.Controls.LookUpColumnInfo
        Dim m_Counter1 As Int32

        m_SplitColumns = Split(p_Columns, ",")
        m_SplitColumnsWidth = Split(p_ColumnsWidth, ",")
        m_SplitColumnsCaption = Split(p_ColumnsCaption, ",")

        ' The BindingSource keeps the DataSet plus member name rather than the table, so code
        ' receiving the editor can recover the table through DataSource and DataMember.
        With m_BindingSource
            .DataSource = p_DataSource
            .DataMember = p_DataMember
        End With

        With m_RepositoryItemLookUpEdit
            .NullText = ""
            .DataSource = m_BindingSource
            .DisplayMember = p_DisplayMember
            .ValueMember = p_ValueMember
            .PopupWidth = p_PopupWidth
            .DropDownRows = p_DropDownRows
            .NullText = ""
        End With

        For m_Counter1 = 0 To UBound(m_SplitColumns, 1)
            m_LookUpInfo = New DevExpress.XtraEditors.Controls.LookUpColumnInfo(m_SplitColumns(m_Counter1), CInt(m_SplitColumnsWidth(m_Counter1)), m_SplitColumns(m_Counter1))
            m_LookUpInfo.Caption = m_SplitColumnsCaption(m_Counter1)
            m_RepositoryItemLookUpEdit.Columns.Add(m_LookUpInfo)
        Next

        Return m_RepositoryItemLookUpEdit

    End Function

#Region "GridView - Smart Code - LookupSearch - where filter is text, LookupEdit_BeforeShowPopup, LookUpEdit_KeyDown"

#Region "LookUpEdit_BeforeShowPopup"

    ''' <summary>
    ''' Narrows the open lookup editor of the column whose FieldName equals p_FieldName to rows
    ''' whose p_FilterColumn equals the text in the focused row's p_FilterValue field, e.g. showing
    ''' only the items of the category already chosen in that row.
    ''' </summary>
    Public Sub GridView_ShownEditor(ByRef p_GridView As GridView, ByRef p_Clone As DataView, ByVal p_FieldName As String, ByVal p_FilterColumn As String, ByVal p_FilterValue As String)

        ' Works only while a cell editor is open on the focused column; other columns leave the
        ' editor and p_Clone unchanged.
        If p_GridView.FocusedColumn.FieldName = p_FieldName Then

            ' CType throws if the active editor is not a LookUpEdit or its DataSource is not a
            ' BindingSource over a DataSet, as built by the DataSet-and-DataMember
            ' GridView_LookupEdit overload.
            Dim p_activeEditor As LookUpEdit = CType(p_GridView.ActiveEditor, LookUpEdit)
            Dim p_bindingSource As BindingSource = CType(p_activeEditor.Properties.DataSource, BindingSource)
            Dim p_dataTable As DataTable = CType(p_bindingSource.DataSource, DataSet).Tables(p_bindingSource.DataMember)

            ' p_Clone is ByRef, so the caller receives the new DataView; the DataSet table itself
            ' is not filtered.
            p_Clone = New DataView(p_dataTable)
            Dim p_Row As DataRow = p_GridView.GetDataRow(p_GridView.FocusedRowHandle)

            If Not (p_Row Is Nothing) Then

                If p_Row(p_FilterValue).ToString <> "" Then
                    ' Single quotes in the value are doubled for the RowFilter expression, e.g.
                    ' O'Neil becomes 'O''Neil', and an empty value leaves the popup unfiltered.
                    p_Clone.RowFilter = p_FilterColumn & " = '" & Replace(p_Row(p_FilterValue).ToString, "'", "''") & "'"
                    ' The editor gets a fresh BindingSource over the view, replacing the original
                    ' BindingSource for this editor instance.
                    p_activeEditor.Properties.DataSource = New BindingSource(p_Clone, "")
                End If

            End If

        End If

    End Sub

#End Region

#End Region

#Region "GridView - Smart Code - LookupSearch - where filter is integer, LookupEdit_BeforeShowPopup, LookUpEdit_KeyDown"

#Region "LookUpEdit_BeforeShowPopup"

    ''' <summary>
    ''' Numeric variant: filters the lookup on p_FilterColumn = p_FilterValue, where the value is
    ''' passed in by the caller rather than read from the row; the focused row only has to exist. A
    ''' String argument picks the text overload instead.
    ''' </summary>
    Public Sub GridView_ShownEditor(ByRef p_GridView As GridView, ByRef p_Clone As DataView, ByVal p_FieldName As String, ByVal p_FilterColumn As String, ByVal p_FilterValue As Object)

        If p_GridView.FocusedColumn.FieldName = p_FieldName Then

            Dim p_activeEditor As LookUpEdit = CType(p_GridView.ActiveEditor, LookUpEdit)
            Dim p_bindingSource As BindingSource = CType(p_activeEditor.Properties.DataSource, BindingSource)
            Dim p_dataTable As DataTable = CType(p_bindingSource.DataSource, DataSet).Tables(p_bindingSource.DataMember)

            p_Clone = New DataView(p_dataTable)
            Dim p_Row As DataRow = p_GridView.GetDataRow(p_GridView.FocusedRowHandle)

            If Not (p_Row Is Nothing) Then

                ' Zero or negative values leave the popup unfiltered; e.g. p_FilterValue 7 gives
                ' the filter "CategoryId = 7" when p_FilterColumn is CategoryId.
                If p_FilterValue > 0 Then
                    p_Clone.RowFilter = p_FilterColumn & " = " & p_FilterValue
                    p_activeEditor.Properties.DataSource = New BindingSource(p_Clone, "")
                End If

            End If

        End If

    End Sub
#End Region

#End Region

    ''' <summary>
    ''' Compulsory check for one column at index m_Column, skipping the last row like the first
    ''' list-based overload and rejecting DBNull or empty strings and DBNull or non-positive
    ''' numbers.
    ''' </summary>
    Public Function GridView_CheckCompulsoryColumns(ByVal p_GridView As GridView, ByVal m_Text As String, ByVal m_Column As Integer, ByVal blCompulsory As Boolean) As String

        Dim m_result As String = ""
        Dim m_ColType As String
        Dim m_CellValue As Object

        With p_GridView

            If .RowCount <= 1 And blCompulsory = True Then
                Return "No record found in " & m_Text
            End If

            For m_Counter1 As Integer = 0 To .RowCount - 2

                m_CellValue = .GetRowCellValue(m_Counter1, .Columns(m_Column))
                m_ColType = .Columns(m_Column).ColumnType.FullName

                If m_ColType = "System.String" Then

                    ' OrElse evaluates the empty-string test only for non-null values, so DBNull
                    ' never reaches the comparison.
                    If IsDBNull(m_CellValue) = True OrElse m_CellValue = "" Then
                        m_result = m_result & vbNewLine & "Record Number-->" & m_Counter1 + 1 & " Field Name-->" & .Columns(m_Column).Caption
                    End If

                ElseIf m_ColType = "System.Double" Or m_ColType = "System.Int32" Then

                    If IsDBNull(m_CellValue) = True OrElse m_CellValue <= 0 Then
                        m_result = m_result & vbNewLine & "Record Number-->" & m_Counter1 + 1 & " Field Name-->" & .Columns(m_Column).Caption
                    End If

                ElseIf m_ColType = "System.Boolean" Then

                    If IsDBNull(m_CellValue) = True Then
                        m_result = m_result & vbNewLine & "Record Number-->" & m_Counter1 + 1 & " Field Name-->" & .Columns(m_Column).Caption
                    End If

                End If

            Next
        End With

        Return m_result

    End Function

    ''' <summary>
    ''' Instance method that builds a drop-down-only repository combo from p_Data split on
    ''' p_Seperator, e.g. "Cash|Card" with "|" gives two items.
    ''' </summary>
    Public Function GridView_ComboBoxEdit_Load(ByVal p_Data As String, ByVal p_Seperator As String) As DevExpress.XtraEditors.Repository.RepositoryItemComboBox

        Dim rComboBox As New DevExpress.XtraEditors.Repository.RepositoryItemComboBox
        With rComboBox
            .ImmediatePopup = True
            ' DisableTextEditor stops free typing, so a cell can only take one of the listed
            ' items.
            .TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        End With

        Dim m_Split() As String
        m_Split = Split(p_Data, p_Seperator)

        ' The Byte counter limits the list to 256 items; Split of an empty p_Data still yields one
        ' empty item.
        Dim m_Counter1 As Byte

        For m_Counter1 = 0 To UBound(m_Split, 1)
            rComboBox.Items.Add(m_Split(m_Counter1))
        Next

        Return rComboBox

    End Function

    ''' <summary>
    ''' Appends a Refresh button (Redo glyph) and then an Add button (Plus glyph) after the editor's
    ''' existing buttons; ButtonClick handlers can tell them apart by Kind or position, and calling
    ''' this twice adds a second pair.
    ''' </summary>
    Public Shared Sub LookupEdit_AddNewAndRefreshButtons(ByRef LEdit As DevExpress.XtraEditors.LookUpEdit)

        Dim info1 As New DevExpress.XtraEditors.Controls.EditorButton

        info1.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Redo
        info1.Caption = "Refresh"
        LEdit.Properties.Buttons.Add(info1)


        Dim info As New DevExpress.XtraEditors.Controls.EditorButton

        info.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Plus
        info.Caption = "Add"
        LEdit.Properties.Buttons.Add(info)

    End Sub

    ''' <summary>
    ''' SearchLookUpEdit counterpart of the Refresh and Add button helper, adding the buttons in the
    ''' same order.
    ''' </summary>
    Public Shared Sub LookupEdit_AddNewAndRefreshButtons(ByRef LEdit As DevExpress.XtraEditors.SearchLookUpEdit)

        Dim info1 As New DevExpress.XtraEditors.Controls.EditorButton

        info1.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Redo
        info1.Caption = "Refresh"
        LEdit.Properties.Buttons.Add(info1)


        Dim info As New DevExpress.XtraEditors.Controls.EditorButton

        info.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Plus
        info.Caption = "Add"
        LEdit.Properties.Buttons.Add(info)

    End Sub

    ''' <summary>
    ''' Appends only the Refresh (Redo) button to a LookUpEdit.
    ''' </summary>
    Public Shared Sub LookupEdit_AddRefreshButton(ByRef LEdit As DevExpress.XtraEditors.LookUpEdit)

        Dim info1 As New DevExpress.XtraEditors.Controls.EditorButton

        info1.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Redo
        info1.Caption = "Refresh"
        LEdit.Properties.Buttons.Add(info1)

    End Sub

    ''' <summary>
    ''' Appends only the Refresh (Redo) button to a SearchLookUpEdit.
    ''' </summary>
    Public Shared Sub LookupEdit_AddRefreshButton(ByRef LEdit As DevExpress.XtraEditors.SearchLookUpEdit)

        Dim info1 As New DevExpress.XtraEditors.Controls.EditorButton

        info1.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Redo
        info1.Caption = "Refresh"
        LEdit.Properties.Buttons.Add(info1)

    End Sub

    ''' <summary>
    ''' Adds the Refresh and Add buttons to a repository lookup item, so every grid cell editor
    ''' created from that item shows both.
    ''' </summary>
    Public Shared Sub RepositryItemLookupEdit_AddNewAndRefreshButtons(ByRef LEdit As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit)

        Dim info1 As New DevExpress.XtraEditors.Controls.EditorButton

        info1.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Redo
        info1.Caption = "Refresh"
        LEdit.Buttons.Add(info1)


        Dim info As New DevExpress.XtraEditors.Controls.EditorButton

        info.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Plus
        info.Caption = "Add"
        LEdit.Buttons.Add(info)
    End Sub

    ''' <summary>
    ''' Adds only the Refresh button to a repository lookup item.
    ''' </summary>
    Public Shared Sub RepositryItemLookupEdit_AddRefreshButton(ByRef LEdit As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit)

        Dim info1 As New DevExpress.XtraEditors.Controls.EditorButton

        info1.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Redo
        info1.Caption = "Refresh"
        LEdit.Buttons.Add(info1)

    End Sub

    ''' <summary>
    ''' Fills a LookUpEdit from the first table of the DataSet with centred headers and columns;
    ''' columns are appended, so a second call on the same control adds them again.
    ''' </summary>
    Public Shared Sub LookupEdit_Load(ByRef p_LookupEdit As DevExpress.XtraEditors.LookUpEdit, _
         ByVal p_DataSet As DataSet, _
         ByVal p_ValueMember As String, _
         ByVal p_DisplayMember As String, _
         ByVal p_Columns As String, _
         ByVal p_ColumnCaptions As String, _
         ByVal p_ColumnWidths As String)

        p_LookupEdit.Properties.AppearanceDropDownHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        p_LookupEdit.Properties.DataSource = p_DataSet.Tables(0)
        p_LookupEdit.Properties.ValueMember = p_ValueMember
        p_LookupEdit.Properties.DisplayMember = p_DisplayMember
        p_LookupEdit.Properties.NullText = ""

        Dim m_SplitColumns() As String
        Dim m_SplitColumnWidths() As String
        Dim m_SplitColumnCaptions() As String
        Dim m_LookUpInfo As DevExpress.XtraEditors.Controls.LookUpColumnInfo
        Dim m_Counter1 As Int32

        m_SplitColumns = Split(p_Columns, ",")
        m_SplitColumnWidths = Split(p_ColumnWidths, ",")
        m_SplitColumnCaptions = Split(p_ColumnCaptions, ",")

        Dim m_Width As Integer

        For m_Counter1 = 0 To UBound(m_SplitColumns, 1)
            ' Val turns a missing width digit into 0 instead of throwing, e.g. "" gives 0, so bad
            ' width text still loads.
            m_Width = CInt(Val(m_SplitColumnWidths(m_Counter1)))
            ' Here the caption goes straight into the constructor, so p_ColumnCaptions needs at
            ' least as many entries as p_Columns.
            m_LookUpInfo = New DevExpress.XtraEditors.Controls.LookUpColumnInfo(m_SplitColumns(m_Counter1), m_Width, m_SplitColumnCaptions(m_Counter1))
            m_LookUpInfo.Alignment = DevExpress.Utils.HorzAlignment.Center
            p_LookupEdit.Properties.Columns.Add(m_LookUpInfo)
        Next

    End Sub

    ''' <summary>
    ''' Same as the DataSet overload but takes the table directly.
    ''' </summary>
    Public Shared Sub LookupEdit_Load(ByRef p_LookupEdit As DevExpress.XtraEditors.LookUpEdit, _
         ByVal p_DataTable As DataTable, _
         ByVal p_ValueMember As String, _
         ByVal p_DisplayMember As String, _
         ByVal p_Columns As String, _
         ByVal p_ColumnCaptions As String, _
         ByVal p_ColumnWidths As String)

        p_LookupEdit.Properties.AppearanceDropDownHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        p_LookupEdit.Properties.DataSource = p_DataTable
        p_LookupEdit.Properties.ValueMember = p_ValueMember
        p_LookupEdit.Properties.DisplayMember = p_DisplayMember
        p_LookupEdit.Properties.NullText = ""

        Dim m_SplitColumns() As String
        Dim m_SplitColumnWidths() As String
        Dim m_SplitColumnCaptions() As String
        Dim m_LookUpInfo As DevExpress.XtraEditors.Controls.LookUpColumnInfo
        Dim m_Counter1 As Int32

        m_SplitColumns = Split(p_Columns, ",")
        m_SplitColumnWidths = Split(p_ColumnWidths, ",")
        m_SplitColumnCaptions = Split(p_ColumnCaptions, ",")

        Dim m_Width As Integer

        For m_Counter1 = 0 To UBound(m_SplitColumns, 1)
            m_Width = CInt(Val(m_SplitColumnWidths(m_Counter1)))
            m_LookUpInfo = New DevExpress.XtraEditors.Controls.LookUpColumnInfo(m_SplitColumns(m_Counter1), m_Width, m_SplitColumnCaptions(m_Counter1))
            m_LookUpInfo.Alignment = DevExpress.Utils.HorzAlignment.Center
            p_LookupEdit.Properties.Columns.Add(m_LookUpInfo)
        Next

    End Sub

    ''' <summary>
    ''' Loads the first table with popup width and row count; p_SortColumn is accepted but no sort
    ''' is applied.
    ''' </summary>
    Public Shared Sub LookupEdit_Load(ByRef p_LookupEdit As DevExpress.XtraEditors.LookUpEdit, _
     ByVal p_DataSet As DataSet, _
     ByVal p_ValueMember As String, _
     ByVal p_DisplayMember As String, _
     ByVal p_Columns As String, _
     ByVal p_ColumnCaptions As String, _
     ByVal p_ColumnWidths As String, _
     ByVal p_PopupWidth As Integer, _
     ByVal p_DropDownRows As Int16, _
     ByVal p_SortColumn As String, _
     ByVal p_RowFilter As String)

        p_LookupEdit.Properties.AppearanceDropDownHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        p_LookupEdit.Properties.DataSource = p_DataSet.Tables(0)
        p_LookupEdit.Properties.ValueMember = p_ValueMember
        p_LookupEdit.Properties.DisplayMember = p_DisplayMember
        p_LookupEdit.Properties.PopupWidth = p_PopupWidth
        p_LookupEdit.Properties.DropDownRows = p_DropDownRows
        p_LookupEdit.Properties.NullText = ""

        ' The lookup is bound to the table, whose bound list is its DefaultView, so this RowFilter
        ' limits the popup and also every other control showing the same table's DefaultView.
        p_DataSet.Tables(0).DefaultView.RowFilter = p_RowFilter

        Dim m_SplitColumns() As String
        Dim m_SplitColumnWidths() As String
        Dim m_SplitColumnCaptions() As String
        Dim m_LookUpInfo As DevExpress.XtraEditors.Controls.LookUpColumnInfo
        Dim m_Counter1 As Int32

        m_SplitColumns = Split(p_Columns, ",")
        m_SplitColumnWidths = Split(p_ColumnWidths, ",")
        m_SplitColumnCaptions = Split(p_ColumnCaptions, ",")

        Dim m_Width As Integer

        For m_Counter1 = 0 To UBound(m_SplitColumns, 1)
            m_Width = CInt(Val(m_SplitColumnWidths(m_Counter1)))
            m_LookUpInfo = New DevExpress.XtraEditors.Controls.LookUpColumnInfo(m_SplitColumns(m_Counter1), m_Width, m_SplitColumnCaptions(m_Counter1))
            m_LookUpInfo.Alignment = DevExpress.Utils.HorzAlignment.Center
            p_LookupEdit.Properties.Columns.Add(m_LookUpInfo)
        Next

    End Sub

    ''' <summary>
    ''' DataTable variant of the filtered loader that clears existing popup columns first, so it can
    ''' be called repeatedly on one control.
    ''' </summary>
    Public Shared Sub LookupEdit_Load(ByRef p_LookupEdit As DevExpress.XtraEditors.LookUpEdit, _
       ByVal p_DataTable As DataTable, _
       ByVal p_ValueMember As String, _
       ByVal p_DisplayMember As String, _
       ByVal p_Columns As String, _
       ByVal p_ColumnCaptions As String, _
       ByVal p_ColumnWidths As String, _
       ByVal p_PopupWidth As Integer, _
       ByVal p_DropDownRows As Int16, _
       ByVal p_SortColumn As String, _
       ByVal p_RowFilter As String)

        p_LookupEdit.Properties.AppearanceDropDownHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        ' Clearing before adding keeps repeated loads from duplicating the popup columns.
        p_LookupEdit.Properties.Columns.Clear()
        p_LookupEdit.Properties.DataSource = p_DataTable
        p_LookupEdit.Properties.ValueMember = p_ValueMember
        p_LookupEdit.Properties.DisplayMember = p_DisplayMember
        p_LookupEdit.Properties.PopupWidth = p_PopupWidth
        p_LookupEdit.Properties.DropDownRows = p_DropDownRows
        p_LookupEdit.Properties.NullText = ""

        p_DataTable.DefaultView.RowFilter = p_RowFilter

        Dim m_SplitColumns() As String
        Dim m_SplitColumnWidths() As String
        Dim m_SplitColumnCaptions() As String
        Dim m_LookUpInfo As DevExpress.XtraEditors.Controls.LookUpColumnInfo
        Dim m_Counter1 As Int32

        m_SplitColumns = Split(p_Columns, ",")
        m_SplitColumnWidths = Split(p_ColumnWidths, ",")
        m_SplitColumnCaptions = Split(p_ColumnCaptions, ",")

        Dim m_Width As Integer

        For m_Counter1 = 0 To UBound(m_SplitColumns, 1)
            m_Width = CInt(Val(m_SplitColumnWidths(m_Counter1)))
            m_LookUpInfo = New DevExpress.XtraEditors.Controls.LookUpColumnInfo(m_SplitColumns(m_Counter1), m_Width, m_SplitColumnCaptions(m_Counter1))
            m_LookUpInfo.Alignment = DevExpress.Utils.HorzAlignment.Center
            p_LookupEdit.Properties.Columns.Add(m_LookUpInfo)
        Next

    End Sub

    ''' <summary>
    ''' Repository-item counterpart of the filtered loader, clearing columns first; the RowFilter
    ''' set on the table's DefaultView again reaches all controls bound to that view.
    ''' </summary>
    Public Shared Sub RepositoryItemLookupEdit_Load(ByRef p_LookupEdit As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit, _
     ByVal p_DataTable As DataTable, _
     ByVal p_ValueMember As String, _
     ByVal p_DisplayMember As String, _
     ByVal p_Columns As String, _
     ByVal p_ColumnCaptions As String, _
     ByVal p_ColumnWidths As String, _
     ByVal p_PopupWidth As Integer, _
     ByVal p_DropDownRows As Int16, _
     ByVal p_SortColumn As String, _
     ByVal p_RowFilter As String)

        p_LookupEdit.AppearanceDropDownHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        p_LookupEdit.Columns.Clear()

        p_LookupEdit.DataSource = p_DataTable
        p_LookupEdit.ValueMember = p_ValueMember
        p_LookupEdit.DisplayMember = p_DisplayMember
        p_LookupEdit.PopupWidth = p_PopupWidth
        p_LookupEdit.DropDownRows = p_DropDownRows
        p_LookupEdit.NullText = ""

        p_DataTable.DefaultView.RowFilter = p_RowFilter

        Dim m_SplitColumns() As String
        Dim m_SplitColumnWidths() As String
        Dim m_SplitColumnCaptions() As String
        Dim m_LookUpInfo As DevExpress.XtraEditors.Controls.LookUpColumnInfo
        Dim m_Counter1 As Int32

        m_SplitColumns = Split(p_Columns, ",")
        m_SplitColumnWidths = Split(p_ColumnWidths, ",")
        m_SplitColumnCaptions = Split(p_ColumnCaptions, ",")

        Dim m_Width As Integer

        For m_Counter1 = 0 To UBound(m_SplitColumns, 1)
            m_Width = CInt(Val(m_SplitColumnWidths(m_Counter1)))
            m_LookUpInfo = New DevExpress.XtraEditors.Controls.LookUpColumnInfo(m_SplitColumns(m_Counter1), m_Width, m_SplitColumnCaptions(m_Counter1))
            m_LookUpInfo.Alignment = DevExpress.Utils.HorzAlignment.Center
            p_LookupEdit.Columns.Add(m_LookUpInfo)
        Next

    End Sub

    ''' <summary>
    ''' Loads a LookUpEdit with fresh columns, optionally from a private sorted and filtered
    ''' DataView, with F4 as close-up key and no item preselected.
    ''' </summary>
    Public Shared Sub LookupEdit_Load_ItemCode(ByRef p_LookupEdit As DevExpress.XtraEditors.LookUpEdit, _
      ByRef p_DataTable As DataTable, _
      ByVal p_ValueMember As String, _
      ByVal p_DisplayMember As String, _
      ByVal p_Columns As String, _
      ByVal p_ColumnCaptions As String, _
      ByVal p_ColumnWidths As String, _
      ByVal p_PopUpWidths As Integer, _
      ByVal p_ShowRows As Int16, _
      ByVal SortColumn As String, _
      Optional ByVal Criteria As String = "")

        Dim m_SplitColumns() As String
        Dim m_SplitColumnWidths() As String
        Dim m_SplitColumnCaptions() As String
        Dim m_LookUpInfo As DevExpress.XtraEditors.Controls.LookUpColumnInfo
        Dim m_Counter1 As Int32
        Dim m_Width As Integer

        p_LookupEdit.Properties.Columns.Clear()

        ' Without Criteria the table is bound and SortColumn is ignored; with it a new DataView is
        ' used, so the table's DefaultView stays untouched.
        If Len(Criteria) = 0 Then
            p_LookupEdit.Properties.DataSource = p_DataTable
        Else
            Dim m_DataView As New DataView
            With m_DataView
                .Table = p_DataTable
                .Sort = SortColumn
                .RowFilter = Criteria
            End With
            p_LookupEdit.Properties.DataSource = m_DataView
        End If
        p_LookupEdit.Properties.ValueMember = p_ValueMember
        p_LookupEdit.Properties.DisplayMember = p_DisplayMember
        p_LookupEdit.Properties.PopupWidth = p_PopUpWidths
        p_LookupEdit.Properties.DropDownRows = p_ShowRows
        p_LookupEdit.Properties.NullText = ""

        ' F4 closes the popup for this control, unlike the F1 close-up key used by the repository
        ' builders.
        Dim CloseUp As New DevExpress.Utils.KeyShortcut(Shortcut.F4)
        p_LookupEdit.Properties.CloseUpKey = CloseUp

        m_SplitColumns = Split(p_Columns, ",")
        m_SplitColumnWidths = Split(p_ColumnWidths, ",")
        m_SplitColumnCaptions = Split(p_ColumnCaptions, ",")
        For m_Counter1 = 0 To UBound(m_SplitColumns, 1)
            m_Width = CInt(Val(m_SplitColumnWidths(m_Counter1)))
            m_LookUpInfo = New DevExpress.XtraEditors.Controls.LookUpColumnInfo(m_SplitColumns(m_Counter1), m_Width, m_SplitColumnCaptions(m_Counter1))
            p_LookupEdit.Properties.Columns.Add(m_LookUpInfo)
        Next

        ' ItemIndex -1 clears any selection the binding made, so the editor starts empty when data
        ' exists.
        If p_DataTable.Rows.Count > 0 Then
            p_LookupEdit.ItemIndex = -1
        End If

    End Sub

    ''' <summary>
    ''' Loads a GridLookUpEdit, shows only the listed columns with their captions and widths,
    ''' filters the table's DefaultView and clears the current value.
    ''' </summary>
    Public Shared Sub GridLookupEdit_Load(ByRef p_GridLookupEdit As DevExpress.XtraEditors.GridLookUpEdit, _
           ByVal p_DataTable As DataTable, _
           ByVal p_ValueMember As String, _
           ByVal p_DisplayMember As String, _
           ByVal p_Columns As String, _
           ByVal p_ColumnCaptions As String, _
           ByVal p_ColumnWidths As String, _
           ByVal p_PopupFormWidth As Integer, _
           ByVal p_ShowAutoFilterRow As Boolean, _
           ByVal p_ShowIndicator As Boolean, _
           ByVal p_ShowVertLines As Boolean, _
           ByVal p_RowFilter As String)

        With p_GridLookupEdit.Properties
            .DataSource = p_DataTable
            .ValueMember = p_ValueMember
            .DisplayMember = p_DisplayMember
            .PopupFormWidth = p_PopupFormWidth
            .View.OptionsView.ShowAutoFilterRow = p_ShowAutoFilterRow
            .View.OptionsView.ShowIndicator = p_ShowIndicator
            .View.OptionsView.ShowVertLines = p_ShowVertLines
        End With

        ' As with the lookup loaders, this filter lives on the shared DefaultView and also affects
        ' other controls bound to it.
        p_DataTable.DefaultView.RowFilter = p_RowFilter

        Dim m_SplitColumns() As String
        Dim m_SplitColumnWidths() As String
        Dim m_SplitColumnCaptions() As String
        Dim m_Counter1 As Integer

        m_SplitColumns = Split(p_Columns, ",")
        m_SplitColumnWidths = Split(p_ColumnWidths, ",")
        m_SplitColumnCaptions = Split(p_ColumnCaptions, ",")

        ' Hides the view's columns by position for as many columns as the table has, which assumes
        ' the popup view already holds one column per table column in the same order.
        For m_Counter1 = 0 To p_DataTable.Columns.Count - 1
            p_GridLookupEdit.Properties.View.Columns(m_Counter1).Visible = False
        Next

        ' Then turns back on only the listed columns, found by field name, so the popup shows
        ' exactly p_Columns.
        For m_Counter1 = 0 To UBound(m_SplitColumns, 1)

            p_GridLookupEdit.Properties.View.Columns(m_SplitColumns(m_Counter1)).Caption = m_SplitColumnCaptions(m_Counter1)
            p_GridLookupEdit.Properties.View.Columns(m_SplitColumns(m_Counter1)).Width = CInt(Val(m_SplitColumnWidths(m_Counter1)))
            p_GridLookupEdit.Properties.View.Columns(m_SplitColumns(m_Counter1)).Visible = True

        Next

        ' Clearing EditValue and Text leaves the editor with no selection after reloading.
        p_GridLookupEdit.EditValue = Nothing
        p_GridLookupEdit.Text = ""

    End Sub

    ''' <summary>
    ''' Replaces the combo's items with p_Data split on p_Seperator; the Byte counter limits the
    ''' list to 256 items.
    ''' </summary>
    Public Shared Sub ComboBoxEdit_Load(ByVal p_cmbe As DevExpress.XtraEditors.ComboBoxEdit, ByVal p_Data As String, ByVal p_Seperator As String)

        p_cmbe.Properties.Items.Clear()

        Dim m_Split() As String
        m_Split = Split(p_Data, p_Seperator)

        Dim m_Counter1 As Byte

        For m_Counter1 = 0 To UBound(m_Split, 1)
            p_cmbe.Properties.Items.Add(m_Split(m_Counter1))
        Next

    End Sub

    ''' <summary>
    ''' Fills the combo with the numbers 1 to p_Count as Byte values and selects the first; a
    ''' p_Count of 0 or less adds no items.
    ''' </summary>
    Public Shared Sub ComboBoxEdit_Load(ByVal p_cmbe As DevExpress.XtraEditors.ComboBoxEdit, ByVal p_Count As SByte)

        p_cmbe.Properties.Items.Clear()
        For m_Counter1 As Byte = 1 To p_Count
            p_cmbe.Properties.Items.Add(m_Counter1)
        Next
        p_cmbe.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Fills with the p_DisplayField values of every row and selects the first when rows exist;
    ''' p_ValueField is not read.
    ''' </summary>
    Public Shared Sub ComboBoxEdit_Load(ByVal p_cmbe As DevExpress.XtraEditors.ComboBoxEdit, ByVal p_DataTable As DataTable, ByVal p_ValueField As String, ByVal p_DisplayField As String)

        p_cmbe.Properties.Items.Clear()
        For m_Counter1 As Integer = 0 To p_DataTable.Rows.Count - 1
            With p_cmbe
                .Properties.Items.Add(p_DataTable.Rows(m_Counter1)(p_DisplayField))
            End With
        Next
        If p_DataTable.Rows.Count > 0 Then p_cmbe.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Each item is the value field, three spaces and the display field, e.g. 101 and Apple give
    ''' "101   Apple", so callers wanting the value back must split the text.
    ''' </summary>
    Public Shared Sub ComboBoxEdit_Load(ByVal p_Cmb As DevExpress.XtraEditors.ComboBoxEdit, ByVal p_DataSet As DataSet, ByVal p_ValueField As String, ByVal p_DisplayField As String)

        p_Cmb.Properties.Items.Clear()
        For m_Counter1 As Integer = 0 To p_DataSet.Tables(0).Rows.Count - 1
            With p_Cmb
                .Properties.Items.Add(p_DataSet.Tables(0).Rows(m_Counter1)(p_ValueField) & "   " & p_DataSet.Tables(0).Rows(m_Counter1)(p_DisplayField))
            End With
        Next

        If p_DataSet.Tables(0).Rows.Count > 0 Then p_Cmb.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Fills from the first table's p_DisplayField and selects the first item when rows exist.
    ''' </summary>
    Public Shared Sub ComboBoxEdit_Load(ByVal p_cmbe As DevExpress.XtraEditors.ComboBoxEdit, ByVal p_DataSet As DataSet, ByVal p_DisplayField As String)

        p_cmbe.Properties.Items.Clear()
        For m_Counter1 As Integer = 0 To p_DataSet.Tables(0).Rows.Count - 1
            With p_cmbe
                .Properties.Items.Add(p_DataSet.Tables(0).Rows(m_Counter1)(p_DisplayField))
            End With
        Next
        If p_DataSet.Tables(0).Rows.Count > 0 Then p_cmbe.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' DataTable version of the display-field fill with the same first-item selection.
    ''' </summary>
    Public Shared Sub ComboBoxEdit_Load(ByVal p_cmbe As DevExpress.XtraEditors.ComboBoxEdit, ByVal p_DataTable As DataTable, ByVal p_DisplayField As String)

        p_cmbe.Properties.Items.Clear()
        For m_Counter1 As Integer = 0 To p_DataTable.Rows.Count - 1
            With p_cmbe
                .Properties.Items.Add(p_DataTable.Rows(m_Counter1)(p_DisplayField))
            End With
        Next
        If p_DataTable.Rows.Count > 0 Then p_cmbe.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Fills from a private DataView sorted by p_SortColumn and filtered by p_RowFilter, in view
    ''' order; unlike the other overloads it leaves nothing selected.
    ''' </summary>
    Public Shared Sub ComboBoxEdit_Load(ByVal p_Cmb As DevExpress.XtraEditors.ComboBoxEdit, ByVal p_DataTable As DataTable, ByVal p_ValueField As String, ByVal p_DisplayField As String, ByVal p_SortColumn As String, ByVal p_RowFilter As String)

        p_Cmb.Properties.Items.Clear()

        Dim m_DataView As New DataView

        With m_DataView
            .Table = p_DataTable
            .Sort = p_SortColumn
            .RowFilter = p_RowFilter
        End With

        For m_Counter1 As Integer = 0 To m_DataView.Count - 1
            With p_Cmb
                .Properties.Items.Add(m_DataView.Item(m_Counter1)(p_DisplayField))
            End With
        Next

    End Sub

#Region "TextEdit"

    ''' <summary>
    ''' Copies one box into the other when exactly one is empty, e.g. From "100" and To "" makes To
    ''' "100"; when both are filled or both empty nothing changes.
    ''' </summary>
    Public Shared Sub TextEdit_Compare(ByVal txtFrom As DevExpress.XtraEditors.TextEdit, ByVal txtTo As DevExpress.XtraEditors.TextEdit)
        If txtFrom.Text <> "" And txtTo.Text = "" Then
            txtTo.Text = txtFrom.Text
        ElseIf txtFrom.Text = "" And txtTo.Text <> "" Then
            txtFrom.Text = txtTo.Text
        End If
    End Sub

    ''' <summary>
    ''' Clears the value and sets a regular-expression mask of exactly p_MaskLength digits, e.g. 3
    ''' builds "\d\d\d".
    ''' </summary>
    Public Shared Sub TextEdit_MaskSetting(ByRef txte As DevExpress.XtraEditors.TextEdit, ByVal p_MaskLength As SByte)
        txte.EditValue = Nothing
        txte.Properties.Mask.MaskType = Mask.MaskType.Regular
        txte.Properties.Mask.EditMask = ""
        ' The SByte counter keeps p_MaskLength within 127; 0 or less leaves an empty mask.
        For m_Counter1 As SByte = 0 To p_MaskLength - 1
            txte.Properties.Mask.EditMask = txte.Properties.Mask.EditMask & "\d"
        Next
    End Sub

    ''' <summary>
    ''' Clears the value and applies p_MaskString as a regular-expression mask; SaveLiteral False
    ''' keeps mask literals out of the stored value.
    ''' </summary>
    Public Shared Sub TextEdit_MaskSetting(ByRef txte As DevExpress.XtraEditors.TextEdit, ByVal p_MaskString As String)
        txte.EditValue = Nothing
        txte.Properties.Mask.MaskType = Mask.MaskType.Regular
        txte.Properties.Mask.SaveLiteral = False
        txte.Properties.Mask.EditMask = p_MaskString
    End Sub

#End Region

    ''' <summary>
    ''' Instance method returning a repository text editor that forces the given letter casing and
    ''' caps input at MaxLength characters.
    ''' </summary>
    Public Function GridView_TextBoxEdit(ByVal CharCase As CharacterCasing, ByVal MaxLength As Integer) As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit

        Dim rCharEdit As New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
        rCharEdit.CharacterCasing = CharCase
        rCharEdit.MaxLength = MaxLength

        Return rCharEdit

    End Function

    ''' <summary>
    ''' Binds the first table to the checked list and sets every item to p_Checked, counting items
    ''' by table rows.
    ''' </summary>
    Public Shared Sub CheckedListBoxControl_Load(ByVal p_ChkListBox As DevExpress.XtraEditors.CheckedListBoxControl, _
         ByVal p_DataSet As DataSet, _
         ByVal p_ValueField As String, _
         ByVal p_DisplayField As String, _
         ByVal p_Checked As System.Windows.Forms.CheckState)

        p_ChkListBox.DataSource = p_DataSet.Tables(0)
        p_ChkListBox.DisplayMember = p_DisplayField
        p_ChkListBox.ValueMember = p_ValueField

        For m_Counter1 As Integer = 0 To p_DataSet.Tables(0).Rows.Count - 1
            With p_ChkListBox
                .SetItemCheckState(m_Counter1, p_Checked)
            End With
        Next

    End Sub

    ''' <summary>
    ''' DataTable version that sets check states using the control's ItemCount.
    ''' </summary>
    Public Shared Sub CheckedListBoxControl_Load(ByVal p_ChkListBox As DevExpress.XtraEditors.CheckedListBoxControl, _
         ByVal p_DataTable As DataTable, _
         ByVal p_ValueField As String, _
         ByVal p_DisplayField As String, _
         ByVal p_Checked As System.Windows.Forms.CheckState)

        p_ChkListBox.DataSource = p_DataTable
        p_ChkListBox.DisplayMember = p_DisplayField
        p_ChkListBox.ValueMember = p_ValueField

        For m_Counter1 As Integer = 0 To p_ChkListBox.ItemCount - 1
            With p_ChkListBox
                .SetItemCheckState(m_Counter1, p_Checked)
            End With
        Next

    End Sub

    ''' <summary>
    ''' Sets every item of the list to the same check state, e.g. for select-all or clear-all.
    ''' </summary>
    Public Shared Sub CheckedListBoxControl_SetCheckedStatus(ByVal p_ChkListBox As DevExpress.XtraEditors.CheckedListBoxControl, ByVal p_Checked As System.Windows.Forms.CheckState)

        For m_Counter1 As Integer = 0 To p_ChkListBox.ItemCount - 1
            With p_ChkListBox
                .SetItemCheckState(m_Counter1, p_Checked)
            End With
        Next

    End Sub

    ''' <summary>
    ''' Joins the values of checked items into a quoted list, e.g. A and O'B with operator "," give
    ''' "'A','O''B'", suitable for an IN (...) clause; nothing checked returns an empty string.
    ''' </summary>
    Public Function CheckedListBoxControl_GetCheckedValues(ByVal p_ChkListBox As DevExpress.XtraEditors.CheckedListBoxControl, ByVal p_Operator As String) As String

        Dim m_SearchText As String = ""
        With p_ChkListBox
            For m_Counter1 As Integer = 0 To .ItemCount - 1
                If .GetItemCheckState(m_Counter1) = CheckState.Checked Then
                    m_SearchText = m_SearchText & "'" & Replace(.GetItemValue(m_Counter1) & "", "'", "''") & "'" & p_Operator
                End If
            Next
            ' Removes only one trailing character, so p_Operator must be a single character for
            ' the trailing separator to disappear completely.
            If m_SearchText.Length > 1 Then m_SearchText = Left(m_SearchText, m_SearchText.Length - 1)

            Return m_SearchText

        End With

    End Function

    ''' <summary>
    ''' Builds "(Field='v1' OR Field='v2')" style criteria from checked items, doubling single
    ''' quotes; nothing checked returns an empty string, without parentheses.
    ''' </summary>
    Public Function CheckedListBoxControl_GetCheckedValues(ByVal p_ChkListBox As DevExpress.XtraEditors.CheckedListBoxControl, ByVal p_FieldName As String, ByVal p_Operator As String) As String

        Dim m_SearchText As String = ""
        With p_ChkListBox
            For m_Counter1 As Integer = 0 To .ItemCount - 1
                If .GetItemCheckState(m_Counter1) = CheckState.Checked Then
                    m_SearchText = m_SearchText & p_FieldName & "='" & Replace(.GetItemValue(m_Counter1) & "", "'", "''") & "' " & p_Operator & " "
                End If
            Next
            ' Dropping four characters removes the trailing " OR " exactly, e.g. "Code='X' OR
            ' Code='Y' OR " becomes "Code='X' OR Code='Y'", so a two-letter operator fits this
            ' trim.
            If m_SearchText.Length > 4 Then m_SearchText = Left(m_SearchText, m_SearchText.Length - 4)
            If m_SearchText.Length > 0 Then m_SearchText = "(" & m_SearchText & ")"
            Return m_SearchText

        End With

    End Function

    ''' <summary>
    ''' Applies a regular-expression mask to a repository text editor, affecting every cell that
    ''' uses it.
    ''' </summary>
    Public Shared Sub RepositoryItemTextEdit_MaskSetting(ByRef rpstxte As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit, ByVal p_MaskString As String)
        rpstxte.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Regular
        rpstxte.Mask.EditMask = p_MaskString
    End Sub

    ''' <summary>
    ''' Returns a new repository calculator editor, typed as Object, for assigning to a column's
    ''' ColumnEdit.
    ''' </summary>
    Public Function RepositoryCalcEdit() As Object

        Return New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit

    End Function

    ''' <summary>
    ''' Returns a spin editor limited to values from 25 to 10000.
    ''' </summary>
    Public Function RepositorySpinEdit() As Object

        Dim rSpinEdit As New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
        With rSpinEdit
            .MinValue = 25
            .MaxValue = 10000
        End With

        Return rSpinEdit

    End Function

#Region "Navigation Panel"

    ''' <summary>
    ''' Adds one expanded nav bar group whose item captions, enabled flags and small icon indexes
    ''' come from three parallel comma lists, e.g. "Sales,Stock", "True,False", "3,4" gives an
    ''' enabled Sales item and a disabled Stock item.
    ''' </summary>
    Public Shared Sub NavigationGroupSetting(ByRef NavBar As DevExpress.XtraNavBar.NavBarControl, ByVal GroupName As String, ByVal NavBarItems As String, ByVal NavBarItemsSecurity As String, ByVal GroupIcon As Byte, ByVal NavBarIcon As String, Optional ByVal ImageList As ImageList = Nothing)

        Dim m_SmallIcon As Integer
        Dim m_NavbarGroup As New DevExpress.XtraNavBar.NavBarGroup(GroupName)
        Dim m_splitNavbarItems() As String
        Dim m_splitNavbarItemSecurity() As String
        Dim m_splitNavbarIcon() As String

        Dim m_NavbarItem() As DevExpress.XtraNavBar.NavBarItem
        Dim m_Enable As Boolean

        m_splitNavbarItems = Split(NavBarItems, ",")
        m_splitNavbarItemSecurity = Split(NavBarItemsSecurity, ",")
        m_splitNavbarIcon = Split(NavBarIcon, ",")

        Dim counter1 As Integer
        ' Sizes the item array to the number of captions; the security and icon lists must have at
        ' least that many entries.
        ReDim m_NavbarItem(UBound(m_splitNavbarItems, 1))

        If ImageList IsNot Nothing Then
            m_NavbarGroup.SmallImage = ImageList.Images(GroupIcon)
        End If

        ' Sets the whole nav bar's SmallImages to this list, so groups added by different calls
        ' share the most recently passed ImageList.
        If ImageList IsNot Nothing Then
            NavBar.SmallImages = ImageList
        End If

        ' BeginUpdate and EndUpdate bracket the changes so the nav bar repaints once after all
        ' items are added.
        NavBar.BeginUpdate()
        NavBar.Groups.Add(m_NavbarGroup)

        For counter1 = 0 To UBound(m_splitNavbarItems, 1)
            ' CBool turns each entry into the item's Enabled flag, so "False" leaves the item
            ' visible but unclickable.
            m_Enable = CBool(m_splitNavbarItemSecurity(counter1))
            If ImageList IsNot Nothing Then
                m_SmallIcon = CInt(Val(m_splitNavbarIcon(counter1)))
            End If
            m_NavbarItem(counter1) = New DevExpress.XtraNavBar.NavBarItem(m_splitNavbarItems(counter1))
            m_NavbarItem(counter1).Enabled = m_Enable
            If ImageList IsNot Nothing Then
                m_NavbarItem(counter1).SmallImageIndex = m_SmallIcon
            End If
            m_NavbarGroup.ItemLinks.Add(m_NavbarItem(counter1))
        Next counter1

        m_NavbarGroup.Expanded = True
        NavBar.EndUpdate()

    End Sub

#End Region

    ''' <summary>
    ''' Returns the view's group summaries that are GridGroupSummaryItem instances with a real
    ''' summary type, i.e. the items DrawSummaryValues should paint; entries with
    ''' SummaryItemType.None are left out.
    ''' </summary>
    Public Shared Function ExtractSummaryItems(ByVal view As GridView) As ArrayList
        Dim res As New ArrayList()
        For Each item1 As GridSummaryItem In view.GroupSummary
            If Not TypeOf item1 Is GridGroupSummaryItem OrElse item1.SummaryType = SummaryItemType.None Then
                Continue For
            End If
            res.Add(item1)
        Next item1
        Return res
    End Function

    ''' <summary>
    ''' Paints a group row's background and its "Caption: value" text, e.g. "Customer: Smith"; it
    ''' must run before DrawSummaryValues because the overlap check measures the GroupText set here.
    ''' </summary>
    Public Shared Sub DrawBackground(ByVal e As RowObjectCustomDrawEventArgs, ByVal view As GridView)
        Dim painter As GridGroupRowPainter = TryCast(e.Painter, GridGroupRowPainter)
        Dim info As GridGroupRowInfo = TryCast(e.Info, GridGroupRowInfo)
        ' The row level picks the grouped column, since nested groups use GroupedColumns in order
        ' of their level.
        Dim level As Integer = view.GetRowLevel(e.RowHandle)
        ' Takes a data row belonging to the group so its display text for the grouped column
        ' becomes the group value.
        Dim handle As Integer = view.GetDataRowHandleByGroupRowHandle(e.RowHandle)
        info.GroupText = String.Format("{0}: {1}", view.GroupedColumns(level).Caption, view.GetRowCellDisplayText(handle, view.GroupedColumns(level)))
        e.Appearance.DrawBackground(e.Cache, info.Bounds)
        painter.ElementsPainter.GroupRow.DrawObject(info)
    End Sub
    ''' <summary>
    ''' Draws each summary value of the group row inside the bounds of its column, right-aligned and
    ''' clipped so it does not cover the group text.
    ''' </summary>
    Public Shared Sub DrawSummaryValues(ByVal e As RowObjectCustomDrawEventArgs, ByVal view As GridView, ByVal items As ArrayList)
        Dim summaryValues As Hashtable = view.GetGroupSummaryValues(e.RowHandle)
        For Each item As GridGroupSummaryItem In items
            ' Empty bounds mean the column has no on-screen header info, e.g. it is hidden, so its
            ' summary is skipped.
            Dim bounds As Rectangle = GetColumnBounds(view, item)
            If bounds.IsEmpty Then
                Continue For
            End If
            Dim s As String = item.GetDisplayText(summaryValues(item), False)
            bounds = CalcSummaryRect(s, e, view.Columns(item.FieldName))
            e.Appearance.DrawString(e.Cache, s, bounds)
        Next item
    End Sub
    ''' <summary>
    ''' Finds the column that holds the summary's field and returns its header bounds.
    ''' </summary>
    Public Shared Function GetColumnBounds(ByVal view As GridView, ByVal item As GridGroupSummaryItem) As Rectangle
        Dim column As GridColumn = view.Columns(item.FieldName)
        Return GetColumnBounds(column)
    End Function
    ''' <summary>
    ''' Reads the column's header rectangle from the view's current layout; a column without layout
    ''' info gives Rectangle.Empty.
    ''' </summary>
    Public Shared Function GetColumnBounds(ByVal column As GridColumn) As Rectangle
        Dim vi As GridViewInfo = CType(column.View.GetViewInfo(), GridViewInfo)
        Dim ci As GridColumnInfoArgs = vi.ColumnsInfo(column)
        If ci IsNot Nothing Then
            Return ci.Bounds
        End If
        Return Rectangle.Empty
    End Function
    ''' <summary>
    ''' Measures the text, adds 1 pixel, pins the rectangle to the right of the column, copies the
    ''' row's top and height minus 2, and then clips it against the group text.
    ''' </summary>
    Public Shared Function CalcSummaryRect(ByVal text As String, ByVal e As RowObjectCustomDrawEventArgs, ByVal column As GridColumn) As Rectangle
        Dim sz As SizeF = CType(TextUtils.GetStringSize(e.Graphics, text, e.Appearance.Font), SizeF)
        Dim w As Integer = Convert.ToInt32(sz.Width) + 1
        Dim result As Rectangle = GetColumnBounds(column)
        result = FixLeftEdge(w, result)
        result.Y = e.Bounds.Y
        result.Height = e.Bounds.Height - 2
        Return PreventSummaryTextOverlapping(e, result)
    End Function
    ''' <summary>
    ''' Moves the left edge so the text sits at the right of the column with 2 pixels spare, e.g. X
    ''' 100, width 120, text 50 gives fix 68, X 168, width 52; a column narrower than the text is
    ''' left unchanged.
    ''' </summary>
    Public Shared Function FixLeftEdge(ByVal width As Integer, ByVal result As Rectangle) As Rectangle
        Dim fix As Integer = result.Width - width - 2
        If fix > 0 Then
            result.X = result.X + fix
            result.Width = result.Width - fix
        End If
        Return result
    End Function

    ''' <summary>
    ''' Treats the group text as starting 10 pixels right of the expand button; when it reaches into
    ''' the summary rectangle the rectangle is narrowed to start after it, or given zero width if
    ''' fully covered.
    ''' </summary>
    Public Shared Function PreventSummaryTextOverlapping(ByVal e As RowObjectCustomDrawEventArgs, ByVal rect As Rectangle) As Rectangle
        Dim info As GridGroupRowInfo = CType(e.Info, GridGroupRowInfo)
        Dim groupTextRight As Integer = info.ButtonBounds.Right + 10
        Dim groupTextWidth As Integer = TextUtils.GetStringSize(e.Graphics, info.GroupText, e.Appearance.Font).Width
        Dim groupTextBounds As New Rectangle(groupTextRight, 0, groupTextWidth, e.Info.Bounds.Height)
        ' Example: group text ends at 200, rectangle X 168 and right edge 220, so width becomes 52
        ' - (200 - 168) = 20 and X moves to 200.
        If groupTextBounds.Right > rect.X Then
            If groupTextBounds.Right > rect.Right Then
                rect.Width = 0
            Else
                rect.Width = rect.Width - (groupTextBounds.Right - rect.X)
                rect.X = groupTextBounds.Right
            End If
        End If
        Return rect
    End Function


End Class
