Partial Class NewSalePharma
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lkpCustomers = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.dtpSaleDateTime = New System.Windows.Forms.DateTimePicker()
        Me.txtSaleID = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnPrintnSave = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnSaleReturn = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDiscRs = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.SearchLookUpEditProducts = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.SearchLookUpEdit1View = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.txtBonus = New System.Windows.Forms.TextBox()
        Me.lbBonus = New System.Windows.Forms.Label()
        Me.txtStockOnHand = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtBarcode = New System.Windows.Forms.TextBox()
        Me.lblBarcode = New System.Windows.Forms.Label()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.lblType = New System.Windows.Forms.Label()
        Me.cmbType = New System.Windows.Forms.ComboBox()
        Me.btnFindProduct = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtPackQuantity = New System.Windows.Forms.TextBox()
        Me.lblPackQuantity = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtRetailPrice = New System.Windows.Forms.TextBox()
        Me.lblSalePrice = New System.Windows.Forms.Label()
        Me.txtQuantity = New System.Windows.Forms.TextBox()
        Me.txtProductCode = New System.Windows.Forms.TextBox()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.txtDiscount = New System.Windows.Forms.TextBox()
        Me.lblProductCode = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.dgvNewSale = New System.Windows.Forms.DataGridView()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtDiscountPercentage = New System.Windows.Forms.TextBox()
        Me.txtPaidAmount = New System.Windows.Forms.TextBox()
        Me.lblCashReceived = New System.Windows.Forms.Label()
        Me.txtTotalAmount = New System.Windows.Forms.TextBox()
        Me.lblTotalAmount = New System.Windows.Forms.Label()
        Me.txtDiscountRs = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSubTotal = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.rdUpdateBalance = New System.Windows.Forms.RadioButton()
        Me.rdRefundCash = New System.Windows.Forms.RadioButton()
        Me.txtBalance = New System.Windows.Forms.TextBox()
        Me.lblCustomerBalance = New System.Windows.Forms.Label()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtFreight = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.LinkLabel11 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel10 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel9 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel8 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel7 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.btnSave2 = New System.Windows.Forms.Button()
        Me.btnShowVoucher = New System.Windows.Forms.Button()
        Me.GroupControlItemAttributes = New DevExpress.XtraEditors.GroupControl()
        Me.GridAttributes = New DevExpress.XtraGrid.GridControl()
        Me.GridViewAttributes = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.RepositoryItemCalcEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        Me.RepositoryItemSpinEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.SearchLookUpEditBatchNos = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Panel1.SuspendLayout()
        CType(Me.lkpCustomers.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.SearchLookUpEditProducts.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvNewSale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.GroupControlItemAttributes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlItemAttributes.SuspendLayout()
        CType(Me.GridAttributes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewAttributes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCalcEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEditBatchNos.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 109
        Me.Label1.Text = "Sale Date"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lkpCustomers)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.dtpSaleDateTime)
        Me.Panel1.Controls.Add(Me.txtSaleID)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(832, 71)
        Me.Panel1.TabIndex = 8
        '
        'lkpCustomers
        '
        Me.lkpCustomers.Location = New System.Drawing.Point(617, 12)
        Me.lkpCustomers.Name = "lkpCustomers"
        Me.lkpCustomers.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lkpCustomers.Properties.View = Me.GridView1
        Me.lkpCustomers.Size = New System.Drawing.Size(186, 20)
        Me.lkpCustomers.TabIndex = 1
        '
        'GridView1
        '
        Me.GridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(532, 14)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 18)
        Me.Label10.TabIndex = 114
        Me.Label10.Text = "Customer"
        '
        'dtpSaleDateTime
        '
        Me.dtpSaleDateTime.CustomFormat = "dddd dd-MMM-yyyy    HH:mm:ss"
        Me.dtpSaleDateTime.Enabled = False
        Me.dtpSaleDateTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSaleDateTime.Location = New System.Drawing.Point(106, 35)
        Me.dtpSaleDateTime.Name = "dtpSaleDateTime"
        Me.dtpSaleDateTime.Size = New System.Drawing.Size(255, 21)
        Me.dtpSaleDateTime.TabIndex = 0
        '
        'txtSaleID
        '
        Me.txtSaleID.Enabled = False
        Me.txtSaleID.Location = New System.Drawing.Point(106, 9)
        Me.txtSaleID.Name = "txtSaleID"
        Me.txtSaleID.Size = New System.Drawing.Size(255, 21)
        Me.txtSaleID.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 111
        Me.Label2.Text = "Sale ID"
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(663, 494)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(92, 23)
        Me.btnReset.TabIndex = 9
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(761, 494)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(82, 23)
        Me.Button4.TabIndex = 10
        Me.Button4.Text = "Close"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(549, 494)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(108, 23)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnPrintnSave
        '
        Me.btnPrintnSave.Location = New System.Drawing.Point(440, 494)
        Me.btnPrintnSave.Name = "btnPrintnSave"
        Me.btnPrintnSave.Size = New System.Drawing.Size(103, 23)
        Me.btnPrintnSave.TabIndex = 4
        Me.btnPrintnSave.Text = "Save && Print"
        Me.btnPrintnSave.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'btnSaleReturn
        '
        Me.btnSaleReturn.Location = New System.Drawing.Point(459, 520)
        Me.btnSaleReturn.Name = "btnSaleReturn"
        Me.btnSaleReturn.Size = New System.Drawing.Size(101, 23)
        Me.btnSaleReturn.TabIndex = 128
        Me.btnSaleReturn.TabStop = False
        Me.btnSaleReturn.Text = "Sale Return"
        Me.btnSaleReturn.UseVisualStyleBackColor = True
        Me.btnSaleReturn.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.SearchLookUpEditBatchNos)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtDiscRs)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.SearchLookUpEditProducts)
        Me.GroupBox1.Controls.Add(Me.txtBonus)
        Me.GroupBox1.Controls.Add(Me.lbBonus)
        Me.GroupBox1.Controls.Add(Me.txtStockOnHand)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.txtBarcode)
        Me.GroupBox1.Controls.Add(Me.lblBarcode)
        Me.GroupBox1.Controls.Add(Me.btnAdd)
        Me.GroupBox1.Controls.Add(Me.lblType)
        Me.GroupBox1.Controls.Add(Me.cmbType)
        Me.GroupBox1.Controls.Add(Me.btnFindProduct)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.txtPackQuantity)
        Me.GroupBox1.Controls.Add(Me.lblPackQuantity)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.txtRetailPrice)
        Me.GroupBox1.Controls.Add(Me.lblSalePrice)
        Me.GroupBox1.Controls.Add(Me.txtQuantity)
        Me.GroupBox1.Controls.Add(Me.txtProductCode)
        Me.GroupBox1.Controls.Add(Me.lblProductName)
        Me.GroupBox1.Controls.Add(Me.txtDiscount)
        Me.GroupBox1.Controls.Add(Me.lblProductCode)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 89)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(832, 152)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(809, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(19, 13)
        Me.Label6.TabIndex = 163
        Me.Label6.Text = "Rs"
        '
        'txtDiscRs
        '
        Me.txtDiscRs.Location = New System.Drawing.Point(739, 15)
        Me.txtDiscRs.Name = "txtDiscRs"
        Me.txtDiscRs.Size = New System.Drawing.Size(65, 21)
        Me.txtDiscRs.TabIndex = 162
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(685, 17)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 18)
        Me.Label7.TabIndex = 161
        Me.Label7.Text = "Discount"
        '
        'SearchLookUpEditProducts
        '
        Me.SearchLookUpEditProducts.Location = New System.Drawing.Point(107, 42)
        Me.SearchLookUpEditProducts.Name = "SearchLookUpEditProducts"
        Me.SearchLookUpEditProducts.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEditProducts.Properties.View = Me.SearchLookUpEdit1View
        Me.SearchLookUpEditProducts.Size = New System.Drawing.Size(255, 20)
        Me.SearchLookUpEditProducts.TabIndex = 2
        '
        'SearchLookUpEdit1View
        '
        Me.SearchLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.SearchLookUpEdit1View.Name = "SearchLookUpEdit1View"
        Me.SearchLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SearchLookUpEdit1View.OptionsView.ShowGroupPanel = False
        '
        'txtBonus
        '
        Me.txtBonus.Location = New System.Drawing.Point(739, 72)
        Me.txtBonus.Name = "txtBonus"
        Me.txtBonus.Size = New System.Drawing.Size(65, 21)
        Me.txtBonus.TabIndex = 9
        '
        'lbBonus
        '
        Me.lbBonus.Location = New System.Drawing.Point(685, 75)
        Me.lbBonus.Name = "lbBonus"
        Me.lbBonus.Size = New System.Drawing.Size(39, 15)
        Me.lbBonus.TabIndex = 160
        Me.lbBonus.Text = "Bonus"
        '
        'txtStockOnHand
        '
        Me.txtStockOnHand.Location = New System.Drawing.Point(618, 45)
        Me.txtStockOnHand.Name = "txtStockOnHand"
        Me.txtStockOnHand.ReadOnly = True
        Me.txtStockOnHand.Size = New System.Drawing.Size(61, 21)
        Me.txtStockOnHand.TabIndex = 158
        Me.txtStockOnHand.TabStop = False
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(523, 49)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(80, 17)
        Me.Label26.TabIndex = 159
        Me.Label26.Text = "Stock OnHand"
        '
        'txtBarcode
        '
        Me.txtBarcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBarcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarcode.Location = New System.Drawing.Point(107, 125)
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Size = New System.Drawing.Size(255, 20)
        Me.txtBarcode.TabIndex = 0
        '
        'lblBarcode
        '
        Me.lblBarcode.Location = New System.Drawing.Point(10, 125)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Size = New System.Drawing.Size(77, 17)
        Me.lblBarcode.TabIndex = 157
        Me.lblBarcode.Text = "Barcode"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(371, 125)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(160, 23)
        Me.btnAdd.TabIndex = 11
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'lblType
        '
        Me.lblType.Location = New System.Drawing.Point(9, 101)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(75, 17)
        Me.lblType.TabIndex = 151
        Me.lblType.Text = "Type"
        '
        'cmbType
        '
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.FormattingEnabled = True
        Me.cmbType.ItemHeight = 13
        Me.cmbType.Items.AddRange(New Object() {"Pack", "Loose"})
        Me.cmbType.Location = New System.Drawing.Point(107, 98)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(255, 21)
        Me.cmbType.TabIndex = 5
        '
        'btnFindProduct
        '
        Me.btnFindProduct.Location = New System.Drawing.Point(417, 26)
        Me.btnFindProduct.Name = "btnFindProduct"
        Me.btnFindProduct.Size = New System.Drawing.Size(65, 74)
        Me.btnFindProduct.TabIndex = 3
        Me.btnFindProduct.TabStop = False
        Me.btnFindProduct.Text = "Find Product"
        Me.btnFindProduct.UseVisualStyleBackColor = True
        Me.btnFindProduct.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(809, 47)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(18, 13)
        Me.Label23.TabIndex = 148
        Me.Label23.Text = "%"
        '
        'txtPackQuantity
        '
        Me.txtPackQuantity.Location = New System.Drawing.Point(107, 69)
        Me.txtPackQuantity.Name = "txtPackQuantity"
        Me.txtPackQuantity.ReadOnly = True
        Me.txtPackQuantity.Size = New System.Drawing.Size(255, 21)
        Me.txtPackQuantity.TabIndex = 4
        Me.txtPackQuantity.TabStop = False
        '
        'lblPackQuantity
        '
        Me.lblPackQuantity.Location = New System.Drawing.Point(9, 72)
        Me.lblPackQuantity.Name = "lblPackQuantity"
        Me.lblPackQuantity.Size = New System.Drawing.Size(95, 17)
        Me.lblPackQuantity.TabIndex = 132
        Me.lblPackQuantity.Text = "Pack Quantity"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(524, 102)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(60, 17)
        Me.Label21.TabIndex = 130
        Me.Label21.Text = "Batch No."
        '
        'txtRetailPrice
        '
        Me.txtRetailPrice.Location = New System.Drawing.Point(618, 15)
        Me.txtRetailPrice.Name = "txtRetailPrice"
        Me.txtRetailPrice.Size = New System.Drawing.Size(61, 21)
        Me.txtRetailPrice.TabIndex = 6
        '
        'lblSalePrice
        '
        Me.lblSalePrice.AutoSize = True
        Me.lblSalePrice.Location = New System.Drawing.Point(524, 18)
        Me.lblSalePrice.Name = "lblSalePrice"
        Me.lblSalePrice.Size = New System.Drawing.Size(60, 13)
        Me.lblSalePrice.TabIndex = 122
        Me.lblSalePrice.Text = "Retail Price"
        '
        'txtQuantity
        '
        Me.txtQuantity.Location = New System.Drawing.Point(618, 72)
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(61, 21)
        Me.txtQuantity.TabIndex = 8
        '
        'txtProductCode
        '
        Me.txtProductCode.Location = New System.Drawing.Point(107, 15)
        Me.txtProductCode.Name = "txtProductCode"
        Me.txtProductCode.Size = New System.Drawing.Size(255, 21)
        Me.txtProductCode.TabIndex = 1
        '
        'lblProductName
        '
        Me.lblProductName.Location = New System.Drawing.Point(8, 43)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(96, 23)
        Me.lblProductName.TabIndex = 77
        Me.lblProductName.Text = "Product Name"
        '
        'txtDiscount
        '
        Me.txtDiscount.Location = New System.Drawing.Point(739, 43)
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Size = New System.Drawing.Size(65, 21)
        Me.txtDiscount.TabIndex = 7
        '
        'lblProductCode
        '
        Me.lblProductCode.Location = New System.Drawing.Point(8, 16)
        Me.lblProductCode.Name = "lblProductCode"
        Me.lblProductCode.Size = New System.Drawing.Size(95, 17)
        Me.lblProductCode.TabIndex = 68
        Me.lblProductCode.Text = "Product Code"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(524, 74)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(60, 15)
        Me.Label18.TabIndex = 66
        Me.Label18.Text = "Quantity"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(685, 45)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(48, 18)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Discount"
        '
        'dgvNewSale
        '
        Me.dgvNewSale.AllowUserToAddRows = False
        Me.dgvNewSale.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvNewSale.Location = New System.Drawing.Point(12, 320)
        Me.dgvNewSale.Name = "dgvNewSale"
        Me.dgvNewSale.Size = New System.Drawing.Size(832, 168)
        Me.dgvNewSale.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 267)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(67, 13)
        Me.Label8.TabIndex = 140
        Me.Label8.Text = "Discount(%)"
        '
        'txtDiscountPercentage
        '
        Me.txtDiscountPercentage.Location = New System.Drawing.Point(89, 264)
        Me.txtDiscountPercentage.Name = "txtDiscountPercentage"
        Me.txtDiscountPercentage.Size = New System.Drawing.Size(68, 21)
        Me.txtDiscountPercentage.TabIndex = 0
        Me.txtDiscountPercentage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPaidAmount
        '
        Me.txtPaidAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaidAmount.Location = New System.Drawing.Point(14, 447)
        Me.txtPaidAmount.Name = "txtPaidAmount"
        Me.txtPaidAmount.Size = New System.Drawing.Size(143, 20)
        Me.txtPaidAmount.TabIndex = 3
        Me.txtPaidAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCashReceived
        '
        Me.lblCashReceived.AutoSize = True
        Me.lblCashReceived.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCashReceived.Location = New System.Drawing.Point(11, 431)
        Me.lblCashReceived.Name = "lblCashReceived"
        Me.lblCashReceived.Size = New System.Drawing.Size(92, 13)
        Me.lblCashReceived.TabIndex = 137
        Me.lblCashReceived.Text = "Received Amount"
        '
        'txtTotalAmount
        '
        Me.txtTotalAmount.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.txtTotalAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTotalAmount.Enabled = False
        Me.txtTotalAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalAmount.Location = New System.Drawing.Point(11, 372)
        Me.txtTotalAmount.Name = "txtTotalAmount"
        Me.txtTotalAmount.ReadOnly = True
        Me.txtTotalAmount.Size = New System.Drawing.Size(146, 44)
        Me.txtTotalAmount.TabIndex = 136
        Me.txtTotalAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotalAmount
        '
        Me.lblTotalAmount.AutoSize = True
        Me.lblTotalAmount.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalAmount.Location = New System.Drawing.Point(6, 344)
        Me.lblTotalAmount.Name = "lblTotalAmount"
        Me.lblTotalAmount.Size = New System.Drawing.Size(138, 25)
        Me.lblTotalAmount.TabIndex = 135
        Me.lblTotalAmount.Text = "Total Amount"
        '
        'txtDiscountRs
        '
        Me.txtDiscountRs.Location = New System.Drawing.Point(89, 289)
        Me.txtDiscountRs.Name = "txtDiscountRs"
        Me.txtDiscountRs.Size = New System.Drawing.Size(68, 21)
        Me.txtDiscountRs.TabIndex = 1
        Me.txtDiscountRs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 292)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 13)
        Me.Label4.TabIndex = 133
        Me.Label4.Text = "Discount(Rs)"
        '
        'txtSubTotal
        '
        Me.txtSubTotal.Enabled = False
        Me.txtSubTotal.Location = New System.Drawing.Point(89, 236)
        Me.txtSubTotal.Name = "txtSubTotal"
        Me.txtSubTotal.ReadOnly = True
        Me.txtSubTotal.Size = New System.Drawing.Size(68, 21)
        Me.txtSubTotal.TabIndex = 132
        Me.txtSubTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 239)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 131
        Me.Label3.Text = "Sub Total"
        '
        'rdUpdateBalance
        '
        Me.rdUpdateBalance.AutoSize = True
        Me.rdUpdateBalance.Location = New System.Drawing.Point(659, 526)
        Me.rdUpdateBalance.Name = "rdUpdateBalance"
        Me.rdUpdateBalance.Size = New System.Drawing.Size(100, 17)
        Me.rdUpdateBalance.TabIndex = 141
        Me.rdUpdateBalance.Text = "Update Balance"
        Me.rdUpdateBalance.UseVisualStyleBackColor = True
        Me.rdUpdateBalance.Visible = False
        '
        'rdRefundCash
        '
        Me.rdRefundCash.AutoSize = True
        Me.rdRefundCash.Location = New System.Drawing.Point(588, 523)
        Me.rdRefundCash.Name = "rdRefundCash"
        Me.rdRefundCash.Size = New System.Drawing.Size(87, 17)
        Me.rdRefundCash.TabIndex = 142
        Me.rdRefundCash.Text = "Refund Cash"
        Me.rdRefundCash.UseVisualStyleBackColor = True
        Me.rdRefundCash.Visible = False
        '
        'txtBalance
        '
        Me.txtBalance.Enabled = False
        Me.txtBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBalance.Location = New System.Drawing.Point(14, 492)
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.ReadOnly = True
        Me.txtBalance.Size = New System.Drawing.Size(141, 20)
        Me.txtBalance.TabIndex = 155
        Me.txtBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCustomerBalance
        '
        Me.lblCustomerBalance.AutoSize = True
        Me.lblCustomerBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomerBalance.Location = New System.Drawing.Point(11, 476)
        Me.lblCustomerBalance.Name = "lblCustomerBalance"
        Me.lblCustomerBalance.Size = New System.Drawing.Size(93, 13)
        Me.lblCustomerBalance.TabIndex = 154
        Me.lblCustomerBalance.Text = "Customer Balance"
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(344, 494)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(90, 23)
        Me.btnPreview.TabIndex = 5
        Me.btnPreview.Text = "Print Preview"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.txtFreight)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.LinkLabel3)
        Me.Panel2.Controls.Add(Me.txtBalance)
        Me.Panel2.Controls.Add(Me.lblCustomerBalance)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.LinkLabel2)
        Me.Panel2.Controls.Add(Me.txtDiscountRs)
        Me.Panel2.Controls.Add(Me.txtSubTotal)
        Me.Panel2.Controls.Add(Me.txtDiscountPercentage)
        Me.Panel2.Controls.Add(Me.LinkLabel1)
        Me.Panel2.Controls.Add(Me.txtPaidAmount)
        Me.Panel2.Controls.Add(Me.lblCashReceived)
        Me.Panel2.Controls.Add(Me.lblTotalAmount)
        Me.Panel2.Controls.Add(Me.txtTotalAmount)
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Location = New System.Drawing.Point(850, 12)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(205, 519)
        Me.Panel2.TabIndex = 2
        '
        'txtFreight
        '
        Me.txtFreight.Location = New System.Drawing.Point(89, 315)
        Me.txtFreight.Name = "txtFreight"
        Me.txtFreight.Size = New System.Drawing.Size(68, 21)
        Me.txtFreight.TabIndex = 2
        Me.txtFreight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 318)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 13)
        Me.Label5.TabIndex = 158
        Me.Label5.Text = "Freight"
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.Enabled = False
        Me.LinkLabel3.Location = New System.Drawing.Point(15, 215)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(107, 13)
        Me.LinkLabel3.TabIndex = 160
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "Delete selected rows"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Enabled = False
        Me.LinkLabel2.Location = New System.Drawing.Point(15, 198)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(92, 13)
        Me.LinkLabel2.TabIndex = 159
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Un-select All rows"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Enabled = False
        Me.LinkLabel1.Location = New System.Drawing.Point(15, 181)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(76, 13)
        Me.LinkLabel1.TabIndex = 158
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Select All rows"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.LinkLabel11)
        Me.GroupBox2.Controls.Add(Me.LinkLabel10)
        Me.GroupBox2.Controls.Add(Me.LinkLabel9)
        Me.GroupBox2.Controls.Add(Me.LinkLabel8)
        Me.GroupBox2.Controls.Add(Me.LinkLabel7)
        Me.GroupBox2.Controls.Add(Me.LinkLabel6)
        Me.GroupBox2.Controls.Add(Me.LinkLabel5)
        Me.GroupBox2.Controls.Add(Me.LinkLabel4)
        Me.GroupBox2.Enabled = False
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(189, 169)
        Me.GroupBox2.TabIndex = 162
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Keyboard Shortcuts"
        '
        'LinkLabel11
        '
        Me.LinkLabel11.AutoSize = True
        Me.LinkLabel11.Location = New System.Drawing.Point(7, 143)
        Me.LinkLabel11.Name = "LinkLabel11"
        Me.LinkLabel11.Size = New System.Drawing.Size(187, 13)
        Me.LinkLabel11.TabIndex = 166
        Me.LinkLabel11.TabStop = True
        Me.LinkLabel11.Text = "Ctrl + Q ----- Change Quantity in Grid"
        '
        'LinkLabel10
        '
        Me.LinkLabel10.AutoSize = True
        Me.LinkLabel10.Location = New System.Drawing.Point(7, 125)
        Me.LinkLabel10.Name = "LinkLabel10"
        Me.LinkLabel10.Size = New System.Drawing.Size(94, 13)
        Me.LinkLabel10.TabIndex = 165
        Me.LinkLabel10.TabStop = True
        Me.LinkLabel10.Text = "Ctrl + S ----- Save"
        '
        'LinkLabel9
        '
        Me.LinkLabel9.AutoSize = True
        Me.LinkLabel9.Location = New System.Drawing.Point(7, 108)
        Me.LinkLabel9.Name = "LinkLabel9"
        Me.LinkLabel9.Size = New System.Drawing.Size(169, 13)
        Me.LinkLabel9.TabIndex = 164
        Me.LinkLabel9.TabStop = True
        Me.LinkLabel9.Text = "Ctrl + Shift + P ----- Print Preview"
        '
        'LinkLabel8
        '
        Me.LinkLabel8.AutoSize = True
        Me.LinkLabel8.Location = New System.Drawing.Point(7, 90)
        Me.LinkLabel8.Name = "LinkLabel8"
        Me.LinkLabel8.Size = New System.Drawing.Size(129, 13)
        Me.LinkLabel8.TabIndex = 163
        Me.LinkLabel8.TabStop = True
        Me.LinkLabel8.Text = "Ctrl + P ----- Print && Save"
        '
        'LinkLabel7
        '
        Me.LinkLabel7.AutoSize = True
        Me.LinkLabel7.Location = New System.Drawing.Point(7, 72)
        Me.LinkLabel7.Name = "LinkLabel7"
        Me.LinkLabel7.Size = New System.Drawing.Size(142, 13)
        Me.LinkLabel7.TabIndex = 162
        Me.LinkLabel7.TabStop = True
        Me.LinkLabel7.Text = "Ctrl + A ----- Cash Received"
        '
        'LinkLabel6
        '
        Me.LinkLabel6.AutoSize = True
        Me.LinkLabel6.Location = New System.Drawing.Point(7, 53)
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.Size = New System.Drawing.Size(99, 13)
        Me.LinkLabel6.TabIndex = 161
        Me.LinkLabel6.TabStop = True
        Me.LinkLabel6.Text = "Ctrl + R ----- Reset"
        '
        'LinkLabel5
        '
        Me.LinkLabel5.AutoSize = True
        Me.LinkLabel5.Location = New System.Drawing.Point(7, 35)
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.Size = New System.Drawing.Size(125, 13)
        Me.LinkLabel5.TabIndex = 160
        Me.LinkLabel5.TabStop = True
        Me.LinkLabel5.Text = "Ctrl + D ----- Add to Grid"
        '
        'LinkLabel4
        '
        Me.LinkLabel4.AutoSize = True
        Me.LinkLabel4.Location = New System.Drawing.Point(7, 18)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(140, 13)
        Me.LinkLabel4.TabIndex = 159
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = "Ctrl + B ----- Barcode Focus"
        '
        'btnSave2
        '
        Me.btnSave2.Location = New System.Drawing.Point(152, 494)
        Me.btnSave2.Name = "btnSave2"
        Me.btnSave2.Size = New System.Drawing.Size(186, 23)
        Me.btnSave2.TabIndex = 6
        Me.btnSave2.Text = "Save with Receipt Voucher"
        Me.btnSave2.UseVisualStyleBackColor = True
        '
        'btnShowVoucher
        '
        Me.btnShowVoucher.Location = New System.Drawing.Point(12, 494)
        Me.btnShowVoucher.Name = "btnShowVoucher"
        Me.btnShowVoucher.Size = New System.Drawing.Size(134, 23)
        Me.btnShowVoucher.TabIndex = 7
        Me.btnShowVoucher.Text = "Save && Show Voucher"
        Me.btnShowVoucher.UseVisualStyleBackColor = True
        Me.btnShowVoucher.Visible = False
        '
        'GroupControlItemAttributes
        '
        Me.GroupControlItemAttributes.Controls.Add(Me.GridAttributes)
        Me.GroupControlItemAttributes.Location = New System.Drawing.Point(12, 245)
        Me.GroupControlItemAttributes.Name = "GroupControlItemAttributes"
        Me.GroupControlItemAttributes.Size = New System.Drawing.Size(831, 69)
        Me.GroupControlItemAttributes.TabIndex = 162
        Me.GroupControlItemAttributes.Text = "Item Attributes"
        '
        'GridAttributes
        '
        Me.GridAttributes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridAttributes.Location = New System.Drawing.Point(2, 21)
        Me.GridAttributes.MainView = Me.GridViewAttributes
        Me.GridAttributes.Name = "GridAttributes"
        Me.GridAttributes.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCalcEdit1, Me.RepositoryItemSpinEdit1})
        Me.GridAttributes.Size = New System.Drawing.Size(827, 46)
        Me.GridAttributes.TabIndex = 1
        Me.GridAttributes.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewAttributes})
        '
        'GridViewAttributes
        '
        Me.GridViewAttributes.GridControl = Me.GridAttributes
        Me.GridViewAttributes.Name = "GridViewAttributes"
        Me.GridViewAttributes.OptionsView.ShowGroupPanel = False
        '
        'RepositoryItemCalcEdit1
        '
        Me.RepositoryItemCalcEdit1.AutoHeight = False
        Me.RepositoryItemCalcEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemCalcEdit1.Mask.UseMaskAsDisplayFormat = True
        Me.RepositoryItemCalcEdit1.Name = "RepositoryItemCalcEdit1"
        '
        'RepositoryItemSpinEdit1
        '
        Me.RepositoryItemSpinEdit1.AutoHeight = False
        Me.RepositoryItemSpinEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemSpinEdit1.Mask.UseMaskAsDisplayFormat = True
        Me.RepositoryItemSpinEdit1.Name = "RepositoryItemSpinEdit1"
        '
        'SearchLookUpEditBatchNos
        '
        Me.SearchLookUpEditBatchNos.Location = New System.Drawing.Point(618, 103)
        Me.SearchLookUpEditBatchNos.Name = "SearchLookUpEditBatchNos"
        Me.SearchLookUpEditBatchNos.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEditBatchNos.Properties.View = Me.GridView2
        Me.SearchLookUpEditBatchNos.Size = New System.Drawing.Size(186, 20)
        Me.SearchLookUpEditBatchNos.TabIndex = 10
        '
        'GridView2
        '
        Me.GridView2.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView2.OptionsView.ShowGroupPanel = False
        '
        'NewSalePharma
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1020, 543)
        Me.Controls.Add(Me.dgvNewSale)
        Me.Controls.Add(Me.GroupControlItemAttributes)
        Me.Controls.Add(Me.btnShowVoucher)
        Me.Controls.Add(Me.btnSave2)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.rdRefundCash)
        Me.Controls.Add(Me.rdUpdateBalance)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnSaleReturn)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnPrintnSave)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.KeyPreview = True
        Me.Name = "NewSalePharma"
        Me.Text = "New Sale"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.lkpCustomers.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.SearchLookUpEditProducts.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvNewSale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.GroupControlItemAttributes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlItemAttributes.ResumeLayout(False)
        CType(Me.GridAttributes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewAttributes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCalcEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEditBatchNos.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
