''' <summary>
''' Shows the rows of Query with sums, fixed, grouped, sorted and hidden columns from the comma
''' lists; refreshes, exports to Excel and prints with Title and CriteriaString.
''' </summary>
Public Class XtraUserControlDevexGrid
    Public Query As String = ""
    Public CriteriaString As String = ""
    Public Title As String = ""
    Public SummaryColumnsCommaList As String = ""
    Public FixedColumnsCommaList As String = ""
    Public GroupByColumnsCommaList As String = ""
    Public SortByColumnsCommaList As String = ""
    Public HiddenColumnsCommaList As String = ""
    Public bHasAttributesColumn As Boolean = False
    ''' <summary>
    ''' Filled by FillDevexGrid on every load; the export and the printed report use it.
    ''' </summary>
    Dim dsReport As DataSet = New DataSet

    ''' <summary>
    ''' Raised after Refresh has reloaded the rows, so the screen can update its own totals.
    ''' </summary>
    Public Event CustomEventRefreshButtonClicked()

    Public ReadOnly Property GridView As DevExpress.XtraGrid.Views.Grid.GridView
        Get
            Return GridView1
        End Get
    End Property

    Public Sub LoadData()
        Call FillDevexGrid(Me.GridControl1, Me.GridView1, Query, SummaryColumnsCommaList, FixedColumnsCommaList, False, bHasAttributesColumn, dsReport)

        Dim GroupIndex As Integer = 0
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In ListedColumns(GroupByColumnsCommaList)
            col.GroupIndex = GroupIndex
            GroupIndex += 1
        Next
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In ListedColumns(SortByColumnsCommaList)
            col.SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
        Next
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In ListedColumns(HiddenColumnsCommaList)
            col.Visible = False
        Next
    End Sub

    ''' <summary>
    ''' The grid's columns named in a comma list, in its order; names the query lacks are skipped.
    ''' </summary>
    Private Function ListedColumns(ByVal CommaList As String) As List(Of DevExpress.XtraGrid.Columns.GridColumn)
        Dim Columns As New List(Of DevExpress.XtraGrid.Columns.GridColumn)
        For Each s As String In CommaList.Split(CChar(","))
            If GridView1.Columns(s.Trim()) IsNot Nothing Then Columns.Add(GridView1.Columns(s.Trim()))
        Next
        Return Columns
    End Function

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        LoadData()
        RaiseEvent CustomEventRefreshButtonClicked()
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        'Export To Excel
        Dim saveFileDialog1 As New SaveFileDialog()
        saveFileDialog1.Filter = "Excel Files (*.xls)|*.xls|All files (*.*)|*.*"
        saveFileDialog1.AddExtension = True
        saveFileDialog1.RestoreDirectory = True
        saveFileDialog1.Title = "Where do you want to save the Report?"
        saveFileDialog1.OverwritePrompt = True
        saveFileDialog1.ShowDialog()
        Dim ExcelFileName As String = saveFileDialog1.FileName()
        ' A cancelled dialog leaves FileName empty, so nothing is exported.
        If ExcelFileName Is Nothing Or ExcelFileName = "" Then
            Exit Sub
        End If
        Excel.ExcelSummary.ExportToExcel_Fast(dsReport, ExcelFileName)
        ShowMessageToast(Me.ParentForm, "Export Done!", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
    End Sub

    Private Sub btnPrintReport_Click(sender As System.Object, e As System.EventArgs) Handles btnPrintReport.Click
        Dim xr As New XtraReportDynamic(dsReport, GridView1, Title, CriteriaString)
        xr.ShowRibbonPreviewDialog()
    End Sub
End Class
