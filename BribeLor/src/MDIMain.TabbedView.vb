' Hosts child forms as tabs of a DevExpress tabbed MDI view, finds open tabs by caption, and sets
' up skins and thread culture for the main window. AddFormToTabbedView is the entry point: it
' checks that a company is selected, then either activates an existing tab found by the caption
' helpers or shows and docks the new form. The three caption helpers each scan
' TabbedView1.Documents the same way and stop at the first matching caption.
Imports System.Globalization
Imports System.Threading
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraSplashScreen

Partial Public Class MDIMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Private WithEvents SplashScreenManager1 As DevExpress.XtraSplashScreen.SplashScreenManager

    ''' <summary>
    ''' Built when the field initializes, before the constructor body runs, so it is already set
    ''' when InitSkins is called.
    ''' </summary>
    Dim strResourcesPath As String = GetApplicationPath() & "\Resources"
    ''' <summary>
    ''' Culture name that SetCulture applies to the current thread.
    ''' </summary>
    Dim strCulture As String = "en-US"
    Dim bSelecting As Boolean = False

    Public Sub New()
        MyBase.New()
        ' Runs before InitializeComponent so form skinning and the default skin are in place
        ' before the designer creates the ribbon and controls.
        InitSkins()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        InitSkinGallery()
    End Sub

    Public Sub InitSkins()
        DevExpress.Skins.SkinManager.EnableFormSkins()
        DevExpress.UserSkins.BonusSkins.Register()
        DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle("The Asphalt World")
    End Sub
    Private Sub InitSkinGallery()
        DevExpress.XtraBars.Helpers.SkinHelper.InitSkinGallery(rgbiSkins, True)
    End Sub
    ''' <summary>
    ''' ObjForm is shown only when no tab with this caption exists, or when bNewInstanceAlaways is
    ''' True. Otherwise the open form is returned and ObjForm is left untouched.
    ''' </summary>
    Function AddFormToTabbedView(ByRef ObjForm As Form, ByVal Caption As String, Optional ByVal bSkipCompanyCheck As Boolean = False, Optional bNewInstanceAlaways As Boolean = False) As Form

        ' A company code of -1 blocks opening unless bSkipCompanyCheck is True. In that case the
        ' caller gets Nothing back, not a form.
        If g_SelectedCompanyCode = -1 And bSkipCompanyCheck = False Then
            DevExpress.XtraEditors.XtraMessageBox.Show("Please select some Company first")
            Return Nothing
        Else
            If FormAlreadyOpened(Caption) And bNewInstanceAlaways = False Then
                Me.TabbedView1.Controller.Activate(GetDocument(Caption))
                Return ReturnFormInstance(Caption)
            Else
                ' The wait form stays up from showing the child until its tab is added and closed.
                Me.SplashScreenManager1.ShowWaitForm()
                With ObjForm
                    .Text = Caption
                    .MdiParent = Me
                    .FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
                    .Show()
                    .Activate()
                End With

                ' BeginUpdate and EndUpdate wrap the AddDocument call so the tab is added and
                ' given its image in one layout pass.
                Me.TabbedView1.BeginUpdate()
                Dim doc As DevExpress.XtraBars.Docking2010.Views.BaseDocument = Me.TabbedView1.Controller.AddDocument(ObjForm)
                ' Every new tab gets the first image of ribbonImageCollection.
                doc.Image = Me.ribbonImageCollection.Images(0)
                Me.TabbedView1.EndUpdate()
                Me.SplashScreenManager1.CloseWaitForm()

                Return ObjForm
            End If

        End If


    End Function
    ''' <summary>
    ''' When two tabs share a caption, the first one in Documents order wins. The result is Nothing
    ''' if no tab matches.
    ''' </summary>
    Function ReturnFormInstance(ByVal Caption As String) As Form
        Dim enumerator As IEnumerator(Of DevExpress.XtraBars.Docking2010.Views.BaseDocument) = Nothing
        Try
            enumerator = Me.TabbedView1.Documents.GetEnumerator

            Dim doc As DevExpress.XtraBars.Docking2010.Views.BaseDocument
            Do While enumerator.MoveNext()
                doc = enumerator.Current
                If doc.Caption = Caption Then
                    Return doc.Control
                End If
            Loop
        Finally
            If enumerator IsNot Nothing Then enumerator.Dispose()
        End Try
        Return Nothing
    End Function
    Function FormAlreadyOpened(ByVal Caption As String)
        Dim enumerator As IEnumerator(Of DevExpress.XtraBars.Docking2010.Views.BaseDocument) = Nothing
        Try
            enumerator = Me.TabbedView1.Documents.GetEnumerator

            Dim doc As DevExpress.XtraBars.Docking2010.Views.BaseDocument
            Do While enumerator.MoveNext()
                doc = enumerator.Current
                If doc.Caption = Caption Then
                    Return True
                End If
            Loop
        Finally
            If enumerator IsNot Nothing Then enumerator.Dispose()
        End Try
        Return False
    End Function
    Function GetDocument(ByVal Caption As String) As DevExpress.XtraBars.Docking2010.Views.BaseDocument
        Dim enumerator As IEnumerator(Of DevExpress.XtraBars.Docking2010.Views.BaseDocument) = Nothing
        Try
            enumerator = Me.TabbedView1.Documents.GetEnumerator

            Dim doc As DevExpress.XtraBars.Docking2010.Views.BaseDocument
            Do While enumerator.MoveNext()
                doc = enumerator.Current
                If doc.Caption = Caption Then
                    Return doc
                End If
            Loop
        Finally
            If enumerator IsNot Nothing Then enumerator.Dispose()
        End Try
        Return Nothing
    End Function

    Private Sub MDIMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub
    Private Sub MDIMain_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

    End Sub

    Private Sub GlobalizeApp()
        ' The culture is set first so SetResource and SetUIChanges run under the new
        ' CurrentCulture and CurrentUICulture.
        SetCulture()
        SetResource()
        SetUIChanges()
    End Sub

    Private Sub SetCulture()
        Dim ci As New CultureInfo(strCulture)
        Thread.CurrentThread.CurrentCulture = ci
        Thread.CurrentThread.CurrentUICulture = ci
    End Sub

End Class
