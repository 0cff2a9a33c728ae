<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PurchaseRegister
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
        Me.dtpFromDate = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpToDate = New System.Windows.Forms.DateTimePicker()
        Me.chkAll = New System.Windows.Forms.CheckBox()
        Me.lkpSuppliers = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNo = New System.Windows.Forms.TextBox()
        Me.btnShow = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpBills = New System.Windows.Forms.TabPage()
        Me.lvBills = New System.Windows.Forms.ListView()
        Me.tpReturns = New System.Windows.Forms.TabPage()
        Me.lvReturns = New System.Windows.Forms.ListView()
        Me.tpOrders = New System.Windows.Forms.TabPage()
        Me.lvOrders = New System.Windows.Forms.ListView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTotalAmount = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDueAmount = New System.Windows.Forms.TextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.lkpSuppliers.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tpBills.SuspendLayout()
        Me.tpReturns.SuspendLayout()
        Me.tpOrders.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "From"
        '
        'dtpFromDate
        '
        Me.dtpFromDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFromDate.Location = New System.Drawing.Point(60, 12)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.Size = New System.Drawing.Size(120, 21)
        Me.dtpFromDate.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(192, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "To"
        '
        'dtpToDate
        '
        Me.dtpToDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpToDate.Location = New System.Drawing.Point(220, 12)
        Me.dtpToDate.Name = "dtpToDate"
        Me.dtpToDate.Size = New System.Drawing.Size(120, 21)
        Me.dtpToDate.TabIndex = 2
        '
        'chkAll
        '
        Me.chkAll.AutoSize = True
        Me.chkAll.Location = New System.Drawing.Point(356, 13)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Checked = True
        Me.chkAll.TabIndex = 3
        Me.chkAll.Text = "All Suppliers"
        '
        'lkpSuppliers
        '
        Me.lkpSuppliers.Location = New System.Drawing.Point(450, 12)
        Me.lkpSuppliers.Name = "lkpSuppliers"
        Me.lkpSuppliers.Properties.View = Me.GridView1
        Me.lkpSuppliers.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lkpSuppliers.Size = New System.Drawing.Size(220, 20)
        Me.lkpSuppliers.TabIndex = 4
        '
        'GridView1
        '
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Bill / Return / Order No."
        '
        'txtNo
        '
        Me.txtNo.Location = New System.Drawing.Point(150, 41)
        Me.txtNo.Name = "txtNo"
        Me.txtNo.Size = New System.Drawing.Size(120, 21)
        Me.txtNo.TabIndex = 5
        '
        'btnShow
        '
        Me.btnShow.Location = New System.Drawing.Point(598, 39)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(72, 23)
        Me.btnShow.TabIndex = 6
        Me.btnShow.Text = "Show"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpBills)
        Me.TabControl1.Controls.Add(Me.tpReturns)
        Me.TabControl1.Controls.Add(Me.tpOrders)
        Me.TabControl1.Location = New System.Drawing.Point(12, 72)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(760, 330)
        Me.TabControl1.TabIndex = 7
        '
        'tpBills
        '
        Me.tpBills.Controls.Add(Me.lvBills)
        Me.tpBills.Name = "tpBills"
        Me.tpBills.Text = "Purchase Bills"
        Me.tpBills.UseVisualStyleBackColor = True
        '
        'lvBills
        '
        Me.lvBills.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvBills.FullRowSelect = True
        Me.lvBills.GridLines = True
        Me.lvBills.HideSelection = False
        Me.lvBills.MultiSelect = False
        Me.lvBills.Location = New System.Drawing.Point(0, 0)
        Me.lvBills.Name = "lvBills"
        Me.lvBills.Size = New System.Drawing.Size(752, 304)
        Me.lvBills.TabIndex = 8
        Me.lvBills.UseCompatibleStateImageBehavior = False
        Me.lvBills.View = System.Windows.Forms.View.Details
        '
        'tpReturns
        '
        Me.tpReturns.Controls.Add(Me.lvReturns)
        Me.tpReturns.Name = "tpReturns"
        Me.tpReturns.Text = "Purchase Returns"
        Me.tpReturns.UseVisualStyleBackColor = True
        '
        'lvReturns
        '
        Me.lvReturns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvReturns.FullRowSelect = True
        Me.lvReturns.GridLines = True
        Me.lvReturns.HideSelection = False
        Me.lvReturns.MultiSelect = False
        Me.lvReturns.Location = New System.Drawing.Point(0, 0)
        Me.lvReturns.Name = "lvReturns"
        Me.lvReturns.Size = New System.Drawing.Size(752, 304)
        Me.lvReturns.TabIndex = 9
        Me.lvReturns.UseCompatibleStateImageBehavior = False
        Me.lvReturns.View = System.Windows.Forms.View.Details
        '
        'tpOrders
        '
        Me.tpOrders.Controls.Add(Me.lvOrders)
        Me.tpOrders.Name = "tpOrders"
        Me.tpOrders.Text = "Purchase Orders"
        Me.tpOrders.UseVisualStyleBackColor = True
        '
        'lvOrders
        '
        Me.lvOrders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvOrders.FullRowSelect = True
        Me.lvOrders.GridLines = True
        Me.lvOrders.HideSelection = False
        Me.lvOrders.MultiSelect = False
        Me.lvOrders.Location = New System.Drawing.Point(0, 0)
        Me.lvOrders.Name = "lvOrders"
        Me.lvOrders.Size = New System.Drawing.Size(752, 304)
        Me.lvOrders.TabIndex = 10
        Me.lvOrders.UseCompatibleStateImageBehavior = False
        Me.lvOrders.View = System.Windows.Forms.View.Details
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 413)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Total Amount"
        '
        'txtTotalAmount
        '
        Me.txtTotalAmount.Location = New System.Drawing.Point(90, 410)
        Me.txtTotalAmount.Name = "txtTotalAmount"
        Me.txtTotalAmount.ReadOnly = True
        Me.txtTotalAmount.Size = New System.Drawing.Size(110, 21)
        Me.txtTotalAmount.TabIndex = 11
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(214, 413)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Due Amount"
        '
        'txtDueAmount
        '
        Me.txtDueAmount.Location = New System.Drawing.Point(284, 410)
        Me.txtDueAmount.Name = "txtDueAmount"
        Me.txtDueAmount.ReadOnly = True
        Me.txtDueAmount.Size = New System.Drawing.Size(110, 21)
        Me.txtDueAmount.TabIndex = 12
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(700, 408)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(72, 23)
        Me.btnClose.TabIndex = 13
        Me.btnClose.Text = "Close"
        '
        'PurchaseRegister
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 442)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.txtDueAmount)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtTotalAmount)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnShow)
        Me.Controls.Add(Me.txtNo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lkpSuppliers)
        Me.Controls.Add(Me.chkAll)
        Me.Controls.Add(Me.dtpToDate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpFromDate)
        Me.Controls.Add(Me.Label1)
        Me.Name = "PurchaseRegister"
        Me.Text = "Purchase Register"
        CType(Me.lkpSuppliers.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tpBills.ResumeLayout(False)
        Me.tpReturns.ResumeLayout(False)
        Me.tpOrders.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents lkpSuppliers As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNo As System.Windows.Forms.TextBox
    Friend WithEvents btnShow As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpBills As System.Windows.Forms.TabPage
    Friend WithEvents lvBills As System.Windows.Forms.ListView
    Friend WithEvents tpReturns As System.Windows.Forms.TabPage
    Friend WithEvents lvReturns As System.Windows.Forms.ListView
    Friend WithEvents tpOrders As System.Windows.Forms.TabPage
    Friend WithEvents lvOrders As System.Windows.Forms.ListView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTotalAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDueAmount As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
