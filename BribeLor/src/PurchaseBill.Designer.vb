<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PurchaseBill
    Inherits DevExpress.XtraEditors.XtraForm

    Public Sub New()
        InitializeComponent()
    End Sub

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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPONo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lkpSuppliers = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSupplierInvNo = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblBarcode = New System.Windows.Forms.Label()
        Me.txtBarcode = New System.Windows.Forms.TextBox()
        Me.lblProductCode = New System.Windows.Forms.Label()
        Me.txtProductCode = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SearchLookUpEditProducts = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.SearchLookUpEdit1View = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.lbPackQty = New System.Windows.Forms.Label()
        Me.txtPackQuantity = New System.Windows.Forms.TextBox()
        Me.lbType = New System.Windows.Forms.Label()
        Me.cmbType = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtQuantity = New System.Windows.Forms.TextBox()
        Me.lbBonus = New System.Windows.Forms.Label()
        Me.txtBonus = New System.Windows.Forms.TextBox()
        Me.lbExtraDiscount = New System.Windows.Forms.Label()
        Me.txtExtraDiscount = New System.Windows.Forms.TextBox()
        Me.lbExtraPer = New System.Windows.Forms.Label()
        Me.lblProfit = New System.Windows.Forms.Label()
        Me.txtProfit = New System.Windows.Forms.TextBox()
        Me.lblPurchasePrice = New System.Windows.Forms.Label()
        Me.txtPurchasePrice = New System.Windows.Forms.TextBox()
        Me.lblSalePrice = New System.Windows.Forms.Label()
        Me.txtSalePrice = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtBatchNo = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dtpExpiryDate = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtStockOnHand = New System.Windows.Forms.TextBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.GroupControlItemAttributes = New DevExpress.XtraEditors.GroupControl()
        Me.GridAttributes = New DevExpress.XtraGrid.GridControl()
        Me.GridViewAttributes = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.RepositoryItemCalcEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        Me.RepositoryItemSpinEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.dgvPurchase = New System.Windows.Forms.DataGridView()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtSubTotal = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtDiscountPercentage = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtDiscountRs = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtFreight = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtTotalAmount = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtPaidToday = New System.Windows.Forms.TextBox()
        Me.btnShowVoucher = New System.Windows.Forms.Button()
        Me.btnPrintBarcodes = New System.Windows.Forms.Button()
        Me.btnSave2 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.lkpSuppliers.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.SearchLookUpEditProducts.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControlItemAttributes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlItemAttributes.SuspendLayout()
        CType(Me.GridAttributes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewAttributes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCalcEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPurchase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtPONo)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.dtpDate)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.lkpSuppliers)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtSupplierInvNo)
        Me.Panel1.Location = New System.Drawing.Point(13, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(996, 71)
        Me.Panel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Purchase Bill #"
        '
        'txtPONo
        '
        Me.txtPONo.Location = New System.Drawing.Point(112, 9)
        Me.txtPONo.Name = "txtPONo"
        Me.txtPONo.ReadOnly = True
        Me.txtPONo.Size = New System.Drawing.Size(236, 21)
        Me.txtPONo.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Purchase Date"
        '
        'dtpDate
        '
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.Location = New System.Drawing.Point(112, 36)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(236, 21)
        Me.dtpDate.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(492, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Supplier"
        '
        'lkpSuppliers
        '
        Me.lkpSuppliers.Location = New System.Drawing.Point(583, 9)
        Me.lkpSuppliers.Name = "lkpSuppliers"
        Me.lkpSuppliers.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lkpSuppliers.Properties.View = Me.GridView1
        Me.lkpSuppliers.Size = New System.Drawing.Size(250, 20)
        Me.lkpSuppliers.TabIndex = 2
        '
        'GridView1
        '
        Me.GridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(492, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Supplier Inv #"
        '
        'txtSupplierInvNo
        '
        Me.txtSupplierInvNo.Location = New System.Drawing.Point(583, 36)
        Me.txtSupplierInvNo.Name = "txtSupplierInvNo"
        Me.txtSupplierInvNo.Size = New System.Drawing.Size(250, 21)
        Me.txtSupplierInvNo.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblBarcode)
        Me.GroupBox1.Controls.Add(Me.txtBarcode)
        Me.GroupBox1.Controls.Add(Me.lblProductCode)
        Me.GroupBox1.Controls.Add(Me.txtProductCode)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.SearchLookUpEditProducts)
        Me.GroupBox1.Controls.Add(Me.lbPackQty)
        Me.GroupBox1.Controls.Add(Me.txtPackQuantity)
        Me.GroupBox1.Controls.Add(Me.lbType)
        Me.GroupBox1.Controls.Add(Me.cmbType)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtQuantity)
        Me.GroupBox1.Controls.Add(Me.lbBonus)
        Me.GroupBox1.Controls.Add(Me.txtBonus)
        Me.GroupBox1.Controls.Add(Me.lbExtraDiscount)
        Me.GroupBox1.Controls.Add(Me.txtExtraDiscount)
        Me.GroupBox1.Controls.Add(Me.lbExtraPer)
        Me.GroupBox1.Controls.Add(Me.lblProfit)
        Me.GroupBox1.Controls.Add(Me.txtProfit)
        Me.GroupBox1.Controls.Add(Me.lblPurchasePrice)
        Me.GroupBox1.Controls.Add(Me.txtPurchasePrice)
        Me.GroupBox1.Controls.Add(Me.lblSalePrice)
        Me.GroupBox1.Controls.Add(Me.txtSalePrice)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtBatchNo)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.dtpExpiryDate)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtStockOnHand)
        Me.GroupBox1.Controls.Add(Me.btnAdd)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 89)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(996, 131)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'lblBarcode
        '
        Me.lblBarcode.Location = New System.Drawing.Point(8, 19)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Size = New System.Drawing.Size(95, 17)
        Me.lblBarcode.Text = "Barcode"
        '
        'txtBarcode
        '
        Me.txtBarcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBarcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarcode.Location = New System.Drawing.Point(112, 19)
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Size = New System.Drawing.Size(236, 20)
        Me.txtBarcode.TabIndex = 0
        '
        'lblProductCode
        '
        Me.lblProductCode.Location = New System.Drawing.Point(8, 45)
        Me.lblProductCode.Name = "lblProductCode"
        Me.lblProductCode.Size = New System.Drawing.Size(95, 17)
        Me.lblProductCode.Text = "Product Code"
        '
        'txtProductCode
        '
        Me.txtProductCode.Location = New System.Drawing.Point(112, 45)
        Me.txtProductCode.Name = "txtProductCode"
        Me.txtProductCode.Size = New System.Drawing.Size(236, 21)
        Me.txtProductCode.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 71)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 17)
        Me.Label5.Text = "Product Name"
        '
        'SearchLookUpEditProducts
        '
        Me.SearchLookUpEditProducts.Location = New System.Drawing.Point(112, 71)
        Me.SearchLookUpEditProducts.Name = "SearchLookUpEditProducts"
        Me.SearchLookUpEditProducts.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEditProducts.Properties.View = Me.SearchLookUpEdit1View
        Me.SearchLookUpEditProducts.Size = New System.Drawing.Size(236, 20)
        Me.SearchLookUpEditProducts.TabIndex = 2
        '
        'SearchLookUpEdit1View
        '
        Me.SearchLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.SearchLookUpEdit1View.Name = "SearchLookUpEdit1View"
        Me.SearchLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SearchLookUpEdit1View.OptionsView.ShowGroupPanel = False
        '
        'lbPackQty
        '
        Me.lbPackQty.Location = New System.Drawing.Point(8, 97)
        Me.lbPackQty.Name = "lbPackQty"
        Me.lbPackQty.Size = New System.Drawing.Size(95, 17)
        Me.lbPackQty.Text = "Pack Quantity"
        '
        'txtPackQuantity
        '
        Me.txtPackQuantity.Location = New System.Drawing.Point(112, 97)
        Me.txtPackQuantity.Name = "txtPackQuantity"
        Me.txtPackQuantity.ReadOnly = True
        Me.txtPackQuantity.Size = New System.Drawing.Size(90, 21)
        Me.txtPackQuantity.TabStop = False
        '
        'lbType
        '
        Me.lbType.Location = New System.Drawing.Point(212, 100)
        Me.lbType.Name = "lbType"
        Me.lbType.Size = New System.Drawing.Size(34, 17)
        Me.lbType.Text = "Type"
        '
        'cmbType
        '
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.Items.AddRange(New Object() {"Pack", "Loose"})
        Me.cmbType.Location = New System.Drawing.Point(250, 97)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(98, 21)
        Me.cmbType.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(449, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 17)
        Me.Label6.Text = "Quantity"
        '
        'txtQuantity
        '
        Me.txtQuantity.Location = New System.Drawing.Point(525, 19)
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(198, 21)
        Me.txtQuantity.TabIndex = 4
        '
        'lbBonus
        '
        Me.lbBonus.Location = New System.Drawing.Point(590, 22)
        Me.lbBonus.Name = "lbBonus"
        Me.lbBonus.Size = New System.Drawing.Size(44, 17)
        Me.lbBonus.Text = "Bonus"
        '
        'txtBonus
        '
        Me.txtBonus.Location = New System.Drawing.Point(640, 19)
        Me.txtBonus.Name = "txtBonus"
        Me.txtBonus.Size = New System.Drawing.Size(83, 21)
        Me.txtBonus.TabIndex = 5
        '
        'lbExtraDiscount
        '
        Me.lbExtraDiscount.Location = New System.Drawing.Point(449, 45)
        Me.lbExtraDiscount.Name = "lbExtraDiscount"
        Me.lbExtraDiscount.Size = New System.Drawing.Size(70, 17)
        Me.lbExtraDiscount.Text = "Extra Disc."
        '
        'txtExtraDiscount
        '
        Me.txtExtraDiscount.Location = New System.Drawing.Point(525, 45)
        Me.txtExtraDiscount.Name = "txtExtraDiscount"
        Me.txtExtraDiscount.Size = New System.Drawing.Size(45, 21)
        Me.txtExtraDiscount.TabIndex = 6
        '
        'lbExtraPer
        '
        Me.lbExtraPer.Location = New System.Drawing.Point(572, 48)
        Me.lbExtraPer.Name = "lbExtraPer"
        Me.lbExtraPer.Size = New System.Drawing.Size(15, 17)
        Me.lbExtraPer.Text = "%"
        '
        'lblProfit
        '
        Me.lblProfit.Location = New System.Drawing.Point(449, 45)
        Me.lblProfit.Name = "lblProfit"
        Me.lblProfit.Size = New System.Drawing.Size(70, 17)
        Me.lblProfit.Text = "Profit (%)"
        '
        'txtProfit
        '
        Me.txtProfit.Location = New System.Drawing.Point(525, 45)
        Me.txtProfit.Name = "txtProfit"
        Me.txtProfit.ReadOnly = True
        Me.txtProfit.Size = New System.Drawing.Size(198, 21)
        Me.txtProfit.TabIndex = 7
        '
        'lblPurchasePrice
        '
        Me.lblPurchasePrice.Location = New System.Drawing.Point(449, 71)
        Me.lblPurchasePrice.Name = "lblPurchasePrice"
        Me.lblPurchasePrice.Size = New System.Drawing.Size(75, 17)
        Me.lblPurchasePrice.Text = "Purch. Price"
        '
        'txtPurchasePrice
        '
        Me.txtPurchasePrice.Location = New System.Drawing.Point(525, 71)
        Me.txtPurchasePrice.Name = "txtPurchasePrice"
        Me.txtPurchasePrice.Size = New System.Drawing.Size(198, 21)
        Me.txtPurchasePrice.TabIndex = 8
        '
        'lblSalePrice
        '
        Me.lblSalePrice.Location = New System.Drawing.Point(449, 97)
        Me.lblSalePrice.Name = "lblSalePrice"
        Me.lblSalePrice.Size = New System.Drawing.Size(75, 17)
        Me.lblSalePrice.Text = "Sale Price"
        '
        'txtSalePrice
        '
        Me.txtSalePrice.Location = New System.Drawing.Point(525, 97)
        Me.txtSalePrice.Name = "txtSalePrice"
        Me.txtSalePrice.Size = New System.Drawing.Size(198, 21)
        Me.txtSalePrice.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(736, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(92, 17)
        Me.Label7.Text = "Batch No."
        '
        'txtBatchNo
        '
        Me.txtBatchNo.Location = New System.Drawing.Point(830, 19)
        Me.txtBatchNo.Name = "txtBatchNo"
        Me.txtBatchNo.Size = New System.Drawing.Size(150, 21)
        Me.txtBatchNo.TabIndex = 10
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(736, 45)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(92, 17)
        Me.Label8.Text = "Expiry Date"
        '
        'dtpExpiryDate
        '
        Me.dtpExpiryDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpExpiryDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpExpiryDate.Location = New System.Drawing.Point(830, 45)
        Me.dtpExpiryDate.Name = "dtpExpiryDate"
        Me.dtpExpiryDate.Size = New System.Drawing.Size(150, 21)
        Me.dtpExpiryDate.TabIndex = 11
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(736, 71)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(92, 17)
        Me.Label9.Text = "Stock On Hand"
        '
        'txtStockOnHand
        '
        Me.txtStockOnHand.Location = New System.Drawing.Point(830, 71)
        Me.txtStockOnHand.Name = "txtStockOnHand"
        Me.txtStockOnHand.ReadOnly = True
        Me.txtStockOnHand.Size = New System.Drawing.Size(150, 21)
        Me.txtStockOnHand.TabStop = False
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(830, 96)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(150, 23)
        Me.btnAdd.TabIndex = 12
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'GroupControlItemAttributes
        '
        Me.GroupControlItemAttributes.Controls.Add(Me.GridAttributes)
        Me.GroupControlItemAttributes.Location = New System.Drawing.Point(13, 226)
        Me.GroupControlItemAttributes.Name = "GroupControlItemAttributes"
        Me.GroupControlItemAttributes.Size = New System.Drawing.Size(996, 69)
        Me.GroupControlItemAttributes.TabIndex = 2
        Me.GroupControlItemAttributes.Text = "Item Attributes"
        '
        'GridAttributes
        '
        Me.GridAttributes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridAttributes.Location = New System.Drawing.Point(2, 21)
        Me.GridAttributes.MainView = Me.GridViewAttributes
        Me.GridAttributes.Name = "GridAttributes"
        Me.GridAttributes.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCalcEdit1, Me.RepositoryItemSpinEdit1})
        Me.GridAttributes.Size = New System.Drawing.Size(992, 46)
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
        'dgvPurchase
        '
        Me.dgvPurchase.AllowUserToAddRows = False
        Me.dgvPurchase.Location = New System.Drawing.Point(13, 301)
        Me.dgvPurchase.Name = "dgvPurchase"
        Me.dgvPurchase.Size = New System.Drawing.Size(996, 135)
        Me.dgvPurchase.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(13, 447)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Sub Total"
        '
        'txtSubTotal
        '
        Me.txtSubTotal.Location = New System.Drawing.Point(75, 444)
        Me.txtSubTotal.Name = "txtSubTotal"
        Me.txtSubTotal.ReadOnly = True
        Me.txtSubTotal.Size = New System.Drawing.Size(90, 21)
        Me.txtSubTotal.TabStop = False
        Me.txtSubTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(180, 447)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Discount %"
        '
        'txtDiscountPercentage
        '
        Me.txtDiscountPercentage.Location = New System.Drawing.Point(245, 444)
        Me.txtDiscountPercentage.Name = "txtDiscountPercentage"
        Me.txtDiscountPercentage.Size = New System.Drawing.Size(90, 21)
        Me.txtDiscountPercentage.TabIndex = 4
        Me.txtDiscountPercentage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(350, 447)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Discount"
        '
        'txtDiscountRs
        '
        Me.txtDiscountRs.Location = New System.Drawing.Point(415, 444)
        Me.txtDiscountRs.Name = "txtDiscountRs"
        Me.txtDiscountRs.Size = New System.Drawing.Size(90, 21)
        Me.txtDiscountRs.TabIndex = 5
        Me.txtDiscountRs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(520, 447)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Freight"
        '
        'txtFreight
        '
        Me.txtFreight.Location = New System.Drawing.Point(585, 444)
        Me.txtFreight.Name = "txtFreight"
        Me.txtFreight.Size = New System.Drawing.Size(90, 21)
        Me.txtFreight.TabIndex = 6
        Me.txtFreight.Text = "0.00"
        Me.txtFreight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(690, 447)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Total"
        '
        'txtTotalAmount
        '
        Me.txtTotalAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalAmount.Location = New System.Drawing.Point(735, 444)
        Me.txtTotalAmount.Name = "txtTotalAmount"
        Me.txtTotalAmount.ReadOnly = True
        Me.txtTotalAmount.Size = New System.Drawing.Size(100, 20)
        Me.txtTotalAmount.TabStop = False
        Me.txtTotalAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(845, 447)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Paid Today"
        '
        'txtPaidToday
        '
        Me.txtPaidToday.Location = New System.Drawing.Point(909, 444)
        Me.txtPaidToday.Name = "txtPaidToday"
        Me.txtPaidToday.Size = New System.Drawing.Size(100, 21)
        Me.txtPaidToday.TabIndex = 7
        Me.txtPaidToday.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnShowVoucher
        '
        Me.btnShowVoucher.Location = New System.Drawing.Point(13, 478)
        Me.btnShowVoucher.Name = "btnShowVoucher"
        Me.btnShowVoucher.Size = New System.Drawing.Size(134, 23)
        Me.btnShowVoucher.TabIndex = 8
        Me.btnShowVoucher.Text = "Save && Show Voucher"
        Me.btnShowVoucher.UseVisualStyleBackColor = True
        Me.btnShowVoucher.Visible = False
        '
        'btnPrintBarcodes
        '
        Me.btnPrintBarcodes.Location = New System.Drawing.Point(153, 478)
        Me.btnPrintBarcodes.Name = "btnPrintBarcodes"
        Me.btnPrintBarcodes.Size = New System.Drawing.Size(110, 23)
        Me.btnPrintBarcodes.TabIndex = 9
        Me.btnPrintBarcodes.Text = "Print Barcodes"
        Me.btnPrintBarcodes.UseVisualStyleBackColor = True
        '
        'btnSave2
        '
        Me.btnSave2.Location = New System.Drawing.Point(611, 478)
        Me.btnSave2.Name = "btnSave2"
        Me.btnSave2.Size = New System.Drawing.Size(150, 23)
        Me.btnSave2.TabIndex = 10
        Me.btnSave2.Text = "Save with Payment"
        Me.btnSave2.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(767, 478)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 23)
        Me.Button2.TabIndex = 11
        Me.Button2.Text = "Save"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(853, 478)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 23)
        Me.btnReset.TabIndex = 12
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(934, 478)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 23)
        Me.Button4.TabIndex = 13
        Me.Button4.Text = "Close"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'PurchaseBill
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1022, 513)
        Me.Controls.Add(Me.dgvPurchase)
        Me.Controls.Add(Me.GroupControlItemAttributes)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtSubTotal)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtDiscountPercentage)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtDiscountRs)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtFreight)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txtTotalAmount)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtPaidToday)
        Me.Controls.Add(Me.btnShowVoucher)
        Me.Controls.Add(Me.btnPrintBarcodes)
        Me.Controls.Add(Me.btnSave2)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.Button4)
        Me.MaximizeBox = False
        Me.Name = "PurchaseBill"
        Me.Text = "Purchase Bill"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.lkpSuppliers.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.SearchLookUpEditProducts.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControlItemAttributes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlItemAttributes.ResumeLayout(False)
        CType(Me.GridAttributes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewAttributes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCalcEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPurchase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
End Class
