' Stand-in for DevExpress DevExpress.XtraGrid.Views (.Base, .Grid, .Grid.ViewInfo) and DevExpress.XtraGrid.Drawing: the grid view and its options, events and drawing info.
' The view reads and writes the rows itself (a DataView, sorted by the group and sort columns); its GridControl's DataGridView shows them.
' Row handles: data rows 0..DataRowCount-1 in the order shown; group rows -1, -2, ... in the order shown.
Imports System.Collections.ObjectModel
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Drawing
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo

Namespace DevExpress.XtraGrid.Views.Base

    Public Enum ShowFilterPanelMode
        [Default]
        ShowAlways
        Never
    End Enum

    Public Class BaseViewInfo
    End Class

    Public Class BaseView
        Inherits Component
        Implements ISupportInitialize

        Private _grid As GridControl

        Public Property GridControl As GridControl
            Get
                Return _grid
            End Get
            Set(value As GridControl)
                _grid = value
                If value IsNot Nothing AndAlso value.MainView Is Me Then AttachTo(value)
            End Set
        End Property

        Public Property Name As String = ""

        Friend Sub AttachTo(grid As GridControl)
            _grid = grid
            OnAttached()
        End Sub

        Friend Overridable Sub OnAttached()
        End Sub

        Friend Overridable Sub OnDataSourceChanged()
        End Sub

        Public Overridable Function GetViewInfo() As BaseViewInfo
            Return New BaseViewInfo()
        End Function

        Public Overridable Sub PopulateColumns()
        End Sub

        Public Overridable Sub RestoreLayoutFromXml(xmlFile As String)
        End Sub

        Public Overridable Sub SaveLayoutToXml(xmlFile As String)
        End Sub

        ''' <summary>
        ''' BeginInit and EndInit do nothing in this stub, unlike DevExpress, where changes made
        ''' between them are held back and applied on EndInit.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ' Keeps the columns and their visible, group and sort positions; GridView shows them.
    Public Class ColumnView
        Inherits BaseView

        Public Sub New()
            Columns = New GridColumnCollection(Me)
        End Sub

        Public ReadOnly Property Columns As GridColumnCollection

        Friend Overridable Function FieldType(fieldName As String) As Type
            Return Nothing
        End Function

        Friend Overridable Sub OnColumnChanged(column As GridColumn)
        End Sub

        Friend Overridable Sub OnColumnsRemoved()
        End Sub

        Friend Overridable Sub OnLayoutChanged(sortChanged As Boolean)
        End Sub

        Friend Overridable Sub OnSummaryChanged()
        End Sub

        Friend Sub OnColumnAdded(column As GridColumn)
            If column.VisibleIndexValue >= 0 Then Reindex(column, column.VisibleIndexValue, Function(c) c.VisibleIndexValue, Sub(c, i) c.VisibleIndexValue = i)
            If column.GroupIndexValue >= 0 Then PlaceGroup(column, column.GroupIndexValue)
            If column.SortIndexValue >= 0 OrElse column.SortOrderValue <> ColumnSortOrder.None Then PlaceSort(column, If(column.SortIndexValue >= 0, column.SortIndexValue, Integer.MaxValue), column.SortOrderValue)
            OnColumnsRemoved()
        End Sub

        Friend Sub PlaceColumn(column As GridColumn, index As Integer)
            Reindex(column, index, Function(c) c.VisibleIndexValue, Sub(c, i) c.VisibleIndexValue = i)
            OnLayoutChanged(False)
        End Sub

        Friend Sub PlaceGroup(column As GridColumn, index As Integer)
            Reindex(column, index, Function(c) c.GroupIndexValue, Sub(c, i) c.GroupIndexValue = i)
            If index >= 0 AndAlso column.SortOrderValue = ColumnSortOrder.None Then column.SortOrderValue = ColumnSortOrder.Ascending
            OnLayoutChanged(True)
        End Sub

        Friend Sub PlaceSort(column As GridColumn, index As Integer, order As ColumnSortOrder)
            column.SortOrderValue = order
            Reindex(column, If(order = ColumnSortOrder.None, -1, index), Function(c) c.SortIndexValue, Sub(c, i) c.SortIndexValue = i)
            OnLayoutChanged(True)
        End Sub

        ' Takes the column out of the list that index reads, puts it back at index (none when negative), and numbers the list 0, 1, ...
        Private Sub Reindex(column As GridColumn, index As Integer, getIndex As Func(Of GridColumn, Integer), setIndex As Action(Of GridColumn, Integer))
            Dim placed As List(Of GridColumn) = Columns.Where(Function(c) c IsNot column AndAlso getIndex(c) >= 0).OrderBy(getIndex).ToList()
            setIndex(column, -1)
            If index >= 0 Then placed.Insert(Math.Min(index, placed.Count), column)
            For i As Integer = 0 To placed.Count - 1
                setIndex(placed(i), i)
            Next
        End Sub
    End Class

    Public Class CellValueChangedEventArgs
        Inherits EventArgs

        Public Sub New(rowHandle As Integer, column As GridColumn, value As Object)
            Me.RowHandle = rowHandle
            Me.Column = column
            Me.Value = value
        End Sub

        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Value As Object
    End Class

    Public Delegate Sub CellValueChangedEventHandler(sender As Object, e As CellValueChangedEventArgs)

    ''' <summary>
    ''' These arguments carry no columns in this stub, unlike DevExpress, whose
    ''' FocusedColumnChangedEventArgs gives the previous and the new focused column.
    ''' </summary>
    Public Class FocusedColumnChangedEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub FocusedColumnChangedEventHandler(sender As Object, e As FocusedColumnChangedEventArgs)

    ''' <summary>
    ''' Only the new handle is carried in this stub, unlike DevExpress, whose
    ''' FocusedRowChangedEventArgs also gives the previously focused row handle.
    ''' </summary>
    Public Class FocusedRowChangedEventArgs
        Inherits EventArgs

        Public Sub New(focusedRowHandle As Integer)
            Me.FocusedRowHandle = focusedRowHandle
        End Sub

        Public ReadOnly Property FocusedRowHandle As Integer
    End Class

    Public Delegate Sub FocusedRowChangedEventHandler(sender As Object, e As FocusedRowChangedEventArgs)

    Public Class RowObjectCustomDrawEventArgs
        Inherits EventArgs

        Public Sub New(cache As GraphicsCache, rowHandle As Integer, painter As ObjectPainter, info As ObjectInfoArgs, appearance As AppearanceObject)
            Me.Cache = cache
            Me.RowHandle = rowHandle
            Me.Painter = painter
            Me.Info = info
            Me.Appearance = appearance
        End Sub

        Public ReadOnly Property Appearance As AppearanceObject
        Public ReadOnly Property Bounds As Rectangle
            Get
                Return If(Info Is Nothing, Rectangle.Empty, Info.Bounds)
            End Get
        End Property
        Public ReadOnly Property Cache As GraphicsCache
        Public ReadOnly Property Graphics As Graphics
            Get
                Return Cache?.Graphics
            End Get
        End Property
        Public Property Handled As Boolean
        Public ReadOnly Property Info As ObjectInfoArgs
        Public ReadOnly Property Painter As ObjectPainter
        Public ReadOnly Property RowHandle As Integer
    End Class

    Public Delegate Sub RowObjectCustomDrawEventHandler(sender As Object, e As RowObjectCustomDrawEventArgs)

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid

    Public Enum DrawFocusRectStyle
        None
        CellFocus
        RowFocus
        RowFullFocus
    End Enum

    Public Enum GridMultiSelectMode
        RowSelect
        CellSelect
    End Enum

    Public Enum NewItemRowPosition
        None
        Top
        Bottom
    End Enum

    ' Options that change what the DataGridView does tell their view (Owner) when set.
    Public Class GridOptionsBehavior
        Friend Owner As GridView
        Private _editable As Boolean = True

        Public Property Editable As Boolean
            Get
                Return _editable
            End Get
            Set(value As Boolean)
                _editable = value
                Owner?.ApplyOptions()
            End Set
        End Property
    End Class

    Public Class GridOptionsCustomization
        Friend Owner As GridView
        Private _moving As Boolean = True

        Public Property AllowColumnMoving As Boolean
            Get
                Return _moving
            End Get
            Set(value As Boolean)
                _moving = value
                Owner?.ApplyOptions()
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Neither option is read anywhere in this stub, so setting them changes no keyboard behaviour,
    ''' unlike DevExpress, where they control how Enter and row-end navigation move the focus.
    ''' </summary>
    Public Class GridOptionsNavigation
        Public Property AutoMoveRowFocus As Boolean
        Public Property EnterMoveNextColumn As Boolean
    End Class

    Public Class GridOptionsSelection
        Friend Owner As GridView
        Private _multi As Boolean

        ''' <summary>
        ''' Nothing in this stub reads this value, so the focused cell is never drawn differently,
        ''' unlike DevExpress, where it turns the focused cell's own highlight on or off.
        ''' </summary>
        Public Property EnableAppearanceFocusedCell As Boolean = True

        Public Property MultiSelect As Boolean
            Get
                Return _multi
            End Get
            Set(value As Boolean)
                _multi = value
                Owner?.ApplyOptions()
            End Set
        End Property

        ''' <summary>
        ''' The mode is stored but never read: with MultiSelect on, the DataGridView always selects
        ''' whole rows in this stub, unlike DevExpress, where CellSelect lets the user select
        ''' individual cells.
        ''' </summary>
        Public Property MultiSelectMode As GridMultiSelectMode
    End Class

    Public Class GridOptionsView
        Friend Owner As GridView
        Private _autoWidth As Boolean = True, _newRow As NewItemRowPosition, _footer As Boolean, _indicator As Boolean = True

        Public Property ColumnAutoWidth As Boolean
            Get
                Return _autoWidth
            End Get
            Set(value As Boolean)
                _autoWidth = value
                Owner?.ApplyOptions()
            End Set
        End Property

        Public Property NewItemRowPosition As NewItemRowPosition
            Get
                Return _newRow
            End Get
            Set(value As NewItemRowPosition)
                _newRow = value
                Owner?.ApplyOptions()
            End Set
        End Property

        ''' <summary>
        ''' These two values are only stored in this stub; no auto filter row or filter panel is
        ''' ever shown, unlike DevExpress, where they show a filter row under the headers and a
        ''' filter panel under the rows.
        ''' </summary>
        Public Property ShowAutoFilterRow As Boolean
        Public Property ShowFilterPanelMode As ShowFilterPanelMode

        Public Property ShowFooter As Boolean
            Get
                Return _footer
            End Get
            Set(value As Boolean)
                _footer = value
                Owner?.ApplyOptions()
            End Set
        End Property

        ''' <summary>
        ''' No group panel is ever drawn in this stub; the value only decides whether a right click
        ''' on a header offers the grouping menu, unlike DevExpress, where it shows the panel that
        ''' columns are dragged onto to group.
        ''' </summary>
        Public Property ShowGroupPanel As Boolean = True

        Public Property ShowIndicator As Boolean
            Get
                Return _indicator
            End Get
            Set(value As Boolean)
                _indicator = value
                Owner?.ApplyOptions()
            End Set
        End Property

        Public Property ShowVertLines As Boolean = True
        Public Property ShowVerticalLines As Boolean = True
    End Class

    Public Class GridViewAppearances
        Public ReadOnly Property FocusedRow As New AppearanceObject()
    End Class

    Public Class GridView
        Inherits ColumnView

        Private Class GroupRange
            Public Level, First, Last As Integer
        End Class

        Private Class LookupList
            Public Source As Object, Count As Integer
            Public ReadOnly Texts As New Dictionary(Of String, String)
            Public ReadOnly Items As New DataTable()
        End Class

        Private Const InvalidRow As Integer = GridControl.InvalidRowHandle, NewItemRow As Integer = InvalidRow + 1
        Private _grid As GridControl            ' the control the view is shown in (Nothing when not shown)
        Private _source As DataView             ' the rows of the data source
        Private _rows As DataView               ' the same rows in the order shown
        Private ReadOnly _groups As New List(Of GroupRange)
        Private ReadOnly _selection As New SortedSet(Of Integer)
        Private ReadOnly _lookups As New Dictionary(Of RepositoryItemLookUpEditBase, LookupList)
        Private _focusedRow As Integer = InvalidRow
        Private _focusedColumn As GridColumn
        Private _syncing, _padded, _editing, _quiet As Boolean
        Private _editor As Control
        Private _editValue As Object
        Private _picker As ComboBox
        Private _pickerRow As Integer
        Private _pickerColumn As GridColumn

        Public Sub New()
            OptionsBehavior.Owner = Me
            OptionsCustomization.Owner = Me
            OptionsSelection.Owner = Me
            OptionsView.Owner = Me
        End Sub

        Public ReadOnly Property ActiveEditor As BaseEdit
            Get
                ' Always Nothing in this stub, even while a cell is being edited, unlike
                ' DevExpress, where it returns the in-place editor that is open in the focused
                ' cell.
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property Appearance As New GridViewAppearances()
        ''' <summary>
        ''' Stored only; the DataGridView draws its own focus, unlike DevExpress, where this style
        ''' chooses whether the focus rectangle goes around the cell, the row or nothing.
        ''' </summary>
        Public Property FocusRectStyle As DrawFocusRectStyle
        Public ReadOnly Property FormatConditions As New StyleFormatConditionCollection()
        Public ReadOnly Property GroupSummary As New GridGroupSummaryItemCollection()
        Public ReadOnly Property OptionsBehavior As New GridOptionsBehavior()
        Public ReadOnly Property OptionsCustomization As New GridOptionsCustomization()
        Public ReadOnly Property OptionsNavigation As New GridOptionsNavigation()
        Public ReadOnly Property OptionsSelection As New GridOptionsSelection()
        Public ReadOnly Property OptionsView As New GridOptionsView()

        Public Event CellValueChanged As CellValueChangedEventHandler
        Public Event CellValueChanging As CellValueChangedEventHandler
        Public Event CustomDrawGroupRow As RowObjectCustomDrawEventHandler
        Public Event FocusedColumnChanged As FocusedColumnChangedEventHandler
        Public Event FocusedRowChanged As FocusedRowChangedEventHandler

