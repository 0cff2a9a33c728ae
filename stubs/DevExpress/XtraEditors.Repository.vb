' Stand-in for DevExpress DevExpress.XtraEditors.Repository and .Mask: editor settings objects (an editor's Properties, a grid column's ColumnEdit).
' For hosts (grid, vertical grid, bars): item.CreateEditor() gives a live editor (a BaseEdit with its own copy of these settings; read and
' write its EditValue, listen to EditValueChanged), item.GetDisplayText(value) gives a cell's text (a lookup answers its display member).
' A lookup's choices: GetListRows() (DataTable → its DefaultView), GetRowByKeyValue, GetKeyValue(row), GetRowDisplayText(row).
Imports System.Collections.ObjectModel
Imports System.Globalization
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.XtraEditors.Mask

    Public Enum MaskType
        None
        Regular
    End Enum

    ''' <summary>
    ''' These mask settings are only stored: no editor reads them, so typed text is neither checked
    ''' nor shaped, where a DevExpress editor enforces the mask.
    ''' </summary>
    Public Class MaskProperties
        Public Property EditMask As String = ""
        Public Property MaskType As MaskType
        Public Property SaveLiteral As Boolean = True
        Public Property UseMaskAsDisplayFormat As Boolean
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Repository

    ' Reading a data source the way the editors and lookups need it.
    Friend Module ListData
        Public Function Rows(dataSource As Object) As IList
            If dataSource Is Nothing Then Return New Object() {}
            Dim ds = TryCast(dataSource, DataSet)
            If ds IsNot Nothing Then Return If(ds.Tables.Count > 0, ds.Tables(0).DefaultView, New Object() {})
            Return If(TryCast(ListBindingHelper.GetList(dataSource), IList), New Object() {})
        End Function

        Public Function Field(row As Object, name As String) As Object
            If row Is Nothing OrElse String.IsNullOrEmpty(name) Then Return row
            Dim drv = TryCast(row, DataRowView)
            If drv IsNot Nothing Then Return If(drv.Row.Table.Columns.Contains(name), drv(name), Nothing)
            Dim dr = TryCast(row, DataRow)
            If dr IsNot Nothing Then Return If(dr.Table.Columns.Contains(name), dr(name), Nothing)
            Dim p = TypeDescriptor.GetProperties(row).Find(name, True)
            Return If(p Is Nothing, Nothing, p.GetValue(row))
        End Function

        Public Function IsNull(v As Object) As Boolean
            Return v Is Nothing OrElse TypeOf v Is DBNull
        End Function

        ' Keys match across number types and between a number and its text ("5" finds 5).
        Public Function SameValue(a As Object, b As Object) As Boolean
            If IsNull(a) OrElse IsNull(b) Then Return IsNull(a) AndAlso IsNull(b)
            If a.Equals(b) Then Return True
            Return String.Equals(Convert.ToString(a, CultureInfo.InvariantCulture), Convert.ToString(b, CultureInfo.InvariantCulture), StringComparison.Ordinal)
        End Function

        Public Function Format(value As Object, fmt As FormatInfo) As String
            If IsNull(value) Then Return ""
            Dim fs = If(fmt Is Nothing, "", fmt.FormatString)
            If fs <> "" Then
                If fs.Contains("{0") Then Return String.Format(fs, value)
                Dim f = TryCast(value, IFormattable)
                If f IsNot Nothing Then Return f.ToString(fs, Nothing)
            End If
            Return Convert.ToString(value)
        End Function
    End Module

    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize

        ' Raised when the data of a lookup or the whole set of settings (EndInit) has changed; the editors built on
        ' this item re-apply it (they also do when their window is made).
        Friend Event Changed As EventHandler

        ''' <summary>
        ''' Appearance and AutoHeight are kept but never applied by any editor here, while
        ''' DevExpress uses them for the editor's font, colors and height.
        ''' </summary>
        Public ReadOnly Property Appearance As New AppearanceObject()
        Public Property AutoHeight As Boolean = True
        Public Property Name As String = ""
        Public Property NullText As String = ""
        Public Property [ReadOnly] As Boolean

        Protected Friend Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        ' Between the designer's BeginInit and EndInit the editor raises no EditValueChanged.
        Friend Property IsLoading As Boolean

        Public Overridable Sub BeginInit() Implements ISupportInitialize.BeginInit
            IsLoading = True
        End Sub

        Public Overridable Sub EndInit() Implements ISupportInitialize.EndInit
            IsLoading = False
            OnChanged()
        End Sub

        ' The text a cell shows for a value edited with this item.
        Public Overridable Function GetDisplayText(editValue As Object) As String
            Return ListData.Format(editValue, Nothing)
        End Function

        ' A new editor with its own copy of these settings (so a host may change the editor's Properties alone).
        Public Function CreateEditor() As BaseEdit
            Dim editor = NewEditor()
            ' MemberwiseClone is shallow, so the copy shares this item's Buttons, Items, Columns,
            ' Appearance and format objects, and changing them through one editor changes every
            ' editor made from this item; DevExpress gives the editor its own copies. Clearing
            ' ChangedEvent keeps the copy's changes from reaching this item's listeners.
            Dim copy = CType(MemberwiseClone(), RepositoryItem)
            copy.ChangedEvent = Nothing
            editor.SetProperties(copy)
            Return editor
        End Function

        ''' <summary>
        ''' Button, spin, calc and memo-ex items don't override this, so CreateEditor gives them a
        ''' TextEdit with no buttons, spinner or popup, where DevExpress makes the matching editor
        ''' for each.
        ''' </summary>
        Protected Overridable Function NewEditor() As BaseEdit
            Return New BaseEdit()
        End Function
    End Class

    Public Class RepositoryItemCollection
        Inherits Collection(Of RepositoryItem)

        Default Public Overloads ReadOnly Property Item(name As String) As RepositoryItem
            Get
                For Each r As RepositoryItem In Me
                    If r.Name = name Then Return r
                Next
                Return Nothing
            End Get
        End Property

        Public Sub AddRange(items As RepositoryItem())
            For Each r As RepositoryItem In items
                Add(r)
            Next
        End Sub
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem

        Public Property CharacterCasing As CharacterCasing
        ''' <summary>
        ''' EditFormat is never read, and DisplayFormat only shapes GetDisplayText's cell text; the
        ''' live TextEdit shows its value unformatted, unlike DevExpress, which shows the formatted
        ''' text while the editor isn't focused.
        ''' </summary>
        Public ReadOnly Property DisplayFormat As New FormatInfo()
        Public ReadOnly Property EditFormat As New FormatInfo()
        Public ReadOnly Property Mask As New MaskProperties()
        Public Property MaxLength As Integer
        Public Property PasswordChar As Char

        Public Overrides Function GetDisplayText(editValue As Object) As String
            If PasswordChar <> Nothing AndAlso Not ListData.IsNull(editValue) Then Return New String(PasswordChar, CStr(editValue).Length)
            Return ListData.Format(editValue, DisplayFormat)
        End Function

        Protected Overrides Function NewEditor() As BaseEdit
            Return New TextEdit()
        End Function

        ' The value a typed text stands for (numeric editors give a number).
        Protected Friend Overridable Function ParseText(text As String) As Object
            Return text
        End Function
    End Class

    Public Class RepositoryItemMemoEdit
        Inherits RepositoryItemTextEdit

        Protected Overrides Function NewEditor() As BaseEdit
            Return New MemoEdit()
        End Function
    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit

        Public ReadOnly Property Buttons As New EditorButtonCollection()
        Public Property TextEditStyle As TextEditStyles
    End Class

    Public Class RepositoryItemSpinEdit
        Inherits RepositoryItemButtonEdit

        Public Property IsFloatValue As Boolean = True
        Public Property MaxValue As Decimal
        Public Property MinValue As Decimal

        Protected Friend Overrides Function ParseText(text As String) As Object
            Dim d As Decimal
            If Not Decimal.TryParse(text, d) Then Return DBNull.Value
            If MaxValue > MinValue Then d = Math.Min(Math.Max(d, MinValue), MaxValue)
            Return If(IsFloatValue, CObj(d), CObj(CInt(Math.Round(d))))
        End Function
    End Class

    Public Class RepositoryItemPopupBase
        Inherits RepositoryItemButtonEdit

        Public Property ImmediatePopup As Boolean
    End Class

    Public Class RepositoryItemCalcEdit
        Inherits RepositoryItemPopupBase

        Protected Friend Overrides Function ParseText(text As String) As Object
            Dim d As Decimal
            Return If(Decimal.TryParse(text, d), CObj(d), DBNull.Value)
        End Function
    End Class

    Public Class RepositoryItemMemoExEdit
        Inherits RepositoryItemPopupBase

        Public Property AcceptsTab As Boolean
        Public Property ShowIcon As Boolean = True
    End Class

    Public Class RepositoryItemDateEdit
        Inherits RepositoryItemPopupBase

        Public ReadOnly Property VistaTimeProperties As New RepositoryItemButtonEdit()

        Protected Overrides Function NewEditor() As BaseEdit
            Return New DateEdit()
        End Function

        Public Overrides Function GetDisplayText(editValue As Object) As String
            If TypeOf editValue Is Date AndAlso DisplayFormat.FormatString = "" Then Return CDate(editValue).ToString("d")
            Return MyBase.GetDisplayText(editValue)
        End Function
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItemPopupBase

        Public ReadOnly Property Items As New ComboBoxItemCollection()

        Protected Overrides Function NewEditor() As BaseEdit
            Return New ComboBoxEdit()
        End Function
    End Class

    Public Class RepositoryItemLookUpEditBase
        Inherits RepositoryItemPopupBase

        Private _dataSource As Object
        Private _displayMember As String = ""
        Private _valueMember As String = ""

        Public Property CloseUpKey As KeyShortcut
        Public Property PopupFormWidth As Integer

        Public Overridable Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value : OnChanged()
            End Set
        End Property

        Public Property DisplayMember As String
            Get
                Return _displayMember
            End Get
            Set(value As String)
                _displayMember = value : OnChanged()
            End Set
        End Property

        Public Property ValueMember As String
            Get
                Return _valueMember
            End Get
            Set(value As String)
                _valueMember = value : OnChanged()
            End Set
        End Property

        ' The rows the choices come from, in list order (a DataTable gives its DefaultView, so its RowFilter applies).
        Public Function GetListRows() As IList
            Return ListData.Rows(DataSource)
        End Function

        Public Function GetKeyValue(row As Object) As Object
            Return ListData.Field(row, ValueMember)
        End Function

        Public Function GetRowDisplayText(row As Object) As String
            Return Convert.ToString(ListData.Field(row, If(DisplayMember <> "", DisplayMember, ValueMember)))
        End Function

        Public Function GetRowByKeyValue(keyValue As Object) As Object
            If ListData.IsNull(keyValue) Then Return Nothing
            For Each row As Object In GetListRows()
                If ListData.SameValue(GetKeyValue(row), keyValue) Then Return row
            Next
            Return Nothing
        End Function

        Public Overrides Function GetDisplayText(editValue As Object) As String
            Dim row = GetRowByKeyValue(editValue)
            Return If(row Is Nothing, If(ListData.IsNull(editValue), NullText, ""), GetRowDisplayText(row))
        End Function

        Public Function GetDisplayTextByKeyValue(keyValue As Object) As String
            Return GetDisplayText(keyValue)
        End Function

        Public Function GetDataSourceValue(fieldName As String, rowIndex As Integer) As Object
            Dim rows = GetListRows()
            If rowIndex < 0 OrElse rowIndex >= rows.Count Then Return Nothing
            Return ListData.Field(rows(rowIndex), fieldName)
        End Function

        ' The popup's columns as (field, width); none means the display member alone.
        Public Overridable Function GetPopupColumns() As List(Of KeyValuePair(Of String, Integer))
            Return New List(Of KeyValuePair(Of String, Integer))()
        End Function
    End Class

    Public Class RepositoryItemLookUpEdit
        Inherits RepositoryItemLookUpEditBase

        ''' <summary>
        ''' No header row is drawn in the drop-down here, so AppearanceDropDownHeader and the
        ''' columns' captions have no effect, unlike DevExpress, whose popup shows column captions.
        ''' </summary>
        Public ReadOnly Property AppearanceDropDownHeader As New AppearanceObject()
        Public ReadOnly Property Columns As New ObservableCollection(Of LookUpColumnInfo)()
        Public Property DropDownRows As Integer = 7
        Public Property PopupWidth As Integer

        ' Columns added after the data (as the loaders do) remake the choices, so each has a cell per column.
        Public Sub New()
            AddHandler Columns.CollectionChanged, Sub(s, e) OnChanged()
        End Sub

        Protected Overrides Function NewEditor() As BaseEdit
            Return New LookUpEdit()
        End Function

        Public Overrides Function GetPopupColumns() As List(Of KeyValuePair(Of String, Integer))
            Return Columns.Select(Function(c) New KeyValuePair(Of String, Integer)(c.FieldName, c.Width)).ToList()
        End Function
    End Class

    Public Class RepositoryItemGridLookUpEditBase
        Inherits RepositoryItemLookUpEditBase

        Public Property View As GridView = New GridView()

        ' As the popup view of a lookup does, a view with no columns takes one per field of the data.
        Public Overrides Property DataSource As Object
            Get
                Return MyBase.DataSource
            End Get
            Set(value As Object)
                MyBase.DataSource = value
                If View IsNot Nothing AndAlso View.Columns.Count = 0 Then PopulateColumns()
            End Set
        End Property

        Public Sub PopulateViewColumns()
            PopulateColumns()
        End Sub

        Protected Sub PopulateColumns()
            View.Columns.Clear()
            Dim props = ListBindingHelper.GetListItemProperties(If(TryCast(DataSource, DataSet)?.Tables.Cast(Of DataTable).FirstOrDefault(), DataSource))
            For Each p As PropertyDescriptor In props
                If GetType(IList).IsAssignableFrom(p.PropertyType) Then Continue For
                View.Columns.Add(New GridColumn With {.FieldName = p.Name, .Caption = p.DisplayName, .Visible = True})
            Next
        End Sub

        Public Overrides Function GetPopupColumns() As List(Of KeyValuePair(Of String, Integer))
            Return View.Columns.Cast(Of GridColumn).Where(Function(c) c.Visible).Select(Function(c) New KeyValuePair(Of String, Integer)(c.FieldName, c.Width)).ToList()
        End Function
    End Class

    Public Class RepositoryItemGridLookUpEdit
        Inherits RepositoryItemGridLookUpEditBase

        Public Property ShowFooter As Boolean

        Protected Overrides Function NewEditor() As BaseEdit
            Return New GridLookUpEdit()
        End Function
    End Class

    Public Class RepositoryItemSearchLookUpEdit
        Inherits RepositoryItemGridLookUpEditBase

        ''' <summary>
        ''' Only the width is read (as a least width of the drop-down list); the height has no
        ''' effect here, though DevExpress sizes its popup by both.
        ''' </summary>
        Public Property PopupFormSize As Size

        Protected Overrides Function NewEditor() As BaseEdit
            Return New SearchLookUpEdit()
        End Function
    End Class

    Public Class RepositoryItemPictureEdit
        Inherits RepositoryItem

        ''' <summary>
        ''' AllowFocused and BorderStyle are only stored; PictureEdit reads SizeMode, ShowMenu and
        ''' ReadOnly alone and always draws a single border.
        ''' </summary>
        Public Property AllowFocused As Boolean = True
        Public Property BorderStyle As BorderStyles
        Public Property PictureStoreMode As PictureStoreMode
        Public Property ShowMenu As Boolean = True
        Public Property SizeMode As PictureSizeMode

        Protected Overrides Function NewEditor() As BaseEdit
            Return New PictureEdit()
        End Function

        Public Overrides Function GetDisplayText(editValue As Object) As String
            Return ""
        End Function
    End Class

    ''' <summary>
    ''' No ValueChecked, ValueUnchecked or Caption settings exist here, so the value is a Boolean
    ''' and a cell shows Convert.ToString's True or False, where DevExpress draws a check box in the
    ''' cell.
    ''' </summary>
    Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem

        Protected Overrides Function NewEditor() As BaseEdit
            Return New CheckEdit()
        End Function
    End Class

End Namespace
