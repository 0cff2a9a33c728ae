' Stand-in for DevExpress DevExpress.XtraGrid (+ .Columns): the grid control, its columns, summaries and format conditions.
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

        Public Property DataSource As Object
        Public Property MainView As BaseView
        Public ReadOnly Property RepositoryItems As New RepositoryItemCollection()
        Public ReadOnly Property ViewCollection As New ViewRepositoryCollection()

        Public Sub ForceInitialize()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class GridSummaryItem
        Public Property DisplayFormat As String = ""
        Public Property FieldName As String = ""
        Public Property SummaryType As SummaryItemType = SummaryItemType.None

        Public Function GetDisplayText(value As Object, isExport As Boolean) As String
            Return ""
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
        Public Property AllowEdit As Boolean = True
        Public Property AllowFocus As Boolean = True
        Public Property AllowSort As DefaultBoolean = DefaultBoolean.Default
        Public Property [ReadOnly] As Boolean
    End Class

    Public Class OptionsColumnFilter
        Public Property AllowFilter As Boolean = True
        Public Property AutoFilterCondition As AutoFilterCondition
        Public Property FilterPopupMode As FilterPopupMode
    End Class

    Public Class GridColumnSummaryItemCollection
        Inherits Collection(Of GridSummaryItem)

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
    End Class

    Public Class GridColumn
        Inherits Component

        Public ReadOnly Property AppearanceCell As New AppearanceObject()
        Public ReadOnly Property AppearanceHeader As New AppearanceObject()
        Public Property Caption As String = ""
        Public Property ColumnEdit As RepositoryItem
        Public Property ColumnType As Type = GetType(Object)
        Public ReadOnly Property DisplayFormat As New FormatInfo()
        Public Property FieldName As String = ""
        Public Property Fixed As FixedStyle
        Public Property GroupIndex As Integer = -1
        Public Property Name As String = ""
        Public ReadOnly Property OptionsColumn As New OptionsColumn()
        Public ReadOnly Property OptionsFilter As New OptionsColumnFilter()
        Public Property SortOrder As ColumnSortOrder
        Public ReadOnly Property Summary As New GridColumnSummaryItemCollection()
        Public Property Tag As Object
        Public Property View As ColumnView
        Public Property Visible As Boolean = True
        Public Property VisibleIndex As Integer
        Public Property Width As Integer = 75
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
            item.View = _view
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    Public Class GridColumnReadOnlyCollection
        Inherits Collection(Of GridColumn)
    End Class

End Namespace
