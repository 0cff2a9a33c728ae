<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProductsManager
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
        Me.btnAdd = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.ListProducts = New System.Windows.Forms.ListBox
        Me.txtSelectProduct = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtDiscRs = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblSalePricePack = New System.Windows.Forms.Label
        Me.txtSalePricePack = New System.Windows.Forms.TextBox
        Me.lblX = New System.Windows.Forms.Label
        Me.lblPack = New System.Windows.Forms.Label
        Me.txtPackQuantity2 = New System.Windows.Forms.TextBox
        Me.lblPackSize = New System.Windows.Forms.Label
        Me.txtStockPack = New System.Windows.Forms.TextBox
        Me.txtPackQuantity1 = New System.Windows.Forms.TextBox
        Me.chkService = New System.Windows.Forms.CheckBox
        Me.txtdiscount = New System.Windows.Forms.TextBox
        Me.lbdiscount = New System.Windows.Forms.Label
        Me.txtBonus = New System.Windows.Forms.TextBox
        Me.lbBonus = New System.Windows.Forms.Label
        Me.LabelControl63 = New DevExpress.XtraEditors.LabelControl
        Me.lkpInventoryAccount = New DevExpress.XtraEditors.LookUpEdit
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.lkpCOGSAccount = New DevExpress.XtraEditors.LookUpEdit
        Me.LabelControl46 = New DevExpress.XtraEditors.LabelControl
        Me.txtStockLoose = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbUnits = New System.Windows.Forms.ComboBox
        Me.LabelControl31 = New DevExpress.XtraEditors.LabelControl
        Me.lbUnitORProductGroup = New System.Windows.Forms.Label
        Me.lkpIncomeAccount = New DevExpress.XtraEditors.LookUpEdit
        Me.chkExpires = New System.Windows.Forms.CheckBox
        Me.txtBarcode = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtMinimumStockLevel = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Button5 = New System.Windows.Forms.Button
        Me.cmbCategory = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtSalePriceLoose = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtLastPurchasePriceLoose = New System.Windows.Forms.TextBox
        Me.txtSpecs = New System.Windows.Forms.TextBox
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtAvgCostLoose = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtValue = New System.Windows.Forms.TextBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbCompany = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtCode = New System.Windows.Forms.TextBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.lkpInventoryAccount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lkpCOGSAccount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lkpIncomeAccount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(532, 464)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(74, 23)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Code"
        '
        'ListProducts
        '
        Me.ListProducts.FormattingEnabled = True
        Me.ListProducts.Location = New System.Drawing.Point(13, 38)
        Me.ListProducts.Name = "ListProducts"
        Me.ListProducts.Size = New System.Drawing.Size(297, 420)
        Me.ListProducts.TabIndex = 2
        Me.ListProducts.TabStop = False
        '
        'txtSelectProduct
        '
        Me.txtSelectProduct.Location = New System.Drawing.Point(12, 12)
        Me.txtSelectProduct.Name = "txtSelectProduct"
        Me.txtSelectProduct.Size = New System.Drawing.Size(298, 21)
        Me.txtSelectProduct.TabIndex = 6
        Me.txtSelectProduct.Text = "<Select Product by Typing the Name>"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtDiscRs)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.lblSalePricePack)
        Me.GroupBox1.Controls.Add(Me.txtSalePricePack)
        Me.GroupBox1.Controls.Add(Me.lblX)
        Me.GroupBox1.Controls.Add(Me.lblPack)
        Me.GroupBox1.Controls.Add(Me.txtPackQuantity2)
        Me.GroupBox1.Controls.Add(Me.lblPackSize)
        Me.GroupBox1.Controls.Add(Me.txtStockPack)
        Me.GroupBox1.Controls.Add(Me.txtPackQuantity1)
        Me.GroupBox1.Controls.Add(Me.chkService)
        Me.GroupBox1.Controls.Add(Me.txtdiscount)
        Me.GroupBox1.Controls.Add(Me.lbdiscount)
        Me.GroupBox1.Controls.Add(Me.txtBonus)
        Me.GroupBox1.Controls.Add(Me.lbBonus)
        Me.GroupBox1.Controls.Add(Me.LabelControl63)
        Me.GroupBox1.Controls.Add(Me.lkpInventoryAccount)
        Me.GroupBox1.Controls.Add(Me.Button7)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.lkpCOGSAccount)
        Me.GroupBox1.Controls.Add(Me.LabelControl46)
        Me.GroupBox1.Controls.Add(Me.txtStockLoose)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cmbUnits)
        Me.GroupBox1.Controls.Add(Me.LabelControl31)
        Me.GroupBox1.Controls.Add(Me.lbUnitORProductGroup)
        Me.GroupBox1.Controls.Add(Me.lkpIncomeAccount)
        Me.GroupBox1.Controls.Add(Me.chkExpires)
        Me.GroupBox1.Controls.Add(Me.txtBarcode)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtMinimumStockLevel)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.cmbCategory)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.txtSalePriceLoose)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtLastPurchasePriceLoose)
        Me.GroupBox1.Controls.Add(Me.txtSpecs)
        Me.GroupBox1.Controls.Add(Me.txtDescription)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtAvgCostLoose)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtValue)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.cmbCompany)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtCode)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(316, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(509, 446)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Product Details"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(485, 305)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(19, 13)
        Me.Label14.TabIndex = 177
        Me.Label14.Text = "Rs"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(487, 283)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(18, 13)
        Me.Label13.TabIndex = 176
        Me.Label13.Text = "%"
        '
        'txtDiscRs
        '
        Me.txtDiscRs.Location = New System.Drawing.Point(448, 302)
        Me.txtDiscRs.MaxLength = 100
        Me.txtDiscRs.Name = "txtDiscRs"
        Me.txtDiscRs.Size = New System.Drawing.Size(37, 21)
        Me.txtDiscRs.TabIndex = 173
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(394, 307)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 13)
        Me.Label10.TabIndex = 174
        Me.Label10.Text = "Discount"
        '
        'lblSalePricePack
        '
        Me.lblSalePricePack.AutoSize = True
        Me.lblSalePricePack.Location = New System.Drawing.Point(263, 283)
        Me.lblSalePricePack.Name = "lblSalePricePack"
        Me.lblSalePricePack.Size = New System.Drawing.Size(29, 13)
        Me.lblSalePricePack.TabIndex = 172
        Me.lblSalePricePack.Text = "Pack"
        '
        'txtSalePricePack
        '
        Me.txtSalePricePack.Location = New System.Drawing.Point(297, 280)
        Me.txtSalePricePack.Name = "txtSalePricePack"
        Me.txtSalePricePack.ReadOnly = True
        Me.txtSalePricePack.Size = New System.Drawing.Size(81, 21)
        Me.txtSalePricePack.TabIndex = 171
        Me.txtSalePricePack.TabStop = False
        '
        'lblX
        '
        Me.lblX.AutoSize = True
        Me.lblX.Location = New System.Drawing.Point(464, 177)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(13, 13)
        Me.lblX.TabIndex = 73
        Me.lblX.Text = "X"
        '
        'lblPack
        '
        Me.lblPack.AutoSize = True
        Me.lblPack.Location = New System.Drawing.Point(266, 177)
        Me.lblPack.Name = "lblPack"
        Me.lblPack.Size = New System.Drawing.Size(29, 13)
        Me.lblPack.TabIndex = 170
        Me.lblPack.Text = "Pack"
        '
        'txtPackQuantity2
        '
        Me.txtPackQuantity2.Location = New System.Drawing.Point(476, 173)
        Me.txtPackQuantity2.MaxLength = 100
        Me.txtPackQuantity2.Name = "txtPackQuantity2"
        Me.txtPackQuantity2.Size = New System.Drawing.Size(26, 21)
        Me.txtPackQuantity2.TabIndex = 71
        Me.txtPackQuantity2.Text = "1"
        '
        'lblPackSize
        '
        Me.lblPackSize.AutoSize = True
        Me.lblPackSize.Location = New System.Drawing.Point(382, 177)
        Me.lblPackSize.Name = "lblPackSize"
        Me.lblPackSize.Size = New System.Drawing.Size(48, 13)
        Me.lblPackSize.TabIndex = 72
        Me.lblPackSize.Text = "PackSize"
        '
        'txtStockPack
        '
        Me.txtStockPack.Location = New System.Drawing.Point(300, 174)
        Me.txtStockPack.Name = "txtStockPack"
        Me.txtStockPack.ReadOnly = True
        Me.txtStockPack.Size = New System.Drawing.Size(81, 21)
        Me.txtStockPack.TabIndex = 169
        Me.txtStockPack.TabStop = False
        '
        'txtPackQuantity1
        '
        Me.txtPackQuantity1.Location = New System.Drawing.Point(436, 173)
        Me.txtPackQuantity1.MaxLength = 100
        Me.txtPackQuantity1.Name = "txtPackQuantity1"
        Me.txtPackQuantity1.Size = New System.Drawing.Size(26, 21)
        Me.txtPackQuantity1.TabIndex = 70
        Me.txtPackQuantity1.Text = "1"
        '
        'chkService
        '
        Me.chkService.AutoSize = True
        Me.chkService.Location = New System.Drawing.Point(67, 418)
        Me.chkService.Name = "chkService"
        Me.chkService.Size = New System.Drawing.Size(61, 17)
        Me.chkService.TabIndex = 168
        Me.chkService.Text = "Service"
        Me.chkService.UseVisualStyleBackColor = True
        '
        'txtdiscount
        '
        Me.txtdiscount.Location = New System.Drawing.Point(447, 278)
        Me.txtdiscount.MaxLength = 100
        Me.txtdiscount.Name = "txtdiscount"
        Me.txtdiscount.Size = New System.Drawing.Size(38, 21)
        Me.txtdiscount.TabIndex = 166
        '
        'lbdiscount
        '
        Me.lbdiscount.AutoSize = True
        Me.lbdiscount.Location = New System.Drawing.Point(393, 283)
        Me.lbdiscount.Name = "lbdiscount"
        Me.lbdiscount.Size = New System.Drawing.Size(48, 13)
        Me.lbdiscount.TabIndex = 167
        Me.lbdiscount.Text = "Discount"
        '
        'txtBonus
        '
        Me.txtBonus.Location = New System.Drawing.Point(432, 174)
        Me.txtBonus.Name = "txtBonus"
        Me.txtBonus.ReadOnly = True
        Me.txtBonus.Size = New System.Drawing.Size(70, 21)
        Me.txtBonus.TabIndex = 165
        '
        'lbBonus
        '
        Me.lbBonus.Location = New System.Drawing.Point(387, 177)
        Me.lbBonus.Name = "lbBonus"
        Me.lbBonus.Size = New System.Drawing.Size(39, 15)
        Me.lbBonus.TabIndex = 164
        Me.lbBonus.Text = "Bonus"
        '
        'LabelControl63
        '
        Me.LabelControl63.Location = New System.Drawing.Point(262, 228)
        Me.LabelControl63.Name = "LabelControl63"
        Me.LabelControl63.Size = New System.Drawing.Size(90, 13)
        Me.LabelControl63.TabIndex = 59
        Me.LabelControl63.Text = "Inventory Account"
        '
        'lkpInventoryAccount
        '
        Me.lkpInventoryAccount.EnterMoveNextControl = True
        Me.lkpInventoryAccount.Location = New System.Drawing.Point(358, 225)
        Me.lkpInventoryAccount.Name = "lkpInventoryAccount"
        Me.lkpInventoryAccount.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lkpInventoryAccount.Properties.NullText = ""
        Me.lkpInventoryAccount.Size = New System.Drawing.Size(145, 20)
        Me.lkpInventoryAccount.TabIndex = 56
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(432, 40)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(71, 23)
        Me.Button7.TabIndex = 1
        Me.Button7.Text = "Generate"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(432, 144)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(71, 23)
        Me.Button6.TabIndex = 8
        Me.Button6.Text = "Add"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'lkpCOGSAccount
        '
        Me.lkpCOGSAccount.EditValue = ""
        Me.lkpCOGSAccount.Location = New System.Drawing.Point(358, 200)
        Me.lkpCOGSAccount.Name = "lkpCOGSAccount"
        Me.lkpCOGSAccount.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lkpCOGSAccount.Size = New System.Drawing.Size(145, 20)
        Me.lkpCOGSAccount.TabIndex = 55
        '
        'LabelControl46
        '
        Me.LabelControl46.Location = New System.Drawing.Point(262, 255)
        Me.LabelControl46.Name = "LabelControl46"
        Me.LabelControl46.Size = New System.Drawing.Size(77, 13)
        Me.LabelControl46.TabIndex = 58
        Me.LabelControl46.Text = "Income Account"
        '
        'txtStockLoose
        '
        Me.txtStockLoose.Location = New System.Drawing.Point(134, 174)
        Me.txtStockLoose.Name = "txtStockLoose"
        Me.txtStockLoose.ReadOnly = True
        Me.txtStockLoose.Size = New System.Drawing.Size(120, 21)
        Me.txtStockLoose.TabIndex = 49
        Me.txtStockLoose.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 176)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Current Stock"
        '
        'cmbUnits
        '
        Me.cmbUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnits.FormattingEnabled = True
        Me.cmbUnits.Items.AddRange(New Object() {"TOYOTA", "TAIHO", "ART", "TP", "DENSO", "Others"})
        Me.cmbUnits.Location = New System.Drawing.Point(132, 145)
        Me.cmbUnits.Name = "cmbUnits"
        Me.cmbUnits.Size = New System.Drawing.Size(294, 21)
        Me.cmbUnits.TabIndex = 7
        '
        'LabelControl31
        '
        Me.LabelControl31.Location = New System.Drawing.Point(262, 203)
        Me.LabelControl31.Name = "LabelControl31"
        Me.LabelControl31.Size = New System.Drawing.Size(70, 13)
        Me.LabelControl31.TabIndex = 54
        Me.LabelControl31.Text = "COGS Account"
        '
        'lbUnitORProductGroup
        '
        Me.lbUnitORProductGroup.AutoSize = True
        Me.lbUnitORProductGroup.Location = New System.Drawing.Point(11, 149)
        Me.lbUnitORProductGroup.Name = "lbUnitORProductGroup"
        Me.lbUnitORProductGroup.Size = New System.Drawing.Size(26, 13)
        Me.lbUnitORProductGroup.TabIndex = 75
        Me.lbUnitORProductGroup.Text = "Unit"
        '
        'lkpIncomeAccount
        '
        Me.lkpIncomeAccount.EnterMoveNextControl = True
        Me.lkpIncomeAccount.Location = New System.Drawing.Point(358, 252)
        Me.lkpIncomeAccount.Name = "lkpIncomeAccount"
        Me.lkpIncomeAccount.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lkpIncomeAccount.Properties.NullText = ""
        Me.lkpIncomeAccount.Size = New System.Drawing.Size(145, 20)
        Me.lkpIncomeAccount.TabIndex = 57
        '
        'chkExpires
        '
        Me.chkExpires.AutoSize = True
        Me.chkExpires.Location = New System.Drawing.Point(8, 418)
        Me.chkExpires.Name = "chkExpires"
        Me.chkExpires.Size = New System.Drawing.Size(61, 17)
        Me.chkExpires.TabIndex = 71
        Me.chkExpires.Text = "Expires"
        Me.chkExpires.UseVisualStyleBackColor = True
        '
        'txtBarcode
        '
        Me.txtBarcode.Location = New System.Drawing.Point(132, 42)
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Size = New System.Drawing.Size(294, 21)
        Me.txtBarcode.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(11, 45)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 13)
        Me.Label9.TabIndex = 73
        Me.Label9.Text = "Barcode"
        '
        'txtMinimumStockLevel
        '
        Me.txtMinimumStockLevel.Location = New System.Drawing.Point(134, 306)
        Me.txtMinimumStockLevel.Name = "txtMinimumStockLevel"
        Me.txtMinimumStockLevel.Size = New System.Drawing.Size(120, 21)
        Me.txtMinimumStockLevel.TabIndex = 10
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(11, 309)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(104, 13)
        Me.Label22.TabIndex = 71
        Me.Label22.Text = "Minimum Stock Level"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(432, 117)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(71, 23)
        Me.Button5.TabIndex = 6
        Me.Button5.Text = "Add"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'cmbCategory
        '
        Me.cmbCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCategory.FormattingEnabled = True
        Me.cmbCategory.Items.AddRange(New Object() {"TOYOTA", "TAIHO", "ART", "TP", "DENSO", "Others"})
        Me.cmbCategory.Location = New System.Drawing.Point(132, 118)
        Me.cmbCategory.Name = "cmbCategory"
        Me.cmbCategory.Size = New System.Drawing.Size(294, 21)
        Me.cmbCategory.TabIndex = 5
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(11, 122)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(52, 13)
        Me.Label19.TabIndex = 63
        Me.Label19.Text = "Category"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(11, 199)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(73, 13)
        Me.Label18.TabIndex = 62
        Me.Label18.Text = "Current Value"
        '
        'txtSalePriceLoose
        '
        Me.txtSalePriceLoose.Location = New System.Drawing.Point(134, 278)
        Me.txtSalePriceLoose.MaxLength = 100
        Me.txtSalePriceLoose.Name = "txtSalePriceLoose"
        Me.txtSalePriceLoose.Size = New System.Drawing.Size(120, 21)
        Me.txtSalePriceLoose.TabIndex = 9
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(11, 337)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 13)
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "Description"
        '
        'txtLastPurchasePriceLoose
        '
        Me.txtLastPurchasePriceLoose.Location = New System.Drawing.Point(134, 252)
        Me.txtLastPurchasePriceLoose.MaxLength = 100
        Me.txtLastPurchasePriceLoose.Name = "txtLastPurchasePriceLoose"
        Me.txtLastPurchasePriceLoose.ReadOnly = True
        Me.txtLastPurchasePriceLoose.Size = New System.Drawing.Size(120, 21)
        Me.txtLastPurchasePriceLoose.TabIndex = 57
        Me.txtLastPurchasePriceLoose.TabStop = False
        '
        'txtSpecs
        '
        Me.txtSpecs.Location = New System.Drawing.Point(134, 337)
        Me.txtSpecs.MaxLength = 255
        Me.txtSpecs.Multiline = True
        Me.txtSpecs.Name = "txtSpecs"
        Me.txtSpecs.Size = New System.Drawing.Size(371, 46)
        Me.txtSpecs.TabIndex = 11
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(134, 389)
        Me.txtDescription.MaxLength = 255
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(371, 46)
        Me.txtDescription.TabIndex = 12
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(11, 389)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 13)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Shelf/Location"
        '
        'txtAvgCostLoose
        '
        Me.txtAvgCostLoose.Location = New System.Drawing.Point(134, 226)
        Me.txtAvgCostLoose.MaxLength = 100
        Me.txtAvgCostLoose.Name = "txtAvgCostLoose"
        Me.txtAvgCostLoose.ReadOnly = True
        Me.txtAvgCostLoose.Size = New System.Drawing.Size(120, 21)
        Me.txtAvgCostLoose.TabIndex = 54
        Me.txtAvgCostLoose.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(11, 230)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(73, 13)
        Me.Label12.TabIndex = 52
        Me.Label12.Text = "Average Cost"
        '
        'txtValue
        '
        Me.txtValue.Location = New System.Drawing.Point(134, 201)
        Me.txtValue.MaxLength = 100
        Me.txtValue.Name = "txtValue"
        Me.txtValue.ReadOnly = True
        Me.txtValue.Size = New System.Drawing.Size(120, 21)
        Me.txtValue.TabIndex = 42
        Me.txtValue.TabStop = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(432, 90)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(71, 23)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "Add"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(11, 283)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(86, 13)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Latest Sale Price"
        '
        'cmbCompany
        '
        Me.cmbCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCompany.FormattingEnabled = True
        Me.cmbCompany.Items.AddRange(New Object() {"TOYOTA", "TAIHO", "ART", "TP", "DENSO", "Others"})
        Me.cmbCompany.Location = New System.Drawing.Point(132, 91)
        Me.cmbCompany.Name = "cmbCompany"
        Me.cmbCompany.Size = New System.Drawing.Size(294, 21)
        Me.cmbCompany.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 256)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Last Purchase Price"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 95)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Brand"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(132, 65)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(371, 21)
        Me.txtName.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Product Name"
        '
        'txtCode
        '
        Me.txtCode.Location = New System.Drawing.Point(132, 18)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.ReadOnly = True
        Me.txtCode.Size = New System.Drawing.Size(371, 21)
        Me.txtCode.TabIndex = 5
        Me.txtCode.TabStop = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(613, 464)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(74, 23)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Update"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(763, 464)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(62, 23)
        Me.Button4.TabIndex = 4
        Me.Button4.Text = "Close"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(693, 464)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(64, 23)
        Me.btnReset.TabIndex = 3
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(452, 464)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(74, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Delete"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ProductsManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(830, 495)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtSelectProduct)
        Me.Controls.Add(Me.ListProducts)
        Me.Controls.Add(Me.btnAdd)
        Me.MaximizeBox = False
        Me.Name = "ProductsManager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Products Manager"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.lkpInventoryAccount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lkpCOGSAccount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lkpIncomeAccount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListProducts As System.Windows.Forms.ListBox
    Friend WithEvents txtSelectProduct As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents cmbCompany As System.Windows.Forms.ComboBox
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtSpecs As System.Windows.Forms.TextBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents txtAvgCostLoose As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtStockLoose As System.Windows.Forms.TextBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents cmbCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtSalePriceLoose As System.Windows.Forms.TextBox
    Friend WithEvents txtLastPurchasePriceLoose As System.Windows.Forms.TextBox
    Friend WithEvents txtMinimumStockLevel As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtBarcode As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents cmbUnits As System.Windows.Forms.ComboBox
    Friend WithEvents lbUnitORProductGroup As System.Windows.Forms.Label
    Friend WithEvents chkExpires As System.Windows.Forms.CheckBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents LabelControl63 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lkpInventoryAccount As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lkpCOGSAccount As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents LabelControl46 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl31 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lkpIncomeAccount As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents txtBonus As System.Windows.Forms.TextBox
    Friend WithEvents lbBonus As System.Windows.Forms.Label
    Friend WithEvents txtdiscount As System.Windows.Forms.TextBox
    Friend WithEvents lbdiscount As System.Windows.Forms.Label
    Friend WithEvents chkService As System.Windows.Forms.CheckBox
    Friend WithEvents lblPack As System.Windows.Forms.Label
    Friend WithEvents txtStockPack As System.Windows.Forms.TextBox
    Friend WithEvents lblX As System.Windows.Forms.Label
    Friend WithEvents txtPackQuantity2 As System.Windows.Forms.TextBox
    Friend WithEvents lblPackSize As System.Windows.Forms.Label
    Friend WithEvents txtPackQuantity1 As System.Windows.Forms.TextBox
    Friend WithEvents lblSalePricePack As System.Windows.Forms.Label
    Friend WithEvents txtSalePricePack As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtDiscRs As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label

End Class
