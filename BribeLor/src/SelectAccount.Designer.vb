<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectAccount
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents lvRecords As System.Windows.Forms.ListView
    Friend WithEvents cmbRecords As System.Windows.Forms.ComboBox
    Friend WithEvents rbCode As System.Windows.Forms.RadioButton
    Friend WithEvents rbName As System.Windows.Forms.RadioButton
    Friend WithEvents chName As System.Windows.Forms.ColumnHeader
    Friend WithEvents chCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents chAccountType As System.Windows.Forms.ColumnHeader
    Friend WithEvents chTopParentOfSameType As System.Windows.Forms.ColumnHeader
    Friend WithEvents chBalance As System.Windows.Forms.ColumnHeader
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rbName = New System.Windows.Forms.RadioButton
        Me.rbCode = New System.Windows.Forms.RadioButton
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.lblSearch = New System.Windows.Forms.Label
        Me.lvRecords = New System.Windows.Forms.ListView
        Me.chCode = New System.Windows.Forms.ColumnHeader
        Me.chName = New System.Windows.Forms.ColumnHeader
        Me.chBalance = New System.Windows.Forms.ColumnHeader
        Me.chAccountType = New System.Windows.Forms.ColumnHeader
        Me.chTopParentOfSameType = New System.Windows.Forms.ColumnHeader
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSelect = New System.Windows.Forms.Button
        Me.cmbRecords = New System.Windows.Forms.ComboBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.rbName, Me.rbCode, Me.txtSearch, Me.lblSearch, Me.lvRecords})
        Me.GroupBox1.Location = New System.Drawing.Point(4, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(460, 392)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'rbName
        '
        Me.rbName.Location = New System.Drawing.Point(360, 12)
        Me.rbName.Name = "rbName"
        Me.rbName.Size = New System.Drawing.Size(56, 24)
        Me.rbName.TabIndex = 5
        Me.rbName.Text = "Name"
        '
        'rbCode
        '
        Me.rbCode.Location = New System.Drawing.Point(300, 12)
        Me.rbCode.Name = "rbCode"
        Me.rbCode.Size = New System.Drawing.Size(56, 24)
        Me.rbCode.TabIndex = 4
        Me.rbCode.Text = "Code"
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(104, 12)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(188, 20)
        Me.txtSearch.TabIndex = 1
        Me.txtSearch.Text = ""
        '
        'lblSearch
        '
        Me.lblSearch.Location = New System.Drawing.Point(8, 16)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(92, 23)
        Me.lblSearch.TabIndex = 3
        Me.lblSearch.Text = "Search"
        '
        'lvRecords
        '
        Me.lvRecords.BackColor = System.Drawing.Color.White
        Me.lvRecords.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chCode, Me.chName, Me.chBalance, Me.chAccountType, Me.chTopParentOfSameType})
        Me.lvRecords.FullRowSelect = True
        Me.lvRecords.GridLines = True
        Me.lvRecords.HideSelection = False
        Me.lvRecords.Location = New System.Drawing.Point(8, 40)
        Me.lvRecords.MultiSelect = False
        Me.lvRecords.Name = "lvRecords"
        Me.lvRecords.Size = New System.Drawing.Size(444, 344)
        Me.lvRecords.TabIndex = 2
        Me.lvRecords.View = System.Windows.Forms.View.Details
        '
        'chCode
        '
        Me.chCode.Text = "Code"
        Me.chCode.Width = 100
        '
        'chName
        '
        Me.chName.Text = "Name"
        Me.chName.Width = 240
        '
        'chBalance
        '
        Me.chBalance.Text = "Balance        "
        Me.chBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chBalance.Width = 100
        '
        'chAccountType
        '
        Me.chAccountType.Text = "0"
        Me.chAccountType.Width = 0
        '
        'chTopParentOfSameType
        '
        Me.chTopParentOfSameType.Text = ""
        Me.chTopParentOfSameType.Width = 0
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(388, 396)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Cancel"
        '
        'btnSelect
        '
        Me.btnSelect.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSelect.Location = New System.Drawing.Point(312, 396)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.TabIndex = 3
        Me.btnSelect.Text = "&Select"
        '
        'cmbRecords
        '
        Me.cmbRecords.Location = New System.Drawing.Point(4, 396)
        Me.cmbRecords.Name = "cmbRecords"
        Me.cmbRecords.Size = New System.Drawing.Size(121, 21)
        Me.cmbRecords.TabIndex = 5
        Me.cmbRecords.Visible = False
        '
        'SelectAccount
        '
        Me.AcceptButton = Me.btnSelect
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(470, 424)
        Me.ControlBox = False
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmbRecords, Me.btnSelect, Me.btnCancel, Me.GroupBox1})
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectAccount"
        Me.ShowInTaskbar = False
        Me.Text = "Select Account"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
