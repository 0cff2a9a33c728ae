' Stand-in for DevExpress DevExpress.Utils (+ .Drawing, .Text): appearance objects, formats, images, tooltips.
Imports System.Collections.ObjectModel

Namespace DevExpress.Utils

    Public Enum DefaultBoolean
        [True]
        [False]
        [Default]
    End Enum

    Public Enum FormatType
        None
        Numeric
        DateTime
        Custom
    End Enum

    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum

    Public Enum VertAlignment
        [Default]
        Top
        Center
        Bottom
    End Enum

    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseFont As Boolean
        Public Property UseTextOptions As Boolean
    End Class

    Public Class TextOptions
        Public Property HAlignment As HorzAlignment
    End Class

    Public Class AppearanceObject
        Public Property BackColor As Color
        Public Property Font As Font = Control.DefaultFont
        Public ReadOnly Property Options As New AppearanceOptions()
        Public ReadOnly Property TextOptions As New TextOptions()

        Public Sub DrawBackground(cache As Drawing.GraphicsCache, bounds As Rectangle)
        End Sub

        Public Sub DrawString(cache As Drawing.GraphicsCache, text As String, bounds As Rectangle)
        End Sub
    End Class

    Public Class FormatInfo
        Public Property FormatString As String = ""
        Public Property FormatType As FormatType
    End Class

    Public Class ImageCollectionImages
        Inherits Collection(Of Image)
    End Class

    Public Class ImageCollection
        Inherits Component

        Public ReadOnly Property Images As New ImageCollectionImages()

        Public Sub AddImage(image As Image)
            Images.Add(image)
        End Sub
    End Class

    Public Class KeyShortcut
        Public Sub New(key As Shortcut)
            Me.Key = key
        End Sub

        Public ReadOnly Property Key As Shortcut
    End Class

    Public Structure PointFloat
        Public Sub New(x As Single, y As Single)
            Me.X = x
            Me.Y = y
        End Sub

        Public Property X As Single
        Public Property Y As Single
    End Structure

    Public Class ToolTipController
        Inherits Component

        Public ReadOnly Property Appearance As New AppearanceObject()
        Public Property AutoPopDelay As Integer
        Public Property ImageIndex As Integer
        Public Property ImageList As ImageCollection

        Public Sub ShowHint(text As String, location As Point)
        End Sub
    End Class

End Namespace

Namespace DevExpress.Utils.Drawing

    Public Class GraphicsCache
        Public Sub New(graphics As Graphics)
            Me.Graphics = graphics
        End Sub

        Public ReadOnly Property Graphics As Graphics
    End Class

    Public Class ObjectInfoArgs
        Public Property Bounds As Rectangle
    End Class

    Public Class ObjectPainter
        Public Overridable Sub DrawObject(info As ObjectInfoArgs)
        End Sub
    End Class

End Namespace

Namespace DevExpress.Utils.Text

    Public Class TextUtils
        Public Shared Function GetStringSize(g As Graphics, text As String, font As Font) As Size
            Return Size.Empty
        End Function
    End Class

End Namespace
