' Stand-in for DevExpress DevExpress.XtraBars.Docking2010 (+ .Views, .Views.Tabbed): the document manager whose tabbed view shows the MDI children as tabs.
Imports System.Collections.ObjectModel
Imports DevExpress.XtraBars.Docking2010.Views

Namespace DevExpress.XtraBars.Docking2010

    ''' <summary>Makes MdiParent an MDI container and puts View's tab strip on it.</summary>
    Public Class DocumentManager
        Inherits Component

        Private mMdiParent As Form
        Private mView As BaseView

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property MdiParent As Form
            Get
                Return mMdiParent
            End Get
            Set(value As Form)
                mMdiParent = value
                mMdiParent.IsMdiContainer = True
                Attach()
            End Set
        End Property

        Public Property View As BaseView
            Get
                Return mView
            End Get
            Set(value As BaseView)
                mView = value
                Attach()
            End Set
        End Property

        Private Sub Attach()
            If mMdiParent IsNot Nothing AndAlso mView IsNot Nothing Then mView.Attach(mMdiParent)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraBars.Docking2010.Views

    ''' <summary>One open MDI child; disposing it closes its form.</summary>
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
        Friend Page As TabPage

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso Not Control.IsDisposed Then DirectCast(Control, Form).Close()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class BaseView
        Inherits Component

        Public ReadOnly Property Documents As New Collection(Of BaseDocument)()

        Friend Overridable Sub Attach(parent As Form)
        End Sub

        ''' <summary>
        ''' BeginUpdate and EndUpdate do nothing in this stub; DevExpress holds back view updates
        ''' between the two calls.
        ''' </summary>
        Public Sub BeginUpdate()
        End Sub

        Public Sub EndUpdate()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraBars.Docking2010.Views.Tabbed

    Public Class TabbedViewController
        Private ReadOnly mView As TabbedView

        Public Sub New(view As TabbedView)
            mView = view
        End Sub

        Public Sub Activate(document As BaseDocument)
            mView.Select(document)
        End Sub

        Public Function AddDocument(form As Form) As BaseDocument
            Return mView.Add(form)
        End Function
    End Class

    ''' <summary>A strip of tabs above the MDI area, one per document, with a button that closes the selected one.</summary>
    Public Class TabbedView
        Inherits BaseView

        Private ReadOnly mBar As New Panel With {.Dock = DockStyle.Top, .Height = 24, .Visible = False}
        Private ReadOnly mTabs As New TabControl With {.Dock = DockStyle.Fill}

        Public Sub New()
            Controller = New TabbedViewController(Me)
            Dim close As New Button With {.Text = "×", .Dock = DockStyle.Right, .Width = 28, .FlatStyle = FlatStyle.Flat}
            AddHandler close.Click, Sub() If mTabs.SelectedTab IsNot Nothing Then DirectCast(mTabs.SelectedTab.Tag, BaseDocument).Dispose()
            AddHandler mTabs.SelectedIndexChanged, Sub() If mTabs.SelectedTab IsNot Nothing Then DirectCast(DirectCast(mTabs.SelectedTab.Tag, BaseDocument).Control, Form).Activate()
            mBar.Controls.Add(mTabs)
            mBar.Controls.Add(close)
        End Sub

        Public ReadOnly Property Controller As TabbedViewController

        Friend Overrides Sub Attach(parent As Form)
            parent.Controls.Add(mBar)
            mBar.BringToFront()
            For Each c In parent.Controls.OfType(Of MdiClient)().ToList()
                c.BringToFront()
            Next
            AddHandler parent.MdiChildActivate,
                Sub()
                    Dim doc = Documents.FirstOrDefault(Function(d) d.Control Is parent.ActiveMdiChild)
                    If doc IsNot Nothing Then mTabs.SelectedTab = doc.Page
                End Sub
        End Sub

        Friend Function Add(form As Form) As BaseDocument
            Dim doc As New BaseDocument(form)
            doc.Page = New TabPage(form.Text) With {.Tag = doc}
            Documents.Add(doc)
            mTabs.TabPages.Add(doc.Page)
            mBar.Visible = True
            AddHandler form.TextChanged, Sub() doc.Page.Text = form.Text
            AddHandler form.FormClosed, Sub() Remove(doc)
            AddHandler form.Disposed, Sub() Remove(doc)
            form.Dock = DockStyle.Fill
            [Select](doc)
            Return doc
        End Function

        Friend Sub [Select](doc As BaseDocument)
            DirectCast(doc.Control, Form).Activate()
            mTabs.SelectedTab = doc.Page
        End Sub

        Private Sub Remove(doc As BaseDocument)
            If Not Documents.Remove(doc) Then Return
            mTabs.TabPages.Remove(doc.Page)
            mBar.Visible = Documents.Count > 0
        End Sub
    End Class

End Namespace
