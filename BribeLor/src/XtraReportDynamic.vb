' Builds a DevExpress report at run time that follows a grid view's layout. The view's visible,
' ungrouped columns become a caption table in the page header and a bound table in the detail
' band. Each grid grouping becomes a group header band with per-group sums, and columns with grid
' totals get grand-total sums in a report footer. The second constructor stores the data set,
' view, title and criteria text, then calls InitilizeReport, which first clears previously
' generated controls and bands and then rebuilds them. Page width minus twice the global left
' margin is split evenly across the visible columns, and every generated row uses that split.
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraGrid

Public Class XtraReportDynamic
    Dim gridData As DataSet
    Dim gv As DevExpress.XtraGrid.Views.Grid.GridView
    Dim ReportTitle As String
    ''' <summary>
    ''' This starting value is replaced in InitilizeReport before any band is built.
    ''' </summary>
    Dim VarPageWidth As Integer = Me.PageWidth
    Dim CriteriaString As String = ""
    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub New(ByRef gridData As DataSet, ByRef gv As GridView, ByVal ReportTitle As String, ByVal CriteriaString As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.gridData = gridData
        Me.gv = gv
        Me.ReportTitle = ReportTitle
        Me.CriteriaString = CriteriaString
        Me.InitilizeReport()

    End Sub

    Public Sub InitilizeReport()

        XrLabelCriteria.Text = CriteriaString
        ' With no criteria text, the criteria panel is hidden and moved to the origin, and the
        ' report header is shrunk to a fixed 92 units.
        If CriteriaString = "" Then
            XrPanelCriteria.Visible = False
            XrPanelCriteria.LocationF = New PointF(0, 0)
            Bands.Item(BandKind.ReportHeader).HeightF = 92
        End If

        ' Printable width, assuming equal margins on both sides; for example, PageWidth 850 with
        ' LeftMargins 50 gives 750.
        VarPageWidth = PageWidth - (Utility.GlobalOptions.LeftMargins * 2)

        CType(Bands.Item(BandKind.PageHeader), PageHeaderBand).Controls.Clear()
        CType(Bands.Item(BandKind.Detail), DetailBand).Controls.Clear()
        Dim Band As Band
        ' Walks backwards because Remove shifts later indices, so a forward loop would skip the
        ' band after each one removed. Bands are matched by type name, and report footer, group
        ' header and group footer bands are all dropped so the steps below can add fresh ones.
        For i As Integer = Bands.Count - 1 To 0 Step -1
            Band = Bands.Item(i)
            If Band.GetType().Name = "ReportFooterBand" Or Band.GetType().Name = "GroupHeaderBand" Or Band.GetType().Name = "GroupFooterBand" Then
                Band.Controls.Clear()
                Me.Bands.Remove(Band)
            End If
        Next

        XrSubreport1.SizeF = New SizeF(VarPageWidth, XrSubreport1.HeightF)
        ' Grouped columns are left out here because their values are shown in the group header
        ' labels instead. Order follows the gv.Columns collection.
        Dim VisibleColumns As New ArrayList()
        For i As Integer = 0 To gv.Columns.Count - 1
            If gv.Columns(i).Visible = True AndAlso gv.Columns(i).GroupIndex < 0 Then
                VisibleColumns.Add(gv.Columns(i).FieldName)
            End If

        Next
        ' Set before InsertGroupBand and InsertReportFooterBand run, because their labels bind to
        ' Me.DataSource; only the first table is reported.
        Me.DataSource = gridData
        Me.DataMember = gridData.Tables(0).TableName
        ' One group header band is created for each grouped column, walking from the last grouping
        ' level to the first.
        For i As Integer = gv.GroupCount - 1 To 0 Step -1
            InsertGroupBand(gv.GroupedColumns(i), i, gv, VisibleColumns)
        Next

        InsertReportFooterBand(gv, VisibleColumns)


        InitTables(VisibleColumns, gv)
        ' The title goes to the global g_ReportTitle, not to a field of this report.
        g_ReportTitle = ReportTitle
    End Sub

    Private Sub InsertGroupBand(ByVal gridColumn As DevExpress.XtraGrid.Columns.GridColumn, ByVal i As Integer, ByRef gv As GridView, ByVal VisibleColumns As ArrayList)

        Dim header As DevExpress.XtraReports.UI.GroupHeaderBand = New DevExpress.XtraReports.UI.GroupHeaderBand

        header.Height = 25
        ' Set the "RepeatEveryPage" property to true, the group header
        ' is printed on each page.
        header.RepeatEveryPage = True
        Dim g As XRLabel = New XRLabel
        Dim grp As GroupField


        ' VB's / yields a Double that is rounded on assignment; for example, 750 / 4 = 187.5
        ' becomes 188.
        Dim VarColumnWidth As Integer = VarPageWidth / VisibleColumns.Count
        g.Size = New Size(VarPageWidth, 25)
        g.Location = New Point(0, 0)
        g.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 0, 0, 0)
        g.BackColor = Color.LightSkyBlue
        g.BackColor = Color.LightSkyBlue
        g.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Bold)
        g.TextAlignment = TextAlignment.MiddleLeft
        g.DataBindings.Add("Text", Me.DataSource, gridColumn.FieldName)
        header.Controls.Add(g)

        Dim VarTotalLabel As XRLabel
        Dim VarI As Integer = 0
        Dim VarLeft As Integer = 210
        Dim VarWidth As Integer = 150
        For Each VisibleColumn As String In VisibleColumns
            ' A sum label appears if the grid column has any footer summary or a matching group
            ' summary. VarI advances for every visible column, so each label lands in its own
            ' column's slot even when earlier columns get no label.
            If gv.Columns.Item(VisibleColumn).Summary.ActiveCount > 0 Or HasGroupSummary(VisibleColumn, gv) Then
                VarTotalLabel = New XRLabel
                VarTotalLabel.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Bold)
                VarTotalLabel.TextAlignment = TextAlignment.MiddleCenter
                VarTotalLabel.BackColor = Color.LightSkyBlue
                VarTotalLabel.DataBindings.Add("Text", Me.DataSource, VisibleColumn)

                ' Always a Sum per group, shown with two decimals, whatever summary type the grid
                ' itself uses.
                VarTotalLabel.Summary.FormatString = "{0:n2}"
                VarTotalLabel.Summary.Running = SummaryRunning.Group
                VarTotalLabel.Summary.Func = SummaryFunc.Sum

                VarTotalLabel.Size = New Size(VarColumnWidth, 25)
                VarTotalLabel.Location = New Point(VarI * VarColumnWidth, 0)

                header.Controls.Add(VarTotalLabel)
            End If
            VarI = VarI + 1
        Next

        ' Any sort order other than Ascending, including none, groups descending.
        If gridColumn.SortOrder = DevExpress.Data.ColumnSortOrder.Ascending Then
            grp = New GroupField(gridColumn.FieldName, XRColumnSortOrder.Ascending)
        Else
            grp = New GroupField(gridColumn.FieldName, XRColumnSortOrder.Descending)
        End If
        header.GroupFields.Add(grp)


        ' Puts the full-width group label behind the sum labels so they draw over its background.
        g.SendToBack()

        Bands.Add(header)
    End Sub

    Private Sub InsertReportFooterBand(ByRef gv As GridView, ByVal VisibleColumns As ArrayList)

        Dim footer As DevExpress.XtraReports.UI.ReportFooterBand = New DevExpress.XtraReports.UI.ReportFooterBand

        footer.Height = 40

        ' Same rounded column slot width as the group headers and detail table, so totals line up
        ' with their columns.
        Dim VarColumnWidth As Integer = VarPageWidth / VisibleColumns.Count

        Dim g As XRLabel = New XRLabel

        g.Size = New Size(VarPageWidth, 40)
        g.Location = New Point(0, 0)
        g.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 0, 0, 0)
        g.BackColor = Color.DeepSkyBlue
        g.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        g.TextAlignment = TextAlignment.MiddleLeft

        g.Text = "Grand Total"

        footer.Controls.Add(g)

        Dim VarTotalLabel As XRLabel
        Dim VarI As Integer = 0
        Dim VarTotalAddedToReportFooter As Boolean = False
        For Each VisibleColumn As String In VisibleColumns
            ' Only grid footer summaries count here; group summaries alone do not add a grand
            ' total.
            If gv.Columns.Item(VisibleColumn).Summary.ActiveCount > 0 Then
                VarTotalAddedToReportFooter = True
                VarTotalLabel = New XRLabel
                VarTotalLabel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
                VarTotalLabel.TextAlignment = TextAlignment.MiddleCenter
                VarTotalLabel.BackColor = Color.DeepSkyBlue
                VarTotalLabel.DataBindings.Add("Text", Me.DataSource, VisibleColumn)

                VarTotalLabel.Summary.FormatString = "{0:n2}"
                VarTotalLabel.Summary.Running = SummaryRunning.Report
                VarTotalLabel.Summary.Func = SummaryFunc.Sum
                VarTotalLabel.Size = New Size(VarColumnWidth, 40)
                VarTotalLabel.Location = New Point(VarI * VarColumnWidth, 0)
                footer.Controls.Add(VarTotalLabel)
            End If
            VarI = VarI + 1
        Next

        g.SendToBack()

        ' The Grand Total row is shown only when at least one column has a grid total. The
        ' credit label always sits below it.
        If Not VarTotalAddedToReportFooter Then
            ' With no totals, the Grand Total label is removed and the height is set to 0, so the
            ' credit label moves to the top of the footer.
            footer.Controls.Clear()
            footer.HeightF = 0
        End If
        ' The credit label is moved into this footer directly below the totals row. The footer
        ' height then grows to fit it; for example, 40 plus the label's height.
        lblDevelopedBy.LocationF = New PointF(lblDevelopedBy.LocationF.X, footer.HeightF)
        footer.Controls.Add(lblDevelopedBy)
        footer.HeightF = lblDevelopedBy.LocationF.Y + lblDevelopedBy.HeightF
        Bands.Add(footer)

    End Sub
    ''' <summary>
    ''' Compares field names against each of the view's group summary items and returns True on the
    ''' first match.
    ''' </summary>
    Public Function HasGroupSummary(ByVal FieldName As String, ByRef gv As GridView) As Boolean
        HasGroupSummary = False
        For Each mGridGroupSummaryItem As GridGroupSummaryItem In gv.GroupSummary
            If mGridGroupSummaryItem.FieldName = FieldName Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' The caption row and the data row get the same per-column width, so each header cell sits
    ''' above its bound detail cell.
    ''' </summary>
    Public Sub InitTables(ByVal columns As ArrayList, ByRef gv As GridView)
        Dim VarColumnsCount As Integer = columns.Count
        Dim VarWidth As Integer = ((VarPageWidth) / VarColumnsCount)

        Dim table As XRTable = New XRTable
        table.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Bold)
        table.TextAlignment = TextAlignment.MiddleCenter
        Dim headerRow As XRTableRow = New XRTableRow
        Dim table2 As XRTable = New XRTable
        Dim dataRow As XRTableRow = New XRTableRow
        For i As Integer = 0 To VarColumnsCount - 1
            Dim cell As XRTableCell = New XRTableCell()
            cell.Width = VarWidth
            cell.Borders = BorderSide.Bottom Or BorderSide.Right Or BorderSide.Top
            ' The caption comes from the field name, not from the grid column's caption.
            cell.Text = AddSpacesToSentence(columns.Item(i).ToString, False)
            headerRow.Cells.Add(cell)

            Dim cell2 As XRTableCell = New XRTableCell()
            cell2.Font = New System.Drawing.Font("Verdana", 6.75!)
            cell2.Borders = BorderSide.Right
            cell2.TextAlignment = TextAlignment.MiddleCenter
            ' DateTime columns print as day-month abbreviation-year. A Nothing data source makes
            ' each binding use the report's own DataSource and DataMember.
            If gv.Columns.Item(columns.Item(i).ToString).ColumnType Is System.Type.GetType("System.DateTime") Then
                cell2.DataBindings.Add("Text", Nothing, columns.Item(i).ToString, "{0:dd-MMM-yyyy}")
            Else
                cell2.DataBindings.Add("Text", Nothing, columns.Item(i).ToString)
            End If

            cell2.Width = VarWidth
            dataRow.Cells.Add(cell2)

        Next

        table.Rows.Add(headerRow)
        table.Width = (VarPageWidth)
        table.Borders = BorderSide.Bottom
        table2.Rows.Add(dataRow)
        table2.Width = (VarPageWidth)
        ' Assumes the designer already provides PageHeader and Detail bands; they were cleared
        ' earlier so that only these tables remain.
        CType(Me.Bands.Item(BandKind.PageHeader), PageHeaderBand).Controls.Add(table)
        CType(Me.Bands.Item(BandKind.Detail), DetailBand).Controls.Add(table2)
    End Sub

    Private Sub XtraReportDynamic_BeforePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles Me.BeforePrint
        ' Only hides the label; nothing in this class shows it again.
        If g_bHideDevelopedByLabel Then
            lblDevelopedBy.Visible = False
        End If
    End Sub
End Class