#Region "Data"

        Private Shared Function ToDataView(source As Object) As DataView
            If TypeOf source Is DataSet Then source = If(CType(source, DataSet).Tables.Count > 0, CType(source, DataSet).Tables(0), Nothing)
            If TypeOf source Is BindingSource Then source = CType(source, BindingSource).List
            If TypeOf source Is IListSource Then source = CType(source, IListSource).GetList()
            Return TryCast(source, DataView)
        End Function

        Friend Overrides Sub OnDataSourceChanged()
            _source = ToDataView(_grid?.DataSource)
            If Columns.Count = 0 Then AddFieldColumns()
            _lookups.Clear()
            Rebind()
            _selection.Clear()
            _focusedRow = If(DataRowCount > 0, 0, InvalidRow)
            If _focusedRow = 0 Then _selection.Add(0)
            If _focusedColumn Is Nothing OrElse Not Columns.Contains(_focusedColumn) Then _focusedColumn = ShownColumns().FirstOrDefault()
            PushSelection()
        End Sub

        Friend Overrides Function FieldType(fieldName As String) As Type
            If _source IsNot Nothing AndAlso fieldName IsNot Nothing AndAlso _source.Table.Columns.Contains(fieldName) Then Return _source.Table.Columns(fieldName).DataType
            Return Nothing
        End Function

        ' Shows the rows sorted by the group columns, then the sort columns.
        Private Sub Rebind()
            Dim sort As String = String.Join(", ", Columns.Where(Function(c) c.GroupIndexValue >= 0).OrderBy(Function(c) c.GroupIndexValue).
                Concat(Columns.Where(Function(c) c.GroupIndexValue < 0 AndAlso c.SortIndexValue >= 0).OrderBy(Function(c) c.SortIndexValue)).
                Where(Function(c) FieldType(c.FieldName) IsNot Nothing).
                Select(Function(c) "[" & c.FieldName & "]" & If(c.SortOrderValue = ColumnSortOrder.Descending, " DESC", " ASC")))
            Dim rows As DataView = _source
            If _source IsNot Nothing AndAlso sort <> "" Then
                rows = If(_rows IsNot Nothing AndAlso _rows IsNot _source AndAlso _rows.Table Is _source.Table AndAlso _rows.Sort = sort, _rows,
                          New DataView(_source.Table, _source.RowFilter, sort, _source.RowStateFilter))
            End If
            If rows IsNot _rows Then
                If _rows IsNot Nothing Then RemoveHandler _rows.ListChanged, AddressOf RowsChanged
                _rows = rows
                If _rows IsNot Nothing Then AddHandler _rows.ListChanged, AddressOf RowsChanged
            End If
            FindGroups()
            If _grid IsNot Nothing Then
                _syncing = True
                Try
                    If _grid.Sheet.DataSource IsNot _rows Then _grid.Sheet.DataSource = _rows
                Finally
                    _syncing = False
                End Try
                LayOutGroups()
                _grid.Footer.Invalidate()
            End If
        End Sub

        Private Sub RowsChanged(sender As Object, e As ListChangedEventArgs)
            FindGroups()
            If _focusedRow >= DataRowCount Then _focusedRow = If(DataRowCount > 0, DataRowCount - 1, InvalidRow)
            _selection.RemoveWhere(Function(h) h >= DataRowCount)
            _grid?.Footer.Invalidate()
        End Sub

        ' Splits the shown rows into nested groups by the grouped columns, in the order shown.
        Private Sub FindGroups()
            _groups.Clear()
            Dim grouped As List(Of GridColumn) = GroupedColumnList()
            If grouped.Count > 0 AndAlso DataRowCount > 0 Then AddGroups(grouped, 0, 0, DataRowCount - 1)
        End Sub

        Private Sub AddGroups(grouped As List(Of GridColumn), level As Integer, first As Integer, last As Integer)
            Dim start As Integer = first
            For i As Integer = first To last
                If i = last OrElse StyleFormatCondition.CompareValues(CellValue(i, grouped(level).FieldName), CellValue(i + 1, grouped(level).FieldName)) <> 0 Then
                    _groups.Add(New GroupRange With {.Level = level, .First = start, .Last = i})
                    If level + 1 < grouped.Count Then AddGroups(grouped, level + 1, start, i)
                    start = i + 1
                End If
            Next
        End Sub

        Private Function GroupedColumnList() As List(Of GridColumn)
            Return Columns.Where(Function(c) c.GroupIndexValue >= 0).OrderBy(Function(c) c.GroupIndexValue).ToList()
        End Function

        Private Function GroupOf(rowHandle As Integer) As GroupRange
            Return If(rowHandle < 0 AndAlso -rowHandle <= _groups.Count, _groups(-rowHandle - 1), Nothing)
        End Function

        Private Function IsDataRow(rowHandle As Integer) As Boolean
            Return rowHandle >= 0 AndAlso rowHandle < DataRowCount
        End Function

        Private Function CellValue(rowHandle As Integer, fieldName As String) As Object
            If Not IsDataRow(rowHandle) OrElse FieldType(fieldName) Is Nothing Then Return Nothing
            Return _rows(rowHandle)(fieldName)
        End Function

        ' The data rows, without the row the user is adding and has not finished.
        Public ReadOnly Property DataRowCount As Integer
            Get
                If _rows Is Nothing Then Return 0
                Return If(_rows.Count > 0 AndAlso _rows(_rows.Count - 1).IsNew, _rows.Count - 1, _rows.Count)
            End Get
        End Property

        Public ReadOnly Property RowCount As Integer
            Get
                Return DataRowCount + _groups.Count
            End Get
        End Property

        Public Function GetDataRow(rowHandle As Integer) As DataRow
            Return If(IsDataRow(rowHandle), _rows(rowHandle).Row, Nothing)
        End Function

        Public Function GetRowCellValue(rowHandle As Integer, fieldName As String) As Object
            Dim group As GroupRange = GroupOf(rowHandle)
            If group IsNot Nothing Then
                Dim column As GridColumn = GroupedColumnList()(group.Level)
                Return If(String.Equals(column.FieldName, fieldName, StringComparison.OrdinalIgnoreCase), CellValue(group.First, fieldName), Nothing)
            End If
            Return CellValue(rowHandle, fieldName)
        End Function

        Public Function GetRowCellValue(rowHandle As Integer, column As GridColumn) As Object
            Return If(column Is Nothing, Nothing, GetRowCellValue(rowHandle, column.FieldName))
        End Function

        Public Function GetRowCellDisplayText(rowHandle As Integer, column As GridColumn) As String
            Return CellText(column, GetRowCellValue(rowHandle, column))
        End Function

        Public Sub SetRowCellValue(rowHandle As Integer, fieldName As String, value As Object)
            If Not IsDataRow(rowHandle) OrElse FieldType(fieldName) Is Nothing Then Return
            If value Is Nothing OrElse (TypeOf value Is String AndAlso CStr(value) = "" AndAlso FieldType(fieldName) IsNot GetType(String)) Then value = DBNull.Value
            _rows(rowHandle).Row(fieldName) = value
            If _grid IsNot Nothing AndAlso rowHandle < _grid.Sheet.Rows.Count Then _grid.Sheet.InvalidateRow(rowHandle)
            RaiseEvent CellValueChanged(Me, New CellValueChangedEventArgs(rowHandle, Columns(fieldName), value))
        End Sub

        Public Sub SetRowCellValue(rowHandle As Integer, column As GridColumn, value As Object)
            SetRowCellValue(rowHandle, column.FieldName, value)
        End Sub

        ''' <summary>
        ''' EndEdit commits the new row to the DataView at once, and the row is then focused
        ''' wherever the sort order puts it, unlike DevExpress, where the new row stays uncommitted
        ''' until the row is updated or focus leaves it.
        ''' </summary>
        Public Sub AddNewRow()
            If _rows Is Nothing Then Return
            Dim added As DataRowView = _rows.AddNew()
            added.EndEdit()
            For i As Integer = 0 To DataRowCount - 1
                If _rows(i).Row Is added.Row Then FocusedRowHandle = i
            Next
        End Sub

        Public ReadOnly Property GroupCount As Integer
            Get
                Return GroupedColumnList().Count
            End Get
        End Property

        Public ReadOnly Property GroupedColumns As GridColumnReadOnlyCollection
            Get
                Return New GridColumnReadOnlyCollection(GroupedColumnList())
            End Get
        End Property

        Public Function GetRowLevel(rowHandle As Integer) As Integer
            Dim group As GroupRange = GroupOf(rowHandle)
            Return If(group Is Nothing, GroupCount, group.Level)
        End Function

        Public Function GetDataRowHandleByGroupRowHandle(groupRowHandle As Integer) As Integer
            Dim group As GroupRange = GroupOf(groupRowHandle)
            Return If(group Is Nothing, InvalidRow, group.First)
        End Function

        Public Function GetGroupSummaryValues(rowHandle As Integer) As Hashtable
            Dim values As New Hashtable()
            Dim group As GroupRange = GroupOf(rowHandle)
            If group Is Nothing Then Return values
            For Each item As GridSummaryItem In GroupSummary
                values(item) = item.Compute(RowsOf(group.First, group.Last))
            Next
            Return values
        End Function

        Private Iterator Function RowsOf(first As Integer, last As Integer) As IEnumerable(Of DataRowView)
            For i As Integer = first To last
                Yield _rows(i)
            Next
        End Function

        Private Function SummaryText(column As GridColumn) As String
            Return String.Join("  ", column.Summary.Where(Function(s) s.SummaryType <> SummaryItemType.None).
                Select(Function(s) s.GetDisplayText(s.Compute(RowsOf(0, DataRowCount - 1)), False)))
        End Function

        ' What a cell shows: a lookup's display text, the column's DisplayFormat, or the value.
        Private Function CellText(column As GridColumn, value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            Dim lookup As RepositoryItemLookUpEditBase = TryCast(column.ColumnEdit, RepositoryItemLookUpEditBase)
            If lookup IsNot Nothing Then
                Dim text As String = Nothing
                Return If(LookupOf(lookup).Texts.TryGetValue(Convert.ToString(value), text), text, Convert.ToString(value))
            End If
            If column.DisplayFormat.FormatType = FormatType.None Then Return Convert.ToString(value)
            Return ListData.Format(value, column.DisplayFormat)
        End Function

        ' The value/text pairs of a lookup column's editor, read again when its list changes.
        Private Function LookupOf(item As RepositoryItemLookUpEditBase) As LookupList
            Dim rows As IList = item.GetListRows()
            Dim list As LookupList = Nothing
            If _lookups.TryGetValue(item, list) AndAlso list.Source Is item.DataSource AndAlso list.Count = rows.Count Then Return list
            list = New LookupList With {.Source = item.DataSource, .Count = rows.Count}
            list.Items.Columns.Add("Value")
            list.Items.Columns.Add("Text")
            For Each r As Object In rows
                Dim key As String = Convert.ToString(item.GetKeyValue(r))
                If Not list.Texts.ContainsKey(key) Then
                    list.Texts.Add(key, item.GetRowDisplayText(r))
                    list.Items.Rows.Add(key, list.Texts(key))
                End If
            Next
            _lookups(item) = list
            Return list
        End Function

#End Region

#Region "Columns"

        Public Overrides Sub PopulateColumns()
            Columns.Clear()
            AddFieldColumns()
        End Sub

        Private Sub AddFieldColumns()
            If _source Is Nothing Then Return
            _quiet = True
            Try
                For Each field As DataColumn In _source.Table.Columns
                    Columns.Add(New GridColumn With {.FieldName = field.ColumnName, .Caption = field.Caption, .VisibleIndex = Columns.Count})
                Next
            Finally
                _quiet = False
            End Try
            If _focusedColumn Is Nothing Then _focusedColumn = ShownColumns().FirstOrDefault()
            BuildTableColumns()
        End Sub

        Friend Overrides Sub OnColumnChanged(column As GridColumn)
            If _grid Is Nothing OrElse _quiet Then Return
            If column.TableColumn Is Nothing Then
                BuildTableColumns()
            Else
                ShowColumns()
            End If
        End Sub

        Friend Overrides Sub OnColumnsRemoved()
            If Not Columns.Contains(_focusedColumn) Then _focusedColumn = Nothing
            If _quiet Then Return
            BuildTableColumns()
            Rebind()
        End Sub

        Friend Overrides Sub OnLayoutChanged(sortChanged As Boolean)
            If _quiet Then Return
            If sortChanged Then Rebind()
            ShowColumns()
        End Sub

        Friend Overrides Sub OnSummaryChanged()
            _grid?.Footer.Invalidate()
        End Sub

        ' The visible, ungrouped columns in the order shown: fixed ones first.
        Private Function ShownColumns() As List(Of GridColumn)
            Return Columns.Where(Function(c) c.Visible AndAlso c.GroupIndexValue < 0).
                OrderBy(Function(c) If(c.Fixed = FixedStyle.Left, 0, 1)).ThenBy(Function(c) c.VisibleIndexValue).ToList()
        End Function

        Public Sub BestFitColumns()
            Dim font As Font = If(_grid?.Sheet.Font, Control.DefaultFont)
            For Each column As GridColumn In Columns
                Dim widest As Integer = TextRenderer.MeasureText(HeaderText(column), font).Width
                For i As Integer = 0 To Math.Min(DataRowCount, 1000) - 1
                    widest = Math.Max(widest, TextRenderer.MeasureText(GetRowCellDisplayText(i, column), font).Width)
                Next
                column.WidthValue = widest + 16
            Next
            ShowColumns()
        End Sub

        Private Shared Function HeaderText(column As GridColumn) As String
            Return If(column.Caption <> "", column.Caption, column.FieldName)
        End Function

        ' Writes FieldName, Visible, Width and VisibleIndex of every column to the file.
        Public Overrides Sub SaveLayoutToXml(xmlFile As String)
            Dim layout As New DataTable("Column")
            layout.Columns.Add("FieldName")
            layout.Columns.Add("Visible", GetType(Boolean))
            layout.Columns.Add("Width", GetType(Integer))
            layout.Columns.Add("VisibleIndex", GetType(Integer))
            For Each column As GridColumn In Columns
                layout.Rows.Add(column.FieldName, column.Visible, column.Width, column.VisibleIndex)
            Next
            layout.WriteXml(xmlFile, XmlWriteMode.WriteSchema)
        End Sub

        ''' <summary>
        ''' The file holds only the four values per column that SaveLayoutToXml writes, so sorting,
        ''' grouping and other settings are neither saved nor restored here, unlike the full view
        ''' layout that DevExpress writes and reads; a field not found in Columns is skipped.
        ''' </summary>
        Public Overrides Sub RestoreLayoutFromXml(xmlFile As String)
            Dim layout As New DataTable()
            layout.ReadXml(xmlFile)
            For Each saved As DataRow In layout.Rows.Cast(Of DataRow)().OrderBy(Function(r) CInt(r("VisibleIndex")))
                Dim column As GridColumn = Columns(CStr(saved("FieldName")))
                If column Is Nothing Then Continue For
                column.WidthValue = CInt(saved("Width"))
                column.VisibleIndex = If(CBool(saved("Visible")), CInt(saved("VisibleIndex")), -1)
            Next
        End Sub

        Public Overrides Function GetViewInfo() As BaseViewInfo
            Dim info As New GridViewInfo()
            If _grid Is Nothing Then Return info
            For Each column As GridColumn In ShownColumns()
                If column.TableColumn Is Nothing OrElse column.TableColumn.DataGridView Is Nothing Then Continue For
                Dim r As Rectangle = _grid.Sheet.GetColumnDisplayRectangle(column.TableColumn.Index, False)
                If r.Width > 0 Then info.ColumnsInfo.Add(New GridColumnInfoArgs With {.Column = column, .Bounds = New Rectangle(r.X, 0, r.Width, _grid.Sheet.ColumnHeadersHeight)})
            Next
            Return info
        End Function

