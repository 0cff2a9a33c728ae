' Stand-in for DevExpress DevExpress.XtraEditors: forms, message box, buttons, labels, panels and the data editors.
' Every editor is a BaseEdit (a Control that hosts the WinForms control doing the work: TextBox, ComboBox, DateTimePicker,
' PictureBox, CheckBox) with its settings in a typed Properties. EditValue is the value; EditValueChanged fires when code
' or the user changes it. Lookups list their rows in a ComboBox they fill themselves; editor buttons other than the
' drop-down sit at the right and raise ButtonClick (PerformClick(button) does the same from code).
Imports System.Collections.Specialized
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    ''' <summary>
    ''' A plain WinForms Form: no skin, LookAndFeel or other DevExpress form features apply.
    ''' </summary>
    Public Class XtraForm
        Inherits Form
    End Class

    Public Class XtraMessageBox
        ''' <summary>
        ''' Shows the standard WinForms MessageBox rather than the skinned DevExpress dialog; the
        ''' result is the same kind of DialogResult.
        ''' </summary>
        Public Shared Function Show(text As String) As DialogResult
            Return MessageBox.Show(text)
        End Function

        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(text, caption, buttons, icon)
        End Function
    End Class

    Public Enum ImageLocation
        [Default]
        TopCenter
    End Enum

    Public Class SimpleButton
        Inherits Button

        ''' <summary>
        ''' ImageLocation and ToolTip are only stored: no tooltip appears and the image keeps the
        ''' Button's own placement, unlike DevExpress, which shows the tooltip and places the image
        ''' by ImageLocation.
        ''' </summary>
        Public Property ImageLocation As ImageLocation
        Public Property ToolTip As String = ""
    End Class

    Public Class LabelControl
        Inherits Label

        Public Sub New()
            AutoSize = True
        End Sub

        ''' <summary>
        ''' Appearance is never applied, so the label's font and colors come from the Label's own
        ''' properties, where DevExpress paints the label from Appearance.
        ''' </summary>
        Public ReadOnly Property Appearance As New AppearanceObject()
    End Class

    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ' A panel with its Text as a caption bar; docked children fill the space under the caption.
    Public Class GroupControl
        Inherits PanelControl

        ''' <summary>
        ''' The caption bar is a fixed 20 pixels painted with system colors and the control's
        ''' ForeColor, taking only the font from AppearanceCaption; DevExpress sizes and paints it
        ''' from the skin and the caption appearance.
        ''' </summary>
        Private Const CaptionHeight As Integer = 20

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Public ReadOnly Property AppearanceCaption As New AppearanceObject()

        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Dim r = MyBase.DisplayRectangle
                Return New Rectangle(r.X + 2, r.Y + CaptionHeight, Math.Max(0, r.Width - 4), Math.Max(0, r.Height - CaptionHeight - 2))
            End Get
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim bar As New Rectangle(0, 0, Width - 1, CaptionHeight)
            e.Graphics.FillRectangle(SystemBrushes.ControlLight, bar)
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
            Using f As New Font(AppearanceCaption.Font, FontStyle.Bold)
                TextRenderer.DrawText(e.Graphics, Text, f, New Rectangle(4, 0, Width - 8, CaptionHeight), ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            End Using
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub
    End Class

    ' One choice of a list: the row, its key and the text shown.
    Friend Class ListChoice
        Public Row As Object
        Public Key As Object
        Public Text As String
        Public Cells As String()

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ' A checked list filled from DataSource (one item per row); GetItemValue answers the row's ValueMember.
    Public Class CheckedListBoxControl
        Inherits CheckedListBox

        Private _dataSource As Object
        Private _displayMember As String = ""
        Private _valueMember As String = ""

        Public Sub New()
            CheckOnClick = True
        End Sub

        Public Shadows Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value : Refill()
            End Set
        End Property

        Public Shadows Property DisplayMember As String
            Get
                Return _displayMember
            End Get
            Set(value As String)
                _displayMember = value : Refill()
            End Set
        End Property

        Public Shadows Property ValueMember As String
            Get
                Return _valueMember
            End Get
            Set(value As String)
                _valueMember = value : Refill()
            End Set
        End Property

        Private Sub Refill()
            BeginUpdate()
            Items.Clear()
            For Each row As Object In ListData.Rows(_dataSource)
                Items.Add(New ListChoice With {.Row = row, .Text = Convert.ToString(ListData.Field(row, _displayMember))})
            Next
            EndUpdate()
        End Sub

        Public ReadOnly Property ItemCount As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public Function GetItemValue(index As Integer) As Object
            Dim c = TryCast(Items(index), ListChoice)
            If c Is Nothing Then Return Items(index)
            Return ListData.Field(c.Row, _valueMember)
        End Function
    End Class

    ' Editors

    Public Class BaseEdit
        Inherits Control

        Private _properties As RepositoryItem
        Private _editValue As Object
        Private _syncing As Integer

        Public Sub New()
            SetStyle(ControlStyles.Selectable, False)
            Size = New Size(100, 20)
            Dim c = CreateInner()
            If c IsNot Nothing Then
                InnerControl = c
                c.Dock = DockStyle.Fill
                Controls.Add(c)
                AddHandler c.KeyDown, AddressOf InnerKeyDown
                AddHandler c.KeyUp, Sub(s, e) OnKeyUp(e)
                AddHandler c.KeyPress, Sub(s, e) OnKeyPress(e)
                AddHandler c.Click, Sub(s, e) OnClick(e)
                AddHandler c.TextChanged, Sub(s, e) OnTextChanged(e)
            End If
        End Sub

        ' The WinForms control doing the work (Nothing for a bare BaseEdit).
        Protected Friend ReadOnly Property InnerControl As Control

        Protected Overridable Function CreateInner() As Control
            Return Nothing
        End Function

        Public Property EnterMoveNextControl As Boolean

        Public ReadOnly Property Properties As RepositoryItem
            Get
                If _properties Is Nothing Then SetProperties(CreateRepositoryItem())
                Return _properties
            End Get
        End Property

        Protected Overridable Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItem()
        End Function

        Friend Sub SetProperties(item As RepositoryItem)
            If _properties IsNot Nothing Then RemoveHandler _properties.Changed, AddressOf PropertiesChanged
            _properties = item
            AddHandler item.Changed, AddressOf PropertiesChanged
            PropertiesChanged(item, EventArgs.Empty)
        End Sub

        Private Sub PropertiesChanged(sender As Object, e As EventArgs)
            Sync(AddressOf ApplyProperties)
        End Sub

        ' Shows the settings in Properties on the inner control.
        Protected Overridable Sub ApplyProperties()
        End Sub

        Public Overridable Property EditValue As Object
            Get
                Return _editValue
            End Get
            Set(value As Object)
                ChangeEditValue(value, True)
            End Set
        End Property

        ' Stores a value; showIt puts it on the inner control (False when the value came from there).
        Protected Sub ChangeEditValue(value As Object, showIt As Boolean)
            Dim changed = Not Object.Equals(_editValue, value)
            _editValue = value
            If showIt Then Sync(AddressOf ShowEditValue)
            If changed AndAlso Not Properties.IsLoading Then OnEditValueChanged(EventArgs.Empty)
        End Sub

        Protected Overridable Sub ShowEditValue()
        End Sub

        ' Runs an update of the inner control without taking the inner control's events as user edits.
        Protected Sub Sync(action As Action)
            _syncing += 1
            Try
                action()
            Finally
                _syncing -= 1
            End Try
        End Sub

        Protected ReadOnly Property Syncing As Boolean
            Get
                Return _syncing > 0
            End Get
        End Property

        Public Event EditValueChanged As EventHandler

        Protected Overridable Sub OnEditValueChanged(e As EventArgs)
            RaiseEvent EditValueChanged(Me, e)
        End Sub

        Private Sub InnerKeyDown(sender As Object, e As KeyEventArgs)
            OnKeyDown(e)
            If e.KeyCode = Keys.Enter AndAlso EnterMoveNextControl AndAlso Parent IsNot Nothing Then
                Parent.SelectNextControl(Me, True, True, True, True)
                e.Handled = True
            End If
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            If InnerControl IsNot Nothing Then InnerControl.Focus()
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            PropertiesChanged(Me, e)
        End Sub
    End Class

    Public Class TextEdit
        Inherits BaseEdit

        Public Sub New()
            Dim box = TryCast(InnerControl, TextBox)
            If box IsNot Nothing Then AddHandler box.TextChanged, AddressOf BoxTextChanged
        End Sub

        Protected Overrides Function CreateInner() As Control
            Return New TextBox()
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemTextEdit
            Get
                Return CType(MyBase.Properties, RepositoryItemTextEdit)
            End Get
        End Property

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemTextEdit()
        End Function

        Private Sub BoxTextChanged(sender As Object, e As EventArgs)
            If Not Syncing Then ChangeEditValue(Properties.ParseText(InnerControl.Text), False)
        End Sub

        ''' <summary>
        ''' NullText and Appearance aren't applied: a null value leaves the box empty and the box
        ''' keeps its default font and colors, where DevExpress shows NullText and paints with
        ''' Appearance.
        ''' </summary>
        Protected Overrides Sub ApplyProperties()
            Dim box = TryCast(InnerControl, TextBox)
            If box Is Nothing Then Return
            Dim p = Properties
            box.ReadOnly = p.ReadOnly
            box.MaxLength = If(p.MaxLength > 0, p.MaxLength, 32767)
            box.PasswordChar = p.PasswordChar
            box.CharacterCasing = p.CharacterCasing
            ' A memo-ex item is edited in place as a multi-line box with a vertical scroll bar,
            ' not through a drop-down window as in DevExpress.
            If TypeOf p Is RepositoryItemMemoExEdit Then box.Multiline = True : box.ScrollBars = ScrollBars.Vertical
        End Sub

        Protected Overrides Sub ShowEditValue()
            If TypeOf InnerControl Is TextBox Then InnerControl.Text = If(ListData.IsNull(EditValue), "", Convert.ToString(EditValue))
        End Sub

        Public Overrides Property Text As String
            Get
                Return If(InnerControl Is Nothing, MyBase.Text, InnerControl.Text)
            End Get
            Set(value As String)
                If InnerControl Is Nothing Then MyBase.Text = value Else InnerControl.Text = value
            End Set
        End Property
    End Class

    Public Class MemoEdit
        Inherits TextEdit

        Public Sub New()
            Dim box = CType(InnerControl, TextBox)
            box.Multiline = True
            box.ScrollBars = ScrollBars.Vertical
            box.AcceptsReturn = True
        End Sub

        Public Shadows ReadOnly Property Properties As RepositoryItemMemoEdit
            Get
                Return CType(MyBase.Properties, RepositoryItemMemoEdit)
            End Get
        End Property

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemMemoEdit()
        End Function
    End Class

    Public Class ButtonEdit
        Inherits TextEdit

        Private ReadOnly _buttonBar As New Panel With {.Dock = DockStyle.Right, .Width = 0}
        Private _watched As EditorButtonCollection

        Public Sub New()
            Controls.Add(_buttonBar)
        End Sub

        Public Shadows ReadOnly Property Properties As RepositoryItemButtonEdit
            Get
                Return CType(MyBase.Properties, RepositoryItemButtonEdit)
            End Get
        End Property

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemButtonEdit()
        End Function

        ''' <summary>
        ''' TextEditStyle isn't read here, so a ButtonEdit set to DisableTextEditor or
        ''' HideTextEditor still shows its text box and takes typing; only ComboBoxEdit uses the
        ''' style.
        ''' </summary>
        Protected Overrides Sub ApplyProperties()
            MyBase.ApplyProperties()
            If _watched IsNot Properties.Buttons Then
                If _watched IsNot Nothing Then RemoveHandler _watched.CollectionChanged, AddressOf ShowButtons
                _watched = Properties.Buttons
                AddHandler _watched.CollectionChanged, AddressOf ShowButtons
            End If
            ShowButtons(Nothing, Nothing)
        End Sub

        ' One small button per editor button; the drop-down (Combo) button is the inner control's own arrow.
        Private Sub ShowButtons(sender As Object, e As NotifyCollectionChangedEventArgs)
            For Each old In _buttonBar.Controls.Cast(Of Control).ToList()
                old.Dispose()
            Next
            For Each eb As EditorButton In Properties.Buttons
                If eb.Kind = ButtonPredefines.Combo Then Continue For
                Dim b As New Button With {.Dock = DockStyle.Right, .Width = 22, .Tag = eb, .TabStop = False, .AccessibleName = eb.Caption}
                Dim glyph = ButtonText(eb)
                AddHandler b.Paint, Sub(s, pe) TextRenderer.DrawText(pe.Graphics, glyph, b.Font, b.ClientRectangle, b.ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                AddHandler b.Click, Sub(s, a) PerformClick(CType(CType(s, Button).Tag, EditorButton))
                _buttonBar.Controls.Add(b)
            Next
            _buttonBar.Width = 22 * _buttonBar.Controls.Count
        End Sub

        ''' <summary>
        ''' Kinds other than Plus and Redo are all drawn as "...", and a button's Caption only
        ''' becomes its accessible name, while DevExpress paints each kind's own glyph and can show
        ''' the caption.
        ''' </summary>
        Private Shared Function ButtonText(eb As EditorButton) As String
            Select Case eb.Kind
                Case ButtonPredefines.Plus : Return "+"
                Case ButtonPredefines.Redo : Return ChrW(&H21BB)
                Case Else : Return "..."
            End Select
        End Function

        Public Sub PerformClick(button As EditorButton)
            OnButtonClick(New ButtonPressedEventArgs(button))
        End Sub

        Public Event ButtonClick As ButtonPressedEventHandler

        Protected Overridable Sub OnButtonClick(e As ButtonPressedEventArgs)
            RaiseEvent ButtonClick(Me, e)
        End Sub
    End Class

    ' A date picker; EditValue is a Date (Nothing shows an empty box).
    Public Class DateEdit
        Inherits ButtonEdit

        Public Sub New()
            AddHandler Picker.ValueChanged, AddressOf PickerValueChanged
        End Sub

        Protected Overrides Function CreateInner() As Control
            ' A WinForms DateTimePicker replaces the DevExpress calendar drop-down;
            ' Properties.Buttons still appear to its right, and VistaTimeProperties has no effect.
            Return New DateTimePicker With {.Format = DateTimePickerFormat.Custom}
        End Function

        Private ReadOnly Property Picker As DateTimePicker = CType(InnerControl, DateTimePicker)

        Public Shadows ReadOnly Property Properties As RepositoryItemDateEdit
            Get
                Return CType(MyBase.Properties, RepositoryItemDateEdit)
            End Get
        End Property

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemDateEdit()
        End Function

        Private Sub PickerValueChanged(sender As Object, e As EventArgs)
            If Syncing Then Return
            ChangeEditValue(Picker.Value, False)
            Sync(AddressOf ShowEditValue)
        End Sub

        Protected Overrides Sub ApplyProperties()
            MyBase.ApplyProperties()
            Picker.Enabled = Not Properties.ReadOnly
            ShowEditValue()
        End Sub

        Protected Overrides Sub ShowEditValue()
            Dim v = EditValue
            If TypeOf v Is String AndAlso IsDate(v) Then v = CDate(v)
            If TypeOf v Is Date Then
                Dim d = CDate(v)
                If d < Picker.MinDate Then d = Picker.MinDate
                If d > Picker.MaxDate Then d = Picker.MaxDate
                Picker.Value = d
                Dim fs = Properties.DisplayFormat.FormatString
                ' A composite format string such as "{0:d}" falls back to the culture's short date
                ' pattern here, though DevExpress applies it.
                Picker.CustomFormat = If(fs = "" OrElse fs.Contains("{"), Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern, fs)
            Else
                Picker.CustomFormat = " "
            End If
        End Sub

        Public Overrides Property Text As String
            Get
                Return If(InnerControl Is Nothing, MyBase.Text, Properties.GetDisplayText(EditValue))
            End Get
            Set(value As String)
                If InnerControl Is Nothing Then MyBase.Text = value : Return
                EditValue = If(IsDate(value), CObj(CDate(value)), Nothing)
            End Set
        End Property
    End Class

    ' A combo box of Properties.Items; EditValue is the chosen item (or the typed text when the text editor is on).
    Public Class ComboBoxEdit
        Inherits ButtonEdit

        Private _watched As ComboBoxItemCollection
        Private _itemsDirty As Boolean

        Public Sub New()
            AddHandler Combo.SelectedIndexChanged, AddressOf ComboSelected
            AddHandler Combo.TextChanged, AddressOf ComboTyped
            AddHandler Combo.DropDown, Sub(s, e) EnsureItems()
            AddHandler Combo.GotFocus, Sub(s, e) EnsureItems()
        End Sub

        Protected Overrides Function CreateInner() As Control
            Return New ComboBox()
        End Function

        Private ReadOnly Property Combo As ComboBox = CType(InnerControl, ComboBox)

        Public Shadows ReadOnly Property Properties As RepositoryItemComboBox
            Get
                Return CType(MyBase.Properties, RepositoryItemComboBox)
            End Get
        End Property

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemComboBox()
        End Function

        Protected Overrides Sub ApplyProperties()
            MyBase.ApplyProperties()
            If _watched IsNot Properties.Items Then
                If _watched IsNot Nothing Then RemoveHandler _watched.CollectionChanged, AddressOf ItemsChanged
                _watched = Properties.Items
                AddHandler _watched.CollectionChanged, AddressOf ItemsChanged
                _itemsDirty = True
            End If
            ' HideTextEditor and DisableTextEditor both become a DropDownList, so the selected
            ' text is still shown, where DevExpress's HideTextEditor leaves no text area at all.
            Combo.DropDownStyle = If(Properties.TextEditStyle = TextEditStyles.Standard, ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
            Combo.Enabled = Not Properties.ReadOnly
            ShowEditValue()
        End Sub

        Private Sub ItemsChanged(sender As Object, e As NotifyCollectionChangedEventArgs)
            _itemsDirty = True
        End Sub

        Private Sub EnsureItems()
            If Not _itemsDirty Then Return
            _itemsDirty = False
            Sync(Sub()
                     Combo.BeginUpdate()
                     Combo.Items.Clear()
                     Combo.Items.AddRange(Properties.Items.ToArray())
                     Combo.EndUpdate()
                     ShowEditValue()
                 End Sub)
        End Sub

        Private Sub ComboSelected(sender As Object, e As EventArgs)
            If Not Syncing Then ChangeEditValue(Combo.SelectedItem, False)
        End Sub

        Private Sub ComboTyped(sender As Object, e As EventArgs)
            If Not Syncing AndAlso Combo.DropDownStyle = ComboBoxStyle.DropDown AndAlso Combo.SelectedIndex < 0 Then ChangeEditValue(Combo.Text, False)
        End Sub

        Protected Overrides Sub ShowEditValue()
            EnsureItems()
            Dim v = EditValue
            Dim i = 0
            While i < Combo.Items.Count AndAlso Not ListData.SameValue(Combo.Items(i), v)
                i += 1
            End While
            If i < Combo.Items.Count Then
                Combo.SelectedIndex = i
            Else
                Combo.SelectedIndex = -1
                Combo.Text = If(ListData.IsNull(v) OrElse Combo.DropDownStyle = ComboBoxStyle.DropDownList, "", Convert.ToString(v))
            End If
        End Sub

        Public Property SelectedIndex As Integer
            Get
                EnsureItems()
                Return Combo.SelectedIndex
            End Get
            Set(value As Integer)
                EnsureItems()
                Sync(Sub() Combo.SelectedIndex = value)
                ChangeEditValue(Combo.SelectedItem, False)
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                If InnerControl Is Nothing Then Return MyBase.Text
                If Combo.DropDownStyle = ComboBoxStyle.DropDownList Then Return Convert.ToString(Combo.SelectedItem)
                Return Combo.Text
            End Get
            Set(value As String)
                If InnerControl Is Nothing Then MyBase.Text = value : Return
                EnsureItems()
                Dim i = Combo.FindStringExact(value)
                If i >= 0 OrElse Combo.DropDownStyle = ComboBoxStyle.DropDownList Then
                    SelectedIndex = i
                Else
                    EditValue = value
                End If
            End Set
        End Property
    End Class

    ' The lookups: the rows of Properties.DataSource (in list order, filters applied) are the choices; EditValue is the
    ' chosen row's ValueMember, the box shows its DisplayMember and the list shows the popup columns.
    Public Class LookUpEditBase
        Inherits ButtonEdit

        Private _choicesDirty As Boolean = True

        Public Sub New()
            Combo.DrawMode = DrawMode.OwnerDrawFixed
            AddHandler Combo.SelectedIndexChanged, AddressOf ComboSelected
            AddHandler Combo.DropDown, Sub(s, e) LoadChoices()
            AddHandler Combo.GotFocus, Sub(s, e) If _choicesDirty Then LoadChoices()
            AddHandler Combo.DrawItem, AddressOf DrawChoice
        End Sub

        ''' <summary>
        ''' Every lookup, grid and search kinds alike, lists its choices in this owner-drawn
        ''' ComboBox instead of a popup grid: no column headers, no column sorting, no search box
        ''' for SearchLookUpEdit, and of a GridLookUpEdit's View only its visible columns and their
        ''' widths are used.
        ''' </summary>
        Protected Overrides Function CreateInner() As Control
            Return New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        End Function

        Private ReadOnly Property Combo As ComboBox = CType(InnerControl, ComboBox)

        Private ReadOnly Property LookupProperties As RepositoryItemLookUpEditBase
            Get
                Return CType(MyBase.Properties, RepositoryItemLookUpEditBase)
            End Get
        End Property

        Protected Overrides Sub ApplyProperties()
            MyBase.ApplyProperties()
            Combo.Enabled = Not LookupProperties.ReadOnly
            _choicesDirty = True
            If Not ListData.IsNull(EditValue) Then LoadChoices()
        End Sub

        ' Fills the list from the data as it is now.
        Private Sub LoadChoices()
            Dim p = LookupProperties
            Dim cols = p.GetPopupColumns()
            Dim choices As New List(Of ListChoice)
            For Each row As Object In p.GetListRows()
                choices.Add(New ListChoice With {.Row = row, .Key = p.GetKeyValue(row), .Text = p.GetRowDisplayText(row),
                            .Cells = cols.Select(Function(c) Convert.ToString(ListData.Field(row, c.Key))).ToArray()})
            Next
            Sync(Sub()
                     Combo.BeginUpdate()
                     Combo.Items.Clear()
                     Combo.Items.AddRange(choices.ToArray())
                     Combo.EndUpdate()
                     SelectCurrent()
                 End Sub)
            _choicesDirty = False
            Dim width = cols.Sum(Function(c) Math.Max(c.Value, 20)) + 4
            Dim lp = TryCast(p, RepositoryItemLookUpEdit)
            If lp IsNot Nothing Then
                width = Math.Max(width, lp.PopupWidth)
                If lp.DropDownRows > 0 Then Combo.MaxDropDownItems = Math.Min(100, lp.DropDownRows)
            End If
            width = Math.Max(width, p.PopupFormWidth)
            Dim sp = TryCast(p, RepositoryItemSearchLookUpEdit)
            If sp IsNot Nothing Then width = Math.Max(width, sp.PopupFormSize.Width)
            Combo.DropDownWidth = Math.Max(Combo.Width, width)
        End Sub

        Private Sub SelectCurrent()
            Dim i = 0
            While i < Combo.Items.Count AndAlso Not ListData.SameValue(CType(Combo.Items(i), ListChoice).Key, EditValue)
                i += 1
            End While
            Combo.SelectedIndex = If(i < Combo.Items.Count, i, -1)
        End Sub

        Private Sub ComboSelected(sender As Object, e As EventArgs)
            If Syncing Then Return
            Dim c = TryCast(Combo.SelectedItem, ListChoice)
            ChangeEditValue(If(c Is Nothing, Nothing, c.Key), False)
        End Sub

        Protected Overrides Sub ShowEditValue()
            If _choicesDirty Then LoadChoices() : Return
            SelectCurrent()
            If Combo.SelectedIndex < 0 AndAlso Not ListData.IsNull(EditValue) Then LoadChoices()
        End Sub

        ' In the list a row shows its popup columns; in the box, its display text.
        Private Sub DrawChoice(sender As Object, e As DrawItemEventArgs)
            e.DrawBackground()
            If e.Index >= 0 AndAlso e.Index < Combo.Items.Count Then
                Dim c = CType(Combo.Items(e.Index), ListChoice)
                Dim cols = LookupProperties.GetPopupColumns()
                If (e.State And DrawItemState.ComboBoxEdit) <> 0 OrElse cols.Count = 0 Then
                    TextRenderer.DrawText(e.Graphics, c.Text, e.Font, e.Bounds, e.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                Else
                    Dim x = e.Bounds.X
                    For i = 0 To cols.Count - 1
                        Dim w = Math.Max(cols(i).Value, 20)
                        TextRenderer.DrawText(e.Graphics, c.Cells(i), e.Font, New Rectangle(x, e.Bounds.Y, w, e.Bounds.Height), e.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                        x += w
                    Next
                End If
            End If
            e.DrawFocusRectangle()
        End Sub

        Public Overrides Property Text As String
            Get
                Return If(InnerControl Is Nothing, MyBase.Text, LookupProperties.GetDisplayText(EditValue))
            End Get
            Set(value As String)
                If InnerControl Is Nothing Then MyBase.Text = value : Return
                If String.IsNullOrEmpty(value) Then EditValue = Nothing : Return
                For Each row As Object In LookupProperties.GetListRows()
                    If LookupProperties.GetRowDisplayText(row) = value Then EditValue = LookupProperties.GetKeyValue(row) : Return
                Next
            End Set
        End Property
    End Class

    Public Class LookUpEdit
        Inherits LookUpEditBase

        Public Shadows ReadOnly Property Properties As RepositoryItemLookUpEdit
            Get
                Return CType(MyBase.Properties, RepositoryItemLookUpEdit)
            End Get
        End Property

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemLookUpEdit()
        End Function

        ' The position of the chosen row in the list (-1 for none); setting it chooses that row.
        Public Property ItemIndex As Integer
            Get
                Dim rows = Properties.GetListRows()
                For i = 0 To rows.Count - 1
                    If ListData.SameValue(Properties.GetKeyValue(rows(i)), EditValue) Then Return i
                Next
                Return -1
            End Get
            Set(value As Integer)
                Dim rows = Properties.GetListRows()
                EditValue = If(value >= 0 AndAlso value < rows.Count, Properties.GetKeyValue(rows(value)), Nothing)
            End Set
        End Property
    End Class

    Public Class GridLookUpEdit
        Inherits LookUpEditBase

        Public Shadows ReadOnly Property Properties As RepositoryItemGridLookUpEdit
            Get
                Return CType(MyBase.Properties, RepositoryItemGridLookUpEdit)
            End Get
        End Property

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemGridLookUpEdit()
        End Function
    End Class

    Public Class SearchLookUpEdit
        Inherits LookUpEditBase

        Public Shadows ReadOnly Property Properties As RepositoryItemSearchLookUpEdit
            Get
                Return CType(MyBase.Properties, RepositoryItemSearchLookUpEdit)
            End Get
        End Property

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemSearchLookUpEdit()
        End Function
    End Class

    ' A picture; EditValue is the Image, or its bytes when Properties.PictureStoreMode is ByteArray.
    ' Double-click (or the menu) loads a picture from a file.
    Public Class PictureEdit
        Inherits BaseEdit

        ''' <summary>
        ''' The menu offers only Load and Clear, where DevExpress's picture menu also has cut, copy,
        ''' paste and save.
        ''' </summary>
        Private ReadOnly _menu As New ContextMenu()

        Public Sub New()
            AddHandler Box.DoubleClick, Sub(s, e) If Not Properties.ReadOnly Then LoadImage()
            _menu.MenuItems.Add("Load...", Sub(s, e) LoadImage())
            _menu.MenuItems.Add("Clear", Sub(s, e) EditValue = Nothing)
            Box.ContextMenu = _menu
        End Sub

        Protected Overrides Function CreateInner() As Control
            Return New PictureBox With {.SizeMode = PictureBoxSizeMode.Zoom, .BorderStyle = BorderStyle.FixedSingle}
        End Function

        Private ReadOnly Property Box As PictureBox = CType(InnerControl, PictureBox)

        Public Shadows ReadOnly Property Properties As RepositoryItemPictureEdit
            Get
                Return CType(MyBase.Properties, RepositoryItemPictureEdit)
            End Get
        End Property

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemPictureEdit()
        End Function

        Protected Overrides Sub ApplyProperties()
            Select Case Properties.SizeMode
                Case PictureSizeMode.Stretch : Box.SizeMode = PictureBoxSizeMode.StretchImage
                Case PictureSizeMode.Clip : Box.SizeMode = PictureBoxSizeMode.Normal
                ' Squeeze falls to Zoom, which also enlarges a small picture to fill the box;
                ' DevExpress's Squeeze keeps a picture that fits at its own size and shrinks only
                ' larger ones.
                Case Else : Box.SizeMode = PictureBoxSizeMode.Zoom
            End Select
            Box.ContextMenu = If(Properties.ShowMenu AndAlso Not Properties.ReadOnly, _menu, Nothing)
        End Sub

        Protected Overrides Sub ShowEditValue()
            Dim v = EditValue
            Dim bytes = TryCast(v, Byte())
            If bytes IsNot Nothing AndAlso bytes.Length > 0 Then
                Try
                    v = Image.FromStream(New IO.MemoryStream(bytes))
                Catch ex As ArgumentException
                    v = Nothing
                End Try
            End If
            Box.Image = TryCast(v, Image)
        End Sub

        Public Property Image As Image
            Get
                Return Box.Image
            End Get
            Set(value As Image)
                EditValue = value
            End Set
        End Property

        Public Sub LoadImage()
            Using dlg As New OpenFileDialog With {.Filter = "Image Files|*.bmp;*.gif;*.jpg;*.jpeg;*.png;*.ico|All Files|*.*"}
                If dlg.ShowDialog() <> DialogResult.OK Then Return
                Dim bytes = IO.File.ReadAllBytes(dlg.FileName)
                If Properties.PictureStoreMode = PictureStoreMode.ByteArray Then
                    EditValue = bytes
                Else
                    EditValue = Image.FromStream(New IO.MemoryStream(bytes))
                End If
            End Using
        End Sub
    End Class

    ' A check box; EditValue is a Boolean (the vertical grid's and the grid's editor for RepositoryItemCheckEdit).
    Public Class CheckEdit
        Inherits BaseEdit

        Public Sub New()
            AddHandler Box.CheckedChanged, Sub(s, e) If Not Syncing Then ChangeEditValue(Box.Checked, False)
        End Sub

        Protected Overrides Function CreateInner() As Control
            ' Text isn't passed to this check box, so no caption appears beside it, unlike
            ' DevExpress's CheckEdit, whose Text is that caption.
            Return New CheckBox()
        End Function

        Private ReadOnly Property Box As CheckBox = CType(InnerControl, CheckBox)

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemCheckEdit()
        End Function

        Protected Overrides Sub ApplyProperties()
            Box.Enabled = Not Properties.ReadOnly
        End Sub

        Protected Overrides Sub ShowEditValue()
            Dim v = EditValue
            ' A value other than Nothing, DBNull or a Boolean goes through CBool, so 0 is
            ' unchecked and any other number checked; DevExpress compares the value with
            ' ValueChecked and ValueUnchecked instead.
            Box.Checked = Not ListData.IsNull(v) AndAlso CBool(v)
        End Sub
    End Class

End Namespace
