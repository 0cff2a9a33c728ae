Partial Class MDIMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Friend WithEvents BarButtonItem23 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupSuppliers As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Private WithEvents iAbout As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem24 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnLogout As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem25 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents LinkLabelWelcome As System.Windows.Forms.LinkLabel
    Friend WithEvents RibbonPageGroup7 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItem26 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem27 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemBackupDatabase As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemRestoreDatabase As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageOptions As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroupSettings As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroupBackupDatabase As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItemSalesHistory As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem31 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem32 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem33 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem34 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem35 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemPrintLabels As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupPrintLabels As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItem37 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupExpenses As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItem38 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem39 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem40 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem43 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem44 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem45 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem46 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem47 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup12 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup13 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItem48 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem41 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem42 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TimerLicensing As System.Windows.Forms.Timer
    Friend WithEvents BarButtonItem49 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup14 As DevExpress.XtraBars.Ribbon.RibbonPageGroup

    'Builds the ribbon (pages, groups, items), the status bar and the tabbed view over the MDI area.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SuspendLayout()
        Me.ribbonControl = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.ribbonStatusBar = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        Me.siStatus = New DevExpress.XtraBars.BarStaticItem()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.BarEditItem1 = New DevExpress.XtraBars.BarEditItem With {.Caption = "Company", .Edit = Me.RepositoryItemComboBox1}
        Me.RibbonPageSales = New DevExpress.XtraBars.Ribbon.RibbonPage With {.Text = "Sales"}
        Me.RibbonPageGroup4 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Sales"}
        Me.btnNewSaleInvoice = New DevExpress.XtraBars.BarButtonItem With {.Caption = "New Sale", .Name = "btnNewSaleInvoice"}
        Me.BarButtonItem80 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "New Sale Order"}
        Me.BarButtonItemSalesHistory = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Sales Register"}
        Me.BarButtonItem48 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Sale Return"}
        Me.RibbonPageGroup4.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnNewSaleInvoice, Me.BarButtonItem80, Me.BarButtonItemSalesHistory, Me.BarButtonItem48})
        Me.RibbonPageGroupCustomers = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Customers"}
        Me.BarButtonItem11 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Customers"}
        Me.BarButtonItem33 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Customer Receipt"}
        Me.BarButtonItem79 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Customer Payment"}
        Me.RibbonPageGroupCustomers.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem11, Me.BarButtonItem33, Me.BarButtonItem79})
        Me.RibbonPageGroup5 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Dashboard"}
        Me.BarButtonItem12 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Sales Dashboard"}
        Me.RibbonPageGroup5.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem12})
        Me.RibbonPageSales.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup4, Me.RibbonPageGroupCustomers, Me.RibbonPageGroup5})
        Me.RibbonPagePurchases = New DevExpress.XtraBars.Ribbon.RibbonPage With {.Text = "Purchases"}
        Me.RibbonPageGroupPurchases = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Purchases"}
        Me.BarButtonItem8 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Purchase Bill"}
        Me.BarButtonItem81 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Purchase Order"}
        Me.BarButtonItem31 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Purchase Return"}
        Me.BarButtonItem32 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Purchase Register"}
        Me.RibbonPageGroupPurchases.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem8, Me.BarButtonItem81, Me.BarButtonItem31, Me.BarButtonItem32})
        Me.RibbonPageGroupSuppliers = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Suppliers"}
        Me.BarButtonItem23 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Suppliers"}
        Me.BarButtonItem34 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Supplier Payment"}
        Me.BarButtonItem78 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Supplier Receipt"}
        Me.RibbonPageGroupSuppliers.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem23, Me.BarButtonItem34, Me.BarButtonItem78})
        Me.RibbonPagePurchases.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupPurchases, Me.RibbonPageGroupSuppliers})
        Me.RibbonPageInventory = New DevExpress.XtraBars.Ribbon.RibbonPage With {.Text = "Inventory"}
        Me.RibbonPageGroupInventory = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Inventory"}
        Me.BarButtonItem10 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Products"}
        Me.BarButtonItem35 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Find Item"}
        Me.BarButtonItem56 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Locations"}
        Me.RibbonPageGroupInventory.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem10, Me.BarButtonItem35, Me.BarButtonItem56})
        Me.RibbonPageGroupAttributes = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Attributes"}
        Me.BarButtonItemAttributes = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Item Attributes"}
        Me.RibbonPageGroupAttributes.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItemAttributes})
        Me.RibbonPageGroupTransferStock = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Locations"}
        Me.BarButtonItem71 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Transfer Stock"}
        Me.RibbonPageGroupTransferStock.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem71})
        Me.RibbonPageGroupProduction = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Production"}
        Me.BarButtonItem63 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Bill of Material"}
        Me.RibbonPageGroupProduction.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem63})
        Me.RibbonPageGroupPrintLabels = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Labels"}
        Me.BarButtonItemPrintLabels = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Print Barcode Labels"}
        Me.RibbonPageGroupPrintLabels.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItemPrintLabels})
        Me.RibbonPageInventory.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupInventory, Me.RibbonPageGroupAttributes, Me.RibbonPageGroupTransferStock, Me.RibbonPageGroupProduction, Me.RibbonPageGroupPrintLabels})
        Me.RibbonPageAccounting = New DevExpress.XtraBars.Ribbon.RibbonPage With {.Text = "Accounting"}
        Me.RibbonPageGroupAccounts = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Accounts"}
        Me.BarButtonItem30 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Chart of Accounts"}
        Me.BarButtonItem36 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "View Accounts"}
        Me.BarButtonItemSystemAccounts = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Link System Accounts"}
        Me.BarButtonItemOpeningBalances = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Opening Balances"}
        Me.BarButtonItem59 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Payment Terms"}
        Me.RibbonPageGroupAccounts.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem30, Me.BarButtonItem36, Me.BarButtonItemSystemAccounts, Me.BarButtonItemOpeningBalances, Me.BarButtonItem59})
        Me.RibbonPageGroupJournal = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Journal"}
        Me.BarButtonItemJournalVoucher = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Journal Voucher"}
        Me.BarButtonItemJournal = New DevExpress.XtraBars.BarButtonItem With {.Caption = "General Ledger"}
        Me.BarButtonItemAccountLedger = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Account Ledger Statement"}
        Me.BarButtonItem50 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Cash Transfer"}
        Me.RibbonPageGroupJournal.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItemJournalVoucher, Me.BarButtonItemJournal, Me.BarButtonItemAccountLedger, Me.BarButtonItem50})
        Me.RibbonPageGroupFinancialStatements = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Financial Statements"}
        Me.BarButtonItem52 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Trial Balance"}
        Me.BarButtonItem53 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Income Statement"}
        Me.BarButtonItem54 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Balance Sheet"}
        Me.RibbonPageGroupFinancialStatements.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem52, Me.BarButtonItem53, Me.BarButtonItem54})
        Me.RibbonPageGroupBanks = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Banks"}
        Me.BarButtonItem60 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Banks"}
        Me.BarButtonItem61 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Bank Accounts"}
        Me.RibbonPageGroupBanks.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem60, Me.BarButtonItem61})
        Me.RibbonPageGroupPDCs = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Post-dated Cheques"}
        Me.BarButtonItem66 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "PDC Payables"}
        Me.BarButtonItem67 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "PDC Receivables"}
        Me.RibbonPageGroupPDCs.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem66, Me.BarButtonItem67})
        Me.RibbonPageAccounting.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupAccounts, Me.RibbonPageGroupJournal, Me.RibbonPageGroupFinancialStatements, Me.RibbonPageGroupBanks, Me.RibbonPageGroupPDCs})
        Me.RibbonPageReports = New DevExpress.XtraBars.Ribbon.RibbonPage With {.Text = "Reports"}
        Me.RibbonPageGroup7 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Sales"}
        Me.BarButtonItem25 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Sales Master"}
        Me.BarButtonItem13 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Sales Detail"}
        Me.RibbonPageGroup7.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem25, Me.BarButtonItem13})
        Me.RibbonPageGroupDistributionReports = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Distribution"}
        Me.BarButtonItem72 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Area wise Sales"}
        Me.BarButtonItemProductGroupSaleReport = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Company wise Sales"}
        Me.RibbonPageGroupDistributionReports.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem72, Me.BarButtonItemProductGroupSaleReport})
        Me.RibbonPageGroup6 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Purchases"}
        Me.BarButtonItem55 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Purchase Master"}
        Me.BarButtonItem64 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Purchase Detail"}
        Me.BarButtonItem84 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Purchase Return Master"}
        Me.BarButtonItem85 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Purchase Return Detail"}
        Me.RibbonPageGroup6.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem55, Me.BarButtonItem64, Me.BarButtonItem84, Me.BarButtonItem85})
        Me.RibbonPageGroup12 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Inventory"}
        Me.BarButtonItem43 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Low Stock"}
        Me.BarButtonItem44 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Expiry"}
        Me.BarButtonItem45 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Stock and Value"}
        Me.BarButtonItem62 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Inventory Movement"}
        Me.BarButtonItem70 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Inventory by Attributes"}
        Me.BarButtonItem73 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Inventory by Location"}
        Me.BarButtonItem74 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Stock Transfer History"}
        Me.RibbonPageGroup12.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem43, Me.BarButtonItem44, Me.BarButtonItem45, Me.BarButtonItem62, Me.BarButtonItem70, Me.BarButtonItem73, Me.BarButtonItem74})
        Me.RibbonPageGroup13 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Revenue and Expenses"}
        Me.BarButtonItem38 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Daily Revenue"}
        Me.BarButtonItem39 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Monthly Revenue"}
        Me.BarButtonItem40 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Yearly Revenue"}
        Me.BarButtonItem46 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Daily Expenses"}
        Me.BarButtonItem47 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Monthly Expenses"}
        Me.BarButtonItem51 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "View Transactions"}
        Me.RibbonPageGroup13.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem38, Me.BarButtonItem39, Me.BarButtonItem40, Me.BarButtonItem46, Me.BarButtonItem47, Me.BarButtonItem51})
        Me.RibbonPageGroup11 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Balances"}
        Me.BarButtonItem41 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Customer Balances"}
        Me.BarButtonItem42 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Supplier Balances"}
        Me.RibbonPageGroup11.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem41, Me.BarButtonItem42})
        Me.RibbonPageGroup10 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Payment History"}
        Me.BarButtonItem68 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Supplier Payment History"}
        Me.BarButtonItem69 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Customer Payment History"}
        Me.RibbonPageGroup10.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem68, Me.BarButtonItem69})
        Me.RibbonPageReports.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup7, Me.RibbonPageGroupDistributionReports, Me.RibbonPageGroup6, Me.RibbonPageGroup12, Me.RibbonPageGroup13, Me.RibbonPageGroup11, Me.RibbonPageGroup10})
        Me.RibbonPageEmployee = New DevExpress.XtraBars.Ribbon.RibbonPage With {.Text = "Employees"}
        Me.RibbonPageGroupExpenses = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Expenses"}
        Me.BarButtonItem37 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Expense Manager"}
        Me.BarButtonItem29 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Employees"}
        Me.RibbonPageGroupExpenses.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem37, Me.BarButtonItem29})
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Employees"}
        Me.BarButtonItem75 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Employee Manager"}
        Me.BarButtonItem76 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Employee Payment"}
        Me.RibbonPageGroup1.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem75, Me.BarButtonItem76})
        Me.RibbonPageGroup8 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Reports"}
        Me.BarButtonItem77 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Employee Payment History"}
        Me.RibbonPageGroup8.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem77})
        Me.RibbonPageEmployee.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupExpenses, Me.RibbonPageGroup1, Me.RibbonPageGroup8})
        Me.RibbonPageOptions = New DevExpress.XtraBars.Ribbon.RibbonPage With {.Text = "Options"}
        Me.RibbonPageGroupBusiness = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Companies"}
        Me.BarButtonItemCompanies = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Companies"}
        Me.BarButtonItem58 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Refresh Company List"}
        Me.RibbonPageGroupBusiness.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItemCompanies, Me.BarEditItem1, Me.BarButtonItem58})
        Me.RibbonPageGroupSettings = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Settings"}
        Me.BarButtonItem27 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Options"}
        Me.RibbonPageGroupSettings.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem27})
        Me.RibbonPageGroupBackupDatabase = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Database"}
        Me.BarButtonItemBackupDatabase = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Backup Database"}
        Me.BarButtonItemRestoreDatabase = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Restore Database"}
        Me.RibbonPageGroupBackupDatabase.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItemBackupDatabase, Me.BarButtonItemRestoreDatabase})
        Me.RibbonPageOptions.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupBusiness, Me.RibbonPageGroupSettings, Me.RibbonPageGroupBackupDatabase})
        Me.RibbonPageHelp = New DevExpress.XtraBars.Ribbon.RibbonPage With {.Text = "Help"}
        Me.RibbonPageGroup14 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Help"}
        Me.BarButtonItem49 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Tutorial"}
        Me.BarButtonItem28 = New DevExpress.XtraBars.BarButtonItem With {.Caption = "About"}
        Me.RibbonPageGroup14.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem49, Me.BarButtonItem28})
        Me.exitRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup With {.Text = "Session"}
        Me.btnLogout = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Logout"}
        Me.iExit = New DevExpress.XtraBars.BarButtonItem With {.Caption = "Exit"}
        Me.exitRibbonPageGroup.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnLogout, Me.iExit})
        Me.RibbonPageHelp.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup14, Me.exitRibbonPageGroup})
        Me.ribbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPageSales, Me.RibbonPagePurchases, Me.RibbonPageInventory, Me.RibbonPageAccounting, Me.RibbonPageReports, Me.RibbonPageEmployee, Me.RibbonPageOptions, Me.RibbonPageHelp})
        Me.ribbonStatusBar.ItemLinks.Add(Me.siStatus)
        ' Declared but not shown on the ribbon.
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem6 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem7 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem9 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem14 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem15 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem16 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem17 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem18 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem19 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem20 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem21 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem22 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem24 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem26 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem57 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem65 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem82 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem83 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemNavStyles = New DevExpress.XtraBars.BarButtonItem()
        Me.iFind = New DevExpress.XtraBars.BarButtonItem()
        Me.iClose = New DevExpress.XtraBars.BarButtonItem()
        Me.iBoldFontStyle = New DevExpress.XtraBars.BarButtonItem()
        Me.iItalicFontStyle = New DevExpress.XtraBars.BarButtonItem()
        Me.iUnderlinedFontStyle = New DevExpress.XtraBars.BarButtonItem()
        Me.iLeftTextAlign = New DevExpress.XtraBars.BarButtonItem()
        Me.iCenterTextAlign = New DevExpress.XtraBars.BarButtonItem()
        Me.iRightTextAlign = New DevExpress.XtraBars.BarButtonItem()
        Me.iAbout = New DevExpress.XtraBars.BarButtonItem()
        Me.iAbout.Caption = "About"
        Me.skinsRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.fileRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItem2 = New DevExpress.XtraBars.BarSubItem()
        Me.BarListItem1 = New DevExpress.XtraBars.BarListItem()
        Me.BarListItem2 = New DevExpress.XtraBars.BarListItem()
        Me.BarListItem3 = New DevExpress.XtraBars.BarListItem()
        Me.BarButtonGroup1 = New DevExpress.XtraBars.BarButtonGroup()
        Me.BarButtonGroup2 = New DevExpress.XtraBars.BarButtonGroup()
        Me.BarButtonGroup3 = New DevExpress.XtraBars.BarButtonGroup()
        Me.alignButtonGroup = New DevExpress.XtraBars.BarButtonGroup()
        Me.fontStyleButtonGroup = New DevExpress.XtraBars.BarButtonGroup()
        Me.BarDockingMenuItem1 = New DevExpress.XtraBars.BarDockingMenuItem()
        Me.rgbiSkins = New DevExpress.XtraBars.RibbonGalleryBarItem()
        Me.PopupMenu1 = New DevExpress.XtraBars.PopupMenu()
        Me.appMenu = New DevExpress.XtraBars.Ribbon.ApplicationMenu()
        Me.GalleryDropDown1 = New DevExpress.XtraBars.Ribbon.GalleryDropDown()
        Me.GalleryControlGallery1 = New DevExpress.XtraBars.Ribbon.Gallery.GalleryControlGallery()
        Me.RibbonMiniToolbar1 = New DevExpress.XtraBars.Ribbon.RibbonMiniToolbar()
        Me.RepositoryItemLookUpEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.RepositoryItemLookUpEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.ribbonImageCollectionLarge = New DevExpress.Utils.ImageCollection()
        Me.navbarImageList = New System.Windows.Forms.ImageList()
        Me.navbarImageListLarge = New System.Windows.Forms.ImageList()
        Me.ribbonImageCollection = New DevExpress.Utils.ImageCollection()
        Me.ribbonImageCollection.AddImage(My.Resources.Ribbon_New_16x16)
        Me.DocumentManager1 = New DevExpress.XtraBars.Docking2010.DocumentManager(Me.components)
        Me.TabbedView1 = New DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView()
        Me.DocumentManager1.MdiParent = Me
        Me.DocumentManager1.View = Me.TabbedView1
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TimerLicensing = New System.Windows.Forms.Timer(Me.components)
        Me.ComboBox1 = New System.Windows.Forms.ComboBox With {.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .Dock = System.Windows.Forms.DockStyle.Right, .Width = 90}
        Me.ComboBox1.Items.AddRange(New Object() {"English", "عربی", "اردو"})
        Me.LinkLabelWelcome = New System.Windows.Forms.LinkLabel With {.AutoSize = True, .Dock = System.Windows.Forms.DockStyle.Right, .Visible = False}
        Me.ribbonStatusBar.Controls.Add(Me.LinkLabelWelcome)
        Me.ribbonStatusBar.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.ribbonStatusBar)
        Me.Controls.Add(Me.ribbonControl)
        Me.ClientSize = New System.Drawing.Size(1264, 760)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Name = "MDIMain"
        Me.Text = "BribeLor"
        Me.ResumeLayout(False)
    End Sub

End Class
