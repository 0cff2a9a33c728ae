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

    ''' <summary>
    ''' VertAlignment here has only Default and Center; the DevExpress enum also has Top and Bottom.
    ''' </summary>
    Public Enum VertAlignment
        [Default]
        Center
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
            If BackColor.IsEmpty Then Return
            Using b As New SolidBrush(BackColor)
                cache.Graphics.FillRectangle(b, bounds)
            End Using
        End Sub

        Public Sub DrawString(cache As Drawing.GraphicsCache, text As String, bounds As Rectangle)
            Dim flags = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis
            If TextOptions.HAlignment = HorzAlignment.Center Then flags = flags Or TextFormatFlags.HorizontalCenter
            If TextOptions.HAlignment = HorzAlignment.Far Then flags = flags Or TextFormatFlags.Right
            TextRenderer.DrawText(cache.Graphics, text, Font, bounds, SystemColors.ControlText, flags)
        End Sub
    End Class

    Public Class FormatInfo
        Public Property FormatString As String = ""
        Public Property FormatType As FormatType
    End Class

    Public Class ImageCollection
        Inherits Component

        Public ReadOnly Property Images As New Collection(Of Image)()

        Public Sub AddImage(image As Image)
            Images.Add(image)
        End Sub
    End Class

    Public Class KeyShortcut
        ''' <summary>
        ''' The key is dropped in this stub, while DevExpress keeps it as the shortcut's Key.
        ''' </summary>
        Public Sub New(key As Shortcut)
        End Sub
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

        ' Shows the text (with ImageList(ImageIndex) beside it) in a small borderless window at the screen point;
        ' it closes itself after AutoPopDelay milliseconds, or when clicked.
        Public Sub ShowHint(text As String, location As Point)
            Dim hint As New HintWindow With {.Location = location}
            Dim label As New Label With {.Text = text, .Font = Appearance.Font, .AutoSize = True, .Padding = New Padding(6), .BackColor = SystemColors.Info, .ForeColor = SystemColors.InfoText}
            Dim image = If(ImageList IsNot Nothing AndAlso ImageIndex >= 0 AndAlso ImageIndex < ImageList.Images.Count, ImageList.Images(ImageIndex), Nothing)
            Dim size = label.PreferredSize
            If image IsNot Nothing Then
                hint.Controls.Add(New PictureBox With {.Image = image, .SizeMode = PictureBoxSizeMode.CenterImage, .Bounds = New Rectangle(0, 0, image.Width + 8, Math.Max(size.Height, image.Height + 8))})
                label.Left = image.Width + 8
                size = New Size(size.Width + image.Width + 8, Math.Max(size.Height, image.Height + 8))
            End If
            label.Top = (size.Height - label.PreferredSize.Height) \ 2
            hint.Controls.Add(label)
            hint.ClientSize = size
            AddHandler label.Click, Sub(s, e) hint.Close()
            Dim timer As New Timer With {.Interval = If(AutoPopDelay > 0, AutoPopDelay, 5000)}
            AddHandler timer.Tick, Sub(s, e) hint.Close()
            AddHandler hint.FormClosed, Sub(s, e) timer.Dispose()
            hint.Show()
            timer.Start()
        End Sub

        Private Class HintWindow
            Inherits Form

            Public Sub New()
                FormBorderStyle = FormBorderStyle.None
                StartPosition = FormStartPosition.Manual
                ShowInTaskbar = False
                TopMost = True
                BackColor = SystemColors.Info
            End Sub

            Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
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
            Return Size.Ceiling(g.MeasureString(text, font))
        End Function
    End Class

End Namespace
