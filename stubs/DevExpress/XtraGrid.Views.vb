' Stand-in for DevExpress DevExpress.XtraGrid.Views (.Base, .Grid, .Grid.ViewInfo) and DevExpress.XtraGrid.Drawing: the grid view and its options, events and drawing info.
Imports System.Collections.ObjectModel
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Drawing
Imports DevExpress.XtraGrid.Views.Base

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

        Public Property GridControl As GridControl
        Public Property Name As String = ""

        Public Overridable Function GetViewInfo() As BaseViewInfo
            Return Nothing
        End Function

        Public Overridable Sub PopulateColumns()
        End Sub

        Public Overridable Sub RestoreLayoutFromXml(xmlFile As String)
        End Sub

        Public Overridable Sub SaveLayoutToXml(xmlFile As String)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class ColumnView
        Inherits BaseView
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

    Public Class FocusedColumnChangedEventArgs
        Inherits EventArgs

        Public Sub New(prevFocusedColumn As GridColumn, focusedColumn As GridColumn)
            Me.PrevFocusedColumn = prevFocusedColumn
            Me.FocusedColumn = focusedColumn
        End Sub

        Public ReadOnly Property FocusedColumn As GridColumn
        Public ReadOnly Property PrevFocusedColumn As GridColumn
    End Class

    Public Delegate Sub FocusedColumnChangedEventHandler(sender As Object, e As FocusedColumnChangedEventArgs)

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

    Public Class GridOptionsBehavior
        Public Property Editable As Boolean = True
    End Class

    Public Class GridOptionsCustomization
        Public Property AllowColumnMoving As Boolean = True
    End Class

    Public Class GridOptionsNavigation
        Public Property AutoMoveRowFocus As Boolean
        Public Property EnterMoveNextColumn As Boolean
    End Class

    Public Class GridOptionsSelection
        Public Property EnableAppearanceFocusedCell As Boolean = True
        Public Property MultiSelect As Boolean
        Public Property MultiSelectMode As GridMultiSelectMode
    End Class

    Public Class GridOptionsView
        Public Property ColumnAutoWidth As Boolean = True
        Public Property NewItemRowPosition As NewItemRowPosition
        Public Property ShowAutoFilterRow As Boolean
        Public Property ShowFilterPanelMode As ShowFilterPanelMode
        Public Property ShowFooter As Boolean
        Public Property ShowGroupPanel As Boolean = True
        Public Property ShowIndicator As Boolean = True
        Public Property ShowVertLines As Boolean = True
        Public Property ShowVerticalLines As Boolean = True
    End Class

    Public Class GridViewAppearances
        Public ReadOnly Property FocusedRow As New AppearanceObject()
    End Class

    Public Class GridView
        Inherits ColumnView

        Public Sub New()
            Columns = New GridColumnCollection(Me)
        End Sub

        Public Property ActiveEditor As BaseEdit
        Public ReadOnly Property Appearance As New GridViewAppearances()
        Public ReadOnly Property Columns As GridColumnCollection
        Public Property FocusRectStyle As DrawFocusRectStyle
        Public Property FocusedColumn As GridColumn
        Public Property FocusedRowHandle As Integer
        Public ReadOnly Property FormatConditions As New StyleFormatConditionCollection()
        Public ReadOnly Property GroupCount As Integer
        Public ReadOnly Property GroupSummary As New GridGroupSummaryItemCollection()
        Public ReadOnly Property GroupedColumns As New GridColumnReadOnlyCollection()
        Public ReadOnly Property OptionsBehavior As New GridOptionsBehavior()
        Public ReadOnly Property OptionsCustomization As New GridOptionsCustomization()
        Public ReadOnly Property OptionsNavigation As New GridOptionsNavigation()
        Public ReadOnly Property OptionsSelection As New GridOptionsSelection()
        Public ReadOnly Property OptionsView As New GridOptionsView()
        Public ReadOnly Property RowCount As Integer
        Public ReadOnly Property SelectedRowsCount As Integer

        Public Sub AddNewRow()
        End Sub

        Public Sub BestFitColumns()
        End Sub

        Public Sub ClearSelection()
        End Sub

        Public Function GetDataRow(rowHandle As Integer) As DataRow
            Return Nothing
        End Function

        Public Function GetDataRowHandleByGroupRowHandle(groupRowHandle As Integer) As Integer
            Return 0
        End Function

        Public Function GetGroupSummaryValues(rowHandle As Integer) As Hashtable
            Return New Hashtable()
        End Function

        Public Function GetRowCellDisplayText(rowHandle As Integer, column As GridColumn) As String
            Return ""
        End Function

        Public Function GetRowCellValue(rowHandle As Integer, fieldName As String) As Object
            Return Nothing
        End Function

        Public Function GetRowCellValue(rowHandle As Integer, column As GridColumn) As Object
            Return Nothing
        End Function

        Public Function GetRowLevel(rowHandle As Integer) As Integer
            Return 0
        End Function

        Public Function GetSelectedRows() As Integer()
            Return New Integer() {}
        End Function

        Public Sub SetRowCellValue(rowHandle As Integer, fieldName As String, value As Object)
        End Sub

        Public Sub SetRowCellValue(rowHandle As Integer, column As GridColumn, value As Object)
        End Sub

        Public Event CellValueChanged As CellValueChangedEventHandler
        Public Event CellValueChanging As CellValueChangedEventHandler
        Public Event CustomDrawGroupRow As RowObjectCustomDrawEventHandler
        Public Event FocusedColumnChanged As FocusedColumnChangedEventHandler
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
        Public Property GroupRow As New ObjectPainter()
    End Class

    Public Class GridGroupRowPainter
        Inherits ObjectPainter

        Public ReadOnly Property ElementsPainter As New GridElementsPainter()
    End Class

End Namespace
