<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PaymentMethod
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

    Friend WithEvents cmbMethod As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents grpCheque As System.Windows.Forms.GroupBox
    Friend WithEvents txtChequeNo As System.Windows.Forms.TextBox
    Friend WithEvents chkPDC As System.Windows.Forms.CheckBox
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents grpCard As System.Windows.Forms.GroupBox
    Friend WithEvents txtCardType As System.Windows.Forms.TextBox
    Friend WithEvents txtCardNo As System.Windows.Forms.TextBox
    Friend WithEvents grpNotes As System.Windows.Forms.GroupBox
    Friend WithEvents dtpChequeDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpCardExpiryDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents cmbBanks As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents txtAccountNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmbMethod = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.grpCheque = New System.Windows.Forms.GroupBox
        Me.txtAccountNumber = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmbBanks = New DevExpress.XtraEditors.ComboBoxEdit
        Me.chkPDC = New System.Windows.Forms.CheckBox
        Me.txtChequeNo = New System.Windows.Forms.TextBox
        Me.dtpChequeDate = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.grpCard = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtCardType = New System.Windows.Forms.TextBox
        Me.txtCardNo = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.dtpCardExpiryDate = New System.Windows.Forms.DateTimePicker
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.lblNotes = New System.Windows.Forms.Label
        Me.grpNotes = New System.Windows.Forms.GroupBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.grpCheque.SuspendLayout()
        CType(Me.cmbBanks.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCard.SuspendLayout()
        Me.grpNotes.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbMethod
        '
        Me.cmbMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMethod.Items.AddRange(New Object() {"Cash", "Cheque", "Credit Card", "Debit Card", "Other"})
        Me.cmbMethod.Location = New System.Drawing.Point(110, 10)
        Me.cmbMethod.Name = "cmbMethod"
        Me.cmbMethod.Size = New System.Drawing.Size(268, 21)
        Me.cmbMethod.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 25)
        Me.Label2.TabIndex = 81
        Me.Label2.Text = "Payment Method"
        '
        'grpCheque
        '
        Me.grpCheque.Controls.Add(Me.txtAccountNumber)
        Me.grpCheque.Controls.Add(Me.Label9)
        Me.grpCheque.Controls.Add(Me.txtTitle)
        Me.grpCheque.Controls.Add(Me.Label8)
        Me.grpCheque.Controls.Add(Me.cmbBanks)
        Me.grpCheque.Controls.Add(Me.chkPDC)
        Me.grpCheque.Controls.Add(Me.txtChequeNo)
        Me.grpCheque.Controls.Add(Me.dtpChequeDate)
        Me.grpCheque.Controls.Add(Me.Label4)
        Me.grpCheque.Controls.Add(Me.Label3)
        Me.grpCheque.Controls.Add(Me.Label1)
        Me.grpCheque.Location = New System.Drawing.Point(8, 40)
        Me.grpCheque.Name = "grpCheque"
        Me.grpCheque.Size = New System.Drawing.Size(372, 152)
        Me.grpCheque.TabIndex = 2
        Me.grpCheque.TabStop = False
        Me.grpCheque.Text = "Bank Account Info"
        '
        'txtAccountNumber
        '
        Me.txtAccountNumber.Location = New System.Drawing.Point(102, 72)
        Me.txtAccountNumber.Name = "txtAccountNumber"
        Me.txtAccountNumber.Size = New System.Drawing.Size(206, 21)
        Me.txtAccountNumber.TabIndex = 89
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(10, 72)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 20)
        Me.Label9.TabIndex = 88
        Me.Label9.Text = "Account Number"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(102, 45)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(206, 21)
        Me.txtTitle.TabIndex = 87
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(10, 45)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 20)
        Me.Label8.TabIndex = 86
        Me.Label8.Text = "Account Title"
        '
        'cmbBanks
        '
        Me.cmbBanks.Location = New System.Drawing.Point(102, 20)
        Me.cmbBanks.Name = "cmbBanks"
        Me.cmbBanks.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbBanks.Size = New System.Drawing.Size(206, 20)
        Me.cmbBanks.TabIndex = 85
        '
        'chkPDC
        '
        Me.chkPDC.Location = New System.Drawing.Point(320, 124)
        Me.chkPDC.Name = "chkPDC"
        Me.chkPDC.Size = New System.Drawing.Size(46, 26)
        Me.chkPDC.TabIndex = 4
        Me.chkPDC.Text = "PDC"
        '
        'txtChequeNo
        '
        Me.txtChequeNo.Location = New System.Drawing.Point(102, 97)
        Me.txtChequeNo.Name = "txtChequeNo"
        Me.txtChequeNo.Size = New System.Drawing.Size(206, 21)
        Me.txtChequeNo.TabIndex = 1
        '
        'dtpChequeDate
        '
        Me.dtpChequeDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpChequeDate.Location = New System.Drawing.Point(102, 124)
        Me.dtpChequeDate.Name = "dtpChequeDate"
        Me.dtpChequeDate.Size = New System.Drawing.Size(206, 21)
        Me.dtpChequeDate.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 124)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 21)
        Me.Label4.TabIndex = 84
        Me.Label4.Text = "Cheque Date"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 20)
        Me.Label3.TabIndex = 83
        Me.Label3.Text = "Bank Name"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 97)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 21)
        Me.Label1.TabIndex = 82
        Me.Label1.Text = "Cheque No"
        '
        'grpCard
        '
        Me.grpCard.Controls.Add(Me.Label5)
        Me.grpCard.Controls.Add(Me.txtCardType)
        Me.grpCard.Controls.Add(Me.txtCardNo)
        Me.grpCard.Controls.Add(Me.Label6)
        Me.grpCard.Controls.Add(Me.Label7)
        Me.grpCard.Controls.Add(Me.dtpCardExpiryDate)
        Me.grpCard.Location = New System.Drawing.Point(386, 40)
        Me.grpCard.Name = "grpCard"
        Me.grpCard.Size = New System.Drawing.Size(372, 152)
        Me.grpCard.TabIndex = 3
        Me.grpCard.TabStop = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 86)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 25)
        Me.Label5.TabIndex = 84
        Me.Label5.Text = "Expiration Date"
        '
        'txtCardType
        '
        Me.txtCardType.Location = New System.Drawing.Point(108, 56)
        Me.txtCardType.Name = "txtCardType"
        Me.txtCardType.Size = New System.Drawing.Size(184, 21)
        Me.txtCardType.TabIndex = 2
        '
        'txtCardNo
        '
        Me.txtCardNo.Location = New System.Drawing.Point(108, 26)
        Me.txtCardNo.Name = "txtCardNo"
        Me.txtCardNo.Size = New System.Drawing.Size(184, 21)
        Me.txtCardNo.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(92, 25)
        Me.Label6.TabIndex = 83
        Me.Label6.Text = "Type"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(92, 25)
        Me.Label7.TabIndex = 82
        Me.Label7.Text = "Card No"
        '
        'dtpCardExpiryDate
        '
        Me.dtpCardExpiryDate.CustomFormat = "MM/yyyy"
        Me.dtpCardExpiryDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCardExpiryDate.Location = New System.Drawing.Point(108, 86)
        Me.dtpCardExpiryDate.Name = "dtpCardExpiryDate"
        Me.dtpCardExpiryDate.ShowUpDown = True
        Me.dtpCardExpiryDate.Size = New System.Drawing.Size(184, 21)
        Me.dtpCardExpiryDate.TabIndex = 3
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(104, 22)
        Me.txtNotes.MaxLength = 255
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(256, 62)
        Me.txtNotes.TabIndex = 1
        '
        'lblNotes
        '
        Me.lblNotes.Location = New System.Drawing.Point(12, 26)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(84, 25)
        Me.lblNotes.TabIndex = 86
        Me.lblNotes.Text = "Notes"
        '
        'grpNotes
        '
        Me.grpNotes.Controls.Add(Me.lblNotes)
        Me.grpNotes.Controls.Add(Me.txtNotes)
        Me.grpNotes.Location = New System.Drawing.Point(8, 198)
        Me.grpNotes.Name = "grpNotes"
        Me.grpNotes.Size = New System.Drawing.Size(372, 99)
        Me.grpNotes.TabIndex = 4
        Me.grpNotes.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(228, 306)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 20
        Me.btnOK.Text = "&OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(304, 306)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 21
        Me.btnCancel.Text = "&Cancel"
        '
        'PaymentMethod
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(390, 336)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpNotes)
        Me.Controls.Add(Me.grpCard)
        Me.Controls.Add(Me.grpCheque)
        Me.Controls.Add(Me.cmbMethod)
        Me.Controls.Add(Me.Label2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PaymentMethod"
        Me.Text = "Payment Method"
        Me.grpCheque.ResumeLayout(False)
        Me.grpCheque.PerformLayout()
        CType(Me.cmbBanks.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCard.ResumeLayout(False)
        Me.grpCard.PerformLayout()
        Me.grpNotes.ResumeLayout(False)
        Me.grpNotes.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
