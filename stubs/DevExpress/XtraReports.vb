' Stand-in for DevExpress DevExpress.XtraReports (+ .UI): the report, its bands and report controls. CreateDocument lays
' them out with the rows of the DataSource as a plain text page, which the preview windows show and Print prints.
Imports System.Collections.ObjectModel
Imports System.Drawing.Printing
Imports System.Text
Imports DevExpress.Utils
Imports DevExpress.XtraPrinting

Namespace DevExpress.XtraReports

    Public Enum ScriptLanguage
        CSharp
        VisualBasic
        JScript
    End Enum

End Namespace

Namespace DevExpress.XtraReports.UI

    Public Enum BandKind
        None
        TopMargin
        ReportHeader
        PageHeader
        GroupHeader
        Detail
        DetailReport
        GroupFooter
        ReportFooter
        PageFooter
        BottomMargin
        SubBand
    End Enum

    Public Enum XRColumnSortOrder
        None
        Ascending
        Descending
    End Enum

    Public Enum SnappingMode
        None
        SnapLines
        SnapToGrid
        SnapLinesAndSnapToGrid
    End Enum

    Public Enum SummaryFunc
        Sum
        Avg
        Count
        Min
        Max
    End Enum

    Public Enum SummaryRunning
        None
        Group
        Page
        Report
    End Enum

    Public Class StylePriority
        Public Property UseBackColor As Boolean
        Public Property UseBorders As Boolean
        Public Property UseFont As Boolean
        Public Property UseForeColor As Boolean
        Public Property UsePadding As Boolean
        Public Property UseTextAlignment As Boolean
    End Class

    Public Class XRBinding
        Public Sub New(propertyName As String, dataSource As Object, dataMember As String)
            Me.New(propertyName, dataSource, dataMember, "")
        End Sub

        Public Sub New(propertyName As String, dataSource As Object, dataMember As String, formatString As String)
            Me.PropertyName = propertyName
            Me.DataSource = dataSource
            Me.DataMember = dataMember
            Me.FormatString = formatString
        End Sub

        Public ReadOnly Property PropertyName As String
        Public ReadOnly Property DataSource As Object
        Public ReadOnly Property DataMember As String
        Public ReadOnly Property FormatString As String
    End Class

    Public Class XRBindingCollection
        Inherits Collection(Of XRBinding)

        Public Overloads Sub Add(propertyName As String, dataSource As Object, dataMember As String)
            Add(New XRBinding(propertyName, dataSource, dataMember))
        End Sub

        Public Overloads Sub Add(propertyName As String, dataSource As Object, dataMember As String, formatString As String)
            Add(New XRBinding(propertyName, dataSource, dataMember, formatString))
        End Sub

        Public Sub AddRange(bindings As XRBinding())
            For Each b As XRBinding In bindings
                Add(b)
            Next
        End Sub
    End Class

    Public Class XRControlCollection
        Inherits Collection(Of XRControl)

        Public Sub AddRange(controls As XRControl())
            For Each c As XRControl In controls
                Add(c)
            Next
        End Sub
    End Class

    Public Class XRControl
        Inherits Component

        Public Property BackColor As Color = Color.Transparent
        Public Property Borders As BorderSide
        Public ReadOnly Property Controls As New XRControlCollection()
        Public ReadOnly Property DataBindings As New XRBindingCollection()
        Public Property Font As Font
        Public Property ForeColor As Color = Color.Black
        Public Property LocationFloat As PointFloat
        Public Property Multiline As Boolean
        Public Property Name As String = ""
        Public Property Padding As PaddingInfo
        Public Property SizeF As SizeF
        Public ReadOnly Property StylePriority As New StylePriority()
        Public Property Text As String = ""
        Public Property TextAlignment As TextAlignment
        Public Property Visible As Boolean = True
        Public Property WordWrap As Boolean = True

        Public Property Location As Point
            Get
                Return New Point(CInt(LocationFloat.X), CInt(LocationFloat.Y))
            End Get
            Set(value As Point)
                LocationFloat = New PointFloat(value.X, value.Y)
            End Set
        End Property

        Public Property LocationF As PointF
            Get
                Return New PointF(LocationFloat.X, LocationFloat.Y)
            End Get
            Set(value As PointF)
                LocationFloat = New PointFloat(value.X, value.Y)
            End Set
        End Property

        Public Property Size As Size
            Get
                Return System.Drawing.Size.Round(SizeF)
            End Get
            Set(value As Size)
                SizeF = value
            End Set
        End Property

        Public Property HeightF As Single
            Get
                Return SizeF.Height
            End Get
            Set(value As Single)
                SizeF = New SizeF(SizeF.Width, value)
            End Set
        End Property

        Public Property Height As Integer
            Get
                Return CInt(HeightF)
            End Get
            Set(value As Integer)
                HeightF = value
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return CInt(SizeF.Width)
            End Get
            Set(value As Integer)
                SizeF = New SizeF(value, SizeF.Height)
            End Set
        End Property

        Public Event BeforePrint As PrintEventHandler

        Protected Overridable Sub OnBeforePrint(e As PrintEventArgs)
            RaiseEvent BeforePrint(Me, e)
        End Sub
    End Class

    Public Class XRSummary
        Public Property FormatString As String = ""
        Public Property Func As SummaryFunc
        Public Property Running As SummaryRunning
    End Class

    Public Class XRLabel
        Inherits XRControl

        Public ReadOnly Property Summary As New XRSummary()

        Public Sub SendToBack()
        End Sub
    End Class

    Public Class XRTableCell
        Inherits XRLabel
    End Class

    Public Class XRTableCellCollection
        Inherits Collection(Of XRTableCell)
    End Class

    Public Class XRTableRow
        Inherits XRControl

        Public ReadOnly Property Cells As New XRTableCellCollection()
    End Class

    Public Class XRTableRowCollection
        Inherits Collection(Of XRTableRow)
    End Class

    Public Class XRTable
        Inherits XRControl

        Public ReadOnly Property Rows As New XRTableRowCollection()
    End Class

    Public Class XRPanel
        Inherits XRControl
    End Class

    Public Class XRSubreport
        Inherits XRControl

        Public Property ReportSource As XtraReport
    End Class

    Public Class XRBarCode
        Inherits XRControl

        Public Property [Module] As Single = 2.0F
        Public Property Symbology As DevExpress.XtraPrinting.BarCode.BarCodeGeneratorBase = New DevExpress.XtraPrinting.BarCode.UPCAGenerator()
    End Class

    Public Class WinControlContainer
        Inherits XRControl

        Public Property WinControl As Control
    End Class

    ' Bands

    Public Class Band
        Inherits XRControl

        Public Overridable ReadOnly Property Kind As BandKind
            Get
                Return BandKind.None
            End Get
        End Property
    End Class

    Public Class BandCollection
        Inherits Collection(Of Band)

        Default Public Overloads ReadOnly Property Item(kind As BandKind) As Band
            Get
                Return Me.FirstOrDefault(Function(b) b.Kind = kind)
            End Get
        End Property

        Public Sub AddRange(bands As Band())
            For Each b As Band In bands
                Add(b)
            Next
        End Sub
    End Class

    Public Class TopMarginBand
        Inherits Band

        Public Overrides ReadOnly Property Kind As BandKind
            Get
                Return BandKind.TopMargin
            End Get
        End Property
    End Class

    Public Class BottomMarginBand
        Inherits Band

        Public Overrides ReadOnly Property Kind As BandKind
            Get
                Return BandKind.BottomMargin
            End Get
        End Property
    End Class

    Public Class ReportHeaderBand
        Inherits Band

        Public Overrides ReadOnly Property Kind As BandKind
            Get
                Return BandKind.ReportHeader
            End Get
        End Property
    End Class

    Public Class ReportFooterBand
        Inherits Band

        Public Overrides ReadOnly Property Kind As BandKind
            Get
                Return BandKind.ReportFooter
            End Get
        End Property
    End Class

    Public Class PageHeaderBand
        Inherits Band

        Public Overrides ReadOnly Property Kind As BandKind
            Get
                Return BandKind.PageHeader
            End Get
        End Property
    End Class

    Public Class DetailBand
        Inherits Band

        Public Property Expanded As Boolean = True

        Public Overrides ReadOnly Property Kind As BandKind
            Get
                Return BandKind.Detail
            End Get
        End Property
    End Class

    Public Class GroupField
        Public Sub New(fieldName As String, sortOrder As XRColumnSortOrder)
            Me.FieldName = fieldName
            Me.SortOrder = sortOrder
        End Sub

        Public ReadOnly Property FieldName As String
        Public ReadOnly Property SortOrder As XRColumnSortOrder
    End Class

    Public Class GroupFieldCollection
        Inherits Collection(Of GroupField)
    End Class

    Public Class GroupHeaderBand
        Inherits Band

        Public ReadOnly Property GroupFields As New GroupFieldCollection()
        Public Property RepeatEveryPage As Boolean

        Public Overrides ReadOnly Property Kind As BandKind
            Get
                Return BandKind.GroupHeader
            End Get
        End Property
    End Class

    ' Report

    Public Class ReportDesignerOptions
        Public Property ShowExportWarnings As Boolean = True
        Public Property ShowPrintingWarnings As Boolean = True
    End Class

    Public Class DefaultPrinterSettingsUsing
        Public Property UseMargins As Boolean
    End Class

    Public Class XtraReportBase
        Inherits Band

        Public Property DataMember As String = ""
        Public Property DataSource As Object
    End Class

    Public Class XtraReport
        Inherits XtraReportBase
        Implements ISupportInitialize

        Public ReadOnly Property Bands As New BandCollection()
        Public ReadOnly Property DefaultPrinterSettingsUsing As New DefaultPrinterSettingsUsing()
        Public ReadOnly Property DesignerOptions As New ReportDesignerOptions()
        Public Property Margins As New Margins(100, 100, 100, 100)
        Public Property PageHeight As Integer = 1100
        Public Property PageWidth As Integer = 850
        Public Property PaperKind As PaperKind = PaperKind.Letter
        Public ReadOnly Property PrintingSystem As New PrintingSystem()
        Public Property ScriptLanguage As ScriptLanguage
        Public Property ShowPrintMarginsWarning As Boolean = True
        Public Property ShowPrintStatusDialog As Boolean = True
        Public Property SnapGridSize As Single
        Public Property SnapToGrid As Boolean = True
        Public Property SnappingMode As SnappingMode
        Public Property Version As String = ""

        Private Shared sLastPageText As String = ""
        Private mPage As String
        Private mCurrent As New Dictionary(Of DataTable, DataRow)
        Private mShown As New HashSet(Of DataTable)
        Private mGroupRows As New List(Of DataRow)

        ''' <summary>The page the last CreateDocument of any report laid out: its name, its bands' texts and its rows.</summary>
        Public Shared ReadOnly Property LastPageText As String
            Get
                Return sLastPageText
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Sub CreateDocument()
            mPage = LayOut(True)
            sLastPageText = mPage
        End Sub

        Public Sub Print()
            If mPage Is Nothing Then CreateDocument()
            Dim document As New PrintDocument With {.DocumentName = Title()}
            document.DefaultPageSettings.Margins = Margins
            PrintingSystem.RaiseStartPrint(document)
            If Not HasPrinter() Then
                ShowPage(True)
                Return
            End If
            Dim lines = mPage.Split({vbCrLf}, StringSplitOptions.None), index = 0
            AddHandler document.PrintPage,
                Sub(sender, e)
                    Dim y As Single = e.MarginBounds.Top
                    Using font As New Font(FontFamily.GenericMonospace, 9)
                        While index < lines.Length AndAlso y + font.Height <= e.MarginBounds.Bottom
                            e.Graphics.DrawString(lines(index), font, Brushes.Black, e.MarginBounds.Left, y)
                            y += font.Height
                            index += 1
                        End While
                    End Using
                    e.HasMorePages = index < lines.Length
                End Sub
            document.Print()
        End Sub

        Public Sub ShowPreview()
            ShowPage(False)
        End Sub

        Public Sub ShowRibbonPreview()
            ShowPage(False)
        End Sub

        Public Sub ShowRibbonPreviewDialog()
            ShowPage(True)
        End Sub

        Private Function Title() As String
            Return If(Name <> "", Name, Me.GetType().Name)
        End Function

        Private Shared Function HasPrinter() As Boolean
            Try
                Return PrinterSettings.InstalledPrinters.Count > 0
            Catch ex As Exception
                Return False
            End Try
        End Function

        Private Sub ShowPage(modal As Boolean)
            If mPage Is Nothing Then CreateDocument()
            Dim box As New TextBox With {.Multiline = True, .ReadOnly = True, .WordWrap = False, .ScrollBars = ScrollBars.Both,
                .Dock = DockStyle.Fill, .Font = New Font(FontFamily.GenericMonospace, 9), .Text = mPage}
            Dim window As New Form With {.Text = "Print Preview - " & Title(), .Size = New Size(720, 800), .StartPosition = FormStartPosition.CenterScreen}
            window.Controls.Add(box)
            AddHandler window.Shown, Sub() box.Select(0, 0)
            If modal Then
                window.ShowDialog()
                window.Dispose()
            Else
                window.Show()
            End If
        End Sub

        ' The page: the name, the bands in print order (the detail band once per row of its table, each
        ' group header where its group starts), then the rows of the tables no bound control showed.
        Private Function LayOut(withName As Boolean) As String
            OnBeforePrint(New PrintEventArgs())
            Dim page As New StringBuilder()
            If withName Then page.Append(Title()).Append(vbCrLf)
            Dim tables = TablesOf(DataSource)
            Dim listed = If(MemberTable(tables) IsNot Nothing, {MemberTable(tables)}.ToList(), tables)
            Dim detail = DetailTable(tables)
            Dim groups = Bands.OfType(Of GroupHeaderBand)().Reverse().ToList()
            mCurrent.Clear()
            mShown.Clear()
            For Each t In tables.Where(Function(x) x.Rows.Count > 0)
                mCurrent(t) = t.Rows(0)
            Next
            Dim rows As New List(Of DataRow)
            If detail IsNot Nothing Then
                Dim view As New DataView(detail)
                view.Sort = String.Join(",", groups.SelectMany(Function(g) g.GroupFields).Where(Function(f) detail.Columns.Contains(f.FieldName)).Select(Function(f) "[" & f.FieldName & "]" & If(f.SortOrder = XRColumnSortOrder.Descending, " DESC", "")))
                rows = view.Cast(Of DataRowView).Select(Function(v) v.Row).ToList()
            End If
            mGroupRows = rows
            WriteBands(page, BandKind.TopMargin, BandKind.ReportHeader, BandKind.PageHeader)
            If detail Is Nothing Then
                WriteBands(page, BandKind.Detail)
            Else
                Dim previous As DataRow = Nothing
                For Each row In rows
                    mCurrent(detail) = row
                    For level = 0 To groups.Count - 1
                        Dim current = row, depth = level
                        If previous Is Nothing OrElse Not SameGroup(previous, current, groups, depth) Then
                            mGroupRows = rows.Where(Function(r) SameGroup(r, current, groups, depth)).ToList()
                            WriteControls(page, groups(depth).Controls)
                        End If
                    Next
                    WriteBands(page, BandKind.Detail)
                    previous = row
                Next
                mGroupRows = rows
            End If
            WriteBands(page, BandKind.GroupFooter, BandKind.ReportFooter, BandKind.PageFooter, BandKind.BottomMargin)
            For Each t In listed.Where(Function(x) Not mShown.Contains(x))
                page.Append(t.TableName).Append(vbCrLf)
                page.Append(String.Join(" | ", t.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))).Append(vbCrLf)
                For Each r As DataRow In t.Rows
                    page.Append(String.Join(" | ", r.ItemArray.Select(Function(v) Convert.ToString(v)))).Append(vbCrLf)
                Next
            Next
            Return page.ToString()
        End Function

        Private Shared Function SameGroup(a As DataRow, b As DataRow, groups As List(Of GroupHeaderBand), level As Integer) As Boolean
            For i = 0 To level
                For Each f In groups(i).GroupFields.Where(Function(x) a.Table.Columns.Contains(x.FieldName))
                    If Not Equals(a(f.FieldName), b(f.FieldName)) Then Return False
                Next
            Next
            Return True
        End Function

        Private Sub WriteBands(page As StringBuilder, ParamArray kinds As BandKind())
            For Each wanted In kinds
                For Each band In Bands.Where(Function(b) b.Kind = wanted AndAlso b.Visible)
                    WriteControls(page, band.Controls)
                Next
            Next
        End Sub

        ' Controls at the same height make one line, left to right.
        Private Sub WriteControls(page As StringBuilder, controls As IEnumerable(Of XRControl))
            Dim line As New List(Of String)
            Dim lineY = Integer.MinValue
            For Each c In controls.Where(Function(x) x.Visible).OrderBy(Function(x) CInt(x.LocationFloat.Y)).ThenBy(Function(x) x.LocationFloat.X).ToList()
                If CInt(c.LocationFloat.Y) <> lineY OrElse TypeOf c Is XRTable OrElse TypeOf c Is XRSubreport OrElse c.Controls.Count > 0 Then
                    If line.Count > 0 Then page.Append(String.Join("  ", line)).Append(vbCrLf)
                    line.Clear()
                    lineY = CInt(c.LocationFloat.Y)
                End If
                If TypeOf c Is XRTable Then
                    For Each row In DirectCast(c, XRTable).Rows
                        page.Append(String.Join(" | ", row.Cells.Select(Function(cell) ControlText(cell)))).Append(vbCrLf)
                    Next
                ElseIf TypeOf c Is XRSubreport Then
                    Dim source = DirectCast(c, XRSubreport).ReportSource
                    If source IsNot Nothing Then page.Append(source.LayOut(False))
                ElseIf c.Controls.Count > 0 Then
                    WriteControls(page, c.Controls)
                Else
                    Dim text = ControlText(c)
                    If text <> "" Then line.Add(text)
                End If
            Next
            If line.Count > 0 Then page.Append(String.Join("  ", line)).Append(vbCrLf)
        End Sub

        ' A hosted control shows its text, a bound control the value of its table's current row (a summary
        ' the sum over its group's or the report's rows), any other its Text.
        Private Function ControlText(c As XRControl) As String
            If TypeOf c Is WinControlContainer Then
                Dim hosted = DirectCast(c, WinControlContainer).WinControl
                Return If(hosted Is Nothing, "", hosted.Text)
            End If
            Dim binding = c.DataBindings.FirstOrDefault(Function(b) b.PropertyName = "Text")
            If binding Is Nothing Then Return c.Text
            Dim tables = If(binding.DataSource Is Nothing, TablesOf(DataSource), TablesOf(binding.DataSource))
            Dim column = binding.DataMember
            Dim table = If(MemberTable(tables), tables.FirstOrDefault())
            If column.Contains(".") Then
                table = tables.FirstOrDefault(Function(t) t.TableName = column.Substring(0, column.LastIndexOf("."c)))
                column = column.Substring(column.LastIndexOf("."c) + 1)
            End If
            If table Is Nothing OrElse Not table.Columns.Contains(column) Then Return ""
            mShown.Add(table)
            Dim label = TryCast(c, XRLabel)
            If label IsNot Nothing AndAlso label.Summary.Running <> SummaryRunning.None Then
                Dim rows = If(label.Summary.Running = SummaryRunning.Group AndAlso mGroupRows.Count > 0 AndAlso mGroupRows(0).Table Is table, mGroupRows, table.Rows.Cast(Of DataRow).ToList())
                Dim total = rows.Where(Function(r) IsNumeric(r(column))).Sum(Function(r) CDec(r(column)))
                Return FormatValue(label.Summary.FormatString, total)
            End If
            Return If(mCurrent.ContainsKey(table), FormatValue(binding.FormatString, mCurrent(table)(column)), "")
        End Function

        Private Shared Function FormatValue(format As String, value As Object) As String
            If value Is DBNull.Value Then Return ""
            Return If(String.IsNullOrEmpty(format), Convert.ToString(value), String.Format(format, value))
        End Function

        Private Shared Function TablesOf(source As Object) As List(Of DataTable)
            If TypeOf source Is DataSet Then Return DirectCast(source, DataSet).Tables.Cast(Of DataTable).ToList()
            If TypeOf source Is DataTable Then Return New List(Of DataTable) From {DirectCast(source, DataTable)}
            Return New List(Of DataTable)
        End Function

        Private Function MemberTable(tables As List(Of DataTable)) As DataTable
            Return If(String.IsNullOrEmpty(DataMember), Nothing, tables.FirstOrDefault(Function(t) t.TableName = DataMember))
        End Function

        ' The detail band runs over DataMember's table, else over the table its bindings name.
        Private Function DetailTable(tables As List(Of DataTable)) As DataTable
            If MemberTable(tables) IsNot Nothing Then Return MemberTable(tables)
            For Each band In Bands.Where(Function(b) b.Kind = BandKind.Detail)
                For Each binding In AllControls(band.Controls).SelectMany(Function(c) c.DataBindings)
                    If Not binding.DataMember.Contains(".") Then Return tables.FirstOrDefault()
                    Dim table = tables.FirstOrDefault(Function(t) t.TableName = binding.DataMember.Substring(0, binding.DataMember.LastIndexOf("."c)))
                    If table IsNot Nothing Then Return table
                Next
            Next
            Return Nothing
        End Function

        Private Shared Iterator Function AllControls(controls As IEnumerable(Of XRControl)) As IEnumerable(Of XRControl)
            For Each c In controls
                Yield c
                Dim children As IEnumerable(Of XRControl) = c.Controls
                If TypeOf c Is XRTable Then children = DirectCast(c, XRTable).Rows.SelectMany(Function(r) r.Cells)
                For Each child In AllControls(children)
                    Yield child
                Next
            Next
        End Function
    End Class

End Namespace
