' Stand-in for DevExpress DevExpress.XtraVerticalGrid (+ .Rows): a property grid of category and editor rows.
' It is an edit panel: one line per editor row (caption, then a live editor made from Properties.RowEdit, or chosen by
' RowType), category rows as headers above their ChildRows. An edit goes straight into Properties.Value (and, when a
' DataSource is bound, into its first record); setting Properties.Value from code shows in the editor.
Imports System.Collections.ObjectModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraVerticalGrid.Rows

Namespace DevExpress.XtraVerticalGrid.Rows

    Public Class BaseRow
        Public Sub New()
            ChildRows = New VGridRows(Me)
        End Sub

        Private _visible As Boolean = True

        Public Property Name As String = ""
        Public ReadOnly Property ChildRows As VGridRows

        ' A hidden row hides the rows under it too.
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                If _visible = value Then Return
                _visible = value
                Grid?.Arrange()
            End Set
        End Property

        ' The grid showing this row (set when the row, or a row above it, is added to the grid).
        Friend Property Grid As VGridControl
        Friend Property ParentRow As BaseRow

        Friend Sub Attach(grid As VGridControl)
            Me.Grid = grid
            For Each r As BaseRow In ChildRows
                r.Attach(grid)
            Next
        End Sub
    End Class

    Public Class VGridRows
        Inherits Collection(Of BaseRow)

        Private ReadOnly _ownerRow As BaseRow
        Private ReadOnly _ownerGrid As VGridControl

        Friend Sub New(ownerRow As BaseRow)
            _ownerRow = ownerRow
        End Sub

        Friend Sub New(ownerGrid As VGridControl)
            _ownerGrid = ownerGrid
        End Sub

        Private ReadOnly Property Grid As VGridControl
            Get
                Return If(_ownerGrid, _ownerRow?.Grid)
            End Get
        End Property

        ''' <summary>
        ''' Only insertion and clearing are caught: removing or replacing a row leaves its line and
        ''' editor on screen until some later change rebuilds them, whereas DevExpress updates the
        ''' grid at once.
        ''' </summary>
        Protected Overrides Sub InsertItem(index As Integer, item As BaseRow)
            MyBase.InsertItem(index, item)
            item.ParentRow = _ownerRow
            item.Attach(Grid)
            Grid?.RowsChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Grid?.RowsChanged()
        End Sub
    End Class

    Public Class CategoryRow
        Inherits BaseRow

        Public Sub New(caption As String)
            Me.Caption = caption
        End Sub

        Public Property Caption As String = ""
    End Class

    Public Class RowProperties
        Private ReadOnly _row As EditorRow
        Private _value As Object

        Friend Sub New(row As EditorRow)
            _row = row
        End Sub

        Public Property Caption As String = ""
        Public Property FieldName As String = ""
        Public ReadOnly Property Format As New FormatInfo()
        Public Property RowEdit As RepositoryItem
        Public Property RowType As Type = GetType(Object)

        Public Property Value As Object
            Get
                Return _value
            End Get
            Set(value As Object)
                _value = value
                If _row.Editor IsNot Nothing Then _row.Editor.EditValue = value
            End Set
        End Property

        ' An edit made in the row's editor.
        Friend Sub SetFromEditor(value As Object)
            _value = value
            Dim grid = _row.Grid
            If grid Is Nothing OrElse grid.DataSource Is Nothing OrElse FieldName = "" Then Return
            Dim rows = ListData.Rows(grid.DataSource)
            Dim record = TryCast(If(rows.Count > 0, rows(0), Nothing), DataRowView)
            ' Only a DataRowView first record receives the edit; with a source of any other item
            ' type the edit stays in Properties.Value alone, whereas DevExpress writes it to the
            ' bound record through its property.
            If record IsNot Nothing Then record(FieldName) = If(ListData.IsNull(value), DBNull.Value, value)
        End Sub
    End Class

    Public Class EditorRow
        Inherits BaseRow

        Private _enabled As Boolean = True

        Public Sub New()
            Properties = New RowProperties(Me)
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject()
        Public ReadOnly Property Properties As RowProperties

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                If Editor IsNot Nothing Then Editor.Enabled = value
            End Set
        End Property

        ' The editor showing this row's value while the row is on screen.
        Friend Property Editor As BaseEdit
    End Class

End Namespace

Namespace DevExpress.XtraVerticalGrid

    Public Class VGridOptionsBehavior
        Private ReadOnly _grid As VGridControl
        Private _editable As Boolean = True

        Friend Sub New(grid As VGridControl)
            _grid = grid
        End Sub

        Public Property Editable As Boolean
            Get
                Return _editable
            End Get
            Set(value As Boolean)
                _editable = value
                _grid.RowsChanged()
            End Set
        End Property
    End Class

    Public Class VGridControl
        Inherits Panel

        Private Const LineHeight As Integer = 22
        Private _dataSource As Object
        Private _rowHeaderWidth As Integer = 100
        Private _updating As Integer
        Private ReadOnly _lines As New List(Of Line)

        Public Sub New()
            AutoScroll = True
            BackColor = SystemColors.Window
            BorderStyle = BorderStyle.FixedSingle
            OptionsBehavior = New VGridOptionsBehavior(Me)
            Rows = New VGridRows(Me)
        End Sub

        ' Binding makes one editor row per field, showing the first record.
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                BeginUpdate()
                Rows.Clear()
                Dim records = ListData.Rows(value)
                For Each p As PropertyDescriptor In ListBindingHelper.GetListItemProperties(value)
                    Dim row As New EditorRow With {.Name = p.Name}
                    row.Properties.FieldName = p.Name
                    row.Properties.Caption = p.DisplayName
                    row.Properties.RowType = p.PropertyType
                    ' DevExpress shows every record of the source, one column each; here records
                    ' after the first are never shown or edited.
                    row.Properties.Value = If(records.Count > 0, p.GetValue(records(0)), Nothing)
                    Rows.Add(row)
                Next
                EndUpdate()
            End Set
        End Property

        Public ReadOnly Property OptionsBehavior As VGridOptionsBehavior
        ''' <summary>
        ''' Stored only: Arrange never reads it, so the value column always fills the rest of the
        ''' width, unlike DevExpress, where it sets the width of each record column.
        ''' </summary>
        Public Property RecordWidth As Integer
        Public ReadOnly Property RepositoryItems As New RepositoryItemCollection()
        Public ReadOnly Property Rows As VGridRows

        Public Property RowHeaderWidth As Integer
            Get
                Return _rowHeaderWidth
            End Get
            Set(value As Integer)
                _rowHeaderWidth = value
                Arrange()
            End Set
        End Property

        Public Sub BeginUpdate()
            _updating += 1
        End Sub

        Public Sub EndUpdate()
            _updating -= 1
            RowsChanged()
        End Sub

        ' Widens the caption column to the longest caption.
        Public Sub BestFit()
            Dim widest = 60
            For Each r As EditorRow In AllRows().OfType(Of EditorRow)()
                widest = Math.Max(widest, TextRenderer.MeasureText(r.Properties.Caption, Font).Width + 16)
            Next
            RowHeaderWidth = widest
        End Sub

        ' Edits reach Properties.Value as they are made, so there is no open edit to close.
        Public Sub CloseEditor()
        End Sub

        ''' <summary>
        ''' recordIndex is ignored and the text always comes from Properties.Value, whereas
        ''' DevExpress returns the text of the cell in the given record.
        ''' </summary>
        Public Function GetCellDisplayText(row As BaseRow, recordIndex As Integer) As String
            Dim er = TryCast(row, EditorRow)
            If er Is Nothing Then Return ""
            If er.Properties.RowEdit IsNot Nothing Then Return er.Properties.RowEdit.GetDisplayText(er.Properties.Value)
            Return ListData.Format(er.Properties.Value, er.Properties.Format)
        End Function

        Private Iterator Function AllRows() As IEnumerable(Of BaseRow)
            Dim pending As New Stack(Of BaseRow)(Rows.Reverse())
            While pending.Count > 0
                Dim r = pending.Pop()
                Yield r
                For Each c As BaseRow In r.ChildRows.Reverse()
                    pending.Push(c)
                Next
            End While
        End Function

        ' Makes the caption and the editor of every row anew.
        Friend Sub RowsChanged()
            If _updating > 0 OrElse Rows Is Nothing Then Return
            SuspendLayout()
            For Each line In _lines
                If TypeOf line.Row Is EditorRow Then CType(line.Row, EditorRow).Editor = Nothing
                line.Caption.Dispose()
                line.Editor?.Dispose()
            Next
            _lines.Clear()
            ' Each editor row gets a live editor control of its own, whereas DevExpress paints the
            ' cells and opens one in-place editor only in the focused cell.
            For Each r As BaseRow In AllRows()
                Dim er = TryCast(r, EditorRow)
                Dim line As New Line With {.Row = r, .Height = LineHeight}
                If er Is Nothing Then
                    line.Caption = New Label With {.Text = TryCast(r, CategoryRow)?.Caption, .Font = New Font(Font, FontStyle.Bold), .BackColor = SystemColors.ControlLight, .TextAlign = ContentAlignment.MiddleLeft}
                Else
                    line.Caption = New Label With {.Text = er.Properties.Caption, .AutoEllipsis = True, .TextAlign = ContentAlignment.MiddleLeft}
                    line.Editor = MakeEditor(er)
                    If TypeOf line.Editor Is PictureEdit Then line.Height = 80
                    If TypeOf er.Properties.RowEdit Is RepositoryItemMemoExEdit Then line.Height = 60
                    Controls.Add(line.Editor)
                End If
                Controls.Add(line.Caption)
                _lines.Add(line)
            Next
            ResumeLayout()
            Arrange()
        End Sub

        ' Places the lines of the visible rows one under another.
        Friend Sub Arrange()
            Dim y = AutoScrollPosition.Y
            Dim width = Math.Max(RowHeaderWidth + 60, ClientSize.Width - If(VerticalScroll.Visible, 0, SystemInformation.VerticalScrollBarWidth))
            For Each line In _lines
                Dim shown = True
                Dim r = line.Row
                While r IsNot Nothing
                    shown = shown AndAlso r.Visible
                    r = r.ParentRow
                End While
                line.Caption.Visible = shown
                If line.Editor IsNot Nothing Then line.Editor.Visible = shown
                If Not shown Then Continue For
                If line.Editor Is Nothing Then
                    line.Caption.Bounds = New Rectangle(0, y, width, line.Height)
                Else
                    line.Caption.Bounds = New Rectangle(4, y, RowHeaderWidth - 4, LineHeight)
                    line.Editor.Bounds = New Rectangle(RowHeaderWidth, y + 1, width - RowHeaderWidth - 2, line.Height - 2)
                End If
                y += line.Height
            Next
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            Arrange()
        End Sub

        Private Class Line
            Public Row As BaseRow
            Public Caption As Label
            Public Editor As BaseEdit
            Public Height As Integer
        End Class

        Private Function MakeEditor(row As EditorRow) As BaseEdit
            Dim editor As BaseEdit
            If row.Properties.RowEdit IsNot Nothing Then
                editor = row.Properties.RowEdit.CreateEditor()
            ElseIf row.Properties.RowType Is GetType(Date) Then
                Dim de As New DateEdit()
                de.Properties.DisplayFormat.FormatString = row.Properties.Format.FormatString
                editor = de
            ElseIf row.Properties.RowType Is GetType(Boolean) Then
                editor = New CheckEdit()
            Else
                editor = New TextEdit()
            End If
            editor.EditValue = row.Properties.Value
            editor.Properties.ReadOnly = Not OptionsBehavior.Editable
            editor.Enabled = row.Enabled
            AddHandler editor.EditValueChanged, Sub(s, e) row.Properties.SetFromEditor(editor.EditValue)
            row.Editor = editor
            Return editor
        End Function
    End Class

End Namespace
