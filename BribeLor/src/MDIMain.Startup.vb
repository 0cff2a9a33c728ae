' Startup, language switching, licensing, ribbon setup and ribbon command handlers for the main
' MDI ribbon form. MDIMain_Load drives startup in a fixed order: it picks branding from the
' accounting-module flag, prepares the database, checks the license, runs the first-run wizard and
' optional login, and then narrows the ribbon by feature flags and role. VerifyLicense and
' ShowHideOptionsForApplication share global flags such as g_bAccountingModule and g_VersionInfo,
' so the title bar and the enabled ribbon groups follow the licensed edition. The handlers open
' forms in the tabbed view through AddFormToTabbedView, or back up and restore the database
' according to DatabaseMode.
Imports DevExpress.XtraBars.Navigation
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraEditors
Imports System.Security.Permissions
Imports System.Resources

Partial Public Class MDIMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

#Region "Language Localization"

    ''' <summary>
    ''' Reads the resource set named "resource" from files under strResourcesPath. rm must be
    ''' assigned here before SetUIChanges calls GetString, otherwise rm is Nothing and that call
    ''' throws.
    ''' </summary>
    Private Sub SetResource()
        rm = ResourceManager.CreateFileBasedResourceManager("resource", _
                                                            strResourcesPath, Nothing)
    End Sub

    Private Sub SetUIChanges()
        ' The resource key is the control's Name, so renaming the button in the designer also
        ' means renaming its key in the resource files.
        btnNewSaleInvoice.Caption = rm.GetString(btnNewSaleInvoice.Name)
    End Sub


    ''' <summary>
    ''' Maps the combo box's selected text to a culture name and then applies it through
    ''' GlobalizeApp. If no entry matches, strCulture keeps its previous value. If nothing is
    ''' selected, SelectedItem.ToString throws.
    ''' </summary>
    Private Sub ChangeLanguage()


        ' ToLower only matters for the English entry, because the other two labels are compared as
        ' they stand.
        If ComboBox1.SelectedItem.ToString().ToLower() = "english" Then
            strCulture = "en-US"
        ElseIf ComboBox1.SelectedItem.ToString().ToLower() = "عربی" Then
            strCulture = "ar-SA"
        ElseIf ComboBox1.SelectedItem.ToString().ToLower() = "اردو" Then
            strCulture = "ur-PK"
        End If

        GlobalizeApp()


    End Sub


#End Region


#Region "Application Licensing Module"

    ''' <summary>
    ''' Chooses between trial and licensed mode. In trial mode it shows the remaining transaction
    ''' allowance in the status bar and ends the process once the allowance is used up. Any
    ''' exception here is shown and also ends the process, so startup never continues past a
    ''' licensing failure.
    ''' </summary>
    Public Sub VerifyLicense()

        Dim strFingerPrint As String = String.Empty
        Dim strLicense As String = String.Empty


        ' Installment clients get their own trial limit. This must come before the check so that
        ' the status text and the cutoff both use the same limit.
        If Client = Clients.InstallmentClient Then TrialTransactionsCount = TrialTransactionsCountForInstallmentClient

        Try

            ' Licensed-mode values are set first, and the trial branch below overwrites them.
            g_VersionInfo = "Final Version"
            siStatus.Visibility = DevExpress.XtraBars.BarItemVisibility.Never

            ' VB's And/Or do not short-circuit, so both registry checks always run. Trial mode
            ' applies when both checks fail or when Client is ForcedTrial, whatever the registry
            ' says.
            If (Not Licensing.Library.VerifyLicensingThruRegistery() And Not Licensing.Library.VerifyLicensingThruRegisteryBribeLor()) Or Client = Clients.ForcedTrial Then

                g_VersionInfo = "Trial Version"
                siStatus.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

                Dim iCount As Integer

                iCount = GetTransactionsCount()
                ' For example, with a limit of 100 and 95 recorded transactions, the status reads
                ' "Only 5 transaction remaining". When the count reaches the limit, the process
                ' exits just below.
                siStatus.Caption = "Trial version only supports " & _
                    TrialTransactionsCount.ToString & " transactions at max. Only " & _
                    (TrialTransactionsCount - iCount).ToString & " transaction remaining. Please consider purchasing the software."

                If iCount >= TrialTransactionsCount Then

                    ' Shows this PC's fingerprint in the message. Environment.Exit then ends the
                    ' whole process, not just this form.
                    ShowTrialMessageForm("Trial period is over!", g_ApplicationTitle & _
                           " Licensing Error", Licensing.Library.GetFingerPrintForThisPC())

                    System.Environment.Exit(0)

                End If

            End If


            ' Only the first registry license without the second one turns off the accounting
            ' module. ShowHideOptionsForApplication is then called at once so the accounting
            ' ribbon items are disabled.
            If Licensing.Library.VerifyLicensingThruRegistery() And Not Licensing.Library.VerifyLicensingThruRegisteryBribeLor() Then
                g_bAccountingModule = False
                ShowHideOptionsForApplication()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Environment.Exit(0)
        End Try


    End Sub

