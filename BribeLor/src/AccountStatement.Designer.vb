<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AccountStatement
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
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl63 = New DevExpress.XtraEditors.LabelControl()
        Me.lkpAccount = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpTo = New DevExpress.XtraEditors.DateEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpFrom = New DevExpress.XtraEditors.DateEdit()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.txtEndingBalance = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtNetActivity = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtTotalDebits = New System.Windows.Forms.TextBox()
        Me.txtTotalCredits = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtBeginningBalance = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.XtraUserControlDevexGrid1 = New BribeLor.XtraUserControlDevexGrid()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.lkpAccount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpTo.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpTo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpFrom.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpFrom.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.LabelControl63)
        Me.GroupControl1.Controls.Add(Me.lkpAccount)
        Me.GroupControl1.Controls.Add(Me.Label2)
        Me.GroupControl1.Controls.Add(Me.dtpTo)
        Me.GroupControl1.Controls.Add(Me.Label1)
        Me.GroupControl1.Controls.Add(Me.dtpFrom)
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupControl1.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(940, 58)
        Me.GroupControl1.TabIndex = 126
        Me.GroupControl1.Text = "Criteria Pane"
        '
        'LabelControl63
        '
        Me.LabelControl63.Location = New System.Drawing.Point(277, 32)
        Me.LabelControl63.Name = "LabelControl63"
        Me.LabelControl63.Size = New System.Drawing.Size(43, 13)
        Me.LabelControl63.TabIndex = 130
        Me.LabelControl63.Text = "Account:"
        '
        'lkpAccount
        '
        Me.lkpAccount.EnterMoveNextControl = True
        Me.lkpAccount.Location = New System.Drawing.Point(326, 29)
        Me.lkpAccount.Name = "lkpAccount"
        Me.lkpAccount.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lkpAccount.Properties.NullText = ""
        Me.lkpAccount.Size = New System.Drawing.Size(212, 20)
        Me.lkpAccount.TabIndex = 129
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(150, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(23, 13)
        Me.Label2.TabIndex = 128
        Me.Label2.Text = "To:"
        '
        'dtpTo
        '
        Me.dtpTo.EditValue = New Date(2015, 1, 6, 0, 0, 0, 0)
        Me.dtpTo.Location = New System.Drawing.Point(179, 29)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtpTo.Properties.DisplayFormat.FormatString = "dd-MMM-yyyy"
        Me.dtpTo.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.dtpTo.Properties.EditFormat.FormatString = "dd-MMM-yyyy"
        Me.dtpTo.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.dtpTo.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.dtpTo.Size = New System.Drawing.Size(85, 20)
        Me.dtpTo.TabIndex = 127
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 126
        Me.Label1.Text = "From:"
        '
        'dtpFrom
        '
        Me.dtpFrom.EditValue = New Date(2015, 1, 6, 20, 45, 59, 0)
        Me.dtpFrom.Location = New System.Drawing.Point(54, 29)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtpFrom.Properties.DisplayFormat.FormatString = "dd-MMM-yyyy"
        Me.dtpFrom.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.dtpFrom.Properties.EditFormat.FormatString = "dd-MMM-yyyy"
        Me.dtpFrom.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.dtpFrom.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.dtpFrom.Size = New System.Drawing.Size(85, 20)
        Me.dtpFrom.TabIndex = 125
        '
        'GroupControl2
        '
        Me.GroupControl2.Controls.Add(Me.txtEndingBalance)
        Me.GroupControl2.Controls.Add(Me.Label8)
        Me.GroupControl2.Controls.Add(Me.txtNetActivity)
        Me.GroupControl2.Controls.Add(Me.Label7)
        Me.GroupControl2.Controls.Add(Me.txtTotalDebits)
        Me.GroupControl2.Controls.Add(Me.txtTotalCredits)
        Me.GroupControl2.Controls.Add(Me.Label6)
        Me.GroupControl2.Controls.Add(Me.Label5)
        Me.GroupControl2.Controls.Add(Me.txtBeginningBalance)
        Me.GroupControl2.Controls.Add(Me.Label3)
        Me.GroupControl2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupControl2.Location = New System.Drawing.Point(0, 442)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(940, 58)
        Me.GroupControl2.TabIndex = 127
        Me.GroupControl2.Text = "Summary"
        '
        'txtEndingBalance
        '
        Me.txtEndingBalance.Location = New System.Drawing.Point(848, 28)
        Me.txtEndingBalance.Name = "txtEndingBalance"
        Me.txtEndingBalance.ReadOnly = True
        Me.txtEndingBalance.Size = New System.Drawing.Size(84, 21)
        Me.txtEndingBalance.TabIndex = 22
        Me.txtEndingBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(756, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(86, 20)
        Me.Label8.TabIndex = 31
        Me.Label8.Text = "Ending Balance"
        '
        'txtNetActivity
        '
        Me.txtNetActivity.Location = New System.Drawing.Point(656, 28)
        Me.txtNetActivity.Name = "txtNetActivity"
        Me.txtNetActivity.ReadOnly = True
        Me.txtNetActivity.Size = New System.Drawing.Size(84, 21)
        Me.txtNetActivity.TabIndex = 30
        Me.txtNetActivity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(580, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 20)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "Net Activity"
        '
        'txtTotalDebits
        '
        Me.txtTotalDebits.Location = New System.Drawing.Point(296, 28)
        Me.txtTotalDebits.Name = "txtTotalDebits"
        Me.txtTotalDebits.ReadOnly = True
        Me.txtTotalDebits.Size = New System.Drawing.Size(84, 21)
        Me.txtTotalDebits.TabIndex = 26
        Me.txtTotalDebits.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalCredits
        '
        Me.txtTotalCredits.Location = New System.Drawing.Point(484, 28)
        Me.txtTotalCredits.Name = "txtTotalCredits"
        Me.txtTotalCredits.ReadOnly = True
        Me.txtTotalCredits.Size = New System.Drawing.Size(84, 21)
        Me.txtTotalCredits.TabIndex = 28
        Me.txtTotalCredits.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(410, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 20)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "Total Credit"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(225, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 20)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Total Debit"
        '
        'txtBeginningBalance
        '
        Me.txtBeginningBalance.Location = New System.Drawing.Point(108, 28)
        Me.txtBeginningBalance.Name = "txtBeginningBalance"
        Me.txtBeginningBalance.ReadOnly = True
        Me.txtBeginningBalance.Size = New System.Drawing.Size(84, 21)
        Me.txtBeginningBalance.TabIndex = 24
        Me.txtBeginningBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 20)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Beginning Balance"
        '
        'XtraUserControlDevexGrid1
        '
        Me.XtraUserControlDevexGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraUserControlDevexGrid1.Location = New System.Drawing.Point(0, 58)
        Me.XtraUserControlDevexGrid1.Name = "XtraUserControlDevexGrid1"
        Me.XtraUserControlDevexGrid1.Size = New System.Drawing.Size(940, 384)
        Me.XtraUserControlDevexGrid1.TabIndex = 125
        '
        'AccountStatement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(940, 500)
        Me.Controls.Add(Me.XtraUserControlDevexGrid1)
        Me.Controls.Add(Me.GroupControl2)
        Me.Controls.Add(Me.GroupControl1)
        Me.MaximizeBox = False
        Me.Name = "AccountStatement"
        Me.Text = "Report"
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.lkpAccount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpTo.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpTo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpFrom.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpFrom.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        Me.GroupControl2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XtraUserControlDevexGrid1 As BribeLor.XtraUserControlDevexGrid
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl63 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lkpAccount As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpTo As DevExpress.XtraEditors.DateEdit
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpFrom As DevExpress.XtraEditors.DateEdit
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtEndingBalance As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtNetActivity As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtTotalDebits As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalCredits As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtBeginningBalance As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
