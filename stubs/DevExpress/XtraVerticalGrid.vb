' Stand-in for DevExpress DevExpress.XtraVerticalGrid (+ .Rows): a property grid of category and editor rows.
Imports System.Collections.ObjectModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraVerticalGrid.Rows

Namespace DevExpress.XtraVerticalGrid.Rows

    Public Class BaseRow
        Public Property Name As String = ""
        Public ReadOnly Property ChildRows As New VGridRows()
    End Class

    Public Class VGridRows
        Inherits Collection(Of BaseRow)
    End Class

    Public Class CategoryRow
        Inherits BaseRow

        Public Sub New()
        End Sub

        Public Sub New(caption As String)
            Me.Caption = caption
        End Sub

        Public Property Caption As String = ""
    End Class

    Public Class RowProperties
        Public Property Caption As String = ""
        Public Property FieldName As String = ""
        Public ReadOnly Property Format As New FormatInfo()
        Public Property RowEdit As RepositoryItem
        Public Property RowType As Type
        Public Property Value As Object
    End Class

    Public Class EditorRow
        Inherits BaseRow

        Public ReadOnly Property Appearance As New AppearanceObject()
        Public Property Enabled As Boolean = True
        Public ReadOnly Property Properties As New RowProperties()
    End Class

End Namespace

Namespace DevExpress.XtraVerticalGrid

    Public Class VGridOptionsBehavior
        Public Property Editable As Boolean = True
    End Class

    Public Class VGridControl
        Inherits Control

        Public Property DataSource As Object
        Public ReadOnly Property OptionsBehavior As New VGridOptionsBehavior()
        Public Property RecordWidth As Integer
        Public ReadOnly Property RepositoryItems As New RepositoryItemCollection()
        Public Property RowHeaderWidth As Integer
        Public ReadOnly Property Rows As New VGridRows()

        Public Sub BeginUpdate()
        End Sub

        Public Sub EndUpdate()
        End Sub

        Public Sub BestFit()
        End Sub

        Public Sub CloseEditor()
        End Sub

        Public Function GetCellDisplayText(row As BaseRow, recordIndex As Integer) As String
            Return ""
        End Function
    End Class

End Namespace
