''' <summary>
''' A report tab: the rows of Query with the sums of SummaryColumnsCommaList, and the grid's
''' refresh, Excel export and print.
''' </summary>
Public Class DevexGridReport2
    Public Query As String = ""
    Public SummaryColumnsCommaList As String = ""
    Public FixedColumnsCommaList As String = ""
    Public Title As String = "Report"
    Public bHasAttributesColumn As Boolean = False

    Private Sub DevexGridReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = Title
        With XtraUserControlDevexGrid1
            .Query = Query
            .Title = Title
            .SummaryColumnsCommaList = SummaryColumnsCommaList
            .FixedColumnsCommaList = FixedColumnsCommaList
            .bHasAttributesColumn = bHasAttributesColumn
            .LoadData()
        End With
    End Sub
End Class