#End Region

    ''' <summary>
    ''' Step order matters here. The connection must exist before synchronization, seeding and
    ''' licensing, because licensing counts transactions. The wizard must run before options load.
    ''' Login must come before ApplySecurityRights, which reads LoginedRole. On error,
    ''' Application.Exit is called, but unlike Environment.Exit it lets the rest of this handler
    ''' run, including the welcome-label block after the Try.
    ''' </summary>
    Private Sub MDIMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SplashScreenManager1 = New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(WaitForm1), True, True)

        Try

            ' Branding and g_ApplicationTitle depend only on g_bAccountingModule as it stands at
            ' this moment, which is before VerifyLicense runs.
            If Not g_bAccountingModule Then
                Me.BackgroundImage = My.Resources.retaila_splash
                Me.BackgroundImageLayout = ImageLayout.Center
                g_ApplicationTitle = "Retaila"
            Else
                Me.BackgroundImage = My.Resources.BribeLor_Splash
                Me.BackgroundImageLayout = ImageLayout.Center
                g_ApplicationTitle = "BribeLor"
            End If



            ' SQL Server mode needs a connection string. Compact mode instead makes sure the
            ' folder for the local database file exists.
            If DatabaseMode = DatabaseModes.SQLServer Then
                BuildConnectionString()
            Else
                CreateCompactDatabaseFolder()
            End If


            ' Schema-export mode writes the schema file and leaves without showing the UI.
            ' ExitThread ends this thread's message loop.
            If ApplicationMode = ApplicationModes.SchemaExe Then
                GenerateDatabaseSchemaFile()
                Application.ExitThread()
                Exit Sub
            End If

            SynchronizeDatabase()
            LoadSeedData()
            ' The licensing timer fires every 60,000 ms, which is once a minute.
            TimerLicensing.Interval = 60000
            TimerLicensing.Enabled = True
            VerifyLicense()

            PopulateGlobalCompanies()

            ' The first run sets up the business until the wizard's Finish marks it completed.
            If Not IsWizardCompleted() Then
                Dim wizardFrm As New SettingsWizard
                wizardFrm.StartPosition = FormStartPosition.CenterScreen
                wizardFrm.ShowDialog()
            End If

            ' Options are loaded after the wizard so that any settings it saved are picked up.
            ' ShowHideOptionsForApplication then applies the loaded flags.
            Utility.GlobalOptions.LoadOptions()
            ShowHideOptionsForApplication()

            If IsLoginScreenEnabled() Then
                ' Cancelling the login dialog ends the process.
                If Login.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                    Environment.Exit(0)
                End If
            End If


            ApplySecurityRights()


            ' If any system account is still unlinked, the LinkAccounts dialog opens modally
            ' before normal work begins.
            If CheckForNULLSystemAccounts() > 0 Then
                Dim accSetupFrm As New LinkAccounts
                accSetupFrm.StartPosition = FormStartPosition.CenterParent
                accSetupFrm.ShowDialog()
            End If

            ' The title combines name, version and mode, e.g. "Name 1.0  (Trial Version)".
            Me.Text = g_ApplicationTitle & " " & g_ApplicationVersion & "  (" & g_VersionInfo & ")"


            Timer1.Interval = 1000 * 60 * 60 * 24 ' 1 day = 86,400,000 millisecond

            Timer1.Enabled = True


            If IsTutorialShow() Then AddFormToTabbedView(My.Forms.HelpTutorial, My.Forms.HelpTutorial.Text, False, False)

            If IsAlertsShow() Then
                ' Each alert shows a message box and then opens its report as an activated MDI
                ' child. The expiry check below follows the same pattern.
                If CheckForLowStock() > 0 Then
                    MsgBox("Low Stock Alert!!!", MsgBoxStyle.Information, "Low Stock Alert!!!")

                    LowStockReport.MdiParent = Me
                    LowStockReport.TopMost = True
                    LowStockReport.Show()
                    LowStockReport.Activate()
                    Me.Cursor = Cursors.Default
                End If

                If CheckForExpiry() > 0 Then

                    MsgBox("Expiry Items Alert!!!", MsgBoxStyle.Information, "Expiry Items Alert!!!")

                    ExpiryReport.MdiParent = Me
                    ExpiryReport.TopMost = True
                    ExpiryReport.Show()
                    ExpiryReport.Activate()
                    Me.Cursor = Cursors.Default
                End If
            End If


        Catch ex As Exception

            XtraMessageBox.Show(ex.Message)
            Application.Exit()

        End Try



        ' This runs even after an exception in the Try block. The role's enum name is shown with
        ' underscores replaced, so Sales_Person becomes "Sales Person".
        If LoginedName <> String.Empty Then
            LinkLabelWelcome.Text = "Welcome, " & LoginedName & "[" & [Enum].GetName(GetType(LoginRoles), LoginedRole).Replace("_", " ") & "]"
            LinkLabelWelcome.Visible = True
        End If

    End Sub


    ''' <summary>
    ''' Every branch here only disables or hides items and never re-enables them. Repeated calls can
    ''' only narrow the UI, and an item turned off stays off for the session.
    ''' </summary>
    Sub ShowHideOptionsForApplication()

        If Not g_bMultiCompany Then
            ' Single-company mode pins the selector to the default company and hides the
            ' quick-access toolbar and the company controls.
            BarEditItem1.EditValue = "1 - Default Company"
            ribbonControl.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
            BarEditItem1.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            BarButtonItemCompanies.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If


        If Not g_bAccountingModule Then
            BarButtonItemOpeningBalances.Enabled = False
            BarButtonItemAccountLedger.Enabled = False
            BarButtonItemSystemAccounts.Enabled = False
            RibbonPageGroupBanks.Enabled = False
            RibbonPageGroupPDCs.Enabled = False
            RibbonPageGroupFinancialStatements.Enabled = False
            BarButtonItemJournalVoucher.Enabled = False
        End If

        If Not g_bMultiLocation Then
            RibbonPageGroupTransferStock.Enabled = False
        End If

        If Not g_bManufacturing Then
            RibbonPageGroupProduction.Enabled = False
        End If

        If Not g_bItemAttributes Then
            RibbonPageGroupAttributes.Enabled = False
        End If

        ' Pharmacy businesses lose label printing. Any business that is not a distribution
        ' business loses the distribution reports.
        If BusinessType = BusinessTypes.Pharmacy Then
            RibbonPageGroupPrintLabels.Visible = False
        End If

        If BusinessType <> BusinessTypes.Distribution Then
            RibbonPageGroupDistributionReports.Visible = False
        End If


        ' The product-group sale report is disabled when the database is SQL Compact.
        If DatabaseMode = DatabaseModes.SQLCompact Then
            BarButtonItemProductGroupSaleReport.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Sales and purchase roles each lose the reports, options, accounting, inventory and employee
    ''' pages, plus the opposite trade page. Every other role keeps all pages.
    ''' </summary>
    Public Sub ApplySecurityRights()
        Dim obj As New DBConn
        Dim strSQL As String = ""

        If LoginedRole = LoginRoles.Sales_Person Then

            RibbonPageReports.Visible = False
            RibbonPageOptions.Visible = False
            RibbonPageAccounting.Visible = False
            RibbonPageInventory.Visible = False
            RibbonPageEmployee.Visible = False
            RibbonPagePurchases.Visible = False


        ElseIf LoginedRole = LoginRoles.Purchase_Person Then

            RibbonPageReports.Visible = False
            RibbonPageOptions.Visible = False
            RibbonPageAccounting.Visible = False
            RibbonPageInventory.Visible = False
            RibbonPageEmployee.Visible = False
            RibbonPageSales.Visible = False

        End If
    End Sub

    Private Sub iSaveAs_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

    End Sub


    Private Sub BarButtonItem8_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem8.ItemClick
        AddFormToTabbedView(My.Forms.PurchaseBill, My.Forms.PurchaseBill.Text, False, False)
    End Sub

    Private Sub BarButtonItem10_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem10.ItemClick
        AddFormToTabbedView(My.Forms.ProductsManager, My.Forms.ProductsManager.Text, False, False)
    End Sub

    Private Sub BarButtonItem11_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem11.ItemClick
        AddFormToTabbedView(My.Forms.CustomersManager, My.Forms.CustomersManager.Text, False, False)
    End Sub

    Private Sub BarButtonItem23_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem23.ItemClick
        AddFormToTabbedView(My.Forms.SuppliersManager, My.Forms.SuppliersManager.Text, False, False)
    End Sub

    ''' <summary>
    ''' Each click creates a new NewSalePharma instance, so several invoices can be open at once.
    ''' The other handlers reuse the single My.Forms default instance instead.
    ''' </summary>
    Private Sub BarButtonItem13_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnNewSaleInvoice.ItemClick

        Dim newSaleFrm As New NewSalePharma

        AddFormToTabbedView(newSaleFrm, newSaleFrm.Text, False, True)

    End Sub

    ''' <summary>
    ''' Describes the Tokens table's fields for the generic entity form, keyed on VisitID with
    ''' deletion disabled. Each JellyEntityClass gives a column, caption, validation rule,
    ''' visibility, control type and default value. Lookups show Staff names for DoctorID and
    ''' UpdatedBy, and combos fill VisitType and Status from their tables. The function returns
    ''' whatever AddFormToTabbedView returns.
    ''' </summary>
    Function ShowTokensTab() As JellyEntityFormSimple

        Dim form As New JellyEntityFormSimple
        Dim EntityList As New List(Of JellyEntityClass)
        Dim ComboListInfo As New List(Of ComboDBInfo)
        Dim LookupListInfo As New List(Of LookupEditDBInfo)
        form.Title = "Issue Token"
        form.DBTableName = "Tokens"
        form.DBKeyColumnName = "VisitID"
        form.bDisableDeleteButton = True

        EntityList.Add(New JellyEntityClass("Default", "VisitID", "VisitID", JellyEntityClass.JellyValidationRules.IsNumeric, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, "MaxID", False))
        EntityList.Add(New JellyEntityClass("Default", "MRN", "MRN", JellyEntityClass.JellyValidationRules.NotEmpty, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        EntityList.Add(New JellyEntityClass("Default", "DoctorID", "Doctor", JellyEntityClass.JellyValidationRules.NotEmpty, JellyEntityClass.JellyFieldVisibility.Hide, JellyEntityClass.JellyControlTypes.LookupEdit, String.Empty, False))
        EntityList.Add(New JellyEntityClass("Default", "TokenNumber", "TokenNumber", JellyEntityClass.JellyValidationRules.NotEmpty, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBoxReadOnly, "0", False))
        EntityList.Add(New JellyEntityClass("Default", "DoctorFee", "Doctor Fees", JellyEntityClass.JellyValidationRules.IsNumericGreatherThanZero, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.Spin, 0, False))
        ' The token time defaults to the moment the form is built, formatted by CStandardDateTime,
        ' and is read-only.
        EntityList.Add(New JellyEntityClass("Default", "TokenTimeStamp", "Token Time", JellyEntityClass.JellyValidationRules.NotEmpty, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBoxReadOnly, CStandardDateTime(Now), False))
        EntityList.Add(New JellyEntityClass("Default", "CheckupTimeStamp", "Checkup Time", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBoxReadOnly, Nothing, False))
        EntityList.Add(New JellyEntityClass("Default", "VisitType", "Visit Type", JellyEntityClass.JellyValidationRules.NotEmpty, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.ComboBox, "OPD", False))
        EntityList.Add(New JellyEntityClass("Default", "Status", "Status", JellyEntityClass.JellyValidationRules.NotEmpty, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.ComboBox, "Arrived", False))
        ' UpdatedBy defaults to the logged-in staff member and is hidden from the user.
        EntityList.Add(New JellyEntityClass("Default", "UpdatedBy", "UpdatedBy", JellyEntityClass.JellyValidationRules.NotEmpty, JellyEntityClass.JellyFieldVisibility.Hide, JellyEntityClass.JellyControlTypes.LookupEdit, LoginedStaffID, False))
        EntityList.Add(New JellyEntityClass("Default", "IsActive", "Active", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Hide, JellyEntityClass.JellyControlTypes.CheckBox, True, False))

        LookupListInfo.Add(New LookupEditDBInfo("DoctorID", "Staff", "StaffID", "Name"))
        LookupListInfo.Add(New LookupEditDBInfo("UpdatedBy", "Staff", "StaffID", "Name"))


        ComboListInfo.Add(New ComboDBInfo("VisitType", "VisitTypes", "VisitType"))
        ComboListInfo.Add(New ComboDBInfo("Status", "VisitStatus", "Status"))


        form.EntityList = EntityList
        form.LookupEditInfoList = LookupListInfo
        form.ComboInfoList = ComboListInfo

        Return AddFormToTabbedView(form, form.Title, False, False)
    End Function


    Private Sub iHelp_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

    End Sub

    Private Sub iAbout_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iAbout.ItemClick
    End Sub

    ''' <summary>
    ''' Logout and Exit both just close the main form.
    ''' </summary>
    Private Sub btnLogout_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnLogout.ItemClick
        Me.Close()
    End Sub

    Private Sub iExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iExit.ItemClick
        Me.Close()
    End Sub

    Private Sub BarButtonItem25_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem25.ItemClick

        Dim dxGridRpt As New DevexGridReport2

        ' Produces one row per sale. Header columns repeat on every detail row, so Max just picks
        ' their single value, while investment and profit are summed over the detail lines. The
        ' sale's discount is subtracted once from profit; for example, lines with profit 30 and 20
        ' and a discount of 5 give 45. The left joins keep sales that have no matching customer or
        ' company.
        Dim strSQL As String = "Select NS.SaleID, SaleDate, C.Name as Customer,  Max(NS.SubTotal) As SubTotal, Max(NS.Discount) As Discount, Max(NS.TotalAmount) As TotalAmount, Max(NS.PaidAmount) As PaidAmount, SUM(NSD.Investment) AS Investment, SUM(NSD.Profit)-Max(NS.Discount) AS Profit, comp.Name as Company, NS.UserName  "
        strSQL = strSQL & "From [Sales] NS Inner Join [SalesDetail] NSD ON NS.SaleID=NSD.SaleID Left Join Customers C on NS.CustomerCode=C.Code Left Join CompaniesManager Comp on Comp.Code=NS.CompanyCode "
        strSQL = strSQL & "Group By NS.SaleID, SaleDate, C.Name, comp.Name,NS.UserName "
        strSQL = strSQL & "Order By NS.SaleID, SaleDate "

        dxGridRpt.Query = strSQL
        ' These names must match the column aliases in the query for the summaries to attach.
        dxGridRpt.SummaryColumnsCommaList = "SubTotal, Discount, TotalAmount, Investment, Profit"
        dxGridRpt.Title = "Sales Master Report"

        AddFormToTabbedView(dxGridRpt, dxGridRpt.Title, False, False)

    End Sub

    Private Sub BarButtonItem12_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem12.ItemClick
        AddFormToTabbedView(My.Forms.SalesDashboard, My.Forms.SalesDashboard.Text, False, False)
    End Sub

    Private Sub BarButtonItem27_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem27.ItemClick
        AddFormToTabbedView(My.Forms.Options, My.Forms.Options.Text, False, False)
    End Sub

    Private Sub BarButtonItem28_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemBackupDatabase.ItemClick
        If DatabaseMode = DatabaseModes.SQLCompact Then
            BackupCompactDB()
        Else
            BackupSQLServerDB()
        End If
    End Sub

    Private Sub BackupCompactDB()

        Dim saveDB As New SaveFileDialog
        saveDB.OverwritePrompt = True
        saveDB.Filter = "Backup Files (*.sdf)|*.sdf"
        ' The date and time parts are not zero-padded, so month 3 appears as "-3-" rather than
        ' "-03-".
        saveDB.FileName = "Backup-" & Now.Year.ToString & "-" & Now.Month.ToString & "-" & Now.Day.ToString & " " & Now.Hour.ToString & "-" & Now.Minute.ToString & "-" & Now.Second.ToString

        If saveDB.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        Dim path As String
        path = saveDB.FileName
        ' Or evaluates both sides, but comparing Nothing with "" in VB is True rather than an
        ' error, so the empty-name case is handled either way.
        If path Is Nothing Or path = "" Then
            ShowMessageToast(Me, "Please specify a file name", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Exit Sub
        End If

        ' The extension check is case-insensitive, so a typed ".Sdf" is not doubled.
        If Not path.ToUpper.EndsWith(".SDF") Then
            path = path & ".sdf"
        End If

        Try
            ' Copies the database file over any existing file at the chosen path.
            IO.File.Copy(CompactDatabasePath, path, True)
            ShowMessageToast(Me, "Database Backup Created Successfully.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub BackupSQLServerDB()

        Dim saveDB As New SaveFileDialog

        saveDB.OverwritePrompt = True
        saveDB.Filter = "Backup Files (*.bak)|*.bak"
        saveDB.FileName = "Backup-" & Now.Year.ToString & "-" & Now.Month.ToString & "-" & Now.Day.ToString & " " & Now.Hour.ToString & "-" & Now.Minute.ToString & "-" & Now.Second.ToString


        If saveDB.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        Dim path As String
        path = saveDB.FileName
        If path Is Nothing Or path = "" Then
            ShowMessageToast(Me, "Please specify a file name", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Exit Sub
        End If

        If Not path.ToUpper.EndsWith(".BAK") Then
            path = path & ".bak"
        End If

        ' Connects through the master database rather than the application database while the
        ' backup runs.
        Dim objConn As New DBConn(GetConnectionStringForDatabase("master"))

        Dim strErrorMsg As String = ""

        Try

            objConn.Open()
            ' Single quotes in the path are doubled so they cannot end the SQL string literal.
            ' BACKUP writes to a path on the SQL Server host. INIT overwrites existing backup sets
            ' in the file, and STATS = 10 reports progress in 10 percent steps.
            objConn.ExecuteNonQuery("BACKUP DATABASE [BribeLor] TO  DISK = N'" & path.Replace("'", "''") & _
                            "' WITH NOFORMAT, INIT,  NAME = N'BribeLor', SKIP, NOREWIND, NOUNLOAD," & _
                            "  STATS = 10")

            ShowMessageToast(Me, "Database Backup Created Successfully.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' The connection is closed whether the backup succeeds or fails.
            objConn.Close()
        End Try

    End Sub

    Private Sub BarButtonItem29_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemRestoreDatabase.ItemClick
        If DatabaseMode = DatabaseModes.SQLCompact Then
            RestoreCompactDatabase()
        Else
            RestoreSQLServerDatabase()
        End If


    End Sub

    ''' <summary>
    ''' Restores by copying the chosen file over CompactDatabasePath, replacing the current
    ''' database. Unlike the backup routine, it does not check or add the file extension.
    ''' </summary>
    Private Sub RestoreCompactDatabase()

        Dim dlgOpen As New OpenFileDialog
        dlgOpen.Filter = "Backup Files (*.sdf)|*.sdf"

        If dlgOpen.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        Dim path As String
        path = dlgOpen.FileName
        If path Is Nothing Or path = "" Then
            ShowMessageToast(Me, "Please specify a file name", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Exit Sub
        End If

        Try
            IO.File.Copy(path, CompactDatabasePath, True)

            ShowMessageToast(Me, "Database Restored Successfully.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

End Class