#End Region

#Region "Focus and selection"

        Public Property FocusedRowHandle As Integer
            Get
                Return _focusedRow
            End Get
            Set(value As Integer)
                If OptionsSelection.MultiSelect Then
                    _selection.Clear()
                    If IsDataRow(value) Then _selection.Add(value)
                End If
                SetFocusedRow(value)
                PushSelection()
            End Set
        End Property

        Public Property FocusedColumn As GridColumn
            Get
                Return _focusedColumn
            End Get
            Set(value As GridColumn)
                SetFocusedColumn(value)
                PushSelection()
            End Set
        End Property

        Private Sub SetFocusedRow(value As Integer)
            If value = _focusedRow Then Return
            _focusedRow = value
            RaiseEvent FocusedRowChanged(Me, New FocusedRowChangedEventArgs(value))
        End Sub

        Private Sub SetFocusedColumn(value As GridColumn)
            If value Is _focusedColumn Then Return
            _focusedColumn = value
            RaiseEvent FocusedColumnChanged(Me, New FocusedColumnChangedEventArgs())
        End Sub

        ' With MultiSelect the rows the user or code selected; without it the focused row.
        Public Function GetSelectedRows() As Integer()
            If OptionsSelection.MultiSelect Then Return _selection.Where(Function(h) IsDataRow(h)).ToArray()
            Return If(IsDataRow(_focusedRow) OrElse GroupOf(_focusedRow) IsNot Nothing, {_focusedRow}, New Integer() {})
        End Function

        Public ReadOnly Property SelectedRowsCount As Integer
            Get
                Return GetSelectedRows().Length
            End Get
        End Property

        Public Sub ClearSelection()
            _selection.Clear()
            PushSelection()
        End Sub

        ' Shows the view's focused cell and selection in the DataGridView.
        Private Sub PushSelection()
            If _grid Is Nothing Then Return
            Dim sheet As DataGridView = _grid.Sheet
            _syncing = True
            Try
                If IsDataRow(_focusedRow) AndAlso _focusedRow < sheet.Rows.Count Then
                    Dim column As GridColumn = If(_focusedColumn IsNot Nothing AndAlso _focusedColumn.TableColumn IsNot Nothing AndAlso _focusedColumn.TableColumn.Visible, _focusedColumn, ShownColumns().FirstOrDefault(Function(c) c.TableColumn IsNot Nothing))
                    If column IsNot Nothing AndAlso column.TableColumn.DataGridView Is sheet Then sheet.CurrentCell = sheet(column.TableColumn.Index, _focusedRow)
                End If
                If OptionsSelection.MultiSelect Then
                    sheet.ClearSelection()
                    For Each h As Integer In _selection
                        If h < sheet.Rows.Count Then sheet.Rows(h).Selected = True
                    Next
                End If
            Finally
                _syncing = False
            End Try
        End Sub

