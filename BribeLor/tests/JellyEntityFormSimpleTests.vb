' The record editor JellyEntityFormSimple as MDIMain's ribbon buttons open it (Companies, Locations, Payment Terms,
' Banks, Bank Accounts), on a fresh seeded database.
<Collection("Database")>
Public Class JellyEntityFormSimpleTests
    Implements IDisposable

    ''' <summary>
    ''' The main window is started for each test and closed in Dispose, so every editor opens as one
    ''' of its MDI children.
    ''' </summary>
    Private ReadOnly mMain As MDIMain

    Public Sub New()
        UseFreshDatabase()
        mMain = StartMain()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mMain.Close()
    End Sub

    ' Runs the ribbon button's handler (in the trial some of these buttons are hidden or disabled) and returns the
    ' editor it opened.
    Private Function OpenEditor(ByVal handler As String) As JellyEntityFormSimple
        ' The handler is found by name among the non-public instance methods and called with
        ' Nothing for both sender and event arguments. A renamed handler makes GetMethod return
        ' Nothing, and the call then fails.
        GetType(MDIMain).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(mMain, New Object() {Nothing, Nothing})
        ' Single requires that exactly one editor of this type is open among the MDI children.
        Return mMain.MdiChildren.OfType(Of JellyEntityFormSimple)().Single()
    End Function

    <Fact>
    Public Sub NewLocationIsSavedWithItsCompany()
        Dim form = OpenEditor("BarButtonItem56_ItemClick")
        form.btnNew.PerformClick()
        ' The new record is offered code 2, the code the later query reads, and the IsActive row
        ' is hidden while adding.
        Assert.Equal(2L, GetVerticalGridColumnValue(form.VGridControl1, "Code"))
        Assert.False(EditorRow(form, "IsActive").Visible)
        Enter(form, "Name", "Warehouse")
        Enter(form, "CompanyCode", 1)
        ' The company is entered by its code and displayed by its name.
        Assert.Equal("Default Company", GetVerticalGridColumnDisplayText(form.VGridControl1, "CompanyCode"))
        form.btnSave.PerformClick()

        Dim row = Table("Select Name, CompanyCode, IsActive From LocationsManager Where Code=2").Rows(0)
        Assert.Equal("Warehouse", row("Name"))
        Assert.Equal(1, row("CompanyCode"))
        ' IsActive is stored as True although the user never saw the row.
        Assert.Equal(True, row("IsActive"))
        Assert.Equal(2, form.GridView1.RowCount)
    End Sub

    <Fact>
    Public Sub PickedPaymentTermIsEdited()
        Execute("Insert Into Terms (Code, Description, DueInDays, IsActive) Values (1, 'Cash', 0, 1)",
                "Insert Into Terms (Code, Description, DueInDays, IsActive) Values (2, 'Net 30', 30, 1)")
        Dim form = OpenEditor("BarButtonItem59_ItemClick")
        ' Row handle 1 is the second term, the one with 30 days.
        form.GridView1.FocusedRowHandle = 1
        Assert.Equal("Net 30", GetVerticalGridColumnValue(form.VGridControl1, "Description"))
        Enter(form, "DueInDays", 45)
        form.btnSave.PerformClick()

        Assert.Equal(45, Scalar("Select DueInDays From Terms Where Code=2"))
        ' The edit replaces the term's days and adds no row.
        Assert.Equal(2, Scalar("Select Count(*) From Terms"))
    End Sub

    <Fact>
    Public Sub BankAccountWithoutNumberIsRefused()
        Execute("Insert Into Banks (ID, BankName, IsActive) Values (1, 'City Bank', 1)")
        Dim form = OpenEditor("BarButtonItem61_ItemClick")
        form.btnNew.PerformClick()
        Enter(form, "BankID", 1)
        Enter(form, "BankAccountName", "Shop")
        form.btnSave.PerformClick()
        ' Saving without an account number writes nothing.
        Assert.Equal(0, Scalar("Select Count(*) From BankAccounts"))

        Enter(form, "BankAccountNumber", "12345")
        form.btnSave.PerformClick()
        ' With automatic bank ledgers on, the account gets a ledger account named after it.
        Dim ledger = Scalar("Select LedgerAccountCode From BankAccounts Where ID=1")
        ' The ledger account's name joins the bank name, the account number and the account name
        ' with spaces.
        Assert.Equal("City Bank 12345 Shop", Scalar("Select Name From ChartOfAccounts Where CompanyCode=1 And AccountCode='" & ledger & "'"))

        ' The account picked and saved again keeps its ledger account, and no other is made.
        form.GridView1.FocusedRowHandle = 0
        Enter(form, "BankAccountName", "Shop Till")
        form.btnSave.PerformClick()
        Assert.Equal("Shop Till", Scalar("Select BankAccountName From BankAccounts Where ID=1"))
        Assert.Equal(ledger, Scalar("Select LedgerAccountCode From BankAccounts Where ID=1"))
        ' Only one chart row carries the system-generated bank description after both saves.
        Assert.Equal(1, CInt(Scalar("Select Count(*) From ChartOfAccounts Where Description='System Generated Bank Account'")))
    End Sub

    <Fact>
    Public Sub DeletedBankLeavesTheList()
        Execute("Insert Into Banks (ID, BankName, IsActive) Values (1, 'City Bank', 1)",
                "Insert Into Banks (ID, BankName, IsActive) Values (2, 'Union Bank', 1)")
        Dim form = OpenEditor("BarButtonItem60_ItemClick")
        form.GridView1.FocusedRowHandle = 1
        ' The delete is confirmed with Yes. Afterwards bank 2 is no longer active, and only the
        ' first bank remains in the grid.
        CloseDialogs(Sub() form.btnDelete.PerformClick(), DialogResult.Yes)

        Assert.Equal(0, Scalar("Select Count(*) From Banks Where ID=2 And IsActive=1"))
        Assert.Equal(1, form.GridView1.RowCount)
        Assert.Equal("City Bank", form.GridView1.GetRowCellValue(0, "BankName"))
    End Sub

    <Fact>
    Public Sub NewCompanyGetsItsChartOfAccounts()
        Dim form = OpenEditor("BarButtonItem55_ItemClick")
        form.btnNew.PerformClick()
        Enter(form, "Name", "Second Shop")
        form.btnSave.PerformClick()

        Assert.Equal("Second Shop", Scalar("Select Name From CompaniesManager Where Code=2"))
        Assert.True(Scalar("Select Count(*) From ChartOfAccounts Where CompanyCode=2") > 0)
        ' The new company gets code 2, a non-empty chart of accounts, and as many linked accounts
        ' as company 1.
        Assert.Equal(Scalar("Select Count(*) From LinkedAccounts Where CompanyCode=1"), Scalar("Select Count(*) From LinkedAccounts Where CompanyCode=2"))
    End Sub
End Class
