' Placeholder until its issue writes it (README, "Not done yet").
Public Class XtraUserControlDevexGrid
    Inherits System.Windows.Forms.UserControl
    Public Query, CriteriaString, Title, SummaryColumnsCommaList, FixedColumnsCommaList, GroupByColumnsCommaList, SortByColumnsCommaList, HiddenColumnsCommaList As String
    Public bHasAttributesColumn As Boolean
    Public Event CustomEventRefreshButtonClicked()
    Public ReadOnly Property GridView As DevExpress.XtraGrid.Views.Grid.GridView
        Get
            Return Nothing
        End Get
    End Property
    Public Sub LoadData()
    End Sub
End Class
