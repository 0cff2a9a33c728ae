<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SalesRegister
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SalesRegister))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpOpenBills = New System.Windows.Forms.TabPage()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbAccounts = New System.Windows.Forms.ComboBox()
        Me.txtReceivePayment = New System.Windows.Forms.TextBox()
        Me.btnReceivePayment = New System.Windows.Forms.Button()
        Me.lvOpenBill = New System.Windows.Forms.ListView()
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader23 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader24 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtSRAmount = New System.Windows.Forms.TextBox()
        Me.txtSRDueAmount = New System.Windows.Forms.TextBox()
        Me.tpReturns = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbAccountsDebit = New System.Windows.Forms.ComboBox()
        Me.txtPayRefund = New System.Windows.Forms.TextBox()
        Me.btnPayRefund = New System.Windows.Forms.Button()
        Me.lvReturns = New System.Windows.Forms.ListView()
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader25 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader28 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.txtBillAmount = New System.Windows.Forms.TextBox()
        Me.txtBillDebitAmount = New System.Windows.Forms.TextBox()
        Me.tpSalesOrder = New System.Windows.Forms.TabPage()
        Me.lvSaleOrder = New System.Windows.Forms.ListView()
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.txtSaleOrderAmount = New System.Windows.Forms.TextBox()
        Me.tpClosedBills = New System.Windows.Forms.TabPage()
        Me.lvClosedBills = New System.Windows.Forms.ListView()
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.txtClosedBillAmount = New System.Windows.Forms.TextBox()
        Me.tpSalesReturn = New System.Windows.Forms.TabPage()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.lvSaleReturns = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNo = New System.Windows.Forms.TextBox()
        Me.lblNo = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lkpCustomers = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.chkAll = New System.Windows.Forms.CheckBox()
        Me.btnShow = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpToDate = New System.Windows.Forms.DateTimePicker()
        Me.lblToDate = New System.Windows.Forms.Label()
        Me.dtpFromDate = New System.Windows.Forms.DateTimePicker()
        Me.lblFromDate = New System.Windows.Forms.Label()
        Me.cmbView = New System.Windows.Forms.ComboBox()
        Me.TabControl1.SuspendLayout()
        Me.tpOpenBills.SuspendLayout()
        Me.tpReturns.SuspendLayout()
        Me.tpSalesOrder.SuspendLayout()
        Me.tpClosedBills.SuspendLayout()
        Me.tpSalesReturn.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.lkpCustomers.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tpOpenBills)
        Me.TabControl1.Controls.Add(Me.tpReturns)
        Me.TabControl1.Controls.Add(Me.tpSalesOrder)
        Me.TabControl1.Controls.Add(Me.tpClosedBills)
        Me.TabControl1.Controls.Add(Me.tpSalesReturn)
        Me.TabControl1.Location = New System.Drawing.Point(4, 100)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(837, 388)
        Me.TabControl1.TabIndex = 14
        '
        'tpOpenBills
        '
        Me.tpOpenBills.Controls.Add(Me.Label7)
        Me.tpOpenBills.Controls.Add(Me.cmbAccounts)
        Me.tpOpenBills.Controls.Add(Me.txtReceivePayment)
        Me.tpOpenBills.Controls.Add(Me.btnReceivePayment)
        Me.tpOpenBills.Controls.Add(Me.lvOpenBill)
        Me.tpOpenBills.Controls.Add(Me.txtSRAmount)
        Me.tpOpenBills.Controls.Add(Me.txtSRDueAmount)
        Me.tpOpenBills.Location = New System.Drawing.Point(4, 22)
        Me.tpOpenBills.Name = "tpOpenBills"
        Me.tpOpenBills.Size = New System.Drawing.Size(829, 362)
        Me.tpOpenBills.TabIndex = 2
        Me.tpOpenBills.Text = "      Open Invoices          "
        Me.tpOpenBills.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(230, 334)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(78, 13)
        Me.Label7.TabIndex = 122
        Me.Label7.Text = "Credit Account"
        Me.Label7.Visible = False
        '
        'cmbAccounts
        '
        Me.cmbAccounts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccounts.Enabled = False
        Me.cmbAccounts.FormattingEnabled = True
        Me.cmbAccounts.Items.AddRange(New Object() {"PettyCash", "BankCash"})
        Me.cmbAccounts.Location = New System.Drawing.Point(313, 331)
        Me.cmbAccounts.Name = "cmbAccounts"
        Me.cmbAccounts.Size = New System.Drawing.Size(122, 21)
        Me.cmbAccounts.TabIndex = 121
        Me.cmbAccounts.Visible = False
        '
        'txtReceivePayment
        '
        Me.txtReceivePayment.Location = New System.Drawing.Point(119, 331)
        Me.txtReceivePayment.Name = "txtReceivePayment"
        Me.txtReceivePayment.Size = New System.Drawing.Size(100, 21)
        Me.txtReceivePayment.TabIndex = 10
        Me.txtReceivePayment.Visible = False
        '
        'btnReceivePayment
        '
        Me.btnReceivePayment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnReceivePayment.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnReceivePayment.Location = New System.Drawing.Point(5, 329)
        Me.btnReceivePayment.Name = "btnReceivePayment"
        Me.btnReceivePayment.Size = New System.Drawing.Size(108, 23)
        Me.btnReceivePayment.TabIndex = 8
        Me.btnReceivePayment.Text = "&Receive Payment"
        Me.btnReceivePayment.Visible = False
        '
        'lvOpenBill
        '
        Me.lvOpenBill.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvOpenBill.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader10, Me.ColumnHeader23, Me.ColumnHeader24})
        Me.lvOpenBill.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lvOpenBill.FullRowSelect = True
        Me.lvOpenBill.GridLines = True
        Me.lvOpenBill.HideSelection = False
        Me.lvOpenBill.Location = New System.Drawing.Point(4, 8)
        Me.lvOpenBill.MultiSelect = False
        Me.lvOpenBill.Name = "lvOpenBill"
        Me.lvOpenBill.Size = New System.Drawing.Size(821, 312)
        Me.lvOpenBill.StateImageList = Me.ImageList1
        Me.lvOpenBill.TabIndex = 1
        Me.lvOpenBill.UseCompatibleStateImageBehavior = False
        Me.lvOpenBill.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "          Date"
        Me.ColumnHeader7.Width = 175
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Invoice No"
        Me.ColumnHeader8.Width = 96
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Customer"
        Me.ColumnHeader10.Width = 251
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.Text = "Amount       "
        Me.ColumnHeader23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader23.Width = 87
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "Amount Due   "
        Me.ColumnHeader24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader24.Width = 87
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        '
        'txtSRAmount
        '
        Me.txtSRAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSRAmount.Location = New System.Drawing.Point(645, 332)
        Me.txtSRAmount.Name = "txtSRAmount"
        Me.txtSRAmount.ReadOnly = True
        Me.txtSRAmount.Size = New System.Drawing.Size(88, 21)
        Me.txtSRAmount.TabIndex = 6
        Me.txtSRAmount.TabStop = False
        Me.txtSRAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSRDueAmount
        '
        Me.txtSRDueAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSRDueAmount.Location = New System.Drawing.Point(733, 332)
        Me.txtSRDueAmount.Name = "txtSRDueAmount"
        Me.txtSRDueAmount.ReadOnly = True
        Me.txtSRDueAmount.Size = New System.Drawing.Size(92, 21)
        Me.txtSRDueAmount.TabIndex = 7
        Me.txtSRDueAmount.TabStop = False
        Me.txtSRDueAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tpReturns
        '
        Me.tpReturns.Controls.Add(Me.Label1)
        Me.tpReturns.Controls.Add(Me.cmbAccountsDebit)
        Me.tpReturns.Controls.Add(Me.txtPayRefund)
        Me.tpReturns.Controls.Add(Me.btnPayRefund)
        Me.tpReturns.Controls.Add(Me.lvReturns)
        Me.tpReturns.Controls.Add(Me.txtBillAmount)
        Me.tpReturns.Controls.Add(Me.txtBillDebitAmount)
        Me.tpReturns.Location = New System.Drawing.Point(4, 22)
        Me.tpReturns.Name = "tpReturns"
        Me.tpReturns.Size = New System.Drawing.Size(829, 362)
        Me.tpReturns.TabIndex = 3
        Me.tpReturns.Text = " Returns & Credits "
        Me.tpReturns.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(229, 334)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 13)
        Me.Label1.TabIndex = 124
        Me.Label1.Text = "Debit Account"
        '
        'cmbAccountsDebit
        '
        Me.cmbAccountsDebit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccountsDebit.FormattingEnabled = True
        Me.cmbAccountsDebit.Items.AddRange(New Object() {"PettyCash", "BankCash"})
        Me.cmbAccountsDebit.Location = New System.Drawing.Point(312, 331)
        Me.cmbAccountsDebit.Name = "cmbAccountsDebit"
        Me.cmbAccountsDebit.Size = New System.Drawing.Size(122, 21)
        Me.cmbAccountsDebit.TabIndex = 123
        '
        'txtPayRefund
        '
        Me.txtPayRefund.Location = New System.Drawing.Point(123, 330)
        Me.txtPayRefund.Name = "txtPayRefund"
        Me.txtPayRefund.Size = New System.Drawing.Size(100, 21)
        Me.txtPayRefund.TabIndex = 10
        '
        'btnPayRefund
        '
        Me.btnPayRefund.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPayRefund.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPayRefund.Location = New System.Drawing.Point(5, 328)
        Me.btnPayRefund.Name = "btnPayRefund"
        Me.btnPayRefund.Size = New System.Drawing.Size(112, 23)
        Me.btnPayRefund.TabIndex = 7
        Me.btnPayRefund.Text = "&Pay Refund"
        '
        'lvReturns
        '
        Me.lvReturns.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvReturns.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader14, Me.ColumnHeader25, Me.ColumnHeader28})
        Me.lvReturns.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lvReturns.FullRowSelect = True
        Me.lvReturns.GridLines = True
        Me.lvReturns.HideSelection = False
        Me.lvReturns.Location = New System.Drawing.Point(4, 8)
        Me.lvReturns.MultiSelect = False
        Me.lvReturns.Name = "lvReturns"
        Me.lvReturns.Size = New System.Drawing.Size(704, 312)
        Me.lvReturns.StateImageList = Me.ImageList1
        Me.lvReturns.TabIndex = 1
        Me.lvReturns.UseCompatibleStateImageBehavior = False
        Me.lvReturns.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "           Date"
        Me.ColumnHeader11.Width = 175
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Invoice No"
        Me.ColumnHeader12.Width = 96
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Customer"
        Me.ColumnHeader14.Width = 229
        '
        'ColumnHeader25
        '
        Me.ColumnHeader25.Text = "Amount         "
        Me.ColumnHeader25.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader25.Width = 100
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Credit Amount    "
        Me.ColumnHeader28.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader28.Width = 100
        '
        'txtBillAmount
        '
        Me.txtBillAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBillAmount.Location = New System.Drawing.Point(514, 332)
        Me.txtBillAmount.Name = "txtBillAmount"
        Me.txtBillAmount.ReadOnly = True
        Me.txtBillAmount.Size = New System.Drawing.Size(95, 21)
        Me.txtBillAmount.TabIndex = 5
        Me.txtBillAmount.TabStop = False
        Me.txtBillAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBillDebitAmount
        '
        Me.txtBillDebitAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBillDebitAmount.Location = New System.Drawing.Point(609, 332)
        Me.txtBillDebitAmount.Name = "txtBillDebitAmount"
        Me.txtBillDebitAmount.ReadOnly = True
        Me.txtBillDebitAmount.Size = New System.Drawing.Size(98, 21)
        Me.txtBillDebitAmount.TabIndex = 6
        Me.txtBillDebitAmount.TabStop = False
        Me.txtBillDebitAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tpSalesOrder
        '
        Me.tpSalesOrder.Controls.Add(Me.txtSaleOrderAmount)
        Me.tpSalesOrder.Controls.Add(Me.lvSaleOrder)
        Me.tpSalesOrder.Location = New System.Drawing.Point(4, 22)
        Me.tpSalesOrder.Name = "tpSalesOrder"
        Me.tpSalesOrder.Size = New System.Drawing.Size(829, 362)
        Me.tpSalesOrder.TabIndex = 6
        Me.tpSalesOrder.Text = "Sale Orders"
        Me.tpSalesOrder.UseVisualStyleBackColor = True
        '
        'lvSaleOrder
        '
        Me.lvSaleOrder.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader9, Me.ColumnHeader13})
        Me.lvSaleOrder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvSaleOrder.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lvSaleOrder.FullRowSelect = True
        Me.lvSaleOrder.GridLines = True
        Me.lvSaleOrder.HideSelection = False
        Me.lvSaleOrder.Location = New System.Drawing.Point(0, 0)
        Me.lvSaleOrder.MultiSelect = False
        Me.lvSaleOrder.Name = "lvSaleOrder"
        Me.lvSaleOrder.Size = New System.Drawing.Size(829, 362)
        Me.lvSaleOrder.StateImageList = Me.ImageList1
        Me.lvSaleOrder.TabIndex = 2
        Me.lvSaleOrder.UseCompatibleStateImageBehavior = False
        Me.lvSaleOrder.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "           Date"
        Me.ColumnHeader5.Width = 175
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Invoice No"
        Me.ColumnHeader6.Width = 96
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Customer"
        Me.ColumnHeader9.Width = 304
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Amount        "
        Me.ColumnHeader13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader13.Width = 100
        '
        'txtSaleOrderAmount
        '
        Me.txtSaleOrderAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSaleOrderAmount.Location = New System.Drawing.Point(604, 332)
        Me.txtSaleOrderAmount.Name = "txtSaleOrderAmount"
        Me.txtSaleOrderAmount.ReadOnly = True
        Me.txtSaleOrderAmount.Size = New System.Drawing.Size(104, 21)
        Me.txtSaleOrderAmount.TabIndex = 3
        Me.txtSaleOrderAmount.TabStop = False
        Me.txtSaleOrderAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tpClosedBills
        '
        Me.tpClosedBills.Controls.Add(Me.lvClosedBills)
        Me.tpClosedBills.Controls.Add(Me.txtClosedBillAmount)
        Me.tpClosedBills.Location = New System.Drawing.Point(4, 22)
        Me.tpClosedBills.Name = "tpClosedBills"
        Me.tpClosedBills.Size = New System.Drawing.Size(829, 362)
        Me.tpClosedBills.TabIndex = 4
        Me.tpClosedBills.Text = "      Sale Invoices        "
        Me.tpClosedBills.UseVisualStyleBackColor = True
        '
        'lvClosedBills
        '
        Me.lvClosedBills.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader18, Me.ColumnHeader20})
        Me.lvClosedBills.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvClosedBills.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lvClosedBills.FullRowSelect = True
        Me.lvClosedBills.GridLines = True
        Me.lvClosedBills.HideSelection = False
        Me.lvClosedBills.Location = New System.Drawing.Point(0, 0)
        Me.lvClosedBills.MultiSelect = False
        Me.lvClosedBills.Name = "lvClosedBills"
        Me.lvClosedBills.Size = New System.Drawing.Size(829, 362)
        Me.lvClosedBills.StateImageList = Me.ImageList1
        Me.lvClosedBills.TabIndex = 1
        Me.lvClosedBills.UseCompatibleStateImageBehavior = False
        Me.lvClosedBills.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "           Date"
        Me.ColumnHeader15.Width = 175
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Invoice No"
        Me.ColumnHeader16.Width = 96
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Customer"
        Me.ColumnHeader18.Width = 304
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "Amount        "
        Me.ColumnHeader20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader20.Width = 100
        '
        'txtClosedBillAmount
        '
        Me.txtClosedBillAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtClosedBillAmount.Location = New System.Drawing.Point(604, 332)
        Me.txtClosedBillAmount.Name = "txtClosedBillAmount"
        Me.txtClosedBillAmount.ReadOnly = True
        Me.txtClosedBillAmount.Size = New System.Drawing.Size(104, 21)
        Me.txtClosedBillAmount.TabIndex = 3
        Me.txtClosedBillAmount.TabStop = False
        Me.txtClosedBillAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tpSalesReturn
        '
        Me.tpSalesReturn.Controls.Add(Me.TextBox1)
        Me.tpSalesReturn.Controls.Add(Me.TextBox2)
        Me.tpSalesReturn.Controls.Add(Me.lvSaleReturns)
        Me.tpSalesReturn.Location = New System.Drawing.Point(4, 22)
        Me.tpSalesReturn.Name = "tpSalesReturn"
        Me.tpSalesReturn.Size = New System.Drawing.Size(829, 362)
        Me.tpSalesReturn.TabIndex = 5
        Me.tpSalesReturn.Text = "      Sale Returns        "
        Me.tpSalesReturn.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(645, 332)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(88, 21)
        Me.TextBox1.TabIndex = 8
        Me.TextBox1.TabStop = False
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox2
        '
        Me.TextBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox2.Location = New System.Drawing.Point(733, 332)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(92, 21)
        Me.TextBox2.TabIndex = 9
        Me.TextBox2.TabStop = False
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lvSaleReturns
        '
        Me.lvSaleReturns.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lvSaleReturns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvSaleReturns.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lvSaleReturns.FullRowSelect = True
        Me.lvSaleReturns.GridLines = True
        Me.lvSaleReturns.HideSelection = False
        Me.lvSaleReturns.Location = New System.Drawing.Point(0, 0)
        Me.lvSaleReturns.MultiSelect = False
        Me.lvSaleReturns.Name = "lvSaleReturns"
        Me.lvSaleReturns.Size = New System.Drawing.Size(829, 362)
        Me.lvSaleReturns.StateImageList = Me.ImageList1
        Me.lvSaleReturns.TabIndex = 2
        Me.lvSaleReturns.UseCompatibleStateImageBehavior = False
        Me.lvSaleReturns.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "          Date"
        Me.ColumnHeader1.Width = 175
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Invoice No"
        Me.ColumnHeader2.Width = 96
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Customer"
        Me.ColumnHeader3.Width = 251
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Amount       "
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 87
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(217, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 17)
        Me.Label2.TabIndex = 79
        Me.Label2.Text = "(Or else ...)"
        '
        'txtNo
        '
        Me.txtNo.Location = New System.Drawing.Point(113, 24)
        Me.txtNo.Name = "txtNo"
        Me.txtNo.Size = New System.Drawing.Size(100, 21)
        Me.txtNo.TabIndex = 1
        '
        'lblNo
        '
        Me.lblNo.Location = New System.Drawing.Point(8, 24)
        Me.lblNo.Name = "lblNo"
        Me.lblNo.Size = New System.Drawing.Size(84, 23)
        Me.lblNo.TabIndex = 77
        Me.lblNo.Text = "Invoice #"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(749, 494)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(92, 23)
        Me.btnClose.TabIndex = 17
        Me.btnClose.Text = "&Close"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lkpCustomers)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtNo)
        Me.GroupBox1.Controls.Add(Me.lblNo)
        Me.GroupBox1.Controls.Add(Me.chkAll)
        Me.GroupBox1.Controls.Add(Me.btnShow)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.dtpToDate)
        Me.GroupBox1.Controls.Add(Me.lblToDate)
        Me.GroupBox1.Controls.Add(Me.dtpFromDate)
        Me.GroupBox1.Controls.Add(Me.lblFromDate)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(837, 84)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filter Criteria"
        '
        'lkpCustomers
        '
        Me.lkpCustomers.Location = New System.Drawing.Point(113, 51)
        Me.lkpCustomers.Name = "lkpCustomers"
        Me.lkpCustomers.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lkpCustomers.Properties.View = Me.GridView1
        Me.lkpCustomers.Size = New System.Drawing.Size(212, 20)
        Me.lkpCustomers.TabIndex = 95
        '
        'GridView1
        '
        Me.GridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(769, 18)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(60, 24)
        Me.Button1.TabIndex = 94
        Me.Button1.Text = "Export"
        '
        'chkAll
        '
        Me.chkAll.Checked = True
        Me.chkAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAll.Location = New System.Drawing.Point(68, 52)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(37, 20)
        Me.chkAll.TabIndex = 2
        Me.chkAll.Text = "All"
        '
        'btnShow
        '
        Me.btnShow.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShow.Location = New System.Drawing.Point(769, 49)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(60, 24)
        Me.btnShow.TabIndex = 7
        Me.btnShow.Text = "&Show"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 19)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Customer"
        '
        'dtpToDate
        '
        Me.dtpToDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpToDate.Location = New System.Drawing.Point(542, 23)
        Me.dtpToDate.Name = "dtpToDate"
        Me.dtpToDate.Size = New System.Drawing.Size(100, 21)
        Me.dtpToDate.TabIndex = 6
        '
        'lblToDate
        '
        Me.lblToDate.Location = New System.Drawing.Point(490, 26)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(48, 16)
        Me.lblToDate.TabIndex = 2
        Me.lblToDate.Text = "To Date"
        '
        'dtpFromDate
        '
        Me.dtpFromDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFromDate.Location = New System.Drawing.Point(370, 23)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.Size = New System.Drawing.Size(100, 21)
        Me.dtpFromDate.TabIndex = 5
        '
        'lblFromDate
        '
        Me.lblFromDate.Location = New System.Drawing.Point(304, 26)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.Size = New System.Drawing.Size(60, 17)
        Me.lblFromDate.TabIndex = 0
        Me.lblFromDate.Text = "From Date"
        '
        'cmbView
        '
        Me.cmbView.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbView.BackColor = System.Drawing.SystemColors.Control
        Me.cmbView.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmbView.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbView.Items.AddRange(New Object() {"----------------------View------------------------", "Bill Payments", "Returns Settlements via Refund", "Returns Settlements via Purcahses", "Discounts Taken"})
        Me.cmbView.Location = New System.Drawing.Point(4, 494)
        Me.cmbView.Name = "cmbView"
        Me.cmbView.Size = New System.Drawing.Size(176, 21)
        Me.cmbView.TabIndex = 15
        Me.cmbView.Visible = False
        '
        'SalesRegister
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(845, 522)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmbView)
        Me.MaximizeBox = False
        Me.Name = "SalesRegister"
        Me.Text = "Sales Register"
        Me.TabControl1.ResumeLayout(False)
        Me.tpOpenBills.ResumeLayout(False)
        Me.tpOpenBills.PerformLayout()
        Me.tpReturns.ResumeLayout(False)
        Me.tpReturns.PerformLayout()
        Me.tpSalesOrder.ResumeLayout(False)
        Me.tpSalesOrder.PerformLayout()
        Me.tpClosedBills.ResumeLayout(False)
        Me.tpClosedBills.PerformLayout()
        Me.tpSalesReturn.ResumeLayout(False)
        Me.tpSalesReturn.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.lkpCustomers.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents tpOpenBills As System.Windows.Forms.TabPage
    Friend WithEvents lvOpenBill As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtSRAmount As System.Windows.Forms.TextBox
    Friend WithEvents txtSRDueAmount As System.Windows.Forms.TextBox
    Friend WithEvents tpReturns As System.Windows.Forms.TabPage
    Friend WithEvents lvReturns As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtBillAmount As System.Windows.Forms.TextBox
    Friend WithEvents txtBillDebitAmount As System.Windows.Forms.TextBox
    Friend WithEvents tpClosedBills As System.Windows.Forms.TabPage
    Friend WithEvents lvClosedBills As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtClosedBillAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNo As System.Windows.Forms.TextBox
    Friend WithEvents lblNo As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents btnShow As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblToDate As System.Windows.Forms.Label
    Friend WithEvents dtpFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblFromDate As System.Windows.Forms.Label
    Friend WithEvents cmbView As System.Windows.Forms.ComboBox
    Friend WithEvents btnReceivePayment As System.Windows.Forms.Button
    Friend WithEvents btnPayRefund As System.Windows.Forms.Button
    Friend WithEvents txtPayRefund As System.Windows.Forms.TextBox
    Friend WithEvents txtReceivePayment As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbAccounts As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbAccountsDebit As System.Windows.Forms.ComboBox
    Friend WithEvents tpSalesReturn As System.Windows.Forms.TabPage
    Friend WithEvents lvSaleReturns As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lkpCustomers As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents tpSalesOrder As System.Windows.Forms.TabPage
    Friend WithEvents txtSaleOrderAmount As System.Windows.Forms.TextBox
    Friend WithEvents lvSaleOrder As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
End Class
