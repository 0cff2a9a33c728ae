' Stand-in for DevExpress DevExpress.XtraGrid (+ .Columns): the grid control, its columns, summaries and format conditions.
' GridControl hosts a WinForms DataGridView and a footer strip; its MainView (a GridView, XtraGrid.Views.vb) does the data work.
Imports System.Collections.ObjectModel
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.XtraGrid

    Public Enum FormatConditionEnum
        None
        Equal
        NotEqual
        Between
        NotBetween
        Less
        Greater
        GreaterOrEqual
        LessOrEqual
        Expression
    End Enum

    Public Class ViewRepositoryCollection
        Inherits Collection(Of BaseView)

        Public Sub AddRange(views As BaseView())
            For Each v As BaseView In views
                Add(v)
            Next
        End Sub
    End Class

    Public Class GridControl
        Inherits Control
        Implements ISupportInitialize

        Public Const InvalidRowHandle As Integer = Integer.MinValue

        Friend ReadOnly Sheet As New GridSheet With {.Dock = DockStyle.Fill, .AutoGenerateColumns = False, .AllowUserToDeleteRows = False,
            .BackgroundColor = SystemColors.Window, .BorderStyle = BorderStyle.FixedSingle, .EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2}
        Friend ReadOnly Footer As New Panel With {.Dock = DockStyle.Bottom, .Height = 22, .Visible = False, .BackColor = SystemColors.Control}
        Private _dataSource As Object
        Private _mainView As BaseView

        Public Sub New()
            Controls.Add(Sheet)
            Controls.Add(Footer)
        End Sub

        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                _mainView?.OnDataSourceChanged()
            End Set
        End Property

        Public Property MainView As BaseView
            Get
                Return _mainView
            End Get
            Set(value As BaseView)
                _mainView = value
                If value IsNot Nothing Then value.AttachTo(Me)
            End Set
        End Property

        Public ReadOnly Property RepositoryItems As New RepositoryItemCollection()
        Public ReadOnly Property ViewCollection As New ViewRepositoryCollection()

        Public Sub ForceInitialize()
            _mainView?.OnDataSourceChanged()
        End Sub

        ''' <summary>
        ''' Empty here, as is EndInit: in DevExpress, changes made to the grid between BeginInit and
        ''' EndInit are held back until EndInit, while in this stub each setter, such as DataSource
        ''' or MainView, acts on the view at once.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ' The DataGridView of a GridControl. UserInput tells the view that a change of the current cell or selection comes from the user,
    ' not from the DataGridView binding its rows again.
    Friend Class GridSheet
        Inherits DataGridView

        Friend UserInput As Boolean

        ' Runs a handler of the user's mouse or keys with UserInput set.
        Private Sub AsUserInput(handler As Action)
            Dim was As Boolean = UserInput
            UserInput = True
            Try
                handler()
            Finally
                UserInput = was
            End Try
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            AsUserInput(Sub() MyBase.OnMouseDown(e))
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            AsUserInput(Sub() MyBase.OnMouseMove(e))
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            AsUserInput(Sub() MyBase.OnKeyDown(e))
        End Sub

        Protected Overrides Function ProcessDialogKey(keyData As Keys) As Boolean
            Dim handled As Boolean
            AsUserInput(Sub() handled = MyBase.ProcessDialogKey(keyData))
            If keyData = Keys.Escape Then DropUntouched()
            Return handled
        End Function

        Protected Overrides Function ProcessDataGridViewKey(e As KeyEventArgs) As Boolean
            Dim handled As Boolean
            AsUserInput(Sub() handled = MyBase.ProcessDataGridViewKey(e))
            Return handled
        End Function

        ' The user entering the new row of a bound grid adds a row to the rows first and enters that. Mono's own adding removes its
        ' new row while it is current: the move that follows cancels the edit of the row before (its typed and picked values) and adds two rows.
        Protected Overrides Function SetCurrentCellAddressCore(columnIndex As Integer, rowIndex As Integer, setAnchorCellAddress As Boolean, validateCurrentCell As Boolean, throughMouseClick As Boolean) As Boolean
            If UserInput AndAlso AllowUserToAddRows AndAlso rowIndex = NewRowIndex AndAlso TypeOf DataSource Is DataView Then
                If Untouched(_added) AndAlso Not IsCurrentCellDirty Then Return False
                _added = CType(DataSource, DataView).Table.Rows.Add()
            End If
            Return MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
        End Function

        ' A row so added stays the new row until something is entered in it: the user can't go past it, and leaving it untouched
        ' removes it again.
        Private _added As DataRow

        Private Shared Function Untouched(row As DataRow) As Boolean
            Return row IsNot Nothing AndAlso row.RowState = DataRowState.Added AndAlso Array.TrueForAll(row.ItemArray, Function(v) v Is DBNull.Value)
        End Function

        Protected Overrides Sub OnCurrentCellChanged(e As EventArgs)
            MyBase.OnCurrentCellChanged(e)
            Dim row As DataRow = _added
            If TypeOf CurrentRow?.DataBoundItem Is DataRowView AndAlso CType(CurrentRow.DataBoundItem, DataRowView).Row Is row Then Return
            _added = Nothing
            If Untouched(row) Then BeginInvoke(New Action(AddressOf row.Delete))
        End Sub

        ' Leaving the grid for another control, such as a Save button, or Escape on it removes an untouched added row before that
        ' control reads the rows.
        Protected Overrides Sub OnLeave(e As EventArgs)
            MyBase.OnLeave(e)
            DropUntouched()
        End Sub

        Private Sub DropUntouched()
            If Not Untouched(_added) OrElse IsCurrentCellDirty Then Return
            Dim row As DataRow = _added
            _added = Nothing
            CurrentCell = Nothing
            row.Delete()
        End Sub
    End Class

    Public Class GridSummaryItem
        Public Property DisplayFormat As String = ""
        Public Property FieldName As String = ""
        Public Property SummaryType As SummaryItemType = SummaryItemType.None

        Public Function GetDisplayText(value As Object, isExport As Boolean) As String
            If DisplayFormat = "" Then Return Convert.ToString(value)
            Return String.Format(DisplayFormat, value)
        End Function

        ' The summary of this item's field over the given rows (Nothing when there is nothing to add up).
        Friend Function Compute(rows As IEnumerable(Of DataRowView)) As Object
            Dim values As New List(Of Object)
            Dim count As Integer = 0
            For Each r As DataRowView In rows
                count += 1
                If r.DataView.Table.Columns.Contains(FieldName) AndAlso Not IsDBNull(r(FieldName)) Then values.Add(r(FieldName))
            Next
            Select Case SummaryType
                Case SummaryItemType.Count
                    Return count
                Case SummaryItemType.Sum
                    Return values.Sum(Function(v) CDbl(v))
                Case SummaryItemType.Average
                    Return If(values.Count = 0, Nothing, CObj(values.Average(Function(v) CDbl(v))))
                Case SummaryItemType.Min, SummaryItemType.Max
                    If values.Count = 0 Then Return Nothing
                    Dim best As Object = values(0)
                    For Each v As Object In values
                        Dim c As Integer = StyleFormatCondition.CompareValues(v, best)
                        If If(SummaryType = SummaryItemType.Min, c < 0, c > 0) Then best = v
                    Next
                    Return best
            End Select
            Return Nothing
        End Function
    End Class

    Public Class GridGroupSummaryItem
        Inherits GridSummaryItem
    End Class

    Public Class GridColumnSummaryItem
        Inherits GridSummaryItem
    End Class

    Public Class GridGroupSummaryItemCollection
        Inherits Collection(Of GridSummaryItem)
    End Class

    Public Class StyleFormatCondition
        Public ReadOnly Property Appearance As New AppearanceObject()
        Public Property Column As GridColumn
        Public Property Condition As FormatConditionEnum
        Public Property Value1 As Object
        Public Property Value2 As Object

        Friend Function Matches(value As Object) As Boolean
            Dim c1 As Integer = CompareValues(value, Value1)
            Select Case Condition
                Case FormatConditionEnum.Equal : Return c1 = 0
                Case FormatConditionEnum.NotEqual : Return c1 <> 0
                Case FormatConditionEnum.Less : Return c1 < 0
                Case FormatConditionEnum.Greater : Return c1 > 0
                Case FormatConditionEnum.GreaterOrEqual : Return c1 >= 0
                Case FormatConditionEnum.LessOrEqual : Return c1 <= 0
                Case FormatConditionEnum.Between : Return c1 >= 0 AndAlso CompareValues(value, Value2) <= 0
                Case FormatConditionEnum.NotBetween : Return c1 < 0 OrElse CompareValues(value, Value2) > 0
            End Select
            ' An Expression condition reaches this line and never matches in this stub, which has
            ' no expression to evaluate; in DevExpress an Expression condition evaluates the
            ' condition's Expression text against the row.
            Return False
        End Function

        ' Orders two cell values: empty (Nothing or DBNull) first, then numbers, dates or text.
        Friend Shared Function CompareValues(a As Object, b As Object) As Integer
            Dim aEmpty As Boolean = a Is Nothing OrElse IsDBNull(a), bEmpty As Boolean = b Is Nothing OrElse IsDBNull(b)
            If aEmpty OrElse bEmpty Then Return If(aEmpty, 0, 1) - If(bEmpty, 0, 1)
            If IsNumeric(a) AndAlso IsNumeric(b) Then Return CDbl(a).CompareTo(CDbl(b))
            If TypeOf a Is Date AndAlso TypeOf b Is Date Then Return CDate(a).CompareTo(CDate(b))
            Return String.Compare(a.ToString(), b.ToString(), StringComparison.CurrentCultureIgnoreCase)
        End Function
    End Class

    Public Class StyleFormatConditionCollection
        Inherits Collection(Of StyleFormatCondition)
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Columns

    Public Enum AutoFilterCondition
        [Default]
        [Like]
        Equals
        Contains
    End Enum

    Public Enum FilterPopupMode
        [Default]
        List
        CheckedList
    End Enum

    Public Enum FixedStyle
        None
        Left
        Right
    End Enum

    Public Class OptionsColumn
        Friend Owner As GridColumn
        Private _edit As Boolean = True, _focus As Boolean = True, _readOnly As Boolean

        Public Property AllowEdit As Boolean
            Get
                Return _edit
            End Get
            Set(value As Boolean)
                _edit = value
                Owner?.Changed()
            End Set
        End Property

        Public Property AllowFocus As Boolean
            Get
                Return _focus
            End Get
            Set(value As Boolean)
                _focus = value
                Owner?.Changed()
            End Set
        End Property

        Public Property AllowSort As DefaultBoolean = DefaultBoolean.Default

        Public Property [ReadOnly] As Boolean
            Get
                Return _readOnly
            End Get
            Set(value As Boolean)
                _readOnly = value
                Owner?.Changed()
            End Set
        End Property
    End Class

    Public Class OptionsColumnFilter
        Public Property AllowFilter As Boolean = True
        Public Property AutoFilterCondition As AutoFilterCondition
        Public Property FilterPopupMode As FilterPopupMode
    End Class

    Public Class GridColumnSummaryItemCollection
        Inherits Collection(Of GridSummaryItem)

        Friend Owner As GridColumn

        Public ReadOnly Property ActiveCount As Integer
            Get
                Return Me.Where(Function(s) s.SummaryType <> SummaryItemType.None).Count()
            End Get
        End Property

        Public Overloads Function Add(summaryType As SummaryItemType, fieldName As String, displayFormat As String) As GridColumnSummaryItem
            Dim item As New GridColumnSummaryItem With {.SummaryType = summaryType, .FieldName = fieldName, .DisplayFormat = displayFormat}
            Add(item)
            Return item
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As GridSummaryItem)
            If item.FieldName = "" AndAlso Owner IsNot Nothing Then item.FieldName = Owner.FieldName
            MyBase.InsertItem(index, item)
            Owner?.View?.OnSummaryChanged()
        End Sub
    End Class

    ' A column of a view. Visible/VisibleIndex, GroupIndex and SortIndex are kept contiguous by the view, as the grid keeps them.
    Public Class GridColumn
        Inherits Component

        Friend _view As ColumnView
        Friend TableColumn As DataGridViewColumn
        Friend VisibleIndexValue As Integer = -1
        Friend GroupIndexValue As Integer = -1
        Friend SortIndexValue As Integer = -1
        Friend SortOrderValue As ColumnSortOrder
        Friend WidthValue As Integer = 75
        Private _caption As String = "", _edit As RepositoryItem, _field As String = "", _fixed As FixedStyle

        Public Sub New()
            OptionsColumn.Owner = Me
            Summary.Owner = Me
        End Sub

        Friend Sub Changed()
            _view?.OnColumnChanged(Me)
        End Sub

        Public ReadOnly Property AppearanceCell As New AppearanceObject()
        Public ReadOnly Property AppearanceHeader As New AppearanceObject()

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = value
                Changed()
            End Set
        End Property

        Public Property ColumnEdit As RepositoryItem
            Get
                Return _edit
            End Get
            Set(value As RepositoryItem)
                _edit = value
                TableColumn = Nothing
                Changed()
            End Set
        End Property

        ' The type of the bound data field (Object when the field is not in the data).
        Public ReadOnly Property ColumnType As Type
            Get
                Return If(_view?.FieldType(FieldName), GetType(Object))
            End Get
        End Property

        Public ReadOnly Property DisplayFormat As New FormatInfo()

        Public Property FieldName As String
            Get
                Return _field
            End Get
            Set(value As String)
                _field = value
                TableColumn = Nothing
                Changed()
            End Set
        End Property

        Public Property Fixed As FixedStyle
            Get
                Return _fixed
            End Get
            Set(value As FixedStyle)
                _fixed = value
                Changed()
            End Set
        End Property

        Public Property GroupIndex As Integer
            Get
                Return GroupIndexValue
            End Get
            Set(value As Integer)
                If _view Is Nothing Then GroupIndexValue = value Else _view.PlaceGroup(Me, value)
            End Set
        End Property

        Public ReadOnly Property OptionsColumn As New OptionsColumn()
        Public ReadOnly Property OptionsFilter As New OptionsColumnFilter()

        Public Property SortOrder As ColumnSortOrder
            Get
                Return SortOrderValue
            End Get
            Set(value As ColumnSortOrder)
                If _view Is Nothing Then
                    SortOrderValue = value
                Else
                    _view.PlaceSort(Me, If(value = ColumnSortOrder.None, -1, If(SortIndexValue >= 0, SortIndexValue, Integer.MaxValue)), value)
                End If
            End Set
        End Property

        Public ReadOnly Property Summary As New GridColumnSummaryItemCollection()
        Public Property Tag As Object

        Public ReadOnly Property View As ColumnView
            Get
                Return _view
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return VisibleIndexValue >= 0
            End Get
            Set(value As Boolean)
                If value <> Visible Then VisibleIndex = If(value, Integer.MaxValue, -1)
            End Set
        End Property

        Public Property VisibleIndex As Integer
            Get
                Return VisibleIndexValue
            End Get
            Set(value As Integer)
                If _view Is Nothing Then VisibleIndexValue = Math.Max(value, -1) Else _view.PlaceColumn(Me, value)
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return WidthValue
            End Get
            Set(value As Integer)
                WidthValue = value
                Changed()
            End Set
        End Property
    End Class

    Public Class GridColumnCollection
        Inherits Collection(Of GridColumn)

        Private ReadOnly _view As ColumnView

        Public Sub New(view As ColumnView)
            _view = view
        End Sub

        Default Public Overloads ReadOnly Property Item(fieldName As String) As GridColumn
            Get
                For Each c As GridColumn In Me
                    If String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Return Nothing
            End Get
        End Property

        Default Public Overloads ReadOnly Property Item(key As Object) As GridColumn
            Get
                If TypeOf key Is String Then Return Item(CStr(key))
                Return Item(CInt(key))
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As GridColumn)
            item._view = _view
            MyBase.InsertItem(index, item)
            _view.OnColumnAdded(item)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim item As GridColumn = Me(index)
            MyBase.RemoveItem(index)
            item._view = Nothing
            item.TableColumn = Nothing
            _view.OnColumnsRemoved()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each c As GridColumn In Me
                c._view = Nothing
                c.TableColumn = Nothing
            Next
            MyBase.ClearItems()
            _view.OnColumnsRemoved()
        End Sub
    End Class

    Public Class GridColumnReadOnlyCollection
        Inherits ReadOnlyCollection(Of GridColumn)

        Public Sub New(columns As IList(Of GridColumn))
            MyBase.New(columns)
        End Sub
    End Class

End Namespace