#End Region

#Region "The DataGridView"

        Friend Overrides Sub OnAttached()
            If _grid Is GridControl Then Return
            _grid = GridControl
            Dim sheet As DataGridView = _grid.Sheet
            AddHandler sheet.CellFormatting, AddressOf SheetCellFormatting
            AddHandler sheet.CurrentCellChanged, AddressOf SheetCurrentCellChanged
            AddHandler sheet.SelectionChanged, AddressOf SheetSelectionChanged
            AddHandler sheet.CellBeginEdit, AddressOf SheetCellBeginEdit
            AddHandler sheet.CellEndEdit, AddressOf SheetCellEndEdit
            AddHandler sheet.CellClick, AddressOf SheetCellClick
            AddHandler sheet.EditingControlShowing, AddressOf SheetEditingControlShowing
            AddHandler sheet.CurrentCellDirtyStateChanged, AddressOf SheetDirtyStateChanged
            AddHandler sheet.CellValueChanged, AddressOf SheetCellValueChanged
            AddHandler sheet.DataError, AddressOf SheetDataError
            AddHandler sheet.ColumnHeaderMouseClick, AddressOf SheetHeaderClick
            AddHandler sheet.ColumnWidthChanged, AddressOf SheetColumnWidthChanged
            AddHandler sheet.ColumnDisplayIndexChanged, AddressOf SheetColumnMoved
            AddHandler sheet.RowPostPaint, AddressOf SheetRowPostPaint
            AddHandler sheet.DataBindingComplete, AddressOf SheetBindingComplete
            AddHandler sheet.Scroll, AddressOf SheetScroll
            AddHandler _grid.Footer.Paint, AddressOf FooterPaint
            _picker = New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Visible = False, .DisplayMember = "Text", .ValueMember = "Value"}
            AddHandler _picker.SelectionChangeCommitted, AddressOf PickerCommitted
            AddHandler _picker.KeyDown, AddressOf PickerKeyDown
            AddHandler _picker.Leave, Sub() _picker.Visible = False
            sheet.Controls.Add(_picker)
            BuildTableColumns()
            ApplyOptions()
            OnDataSourceChanged()
        End Sub

        Friend Sub ApplyOptions()
            If _grid Is Nothing Then Return
            Dim sheet As DataGridView = _grid.Sheet
            sheet.ReadOnly = Not OptionsBehavior.Editable
            sheet.AllowUserToAddRows = OptionsBehavior.Editable AndAlso OptionsView.NewItemRowPosition <> NewItemRowPosition.None
            sheet.AllowUserToOrderColumns = OptionsCustomization.AllowColumnMoving
            sheet.MultiSelect = OptionsSelection.MultiSelect
            sheet.SelectionMode = If(OptionsSelection.MultiSelect OrElse Not OptionsBehavior.Editable, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.CellSelect)
            sheet.RowHeadersVisible = OptionsView.ShowIndicator
            sheet.AutoSizeColumnsMode = If(OptionsView.ColumnAutoWidth, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
            _grid.Footer.Visible = OptionsView.ShowFooter
            ShowColumns()
        End Sub

        ' Makes a DataGridView column for every view column: a check box for a check editor or a Boolean field, text otherwise.
        Private Sub BuildTableColumns()
            If _grid Is Nothing Then Return
            _syncing = True
            Try
                _grid.Sheet.Columns.Clear()
                For Each column As GridColumn In Columns
                    Dim sheetColumn As DataGridViewColumn
                    If TypeOf column.ColumnEdit Is RepositoryItemCheckEdit OrElse (column.ColumnEdit Is Nothing AndAlso column.ColumnType Is GetType(Boolean)) Then
                        sheetColumn = New DataGridViewCheckBoxColumn()
                    Else
                        sheetColumn = New DataGridViewTextBoxColumn()
                    End If
                    sheetColumn.DataPropertyName = column.FieldName
                    sheetColumn.Name = column.FieldName
                    sheetColumn.SortMode = DataGridViewColumnSortMode.Programmatic
                    sheetColumn.Tag = column
                    column.TableColumn = sheetColumn
                    _grid.Sheet.Columns.Add(sheetColumn)
                Next
            Finally
                _syncing = False
            End Try
            ShowColumns()
        End Sub

        ' Copies caption, visibility, order, width, fixing, read-only and sort glyph of the view columns to the DataGridView.
        Private Sub ShowColumns()
            If _grid Is Nothing Then Return
            _syncing = True
            Try
                Dim shown As List(Of GridColumn) = ShownColumns()
                For Each column As GridColumn In Columns
                    Dim sheetColumn As DataGridViewColumn = column.TableColumn
                    If sheetColumn Is Nothing OrElse sheetColumn.DataGridView Is Nothing Then Continue For
                    sheetColumn.Frozen = False
                    sheetColumn.HeaderText = HeaderText(column)
                    sheetColumn.Visible = shown.Contains(column)
                    sheetColumn.ReadOnly = column.OptionsColumn.ReadOnly OrElse Not column.OptionsColumn.AllowEdit OrElse Not column.OptionsColumn.AllowFocus
                    If OptionsView.ColumnAutoWidth Then sheetColumn.FillWeight = Math.Max(1, column.WidthValue) Else sheetColumn.Width = Math.Max(5, column.WidthValue)
                    sheetColumn.HeaderCell.SortGlyphDirection = If(column.GroupIndexValue < 0 AndAlso column.SortOrderValue = ColumnSortOrder.Ascending, SortOrder.Ascending, If(column.GroupIndexValue < 0 AndAlso column.SortOrderValue = ColumnSortOrder.Descending, SortOrder.Descending, SortOrder.None))
                Next
                For i As Integer = 0 To shown.Count - 1
                    If shown(i).TableColumn IsNot Nothing AndAlso shown(i).TableColumn.DataGridView IsNot Nothing Then shown(i).TableColumn.DisplayIndex = i
                Next
                For Each column As GridColumn In shown.Where(Function(c) c.Fixed = FixedStyle.Left AndAlso c.TableColumn IsNot Nothing)
                    column.TableColumn.Frozen = True
                Next
            Finally
                _syncing = False
            End Try
            _grid.Footer.Invalidate()
        End Sub

        Private Function ColumnAt(index As Integer) As GridColumn
            If _grid Is Nothing OrElse index < 0 OrElse index >= _grid.Sheet.Columns.Count Then Return Nothing
            Return TryCast(_grid.Sheet.Columns(index).Tag, GridColumn)
        End Function

        Private Sub SheetCellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs)
            Dim column As GridColumn = ColumnAt(e.ColumnIndex)
            If column Is Nothing OrElse Not IsDataRow(e.RowIndex) Then Return
            If TypeOf _grid.Sheet.Columns(e.ColumnIndex) Is DataGridViewTextBoxColumn AndAlso Not (_editing AndAlso _grid.Sheet.CurrentCellAddress = New Point(e.ColumnIndex, e.RowIndex)) Then
                e.Value = CellText(column, e.Value)
                e.FormattingApplied = True
            End If
            Select Case column.AppearanceCell.TextOptions.HAlignment
                Case HorzAlignment.Near : e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case HorzAlignment.Center : e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Case HorzAlignment.Far : e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End Select
            For Each condition As StyleFormatCondition In FormatConditions
                ' Only BackColor is taken from a condition, and only for cells of the condition's
                ' own column, unlike DevExpress, where the whole appearance is applied and a
                ' condition can also colour the entire row.
                If condition.Column Is column AndAlso condition.Appearance.BackColor <> Color.Empty AndAlso condition.Matches(CellValue(e.RowIndex, column.FieldName)) Then
                    e.CellStyle.BackColor = condition.Appearance.BackColor
                End If
            Next
        End Sub

        Private Sub SheetCurrentCellChanged(sender As Object, e As EventArgs)
            If _syncing OrElse Not _grid.Sheet.UserInput Then Return
            Dim cell As DataGridViewCell = _grid.Sheet.CurrentCell
            If cell Is Nothing Then Return
            _picker.Visible = False
            SetFocusedRow(If(_grid.Sheet.Rows(cell.RowIndex).IsNewRow, NewItemRow, cell.RowIndex))
            SetFocusedColumn(ColumnAt(cell.ColumnIndex))
        End Sub

        Private Sub SheetSelectionChanged(sender As Object, e As EventArgs)
            If _syncing OrElse Not _grid.Sheet.UserInput OrElse Not OptionsSelection.MultiSelect Then Return
            _selection.Clear()
            For Each row As DataGridViewRow In _grid.Sheet.SelectedRows
                If IsDataRow(row.Index) Then _selection.Add(row.Index)
            Next
        End Sub

        ' Clicking the focused cell opens its editor, as in the grid; a lookup cell opens the list of its editor.
        Private Sub SheetCellClick(sender As Object, e As DataGridViewCellEventArgs)
            If e.RowIndex >= 0 AndAlso Not _grid.Sheet.ReadOnly AndAlso TypeOf _grid.Sheet.Columns(e.ColumnIndex) Is DataGridViewTextBoxColumn Then _grid.Sheet.BeginEdit(True)
        End Sub

        Private Sub SheetCellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs)
            Dim column As GridColumn = ColumnAt(e.ColumnIndex)
            Dim lookup As RepositoryItemLookUpEditBase = TryCast(column?.ColumnEdit, RepositoryItemLookUpEditBase)
            If lookup Is Nothing Then
                _editing = True
                _editValue = CellValue(e.RowIndex, column?.FieldName)
                Return
            End If
            e.Cancel = True
            If _grid.Sheet.Rows(e.RowIndex).IsNewRow Then Return
            _pickerRow = e.RowIndex
            _pickerColumn = column
            _picker.DataSource = LookupOf(lookup).Items
            Dim value As String = Convert.ToString(CellValue(e.RowIndex, column.FieldName))
            _picker.SelectedValue = value
            If Not value.Equals(_picker.SelectedValue) Then _picker.SelectedIndex = -1
            _picker.Bounds = _grid.Sheet.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)
            _picker.Visible = True
            _picker.Focus()
        End Sub

        Private Sub PickerCommitted(sender As Object, e As EventArgs)
            If _picker.SelectedValue Is Nothing Then Return
            RaiseEvent CellValueChanging(Me, New CellValueChangedEventArgs(_pickerRow, _pickerColumn, _picker.SelectedValue))
            SetRowCellValue(_pickerRow, _pickerColumn.FieldName, _picker.SelectedValue)
        End Sub

        Private Sub PickerKeyDown(sender As Object, e As KeyEventArgs)
            If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Tab OrElse e.KeyCode = Keys.Escape Then
                e.Handled = True
                _picker.Visible = False
                _grid.Sheet.Focus()
            End If
        End Sub

        Private Sub SheetEditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs)
            If _editor IsNot Nothing Then RemoveHandler _editor.TextChanged, AddressOf EditorTextChanged
            _editor = e.Control
            AddHandler _editor.TextChanged, AddressOf EditorTextChanged
        End Sub

        Private Sub EditorTextChanged(sender As Object, e As EventArgs)
            Dim cell As Point = _grid.Sheet.CurrentCellAddress
            If _editing AndAlso IsDataRow(cell.Y) Then RaiseEvent CellValueChanging(Me, New CellValueChangedEventArgs(cell.Y, ColumnAt(cell.X), _editor.Text))
        End Sub

        Private Sub SheetCellEndEdit(sender As Object, e As DataGridViewCellEventArgs)
            _editing = False
            If _editor IsNot Nothing Then RemoveHandler _editor.TextChanged, AddressOf EditorTextChanged
            _editor = Nothing
        End Sub

        ' A check box posts its value at once.
        Private Sub SheetDirtyStateChanged(sender As Object, e As EventArgs)
            Dim cell As DataGridViewCell = _grid.Sheet.CurrentCell
            If cell Is Nothing OrElse Not _grid.Sheet.IsCurrentCellDirty OrElse Not TypeOf cell Is DataGridViewCheckBoxCell Then Return
            If IsDataRow(cell.RowIndex) Then RaiseEvent CellValueChanging(Me, New CellValueChangedEventArgs(cell.RowIndex, ColumnAt(cell.ColumnIndex), cell.EditedFormattedValue))
            _grid.Sheet.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub

        Private Sub SheetCellValueChanged(sender As Object, e As DataGridViewCellEventArgs)
            If _syncing OrElse Not IsDataRow(e.RowIndex) Then Return
            Dim column As GridColumn = ColumnAt(e.ColumnIndex)
            If column Is Nothing OrElse Equals(CellValue(e.RowIndex, column.FieldName), _editValue) Then Return
            If Equals(CellValue(e.RowIndex, column.FieldName), "") AndAlso (_editValue Is Nothing OrElse IsDBNull(_editValue)) Then
                _rows(e.RowIndex)(column.FieldName) = DBNull.Value   ' an empty cell left without typing stays empty (the DataGridView would store "")
                Return
            End If
            RaiseEvent CellValueChanged(Me, New CellValueChangedEventArgs(e.RowIndex, column, CellValue(e.RowIndex, column.FieldName)))
        End Sub

        Private Sub SheetDataError(sender As Object, e As DataGridViewDataErrorEventArgs)
            e.ThrowException = False
        End Sub

        ' A left click on a header sorts by that column (again: the other way); a right click offers grouping when the group panel is on.
        Private Sub SheetHeaderClick(sender As Object, e As DataGridViewCellMouseEventArgs)
            Dim column As GridColumn = ColumnAt(e.ColumnIndex)
            If column Is Nothing Then Return
            If e.Button = MouseButtons.Right Then
                If Not OptionsView.ShowGroupPanel Then Return
                Dim menu As New ContextMenuStrip()
                ' This menu has only these two commands in this stub, unlike DevExpress, whose
                ' column header menu also offers sorting, column chooser, best fit and further
                ' commands.
                menu.Items.Add("Group By This Column", Nothing, Sub() column.GroupIndex = GroupCount)
                If GroupCount > 0 Then menu.Items.Add("Clear Grouping", Nothing, Sub() Columns.Where(Function(c) c.GroupIndexValue >= 0).ToList().ForEach(Sub(c) c.GroupIndex = -1))
                menu.Show(_grid.Sheet, _grid.Sheet.PointToClient(Cursor.Position))
            ElseIf e.Button = MouseButtons.Left AndAlso column.OptionsColumn.AllowSort <> DefaultBoolean.False Then
                ' Every plain left click replaces the sort by the other ungrouped columns; holding
                ' Shift has no effect here, unlike DevExpress, where a Shift+click adds the column
                ' to the existing sort.
                Dim order As ColumnSortOrder = If(column.SortOrderValue = ColumnSortOrder.Ascending, ColumnSortOrder.Descending, ColumnSortOrder.Ascending)
                For Each other As GridColumn In Columns.Where(Function(c) c IsNot column AndAlso c.SortIndexValue >= 0 AndAlso c.GroupIndexValue < 0).ToList()
                    other.SortOrder = ColumnSortOrder.None
                Next
                column.SortOrder = order
            End If
        End Sub

        Private Sub SheetColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs)
            If _syncing Then Return
            Dim column As GridColumn = TryCast(e.Column.Tag, GridColumn)
            If column IsNot Nothing AndAlso Not OptionsView.ColumnAutoWidth Then column.WidthValue = e.Column.Width
            _grid.Footer.Invalidate()
        End Sub

        ' The user moved a column: the view takes the new order.
        Private Sub SheetColumnMoved(sender As Object, e As DataGridViewColumnEventArgs)
            If _syncing Then Return
            Dim order As List(Of GridColumn) = Columns.Where(Function(c) c.TableColumn IsNot Nothing AndAlso c.TableColumn.Visible).OrderBy(Function(c) c.TableColumn.DisplayIndex).ToList()
            For i As Integer = 0 To order.Count - 1
                order(i).VisibleIndexValue = i
            Next
        End Sub

        Private Sub SheetScroll(sender As Object, e As ScrollEventArgs)
            _picker.Visible = False
            _grid.Footer.Invalidate()
        End Sub

        Private Sub SheetBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs)
            If e.ListChangedType <> ListChangedType.Reset Then Return
            LayOutGroups()
            If _grid.Sheet.IsHandleCreated Then _grid.Sheet.BeginInvoke(New MethodInvoker(AddressOf PushSelection))
        End Sub

        ' Each data row that starts groups is made taller; its group rows are painted in the space above its cells.
        Private Sub LayOutGroups()
            If _grid Is Nothing OrElse (_groups.Count = 0 AndAlso Not _padded) Then Return
            Dim sheet As DataGridView = _grid.Sheet
            Dim height As Integer = sheet.RowTemplate.Height
            For i As Integer = 0 To Math.Min(DataRowCount, sheet.Rows.Count) - 1
                Dim starts As Integer = GroupsStartingAt(i).Count
                If starts > 0 OrElse _padded Then
                    sheet.Rows(i).DefaultCellStyle.Padding = New Padding(0, height * starts, 0, 0)
                    sheet.Rows(i).Height = height * (starts + 1)
                End If
            Next
            _padded = _groups.Count > 0
        End Sub

        Private Function GroupsStartingAt(rowHandle As Integer) As List(Of Integer)
            Dim startRows As New List(Of Integer)
            For i As Integer = 0 To _groups.Count - 1
                If _groups(i).First = rowHandle Then startRows.Add(-i - 1)
            Next
            Return startRows
        End Function

        ' Paints the group rows above a data row, raising CustomDrawGroupRow for each; the default text is "Caption: value" and the group summaries.
        Private Sub SheetRowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs)
            If _groups.Count = 0 OrElse Not IsDataRow(e.RowIndex) Then Return
            Dim height As Integer = _grid.Sheet.RowTemplate.Height
            Dim startRows As List(Of Integer) = GroupsStartingAt(e.RowIndex)
            For k As Integer = 0 To startRows.Count - 1
                Dim group As GroupRange = GroupOf(startRows(k))
                Dim column As GridColumn = GroupedColumnList()(group.Level)
                Dim bounds As New Rectangle(e.RowBounds.X, e.RowBounds.Y + k * height, _grid.Sheet.ClientSize.Width, height)
                Dim summaries As Hashtable = GetGroupSummaryValues(startRows(k))
                Dim text As String = HeaderText(column) & ": " & GetRowCellDisplayText(group.First, column) &
                    String.Concat(GroupSummary.Where(Function(s) s.SummaryType <> SummaryItemType.None).Select(Function(s) s.GetDisplayText(summaries(s), False)))
                Dim info As New GridGroupRowInfo With {.Bounds = bounds, .ButtonBounds = New Rectangle(bounds.X + 4 + group.Level * 14, bounds.Y + (height - 9) \ 2, 9, 9), .GroupText = text, .Graphics = e.Graphics, .Font = _grid.Sheet.Font}
                Dim painter As New GridGroupRowPainter()
                Dim args As New RowObjectCustomDrawEventArgs(New GraphicsCache(e.Graphics), startRows(k), painter, info, New AppearanceObject With {.BackColor = SystemColors.Control, .Font = _grid.Sheet.Font})
                RaiseEvent CustomDrawGroupRow(Me, args)
                ' Group rows are painted inside the padding of their first data row and have no
                ' handles of their own in the DataGridView, so they cannot be focused, clicked or
                ' collapsed, unlike DevExpress, where group rows are separate rows that expand and
                ' collapse.
                If Not args.Handled Then painter.ElementsPainter.GroupRow.DrawObject(info)
            Next
        End Sub

        ' The footer shows each column's summaries under the column.
        Private Sub FooterPaint(sender As Object, e As PaintEventArgs)
            If DataRowCount = 0 Then Return
            For Each column As GridColumn In ShownColumns()
                If column.Summary.ActiveCount = 0 OrElse column.TableColumn Is Nothing OrElse column.TableColumn.DataGridView Is Nothing Then Continue For
                Dim r As Rectangle = _grid.Sheet.GetColumnDisplayRectangle(column.TableColumn.Index, False)
                If r.Width = 0 Then Continue For
                TextRenderer.DrawText(e.Graphics, SummaryText(column), _grid.Sheet.Font, New Rectangle(r.X, 0, r.Width, _grid.Footer.Height), SystemColors.ControlText,
                                      TextFormatFlags.Right Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            Next
        End Sub

#End Region

    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid.ViewInfo

    Public Class GridRowInfo
        Inherits ObjectInfoArgs
    End Class

    Public Class GridGroupRowInfo
        Inherits GridRowInfo

        Public Property ButtonBounds As Rectangle
        Public Property GroupText As String = ""
        Friend Graphics As Graphics
        Friend Font As Font
    End Class

    Public Class GridViewInfo
        Inherits BaseViewInfo

        Public ReadOnly Property ColumnsInfo As New GridColumnsInfo()
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Drawing

    Public Class GridColumnInfoArgs
        Inherits ObjectInfoArgs

        Public Property Column As GridColumn
    End Class

    Public Class GridColumnsInfo
        Inherits Collection(Of GridColumnInfoArgs)

        Default Public Overloads ReadOnly Property Item(column As GridColumn) As GridColumnInfoArgs
            Get
                Return Me.FirstOrDefault(Function(ci) ci.Column Is column)
            End Get
        End Property
    End Class

    Public Class GridElementsPainter
        Public ReadOnly Property GroupRow As ObjectPainter = New GroupRowObjectPainter()
    End Class

    Public Class GridGroupRowPainter
        Inherits ObjectPainter

        Public ReadOnly Property ElementsPainter As New GridElementsPainter()
    End Class

    ' Paints a group row: background, the expand box and the group text.
    Friend Class GroupRowObjectPainter
        Inherits ObjectPainter

        Public Overrides Sub DrawObject(info As ObjectInfoArgs)
            Dim row As GridGroupRowInfo = TryCast(info, GridGroupRowInfo)
            If row?.Graphics Is Nothing Then Return
            row.Graphics.FillRectangle(SystemBrushes.Control, row.Bounds)
            row.Graphics.DrawRectangle(SystemPens.ControlDark, row.ButtonBounds)
            ' The box always shows a minus sign and nothing responds to a click on it in this
            ' stub, unlike DevExpress, where the button shows the group's expanded or collapsed
            ' state and toggles it.
            row.Graphics.DrawLine(SystemPens.ControlText, row.ButtonBounds.X + 2, row.ButtonBounds.Y + 4, row.ButtonBounds.Right - 2, row.ButtonBounds.Y + 4)
            TextRenderer.DrawText(row.Graphics, row.GroupText, row.Font, New Rectangle(row.ButtonBounds.Right + 6, row.Bounds.Y, row.Bounds.Right - row.ButtonBounds.Right - 6, row.Bounds.Height),
                                  SystemColors.ControlText, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
        End Sub
    End Class

End Namespace
