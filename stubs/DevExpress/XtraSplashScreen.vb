' Stand-in for DevExpress DevExpress.XtraSplashScreen and DevExpress.XtraWaitForm: the wait form shown while the main window starts.
Namespace DevExpress.XtraWaitForm

    ' A small borderless window centred on its parent.
    Public Class WaitForm
        Inherits DevExpress.XtraEditors.XtraForm

        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
            StartPosition = FormStartPosition.CenterParent
            ShowInTaskbar = False
            Size = New Size(246, 60)
        End Sub

        Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
            TextRenderer.DrawText(e.Graphics, "Please wait...", Font, ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraSplashScreen

    ' ShowWaitForm shows a new form of the given type without blocking; CloseWaitForm closes it.
    Public Class SplashScreenManager
        Inherits Component

        Private ReadOnly _parentForm As Form
        Private ReadOnly _waitFormType As Type
        Private _form As Form

        ''' <summary>
        ''' Both fade flags are ignored, so the form appears and closes with no fade, and it runs on
        ''' the caller's thread, whereas DevExpress honours the flags and shows wait forms on a
        ''' separate thread.
        ''' </summary>
        Public Sub New(parentForm As Form, waitFormType As Type, useFadeIn As Boolean, useFadeOut As Boolean)
            _parentForm = parentForm
            _waitFormType = waitFormType
        End Sub

        Public Sub ShowWaitForm()
            If _form IsNot Nothing Then Return
            _form = CType(Activator.CreateInstance(_waitFormType), Form)
            If _parentForm IsNot Nothing Then
                _form.StartPosition = FormStartPosition.Manual
                _form.Location = New Point(_parentForm.Left + (_parentForm.Width - _form.Width) \ 2, _parentForm.Top + (_parentForm.Height - _form.Height) \ 2)
            End If
            _form.Show()
            _form.Update()
        End Sub

        Public Sub CloseWaitForm()
            If _form Is Nothing Then Return
            _form.Close()
            _form.Dispose()
            _form = Nothing
        End Sub
    End Class

End Namespace
