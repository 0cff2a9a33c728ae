' Stand-in for DevExpress DevExpress.XtraEditors.Repository and .Mask: editor settings objects (an editor's Properties, a grid column's ColumnEdit).
Imports System.Collections.ObjectModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.XtraEditors.Mask

    Public Enum MaskType
        None
        DateTime
        DateTimeAdvancingCaret
        Numeric
        RegEx
        Regular
        Simple
        Custom
    End Enum

    Public Class MaskProperties
        Public Property EditMask As String = ""
        Public Property MaskType As MaskType
        Public Property SaveLiteral As Boolean = True
        Public Property UseMaskAsDisplayFormat As Boolean
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Repository

    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize

        Public ReadOnly Property Appearance As New AppearanceObject()
        Public Property AutoHeight As Boolean = True
        Public Property Name As String = ""
        Public Property NullText As String = ""
        Public Property [ReadOnly] As Boolean

        Public Overridable Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Overridable Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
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
        Public ReadOnly Property DisplayFormat As New FormatInfo()
        Public ReadOnly Property EditFormat As New FormatInfo()
        Public ReadOnly Property Mask As New MaskProperties()
        Public Property MaxLength As Integer
        Public Property PasswordChar As Char
    End Class

    Public Class RepositoryItemMemoEdit
        Inherits RepositoryItemTextEdit
    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit

        Public ReadOnly Property Buttons As New EditorButtonCollection()
        Public Property TextEditStyle As TextEditStyles
    End Class

    Public Class RepositoryItemTimeEdit
        Inherits RepositoryItemButtonEdit
    End Class

    Public Class RepositoryItemSpinEdit
        Inherits RepositoryItemButtonEdit

        Public Property IsFloatValue As Boolean = True
        Public Property MaxValue As Decimal
        Public Property MinValue As Decimal
    End Class

    Public Class RepositoryItemPopupBase
        Inherits RepositoryItemButtonEdit

        Public Property ImmediatePopup As Boolean
    End Class

    Public Class RepositoryItemCalcEdit
        Inherits RepositoryItemPopupBase
    End Class

    Public Class RepositoryItemMemoExEdit
        Inherits RepositoryItemPopupBase

        Public Property AcceptsTab As Boolean
        Public Property ShowIcon As Boolean = True
    End Class

    Public Class RepositoryItemDateEdit
        Inherits RepositoryItemPopupBase

        Public ReadOnly Property VistaTimeProperties As New RepositoryItemTimeEdit()
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItemPopupBase

        Public ReadOnly Property Items As New ComboBoxItemCollection()
    End Class

    Public Class RepositoryItemLookUpEditBase
        Inherits RepositoryItemPopupBase

        Public Property CloseUpKey As KeyShortcut
        Public Property DataSource As Object
        Public Property DisplayMember As String = ""
        Public Property PopupFormWidth As Integer
        Public Property ValueMember As String = ""
    End Class

    Public Class RepositoryItemLookUpEdit
        Inherits RepositoryItemLookUpEditBase

        Public ReadOnly Property AppearanceDropDownHeader As New AppearanceObject()
        Public ReadOnly Property Columns As New LookUpColumnInfoCollection()
        Public Property DropDownRows As Integer = 7
        Public Property PopupWidth As Integer

        Public Function GetDataSourceValue(fieldName As String, rowIndex As Integer) As Object
            Return Nothing
        End Function

        Public Function GetDisplayText(editValue As Object) As String
            Return ""
        End Function
    End Class

    Public Class RepositoryItemGridLookUpEditBase
        Inherits RepositoryItemLookUpEditBase

        Public Property View As GridView = New GridView()
    End Class

    Public Class RepositoryItemGridLookUpEdit
        Inherits RepositoryItemGridLookUpEditBase

        Public Property ShowFooter As Boolean
    End Class

    Public Class RepositoryItemSearchLookUpEdit
        Inherits RepositoryItemGridLookUpEditBase

        Public Property PopupFormSize As Size

        Public Function GetDisplayText(editValue As Object) As String
            Return ""
        End Function

        Public Function GetDisplayTextByKeyValue(keyValue As Object) As String
            Return ""
        End Function

        Public Sub PopulateViewColumns()
        End Sub
    End Class

    Public Class RepositoryItemPictureEdit
        Inherits RepositoryItem

        Public Property AllowFocused As Boolean = True
        Public Property BorderStyle As BorderStyles
        Public Property PictureStoreMode As PictureStoreMode
        Public Property ShowMenu As Boolean = True
        Public Property SizeMode As PictureSizeMode
    End Class

    Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem
    End Class

End Namespace
