' Stand-in for DevExpress DevExpress.XtraWizard: a wizard of pages with a finish step.
' One page shows at a time under a header (its Text and description); Back, Next, Finish and Cancel sit at the bottom.
' Finish raises FinishClick and, unless it is cancelled, closes the form (DialogResult OK); Cancel closes it too.
Imports System.Collections.ObjectModel

Namespace DevExpress.XtraWizard

    Public Class BaseWizardPage
        Inherits Panel

        Private _body As Label

        ' The text the header shows under the page's Text.
        Friend Overridable ReadOnly Property HeaderText As String
            Get
                Return ""
            End Get
        End Property

        ' The body text of the welcome and completion pages.
        Friend Sub SetBody(text As String)
            If _body Is Nothing Then _body = New Label With {.Dock = DockStyle.Fill, .Padding = New Padding(12)} : Controls.Add(_body)
            _body.Text = text
        End Sub
    End Class

    Public Class WizardPage
        Inherits BaseWizardPage

        Public Property DescriptionText As String = ""

        Friend Overrides ReadOnly Property HeaderText As String
            Get
                Return DescriptionText
            End Get
        End Property
    End Class

    Public Class WelcomeWizardPage
        Inherits BaseWizardPage

        Private _introductionText As String = ""

        Public Property IntroductionText As String
            Get
                Return _introductionText
            End Get
            Set(value As String)
                _introductionText = value : SetBody(value)
            End Set
        End Property
    End Class

    Public Class CompletionWizardPage
        Inherits BaseWizardPage

        Private _finishText As String = ""
        Private _proceedText As String = ""

        Public Property FinishText As String
            Get
                Return _finishText
            End Get
            Set(value As String)
                _finishText = value : SetBody(_finishText & vbCrLf & vbCrLf & _proceedText)
            End Set
        End Property

        Public Property ProceedText As String
            Get
                Return _proceedText
            End Get
            Set(value As String)
                _proceedText = value : SetBody(_finishText & vbCrLf & vbCrLf & _proceedText)
            End Set
        End Property
    End Class

    Public Class WizardPageCollection
        Inherits ObservableCollection(Of BaseWizardPage)

        Public Sub AddRange(pages As BaseWizardPage())
            For Each p As BaseWizardPage In pages
                Add(p)
            Next
        End Sub
    End Class

    Public Class WizardControl
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _header As New Label With {.Dock = DockStyle.Top, .Height = 56, .BackColor = SystemColors.Window, .Padding = New Padding(12, 6, 12, 6)}
        Private ReadOnly _buttons As New Panel With {.Dock = DockStyle.Bottom, .Height = 40}
        Private ReadOnly _back As New Button With {.Text = "< Back", .Size = New Size(80, 26)}
        Private ReadOnly _next As New Button With {.Text = "Next >", .Size = New Size(80, 26)}
        Private ReadOnly _cancel As New Button With {.Text = "Cancel", .Size = New Size(80, 26)}
        Private _selectedIndex As Integer

        Public Sub New()
            Controls.Add(_header)
            Controls.Add(_buttons)
            _buttons.Controls.AddRange(New Control() {_back, _next, _cancel})
            AddHandler _buttons.Resize, Sub(s, e) PlaceButtons()
            AddHandler _back.Click, Sub(s, e) SelectedPageIndex -= 1
            AddHandler _next.Click, AddressOf NextClicked
            ' The form closes without a CancelClick event, which DevExpress raises first so a
            ' handler can keep the wizard open.
            AddHandler _cancel.Click, Sub(s, e) FindForm()?.Close()
            AddHandler Pages.CollectionChanged, Sub(s, e) ShowPage()
        End Sub

        ''' <summary>
        ''' Stored only, with nothing drawing it, whereas DevExpress shows this image in the
        ''' wizard's pages.
        ''' </summary>
        Public Property Image As Image
        Public ReadOnly Property Pages As New WizardPageCollection()

        Public Property SelectedPageIndex As Integer
            Get
                Return _selectedIndex
            End Get
            Set(value As Integer)
                _selectedIndex = Math.Max(0, Math.Min(value, Pages.Count - 1))
                ShowPage()
            End Set
        End Property

        Private Sub PlaceButtons()
            Dim x = _buttons.Width - 8
            For Each b In New Button() {_cancel, _next, _back}
                x -= b.Width + 6
                b.Location = New Point(x, 7)
            Next
        End Sub

        Private Sub ShowPage()
            Dim current = If(Pages.Count > 0, Pages(_selectedIndex), Nothing)
            For Each p As BaseWizardPage In Pages
                p.Dock = DockStyle.Fill
                p.Visible = p Is current
            Next
            If current Is Nothing Then Return
            current.BringToFront()
            _header.Text = current.Text & vbCrLf & current.HeaderText
            _back.Enabled = _selectedIndex > 0
            _next.Text = If(_selectedIndex = Pages.Count - 1, "Finish", "Next >")
        End Sub

        ''' <summary>
        ''' Neither this nor the Back button raises NextClick, PrevClick or SelectedPageChanging,
        ''' events DevExpress raises before a page change so a handler can stop it.
        ''' </summary>
        Private Sub NextClicked(sender As Object, e As EventArgs)
            If _selectedIndex < Pages.Count - 1 Then SelectedPageIndex += 1 : Return
            Dim args As New CancelEventArgs()
            OnFinishClick(args)
            If args.Cancel Then Return
            Dim form = FindForm()
            If form Is Nothing Then Return
            form.DialogResult = DialogResult.OK
            form.Close()
        End Sub

        Public Event FinishClick As CancelEventHandler

        Protected Overridable Sub OnFinishClick(e As CancelEventArgs)
            RaiseEvent FinishClick(Me, e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ShowPage()
        End Sub
    End Class

End Namespace
