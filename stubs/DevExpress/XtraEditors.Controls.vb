' Stand-in for DevExpress DevExpress.XtraEditors.Controls: editor buttons, look-up columns, combo items and editor enums.
Imports System.Collections.ObjectModel
Imports DevExpress.Utils

Namespace DevExpress.XtraEditors.Controls

    Public Enum BorderStyles
        [Default]
        NoBorder
    End Enum

    ''' <summary>
    ''' Only four button kinds exist here, while the DevExpress enum has many more (such as Close,
    ''' Delete and Glyph), so code naming any other kind won't compile.
    ''' </summary>
    Public Enum ButtonPredefines
        Ellipsis
        Combo
        Plus
        Redo
    End Enum

    Public Enum PictureSizeMode
        Clip
        Stretch
        Squeeze
    End Enum

    Public Enum PictureStoreMode
        [Default]
        ByteArray
    End Enum

    Public Enum TextEditStyles
        Standard
        DisableTextEditor
        HideTextEditor
    End Enum

    Public Class EditorButton
        Public Sub New()
        End Sub

        Public Sub New(kind As ButtonPredefines)
            Me.Kind = kind
        End Sub

        Public Property Caption As String = ""
        Public Property Kind As ButtonPredefines = ButtonPredefines.Ellipsis
    End Class

    Public Class EditorButtonCollection
        Inherits ObservableCollection(Of EditorButton)

        Public Sub AddRange(buttons As EditorButton())
            For Each b As EditorButton In buttons
                Add(b)
            Next
        End Sub
    End Class

    Public Class ButtonPressedEventArgs
        Inherits EventArgs

        Public Sub New(button As EditorButton)
            Me.Button = button
        End Sub

        Public ReadOnly Property Button As EditorButton
    End Class

    Public Delegate Sub ButtonPressedEventHandler(sender As Object, e As ButtonPressedEventArgs)

    Public Class ComboBoxItemCollection
        Inherits ObservableCollection(Of Object)

        Public Sub AddRange(items As Object())
            For Each o As Object In items
                Add(o)
            Next
        End Sub
    End Class

    Public Class LookUpColumnInfo
        Public Sub New(fieldName As String, width As Integer, caption As String)
            Me.FieldName = fieldName
            Me.Width = width
            Me.Caption = caption
        End Sub

        Public Property Alignment As HorzAlignment
        Public Property Caption As String = ""
        Public Property FieldName As String = ""
        Public Property Width As Integer
    End Class

End Namespace
