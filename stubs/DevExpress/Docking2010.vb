' Stand-in for DevExpress DevExpress.XtraBars.Docking2010 (+ .Views, .Views.Tabbed): the document manager whose tabbed view shows the MDI children as tabs.
Imports System.Collections.ObjectModel
Imports DevExpress.XtraBars.Docking2010.Views

Namespace DevExpress.XtraBars.Docking2010

    Public Class DocumentManager
        Inherits Component

        Public Property MdiParent As Form
        Public Property View As BaseView
    End Class

End Namespace

Namespace DevExpress.XtraBars.Docking2010.Views

    Public Class BaseDocument
        Inherits Component

        Public Sub New(control As Control)
            Me.Control = control
        End Sub

        Public ReadOnly Property Caption As String
            Get
                Return If(Control Is Nothing, "", Control.Text)
            End Get
        End Property

        Public ReadOnly Property Control As Control
        Public Property Image As Image
    End Class

    Public Class BaseDocumentCollection
        Inherits Collection(Of BaseDocument)
    End Class

    Public Class BaseView
        Inherits Component

        Public ReadOnly Property Documents As New BaseDocumentCollection()

        Public Sub BeginUpdate()
        End Sub

        Public Sub EndUpdate()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraBars.Docking2010.Views.Tabbed

    Public Class TabbedViewController
        Public Sub New(view As TabbedView)
            Me.View = view
        End Sub

        Public ReadOnly Property View As TabbedView

        Public Sub Activate(document As BaseDocument)
        End Sub

        Public Function AddDocument(form As Form) As BaseDocument
            Return Nothing
        End Function
    End Class

    Public Class TabbedView
        Inherits BaseView

        Public Sub New()
            Controller = New TabbedViewController(Me)
        End Sub

        Public ReadOnly Property Controller As TabbedViewController
    End Class

End Namespace
