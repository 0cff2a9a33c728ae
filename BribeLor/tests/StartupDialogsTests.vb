Imports DevExpress.XtraGrid.Views.Grid

' The dialogs of the start: the settings wizard, the login, the system accounts, the tutorial,
' the stock alerts and About, each reached from MDIMain's Load or its ribbon.
<Collection("Database")>
Public Class StartupDialogsTests
    Implements IDisposable

    ''' <summary>
    ''' These are restored in Dispose after the test has pointed the program at its own temporary
    ''' database.
    ''' </summary>
    Private ReadOnly mOldPath As String = CompactDatabasePath
    Private ReadOnly mOldConnection As String = ConnectionString_Compact

    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test starts on its own new database.
    ''' </summary>
    Public Sub New()
        UseFreshDatabase()
    End Sub

    ''' <summary>
    ''' Resets the login globals, so a user logged in by one test does not carry into the next.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMain()
        LoginedUserName = String.Empty
        LoginedName = String.Empty
        LoginedRole = LoginRoles.Administrator
        CompactDatabasePath = mOldPath
        ConnectionString_Compact = mOldConnection
    End Sub

    Private Shared Sub AddUser(ByVal login As String, ByVal password As String, ByVal role As String, ByVal name As String)
        ' EmployeeCode is the current row count plus one, so with 1 existing employee the new user
        ' gets 2. The role text is stored as given. "salesperson" is read back as Sales_Person and
        ' "admin" as Administrator.
        ExecuteNonQuery("Insert Into EmployeeManager (EmployeeCode, Name, Login, Password, Role, IsActive) Values (" & (CInt(Scalar("Select Count(*) From EmployeeManager")) + 1) & ", '" & name & "', '" & login & "', '" & password & "', '" & role & "', 1)")
    End Sub

    ''' <summary>
    ''' Scans the view's rows in order and returns the first index whose field text equals value, or
    ''' -1 when no row matches.
    ''' </summary>
    Private Shared Function RowOf(ByVal view As GridView, ByVal field As String, ByVal value As String) As Integer
        For i As Integer = 0 To view.RowCount - 1
            If CStr(view.GetRowCellValue(i, field)) = value Then Return i
        Next
        Return -1
    End Function

    <Fact>
    Public Sub LoginAcceptsTheUserAndRefusesAWrongPassword()
        AddUser("sara", "pw2", "salesperson", "Sara Ali")
        Dim frm As New Login
        frm.Show()
        frm.txtUserName.Text = "sara"
        frm.txtPassword.Text = "wrong"
        ' The wrong password must show a message, keep the dialog from returning OK and leave
        ' LoginedUserName empty.
        Dim shown = CloseDialogs(Sub() frm.btnLogin.PerformClick())
        Assert.Contains(shown, Function(s) s.Contains("Invalid user name or password."))
        Assert.NotEqual(DialogResult.OK, frm.DialogResult)
        Assert.Equal("", LoginedUserName)

        frm.txtPassword.Text = "pw2"
        ' Called without CloseDialogs, so this path must succeed without showing a message.
        frm.btnLogin.PerformClick()
        Assert.Equal(DialogResult.OK, frm.DialogResult)
        Assert.Equal("sara", LoginedUserName)
        Assert.Equal("Sara Ali", LoginedName)
        Assert.Equal(LoginRoles.Sales_Person, LoginedRole)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub StartAsksForTheLoginWhenEnabledAndWelcomesTheUser()
        ' Turns on the login screen, so Load opens the Login dialog. The callback fills it in
        ' while it is modal and ignores every other dialog.
        ExecuteNonQuery("Update Options Set Value='1' Where Name='LoginScreen'")
        AddUser("ayesha", "secret", "admin", "Ayesha Khan")
        Dim shown As List(Of String) = Nothing
        Dim main = StartMain(shown, Sub(f)
                                        Dim frm = TryCast(f, Login)
                                        If frm Is Nothing Then Return
                                        frm.txtUserName.Text = "ayesha"
                                        frm.txtPassword.Text = "secret"
                                        frm.btnLogin.PerformClick()
                                    End Sub)
        Assert.Contains(shown, Function(s) s.StartsWith("Login "))
        Assert.Equal("ayesha", LoginedUserName)
        ' The welcome text joins the user's name and the role name in brackets.
        Assert.Equal("Welcome, Ayesha Khan[Administrator]", main.LinkLabelWelcome.Text)
    End Sub

    <Fact>
    Public Sub TheWizardRunsUntilFinishedAndWritesTheOptions()
        Dim shown As List(Of String) = Nothing
        StartMain(shown, Sub(f)
                             Dim wiz = TryCast(f, SettingsWizard)
                             If wiz Is Nothing Then Return
                             wiz.txtBusinessTitle.Text = "Green Pharmacy"
                             wiz.rdPharmacy.Checked = True
                             wiz.rdLocYes.Checked = True
                             wiz.rdAccYes.Checked = True
                             ' Jumps straight to the last page, where the Finish button is found
                             ' by its text.
                             wiz.WizardControl1.SelectedPageIndex = wiz.WizardControl1.Pages.Count - 1
                             FindControl(Of Button)(wiz.WizardControl1, "Finish").PerformClick()
                         End Sub).Close()
        Assert.Contains(shown, Function(s) s.StartsWith("BribeLor Configuration Wizard"))
        Assert.Equal("Green Pharmacy", Scalar("Select Value From Options Where Name='BusinessTitle'"))
        Assert.True(IsWizardCompleted())

        ' Reloads the options from the database, so the globals show what the wizard saved rather
        ' than what was loaded before it ran.
        BribeLor.Utility.GlobalOptions.LoadOptions()
        Assert.Equal("Green Pharmacy", BribeLor.Utility.GlobalOptions.BusinessTitle)
        Assert.Equal(BusinessTypes.Pharmacy, BusinessType)
        Assert.True(g_bMultiLocation)
        Assert.True(g_bAccountingModule)
        Assert.False(g_bManufacturing)

        ' After Finish, a second start must not show the wizard again.
        StartMain(shown)
        Assert.DoesNotContain(shown, Function(s) s.StartsWith("BribeLor Configuration Wizard"))
    End Sub

    <Fact>
    Public Sub LinkAccountsFixesAnUnlinkedAccountAtStartAndSavesChangesFromItsButton()
        ' Clears one system link of company 1, so the start finds one unlinked account and opens
        ' LinkAccounts.
        ExecuteNonQuery("Update LinkedAccounts Set CodeLinkedAccount=NULL Where ID=21 And CompanyCode=1")
        Assert.Equal(1L, CheckForNULLSystemAccounts())
        Dim shown As List(Of String) = Nothing
        Dim main = StartMain(shown, Sub(f)
                                        Dim frm = TryCast(f, LinkAccounts)
                                        If frm Is Nothing Then Return
                                        frm.GridView1.SetRowCellValue(RowOf(frm.GridView1, "NameAccountToLink", "General Expense"), "CodeLinkedAccount", "005-005")
                                        frm.btnSave.PerformClick()
                                    End Sub)
        Assert.Contains(shown, Function(s) s.StartsWith("Link System Accounts"))
        Assert.Equal(0L, CheckForNULLSystemAccounts())
        ' Saving from the start dialog must fix both the NULL count and the linked account
        ' returned for ID 21.
        Assert.Equal("005-005", GetLinkedAccount(21, "General Expense"))

        ' Opened from the ribbon, the same screen is a tab. Saving there keeps it open and writes
        ' both the lookup and the table row for ID 15.
        ClickRibbon(main, "Accounting", "Link System Accounts")
        Dim tab = DirectCast(main.TabbedView1.Documents.Last().Control, LinkAccounts)
        tab.GridView1.SetRowCellValue(RowOf(tab.GridView1, "NameAccountToLink", "Freight Paid"), "CodeLinkedAccount", "005-005")
        tab.btnSave.PerformClick()
        Assert.False(tab.IsDisposed)
        Assert.Equal("005-005", GetLinkedAccount(15, "Freight Paid"))
        Assert.Equal("005-005", Scalar("Select CodeLinkedAccount From LinkedAccounts Where ID=15 And CompanyCode=1"))
    End Sub

    <Fact>
    Public Sub StockUnderItsMinimumAndExpiringBatchesRaiseAlertsWithTheirReports()
        ' Product 1: one loose item of a 1x10 pack, minimum 2 packs; product 2 is well stocked.
        ExecuteNonQuery("Insert Into ProductsManager (Code, Name, Company, PackQuantity, CurrentStockLoose, IsActive, MinimumStockLevelPack) Values (1, 'Panadol', 'GSK', '1x10', 1, 1, 2)")
        ' Soap has 50 loose items in a 1x1 pack, well above its minimum of 2 packs, so it raises
        ' no alert.
        ExecuteNonQuery("Insert Into ProductsManager (Code, Name, Company, PackQuantity, CurrentStockLoose, IsActive, MinimumStockLevelPack) Values (2, 'Soap', 'Lux', '1x1', 50, 1, 2)")
        ExecuteNonQuery("Insert Into PurchaseBillDetail (POID, RowID, ProductCode, Quantity) Values (1, 1, '1', 1)")
        ExecuteNonQuery("Insert Into PurchaseBillDetail (POID, RowID, ProductCode, Quantity) Values (1, 2, '2', 50)")
        ' Amoxil holds 20 packs of 10 under its minimum of 25; Brufen and Flagyl were never bought.
        ExecuteNonQuery("Insert Into ProductsManager (Code, Name, Company, PackQuantity, CurrentStockLoose, IsActive, MinimumStockLevelPack) Values (3, 'Amoxil', 'GSK', '1X10', 200, 1, 25)")
        ExecuteNonQuery("Insert Into ProductsManager (Code, Name, Company, PackQuantity, CurrentStockLoose, IsActive, MinimumStockLevelPack) Values (4, 'Brufen', 'Abbott', '1x10', 0, 1, 5)")
        ' Together with Panadol these three make the 4 low products counted below. Amoxil's "1X10"
        ' is upper case.
        ExecuteNonQuery("Insert Into ProductsManager (Code, Name, Company, PackQuantity, CurrentStockLoose, IsActive, MinimumStockLevelPack) Values (5, 'Flagyl', 'Sanofi', '2x10', 40, 1, 3)")
        ExecuteNonQuery("Insert Into PurchaseBillDetail (POID, RowID, ProductCode, Quantity) Values (1, 3, '3', 200)")
        ' B-7 expires in 10 days and S-1 in 400, so only B-7 counts as expiring.
        ExecuteNonQuery("Insert Into ExpiryManager (ProductCode, BatchNo, Stock, ExpiryDate, CompanyCode) Values ('1', 'B-7', 1, '" & CStandardDateTime(Today.AddDays(10)) & "', 1)")
        ExecuteNonQuery("Insert Into ExpiryManager (ProductCode, BatchNo, Stock, ExpiryDate, CompanyCode) Values ('2', 'S-1', 50, '" & CStandardDateTime(Today.AddDays(400)) & "', 1)")
        Assert.Equal(4L, CheckForLowStock())
        Assert.Equal(1L, CheckForExpiry())

        Dim shown As List(Of String) = Nothing
        Dim main = StartMain(shown)
        ' Both alerts appear during Load, and each one leaves its report open as a child of the
        ' main window.
        Assert.Contains(shown, Function(s) s.Contains("Low Stock Alert!!!"))
        Assert.Contains(shown, Function(s) s.Contains("Expiry Items Alert!!!"))

        Dim low = Global.BribeLor.My.MyProject.Forms.LowStockReport
        Assert.Same(main, low.MdiParent)
        Assert.Equal("Low Stock Report", low.Text)
        Dim lowView = low.XtraUserControlDevexGrid1.GridView1
        ' The start's report lists all four low products in this order.
        Assert.Equal({"Brufen", "Panadol", "Flagyl", "Amoxil"}, Enumerable.Range(0, lowView.RowCount).Select(Function(i) CStr(lowView.GetRowCellValue(i, "Product Name"))))
        ' The ribbon's Low Stock report lists bought products whose loose stock is under the minimum.
        ClickRibbon(main, "Reports", "Low Stock")
        ' The ribbon report runs its own query and lists only Panadol, not the four from the start
        ' alert.
        Dim ribbonView = DirectCast(main.TabbedView1.Documents.Last().Control, DevexGridReport2).XtraUserControlDevexGrid1.GridView1
        Assert.Equal(1, ribbonView.RowCount)
        Assert.Equal("Panadol", ribbonView.GetRowCellValue(0, "Product Name"))

        Dim expiry = Global.BribeLor.My.MyProject.Forms.ExpiryReport
        Assert.Same(main, expiry.MdiParent)
        Dim expiryView = expiry.XtraUserControlDevexGrid1.GridView1
        Assert.Equal(1, expiryView.RowCount)
        Assert.Equal("B-7", expiryView.GetRowCellValue(0, "BatchNo"))
    End Sub

    <Fact>
    Public Sub TheTutorialShowsAtStartWhenOnAndAboutShowsThisMachinesKey()
        Dim shown As List(Of String) = Nothing
        Dim main = StartMain(shown)
        ' With the tutorial on, the start opens exactly one Tutorial tab. Clicking the ribbon's
        ' Tutorial must not add a second one.
        Assert.Equal(1, main.TabbedView1.Documents.Where(Function(d) d.Caption = "Tutorial").Count())
        ClickRibbon(main, "Help", "Tutorial")
        Assert.Equal(1, main.TabbedView1.Documents.Where(Function(d) d.Caption = "Tutorial").Count())

        Dim key As String = Nothing
        ' About is a TrialMessage dialog. Its key box is read before the dialog is closed with OK.
        shown = CloseDialogs(Sub() ClickRibbon(main, "Help", "About"), DialogResult.OK, Sub(f) key = DirectCast(f, TrialMessage).TextBox1.Text)
        Assert.Contains(shown, Function(s) s.StartsWith("About BribeLor") AndAlso s.Contains("All rights reserved!"))
        Assert.Equal(Licensing.Library.GetFingerPrintForThisPC(), key)
    End Sub
End Class
