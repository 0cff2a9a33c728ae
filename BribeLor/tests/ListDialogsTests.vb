' The list dialogs, the employees and the chart of accounts, opened from their buttons and driven as a user drives
' them, on a fresh seeded database.
<Collection("Database")>
Public Class ListDialogsTests
    Implements IDisposable

    Public Sub New()
        UseFreshDatabase()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closes the main window and every other non-modal form. ToList copies the list first,
        ' because closing a form changes OpenForms during the loop.
        For Each f In Application.OpenForms.OfType(Of Form)().Where(Function(x) TypeOf x Is MDIMain OrElse Not x.Modal).ToList()
            f.Close()
        Next
    End Sub

    ' Clicks the caller's button that opens a list dialog; in it, types entry and clicks Add, or picks entry and
    ' clicks Delete. Returns what the dialog listed when it closed.
    Private Shared Function UseListDialog(ByVal opener As Button, ByVal entry As String, ByVal add As Boolean) As List(Of String)
        Dim listed As New List(Of String)
        ' Every opener is expected to show a MonthlyExpenseTypes form, and the cast fails for any
        ' other. Button2 adds the typed text and Button3 deletes the selected item. The list is
        ' read right after the action, before the dialog is answered OK.
        CloseDialogs(Sub() opener.PerformClick(), DialogResult.OK,
                     Sub(f)
                         Dim dialog = DirectCast(f, MonthlyExpenseTypes)
                         If add Then
                             dialog.txtCategory.Text = entry
                             dialog.Button2.PerformClick()
                         Else
                             dialog.lstCategories.SelectedItem = entry
                             dialog.Button3.PerformClick()
                         End If
                         listed.AddRange(dialog.lstCategories.Items.Cast(Of Object)().Select(Function(o) CStr(o)))
                     End Sub)
        Return listed
    End Function

    Private Shared Function Items(ByVal combo As ComboBox) As List(Of String)
        ' Combo items are read as strings, whatever type they were added as.
        Return combo.Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToList()
    End Function

    <Fact>
    Public Sub CountryIsAddedAndDeletedFromTheCustomersScreen()
        Dim customers = Shown(New CustomersManager)
        Assert.Contains("Norway", UseListDialog(customers.Button3, "Norway", True))
        ' Once the dialog closes, the country is both stored in Countries and offered in the
        ' customers screen's country list.
        Assert.Equal(1, Scalar("Select Count(*) From Countries Where Country='Norway'"))
        Assert.Contains("Norway", Items(customers.cmbCountry))

        ' The same dialog, used to delete, removes the country from the table and from the combo.
        Assert.DoesNotContain("Norway", UseListDialog(customers.Button3, "Norway", False))
        Assert.Equal(0, Scalar("Select Count(*) From Countries Where Country='Norway'"))
        Assert.DoesNotContain("Norway", Items(customers.cmbCountry))
    End Sub

    <Fact>
    Public Sub UnitIsAddedAndDeletedFromTheProductsScreen()
        Dim products = Shown(New ProductsManager)
        UseListDialog(products.Button6, "Box", True)
        Assert.Equal(1, Scalar("Select Count(*) From Units Where Unit='Box'"))
        Assert.Contains("Box", Items(products.cmbUnits))

        UseListDialog(products.Button6, "Box", False)
        Assert.Equal(0, Scalar("Select Count(*) From Units Where Unit='Box'"))
    End Sub

    <Fact>
    Public Sub DailyExpenseTypeIsAddedAndDeletedFromTheExpensesScreen()
        Dim expenses = Shown(New ExpenseManager)
        UseListDialog(expenses.Button6, "Fuel", True)
        Assert.Equal(1, Scalar("Select Count(*) From DailyExpenseTypes Where Category='Fuel'"))
        ' The expenses screen's dialog writes to DailyExpenseTypes only; the monthly table gets
        ' nothing.
        Assert.Equal(0, Scalar("Select Count(*) From MonthlyExpenseTypes Where Category='Fuel'"))
        Assert.Contains("Fuel", Items(expenses.cmbDailyExpenseType))

        UseListDialog(expenses.Button6, "Fuel", False)
        ' After the delete, DailyExpenseTypes holds no row at all.
        Assert.Equal(0, Scalar("Select Count(*) From DailyExpenseTypes"))
    End Sub

    <Fact>
    Public Sub AddedEmployeeCanLogInUntilDeactivated()
        Dim form = OpenFromRibbon(Of EmployeeManager)("Employees", "Employee Manager")
        form.btnNew.PerformClick()
        Enter(form, "Name", "Sara Khan")
        Enter(form, "Login", "sara")
        Enter(form, "Password", "s3cret")
        Enter(form, "Role", "admin")
        ' The payable account is entered by code, and the join below shows that it names the
        ' Employee Payables account.
        Enter(form, "PayableAccountCode", "002-004")
        form.btnSave.PerformClick()

        ' The first employee gets code 1, read back as Long.
        Assert.Equal(1L, Scalar("Select EmployeeCode From EmployeeManager Where Login='sara'"))
        Assert.Equal("Employee Payables", Scalar("Select COA.Name From EmployeeManager E Inner Join ChartOfAccounts COA on E.PayableAccountCode=COA.AccountCode Where E.Login='sara'"))
        ' A wrong password is refused. The right one succeeds and sets LoginedName and
        ' LoginedRole, with the role text admin mapping to Administrator.
        Assert.False(VerifyLogin("sara", "wrong"))
        Assert.True(VerifyLogin("sara", "s3cret"))
        Assert.Equal("Sara Khan", LoginedName)
        Assert.Equal(LoginRoles.Administrator, LoginedRole)

        form.GridView1.FocusedRowHandle = 0
        ' Deactivating the employee removes the row from the grid and blocks the login.
        Enter(form, "IsActive", False)
        form.btnSave.PerformClick()
        Assert.Equal(0, form.GridView1.RowCount)
        Assert.False(VerifyLogin("sara", "s3cret"))
    End Sub

    ''' <summary>
    ''' Collects every node of the account tree depth first and selects the only one whose Tag row
    ''' has the given AccountCode. Each node's Tag must be a DataRow, and zero or two matches make
    ''' Single throw.
    ''' </summary>
    Private Shared Sub Pick(ByVal frm As ChartOfAccounts, ByVal code As String)
        Dim all As New List(Of TreeNode)
        ' walk refers to itself; this works because the variable is assigned before the lambda is
        ' first called.
        Dim walk As Action(Of TreeNodeCollection) = Sub(nodes)
                                                         For Each n As TreeNode In nodes
                                                             all.Add(n)
                                                             walk(n.Nodes)
                                                         Next
                                                     End Sub
        walk(frm.tvAccounts.Nodes)
        frm.tvAccounts.SelectedNode = all.Single(Function(n) CStr(DirectCast(n.Tag, DataRow)("AccountCode")) = code)
    End Sub

    <Fact>
    Public Sub AccountIsAddedUnderAHeaderAndASystemAccountIsNotDeleted()
        Dim frm = OpenFromRibbon(Of ChartOfAccounts)("Accounting", "Chart of Accounts")
        ' Picking the header 002-005 shows its account type in the form.
        Pick(frm, "002-005")
        Assert.Equal("Liabilities", frm.txtAccountType.Text)
        Dim offeredCode As String = ""
        CloseDialogs(Sub() frm.btnAdd.PerformClick(), DialogResult.Cancel,
                     Sub(f)
                         Dim add = DirectCast(f, AddNewAccount)
                         ' The offered code is read before the name is typed, and Button5 saves
                         ' the account.
                         offeredCode = add.txtAccountCode.Text
                         add.txtAccountName.Text = "Sara Khan Salary"
                         add.Button5.PerformClick()
                     End Sub)

        ' The first child of 002-005 is offered 002-005-001. The new account takes the parent's
        ' code, its Liabilities type and the Creditor side.
        Assert.Equal("002-005-001", offeredCode)
        Dim row = Table("Select Name, ParentAccountCode, AccountType, DebitorOrCreditor From ChartOfAccounts Where CompanyCode=1 And AccountCode='002-005-001'").Rows(0)
        Assert.Equal("Sara Khan Salary", row("Name"))
        Assert.Equal("002-005", row("ParentAccountCode"))
        Assert.Equal("Liabilities", row("AccountType"))
        Assert.Equal("Creditor", row("DebitorOrCreditor"))
        ' After the save, the form shows the new account as selected.
        Assert.Equal("002-005-001", frm.txtAccountCode.Text)

        ' A system account is refused without asking; the added one goes after the user agrees.
        Pick(frm, "002-004")
        ' CloseDialogs returns the dialogs it met. Deleting the system account 002-004 shows none
        ' and leaves the row in place.
        Assert.Empty(CloseDialogs(Sub() frm.btnDelete.PerformClick(), DialogResult.Yes))
        Assert.Equal(1, Scalar("Select Count(*) From ChartOfAccounts Where CompanyCode=1 And AccountCode='002-004'"))
        ' Another company's product on the same code keeps its account.
        Execute("Insert Into ProductsManager(Code, Name, CompanyCode, IncomeAccountCode) Values(9, 'Tea', 2, '002-005-001')")
        Pick(frm, "002-005-001")
        ' Deleting the added account asks once and removes it from every company's chart, while
        ' company 2's product still points at the code.
        Assert.Single(CloseDialogs(Sub() frm.btnDelete.PerformClick(), DialogResult.Yes))
        Assert.Equal(0, Scalar("Select Count(*) From ChartOfAccounts Where AccountCode='002-005-001'"))
        Assert.Equal("002-005-001", Scalar("Select IncomeAccountCode From ProductsManager Where Code=9"))
    End Sub

    <Fact>
    Public Sub RenamedAccountKeepsItsCodeAndOpeningBalance()
        Dim frm = OpenFromRibbon(Of ChartOfAccounts)("Accounting", "Chart of Accounts")
        Pick(frm, "001-001")
        ' The name and opening balance are changed under the same code, and the balance box then
        ' shows 500.00.
        frm.txtAccountName.Text = "Cash in Hand"
        frm.txtOpeningBalance.Text = "500"
        frm.btnUpdate.PerformClick()
        Assert.Equal("Cash in Hand", Scalar("Select Name From ChartOfAccounts Where CompanyCode=1 And AccountCode='001-001'"))
        Assert.Equal(500.0, CDbl(Scalar("Select OpeningBalance From ChartOfAccounts Where CompanyCode=1 And AccountCode='001-001'")))
        Assert.Equal("500.00", frm.txtBalance.Text)
    End Sub

    <Fact>
    Public Sub ViewAccountsShowsOpeningAndClosingBalances()
        Execute("Update ChartOfAccounts Set OpeningBalance=100, ClosingBalance=-30 Where CompanyCode=1 And AccountCode='001-001'")
        Dim frm = OpenFromRibbon(Of ViewAccounts)("Accounting", "View Accounts")
        Dim view = frm.GridView1
        Dim index = Enumerable.Range(0, view.RowCount).Single(Function(i) CStr(view.GetRowCellValue(i, "AccountCode")) = "001-001")
        Assert.Equal(100.0, CDbl(view.GetRowCellValue(index, "OpeningBalance")))
        ' The view shows 70 where the table stores -30, which is the opening 100 added to it.
        Assert.Equal(70.0, CDbl(view.GetRowCellValue(index, "ClosingBalance")))
        Assert.False(view.OptionsBehavior.Editable)
    End Sub
End Class
