<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PurchaseOrder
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPONo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lkpSuppliers = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSupplierInvNo = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SearchLookUpEditProducts = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtQuantity = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPurchasePrice = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtSalePrice = New System.Windows.Forms.TextBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtBatchNo = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.dtpExpiryDate = New System.Windows.Forms.DateTimePicker()
        Me.lbType = New System.Windows.Forms.Label()
        Me.cmbType = New System.Windows.Forms.ComboBox()
        Me.lbBonus = New System.Windows.Forms.Label()
        Me.txtBonus = New System.Windows.Forms.TextBox()
        Me.lbFixedDiscount = New System.Windows.Forms.Label()
        Me.txtFixedDiscount = New System.Windows.Forms.TextBox()
        Me.lbExtraDiscount = New System.Windows.Forms.Label()
        Me.txtExtraDiscount = New System.Windows.Forms.TextBox()
        Me.dgvPurchase = New System.Windows.Forms.DataGridView()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtSubTotal = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtFreight = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtDiscountRs = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtTotalAmount = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnConvertToPurchase = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.lkpSuppliers.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEditProducts.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPurchase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "PO No."
        '
        'txtPONo
        '
        Me.txtPONo.Location = New System.Drawing.Point(110, 12)
        Me.txtPONo.Name = "txtPONo"
        Me.txtPONo.ReadOnly = True
        Me.txtPONo.Size = New System.Drawing.Size(200, 21)
        Me.txtPONo.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Date"
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(110, 38)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(200, 21)
        Me.dtpDate.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(340, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Supplier"
        '
        'lkpSuppliers
        '
        Me.lkpSuppliers.Location = New System.Drawing.Point(450, 12)
        Me.lkpSuppliers.Name = "lkpSuppliers"
        Me.lkpSuppliers.Properties.View = Me.GridView1
        Me.lkpSuppliers.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lkpSuppliers.Size = New System.Drawing.Size(250, 20)
        Me.lkpSuppliers.TabIndex = 3
        '
        'GridView1
        '
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(340, 41)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Supplier Ref. No."
        '
        'txtSupplierInvNo
        '
        Me.txtSupplierInvNo.Location = New System.Drawing.Point(450, 38)
        Me.txtSupplierInvNo.Name = "txtSupplierInvNo"
        Me.txtSupplierInvNo.Size = New System.Drawing.Size(250, 21)
        Me.txtSupplierInvNo.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Product"
        '
        'SearchLookUpEditProducts
        '
        Me.SearchLookUpEditProducts.Location = New System.Drawing.Point(12, 93)
        Me.SearchLookUpEditProducts.Name = "SearchLookUpEditProducts"
        Me.SearchLookUpEditProducts.Properties.View = Me.GridView2
        Me.SearchLookUpEditProducts.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEditProducts.Size = New System.Drawing.Size(300, 20)
        Me.SearchLookUpEditProducts.TabIndex = 5
        '
        'GridView2
        '
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsView.ShowGroupPanel = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(320, 77)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Quantity"
        '
        'txtQuantity
        '
        Me.txtQuantity.Location = New System.Drawing.Point(320, 93)
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(80, 21)
        Me.txtQuantity.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(408, 77)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Purchase Price"
        '
        'txtPurchasePrice
        '
        Me.txtPurchasePrice.Location = New System.Drawing.Point(408, 93)
        Me.txtPurchasePrice.Name = "txtPurchasePrice"
        Me.txtPurchasePrice.Size = New System.Drawing.Size(90, 21)
        Me.txtPurchasePrice.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(506, 77)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Sale Price"
        '
        'txtSalePrice
        '
        Me.txtSalePrice.Location = New System.Drawing.Point(506, 93)
        Me.txtSalePrice.Name = "txtSalePrice"
        Me.txtSalePrice.Size = New System.Drawing.Size(90, 21)
        Me.txtSalePrice.TabIndex = 8
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(604, 91)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 23)
        Me.btnAdd.TabIndex = 9
        Me.btnAdd.Text = "Add"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 119)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Batch No."
        '
        'txtBatchNo
        '
        Me.txtBatchNo.Location = New System.Drawing.Point(12, 135)
        Me.txtBatchNo.Name = "txtBatchNo"
        Me.txtBatchNo.Size = New System.Drawing.Size(150, 21)
        Me.txtBatchNo.TabIndex = 19
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(170, 119)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Expiry Date"
        '
        'dtpExpiryDate
        '
        Me.dtpExpiryDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpExpiryDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpExpiryDate.Location = New System.Drawing.Point(170, 135)
        Me.dtpExpiryDate.Name = "dtpExpiryDate"
        Me.dtpExpiryDate.Size = New System.Drawing.Size(130, 21)
        Me.dtpExpiryDate.TabIndex = 20
        '
        'lbType
        '
        Me.lbType.AutoSize = True
        Me.lbType.Location = New System.Drawing.Point(308, 119)
        Me.lbType.Name = "lbType"
        Me.lbType.Text = "Type"
        '
        'cmbType
        '
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.Items.AddRange(New Object() {"Pack", "Loose"})
        Me.cmbType.Location = New System.Drawing.Point(308, 135)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(80, 21)
        Me.cmbType.TabIndex = 21
        '
        'lbBonus
        '
        Me.lbBonus.AutoSize = True
        Me.lbBonus.Location = New System.Drawing.Point(396, 119)
        Me.lbBonus.Name = "lbBonus"
        Me.lbBonus.Text = "Bonus"
        '
        'txtBonus
        '
        Me.txtBonus.Location = New System.Drawing.Point(396, 135)
        Me.txtBonus.Name = "txtBonus"
        Me.txtBonus.Size = New System.Drawing.Size(60, 21)
        Me.txtBonus.TabIndex = 22
        '
        'lbFixedDiscount
        '
        Me.lbFixedDiscount.AutoSize = True
        Me.lbFixedDiscount.Location = New System.Drawing.Point(464, 119)
        Me.lbFixedDiscount.Name = "lbFixedDiscount"
        Me.lbFixedDiscount.Text = "Discount (%)"
        '
        'txtFixedDiscount
        '
        Me.txtFixedDiscount.Location = New System.Drawing.Point(464, 135)
        Me.txtFixedDiscount.Name = "txtFixedDiscount"
        Me.txtFixedDiscount.Size = New System.Drawing.Size(70, 21)
        Me.txtFixedDiscount.TabIndex = 23
        '
        'lbExtraDiscount
        '
        Me.lbExtraDiscount.AutoSize = True
        Me.lbExtraDiscount.Location = New System.Drawing.Point(542, 119)
        Me.lbExtraDiscount.Name = "lbExtraDiscount"
        Me.lbExtraDiscount.Text = "Extra Discount (%)"
        '
        'txtExtraDiscount
        '
        Me.txtExtraDiscount.Location = New System.Drawing.Point(542, 135)
        Me.txtExtraDiscount.Name = "txtExtraDiscount"
        Me.txtExtraDiscount.Size = New System.Drawing.Size(70, 21)
        Me.txtExtraDiscount.TabIndex = 24
        '
        'dgvPurchase
        '
        Me.dgvPurchase.AllowUserToAddRows = False
        Me.dgvPurchase.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPurchase.Location = New System.Drawing.Point(12, 165)
        Me.dgvPurchase.Name = "dgvPurchase"
        Me.dgvPurchase.Size = New System.Drawing.Size(760, 190)
        Me.dgvPurchase.TabIndex = 10
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 368)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Sub Total"
        '
        'txtSubTotal
        '
        Me.txtSubTotal.Location = New System.Drawing.Point(72, 365)
        Me.txtSubTotal.Name = "txtSubTotal"
        Me.txtSubTotal.ReadOnly = True
        Me.txtSubTotal.Size = New System.Drawing.Size(100, 21)
        Me.txtSubTotal.TabIndex = 11
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(186, 368)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Freight"
        '
        'txtFreight
        '
        Me.txtFreight.Location = New System.Drawing.Point(234, 365)
        Me.txtFreight.Name = "txtFreight"
        Me.txtFreight.Size = New System.Drawing.Size(90, 21)
        Me.txtFreight.TabIndex = 12
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(338, 368)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Discount"
        '
        'txtDiscountRs
        '
        Me.txtDiscountRs.Location = New System.Drawing.Point(392, 365)
        Me.txtDiscountRs.Name = "txtDiscountRs"
        Me.txtDiscountRs.Size = New System.Drawing.Size(90, 21)
        Me.txtDiscountRs.TabIndex = 13
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(496, 368)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Total"
        '
        'txtTotalAmount
        '
        Me.txtTotalAmount.Location = New System.Drawing.Point(532, 365)
        Me.txtTotalAmount.Name = "txtTotalAmount"
        Me.txtTotalAmount.ReadOnly = True
        Me.txtTotalAmount.Size = New System.Drawing.Size(100, 21)
        Me.txtTotalAmount.TabIndex = 14
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(384, 398)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(72, 23)
        Me.btnSave.TabIndex = 15
        Me.btnSave.Text = "Save"
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(462, 398)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(72, 23)
        Me.btnReset.TabIndex = 16
        Me.btnReset.Text = "Reset"
        '
        'btnConvertToPurchase
        '
        Me.btnConvertToPurchase.Location = New System.Drawing.Point(540, 398)
        Me.btnConvertToPurchase.Name = "btnConvertToPurchase"
        Me.btnConvertToPurchase.Size = New System.Drawing.Size(154, 23)
        Me.btnConvertToPurchase.TabIndex = 17
        Me.btnConvertToPurchase.Text = "Convert to Purchase Bill"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(700, 398)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(72, 23)
        Me.btnClose.TabIndex = 18
        Me.btnClose.Text = "Close"
        '
        'PurchaseOrder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 432)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnConvertToPurchase)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtTotalAmount)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtDiscountRs)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtFreight)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtSubTotal)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.dgvPurchase)
        Me.Controls.Add(Me.txtExtraDiscount)
        Me.Controls.Add(Me.lbExtraDiscount)
        Me.Controls.Add(Me.txtFixedDiscount)
        Me.Controls.Add(Me.lbFixedDiscount)
        Me.Controls.Add(Me.txtBonus)
        Me.Controls.Add(Me.lbBonus)
        Me.Controls.Add(Me.cmbType)
        Me.Controls.Add(Me.lbType)
        Me.Controls.Add(Me.dtpExpiryDate)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txtBatchNo)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.txtSalePrice)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtPurchasePrice)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtQuantity)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.SearchLookUpEditProducts)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtSupplierInvNo)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lkpSuppliers)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtPONo)
        Me.Controls.Add(Me.Label1)
        Me.Name = "PurchaseOrder"
        Me.Text = "Purchase Order"
        CType(Me.lkpSuppliers.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEditProducts.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPurchase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPONo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lkpSuppliers As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSupplierInvNo As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents SearchLookUpEditProducts As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtQuantity As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPurchasePrice As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtSalePrice As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtBatchNo As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents dtpExpiryDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbType As System.Windows.Forms.Label
    Friend WithEvents cmbType As System.Windows.Forms.ComboBox
    Friend WithEvents lbBonus As System.Windows.Forms.Label
    Friend WithEvents txtBonus As System.Windows.Forms.TextBox
    Friend WithEvents lbFixedDiscount As System.Windows.Forms.Label
    Friend WithEvents txtFixedDiscount As System.Windows.Forms.TextBox
    Friend WithEvents lbExtraDiscount As System.Windows.Forms.Label
    Friend WithEvents txtExtraDiscount As System.Windows.Forms.TextBox
    Friend WithEvents dgvPurchase As System.Windows.Forms.DataGridView
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtSubTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtFreight As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtDiscountRs As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtTotalAmount As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnConvertToPurchase As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
