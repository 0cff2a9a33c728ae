' Stand-in for DevExpress DevExpress.XtraWizard: a wizard of pages with a finish step.
Imports System.Collections.ObjectModel

Namespace DevExpress.XtraWizard

    Public Class BaseWizardPage
        Inherits Panel
    End Class

    Public Class WizardPage
        Inherits BaseWizardPage

        Public Property DescriptionText As String = ""
    End Class

    Public Class WelcomeWizardPage
        Inherits BaseWizardPage

        Public Property IntroductionText As String = ""
    End Class

    Public Class CompletionWizardPage
        Inherits BaseWizardPage

        Public Property FinishText As String = ""
        Public Property ProceedText As String = ""
    End Class

    Public Class WizardPageCollection
        Inherits Collection(Of BaseWizardPage)

        Public Sub AddRange(pages As BaseWizardPage())
            For Each p As BaseWizardPage In pages
                Add(p)
            Next
        End Sub
    End Class

    Public Class WizardControl
        Inherits Control
        Implements ISupportInitialize

        Public Property Image As Image
        Public ReadOnly Property Pages As New WizardPageCollection()

        Public Event FinishClick As CancelEventHandler

        Protected Overridable Sub OnFinishClick(e As CancelEventArgs)
            RaiseEvent FinishClick(Me, e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
