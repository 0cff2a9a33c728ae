' Stand-in for DevExpress DevExpress.XtraSplashScreen and DevExpress.XtraWaitForm: the wait form shown while the main window starts.
Namespace DevExpress.XtraWaitForm

    Public Class WaitForm
        Inherits DevExpress.XtraEditors.XtraForm
    End Class

End Namespace

Namespace DevExpress.XtraSplashScreen

    Public Class SplashScreenManager
        Inherits Component

        Public Sub New(parentForm As Form, waitFormType As Type, useFadeIn As Boolean, useFadeOut As Boolean)
            Me.ParentForm = parentForm
            Me.WaitFormType = waitFormType
        End Sub

        Public ReadOnly Property ParentForm As Form
        Public ReadOnly Property WaitFormType As Type

        Public Sub ShowWaitForm()
        End Sub

        Public Sub CloseWaitForm()
        End Sub
    End Class

End Namespace
