<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JournalVoucher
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
        Me.lvAccounts = New System.Windows.Forms.ListView()
        Me.AccountCode = New System.Windows.Forms.ColumnHeader()
        Me.AccountName = New System.Windows.Forms.ColumnHeader()
        Me.Description = New System.Windows.Forms.ColumnHeader()
        Me.DebitAmount = New System.Windows.Forms.ColumnHeader()
        Me.CreditAmount = New System.Windows.Forms.ColumnHeader()
        Me.Type = New System.Windows.Forms.ColumnHeader()
        Me.txtAccountCode = New System.Windows.Forms.TextBox()
        Me.lblAccountName = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lblAccountType = New System.Windows.Forms.Label()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.rbCredit = New System.Windows.Forms.RadioButton()
        Me.rbDebit = New System.Windows.Forms.RadioButton()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblCredit = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblDebit = New System.Windows.Forms.TextBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbMethod = New System.Windows.Forms.ComboBox()
        Me.btnMethodDetails = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtVoucherID = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnSelectAccount = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.txtPreparedBy = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCheckedBy = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtApprovedBy = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvAccounts
        '
        Me.lvAccounts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.AccountCode, Me.AccountName, Me.Description, Me.DebitAmount, Me.CreditAmount, Me.Type})
        Me.lvAccounts.FullRowSelect = True
        Me.lvAccounts.GridLines = True
        Me.lvAccounts.HideSelection = False
        Me.lvAccounts.Location = New System.Drawing.Point(8, 20)
        Me.lvAccounts.Name = "lvAccounts"
        Me.lvAccounts.Size = New System.Drawing.Size(838, 192)
        Me.lvAccounts.TabIndex = 1
        Me.lvAccounts.UseCompatibleStateImageBehavior = False
        Me.lvAccounts.View = System.Windows.Forms.View.Details
        '
        'AccountCode
        '
        Me.AccountCode.Text = "Account Code"
        Me.AccountCode.Width = 150
        '
        'AccountName
        '
        Me.AccountName.Text = "AccountName"
        Me.AccountName.Width = 266
        '
        'Description
        '
        Me.Description.Text = "Memo"
        Me.Description.Width = 210
        '
        'DebitAmount
        '
        Me.DebitAmount.Text = "Debit          "
        Me.DebitAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.DebitAmount.Width = 100
        '
        'CreditAmount
        '
        Me.CreditAmount.Text = "Credit          "
        Me.CreditAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.CreditAmount.Width = 100
        '
        'Type
        '
        Me.Type.Text = ""
        Me.Type.Width = 0
        '
        'txtAccountCode
        '
        Me.txtAccountCode.Location = New System.Drawing.Point(96, 17)
        Me.txtAccountCode.Name = "txtAccountCode"
        Me.txtAccountCode.Size = New System.Drawing.Size(112, 21)
        Me.txtAccountCode.TabIndex = 1
        '
        'lblAccountName
        '
        Me.lblAccountName.ForeColor = System.Drawing.Color.Navy
        Me.lblAccountName.Location = New System.Drawing.Point(322, 17)
        Me.lblAccountName.Name = "lblAccountName"
        Me.lblAccountName.Size = New System.Drawing.Size(264, 20)
        Me.lblAccountName.TabIndex = 111
        Me.lblAccountName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(88, 23)
        Me.Label19.TabIndex = 110
        Me.Label19.Text = "Account"
        '
        'lblAccountType
        '
        Me.lblAccountType.Location = New System.Drawing.Point(355, 48)
        Me.lblAccountType.Name = "lblAccountType"
        Me.lblAccountType.Size = New System.Drawing.Size(100, 21)
        Me.lblAccountType.TabIndex = 27
        Me.lblAccountType.Visible = False
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(765, 107)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 7
        Me.btnAdd.Text = "&Add"
        '
        'rbCredit
        '
        Me.rbCredit.Location = New System.Drawing.Point(281, 43)
        Me.rbCredit.Name = "rbCredit"
        Me.rbCredit.Size = New System.Drawing.Size(56, 23)
        Me.rbCredit.TabIndex = 5
        Me.rbCredit.Text = "Credit"
        '
        'rbDebit
        '
        Me.rbDebit.Checked = True
        Me.rbDebit.Location = New System.Drawing.Point(219, 43)
        Me.rbDebit.Name = "rbDebit"
        Me.rbDebit.Size = New System.Drawing.Size(56, 22)
        Me.rbDebit.TabIndex = 4
        Me.rbDebit.TabStop = True
        Me.rbDebit.Text = "Debit"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(96, 76)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(744, 21)
        Me.txtDescription.TabIndex = 6
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(96, 44)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(112, 21)
        Me.txtAmount.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 23)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "Memo"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(782, 408)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 24)
        Me.btnSave.TabIndex = 19
        Me.btnSave.Text = "&Save"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 23)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Amount"
        '
        'lblCredit
        '
        Me.lblCredit.Location = New System.Drawing.Point(746, 221)
        Me.lblCredit.Name = "lblCredit"
        Me.lblCredit.ReadOnly = True
        Me.lblCredit.Size = New System.Drawing.Size(100, 21)
        Me.lblCredit.TabIndex = 4
        Me.lblCredit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblCredit)
        Me.GroupBox2.Controls.Add(Me.lblDebit)
        Me.GroupBox2.Controls.Add(Me.lvAccounts)
        Me.GroupBox2.Controls.Add(Me.btnDelete)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 154)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(852, 248)
        Me.GroupBox2.TabIndex = 18
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Transaction"
        '
        'lblDebit
        '
        Me.lblDebit.Location = New System.Drawing.Point(642, 221)
        Me.lblDebit.Name = "lblDebit"
        Me.lblDebit.ReadOnly = True
        Me.lblDebit.Size = New System.Drawing.Size(104, 21)
        Me.lblDebit.TabIndex = 3
        Me.lblDebit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(8, 216)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(92, 23)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "&Delete Entry"
        '
        'dtpDate
        '
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.Location = New System.Drawing.Point(724, 17)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(116, 21)
        Me.dtpDate.TabIndex = 15
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(677, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 23)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Date"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbMethod)
        Me.GroupBox1.Controls.Add(Me.btnMethodDetails)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtVoucherID)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtAccountCode)
        Me.GroupBox1.Controls.Add(Me.lblAccountName)
        Me.GroupBox1.Controls.Add(Me.dtpDate)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.btnSelectAccount)
        Me.GroupBox1.Controls.Add(Me.lblAccountType)
        Me.GroupBox1.Controls.Add(Me.btnAdd)
        Me.GroupBox1.Controls.Add(Me.rbCredit)
        Me.GroupBox1.Controls.Add(Me.rbDebit)
        Me.GroupBox1.Controls.Add(Me.txtDescription)
        Me.GroupBox1.Controls.Add(Me.txtAmount)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(846, 136)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Account Info"
        '
        'cmbMethod
        '
        Me.cmbMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMethod.Items.AddRange(New Object() {"Cash", "Cheque", "Credit Card", "Debit Card"})
        Me.cmbMethod.Location = New System.Drawing.Point(449, 44)
        Me.cmbMethod.Name = "cmbMethod"
        Me.cmbMethod.Size = New System.Drawing.Size(137, 21)
        Me.cmbMethod.TabIndex = 187
        '
        'btnMethodDetails
        '
        Me.btnMethodDetails.Location = New System.Drawing.Point(592, 43)
        Me.btnMethodDetails.Name = "btnMethodDetails"
        Me.btnMethodDetails.Size = New System.Drawing.Size(55, 23)
        Me.btnMethodDetails.TabIndex = 186
        Me.btnMethodDetails.Text = "Details"
        Me.btnMethodDetails.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(370, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(73, 13)
        Me.Label8.TabIndex = 185
        Me.Label8.Text = "Voucher Type"
        '
        'txtVoucherID
        '
        Me.txtVoucherID.Location = New System.Drawing.Point(724, 45)
        Me.txtVoucherID.Name = "txtVoucherID"
        Me.txtVoucherID.ReadOnly = True
        Me.txtVoucherID.Size = New System.Drawing.Size(116, 21)
        Me.txtVoucherID.TabIndex = 112
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(653, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 21)
        Me.Label2.TabIndex = 113
        Me.Label2.Text = "Voucher ID"
        '
        'btnSelectAccount
        '
        Me.btnSelectAccount.Image = My.Resources.Resources.Ribbon_Find_16x16
        Me.btnSelectAccount.Location = New System.Drawing.Point(219, 16)
        Me.btnSelectAccount.Name = "btnSelectAccount"
        Me.btnSelectAccount.Size = New System.Drawing.Size(97, 23)
        Me.btnSelectAccount.TabIndex = 2
        Me.btnSelectAccount.Text = "Find Account"
        Me.btnSelectAccount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSelectAccount.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(701, 408)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 24)
        Me.btnPrint.TabIndex = 20
        Me.btnPrint.Text = "&Print"
        '
        'txtPreparedBy
        '
        Me.txtPreparedBy.Location = New System.Drawing.Point(97, 411)
        Me.txtPreparedBy.Name = "txtPreparedBy"
        Me.txtPreparedBy.Size = New System.Drawing.Size(112, 21)
        Me.txtPreparedBy.TabIndex = 114
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 411)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 21)
        Me.Label3.TabIndex = 115
        Me.Label3.Text = "Prepared by"
        '
        'txtCheckedBy
        '
        Me.txtCheckedBy.Location = New System.Drawing.Point(305, 409)
        Me.txtCheckedBy.Name = "txtCheckedBy"
        Me.txtCheckedBy.Size = New System.Drawing.Size(112, 21)
        Me.txtCheckedBy.TabIndex = 116
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(215, 411)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 21)
        Me.Label6.TabIndex = 117
        Me.Label6.Text = "Checked by"
        '
        'txtApprovedBy
        '
        Me.txtApprovedBy.Location = New System.Drawing.Point(517, 410)
        Me.txtApprovedBy.Name = "txtApprovedBy"
        Me.txtApprovedBy.Size = New System.Drawing.Size(112, 21)
        Me.txtApprovedBy.TabIndex = 118
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(423, 412)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 19)
        Me.Label7.TabIndex = 119
        Me.Label7.Text = "Approved by"
        '
        'JournalVoucher
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(866, 437)
        Me.Controls.Add(Me.txtApprovedBy)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtCheckedBy)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtPreparedBy)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "JournalVoucher"
        Me.Text = "Journal Voucher"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvAccounts As System.Windows.Forms.ListView
    Friend WithEvents AccountCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents Description As System.Windows.Forms.ColumnHeader
    Friend WithEvents DebitAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents CreditAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents Type As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtAccountCode As System.Windows.Forms.TextBox
    Friend WithEvents lblAccountName As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents btnSelectAccount As System.Windows.Forms.Button
    Friend WithEvents lblAccountType As System.Windows.Forms.Label
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents rbCredit As System.Windows.Forms.RadioButton
    Friend WithEvents rbDebit As System.Windows.Forms.RadioButton
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblCredit As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDebit As System.Windows.Forms.TextBox
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents AccountName As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents txtVoucherID As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPreparedBy As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCheckedBy As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtApprovedBy As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbMethod As System.Windows.Forms.ComboBox
    Friend WithEvents btnMethodDetails As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label

End Class
