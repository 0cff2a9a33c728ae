' The start: MDIMain's Load on a database in a temporary folder, its ribbon, its tabs and the company selector.
<Collection("Database")>
Public Class StartTests
    Implements IDisposable

    ''' <summary>
    ''' Captured when the test class is constructed, before any test changes the globals, so that
    ''' Dispose can put back the database the rest of the run uses.
    ''' </summary>
    Private ReadOnly mOldPath As String = CompactDatabasePath
    Private ReadOnly mOldConnection As String = ConnectionString_Compact

    ''' <summary>
    ''' The main window is closed before the path and connection string are restored, so no MDIMain
    ''' from this test stays open against the temporary database.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMain()
        CompactDatabasePath = mOldPath
        ConnectionString_Compact = mOldConnection
    End Sub

    ''' <summary>
    ''' Reads an XML data set embedded in the program's own assembly by its manifest resource name,
    ''' such as "BribeLor.Schema.xml".
    ''' </summary>
    Private Shared Function Resource(ByVal name As String) As DataSet
        Dim ds As New DataSet
        ds.ReadXml(GetType(MDIMain).Assembly.GetManifestResourceStream(name))
        Return ds
    End Function

    <Fact>
    Public Sub FirstStartCreatesTheDatabaseAndASecondStartReusesIt()
        ' Only a path is set and no file exists there yet, so the first StartMain has to create
        ' the database itself.
        UseNewDatabasePath()
        StartMain().Close()
        Assert.True(File.Exists(CompactDatabasePath))

        ' Names are lower-cased on both sides, so the check against the schema resource ignores
        ' case.
        Dim tables = Table("select distinct table_name from INFORMATION_SCHEMA.Columns").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)).ToLower()).ToList()
        For Each r As DataRow In Resource("BribeLor.Schema.xml").Tables("ServerSchema").Rows
            Assert.Contains(CStr(r("tablename")).ToLower(), tables)
        Next

        ' A second start on the same file. Each seeded table must still hold exactly as many rows
        ' as the seed resource, so seeding twice would fail the count.
        StartMain().Close()
        For Each seed As DataTable In Resource("BribeLor.SeedData.xml").Tables
            Assert.Equal(seed.Rows.Count, CInt(Scalar("Select Count(*) From [" & seed.TableName & "]")))
        Next
    End Sub

    <Fact>
    Public Sub MainWindowShowsTrialStatusAndOpensScreensAsTabs()
        UseFreshDatabase()
        Dim main = StartMain()
        Assert.Equal("1", g_SelectedCompanyCode)
        Assert.Contains("(Trial Version)", main.Text)
        ' The label is found by its full text, so any change to the wording fails this assertion.
        Assert.NotNull(FindControl(Of Label)(main.ribbonStatusBar, "Trial version only supports 500 transactions at max. Only 500 transaction remaining. Please consider purchasing the software."))

        ' Clicking the same button twice adds only one tab, because both clicks show the same
        ' default SalesDashboard instance.
        Dim before = main.TabbedView1.Documents.Count
        ClickRibbon(main, "Sales", "Sales Dashboard")
        ClickRibbon(main, "Sales", "Sales Dashboard")
        Assert.Equal(before + 1, main.TabbedView1.Documents.Count)
        Dim doc = main.TabbedView1.Documents.Last()
        Assert.Same(Global.BribeLor.My.MyProject.Forms.SalesDashboard, doc.Control)
        Assert.Equal(doc.Control.Text, doc.Caption)

        ' Closing the form must also remove its tab.
        DirectCast(doc.Control, Form).Close()
        Assert.Equal(before, main.TabbedView1.Documents.Count)
    End Sub

    <Fact>
    Public Sub SwitchingTheCompanyClosesTheTabsAndSetsTheSelectedCompany()
        UseFreshDatabase()
        Dim main = StartMain()
        ClickRibbon(main, "Sales", "Sales Dashboard")
        Assert.NotEqual(0, main.TabbedView1.Documents.Count)

        ' Setting the selector's value triggers a message about closing all forms, which
        ' CloseDialogs answers with OK. "2 - Branch" yields code "2" and name "Branch".
        Dim shown = CloseDialogs(Sub() main.BarEditItem1.EditValue = "2 - Branch")
        Assert.Contains(shown, Function(s) s.Contains("close all the forms"))
        Assert.Equal("2", g_SelectedCompanyCode)
        Assert.Equal("Branch", g_SelectedCompany)
        Assert.Equal(0, main.TabbedView1.Documents.Count)

        ' "none" leaves code "-1", and with that code the ribbon refuses to open a screen.
        main.BarEditItem1.EditValue = "none"
        Assert.Equal("-1", g_SelectedCompanyCode)
        shown = CloseDialogs(Sub() ClickRibbon(main, "Sales", "Sales Dashboard"))
        Assert.Contains(shown, Function(s) s.Contains("Please select some Company first"))
        Assert.Equal(0, main.TabbedView1.Documents.Count)
    End Sub

    <Fact>
    Public Sub ExitClosesTheMainWindow()
        UseFreshDatabase()
        Dim main = StartMain()
        ClickRibbon(main, "Help", "Exit")
        Assert.True(main.IsDisposed)
    End Sub
End Class
