Partial Class PDCToCDC
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtBank As System.Windows.Forms.TextBox
    Friend WithEvents txtChequeDate As System.Windows.Forms.TextBox
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lkpPaymentAccount As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lblAccountType As System.Windows.Forms.Label
    Friend WithEvents txtBankAccountNo As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtBankTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtChequeNo As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtChequeNo = New System.Windows.Forms.TextBox()
        Me.txtBank = New System.Windows.Forms.TextBox()
        Me.txtChequeDate = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lkpPaymentAccount = New DevExpress.XtraEditors.LookUpEdit()
        Me.lblAccountType = New System.Windows.Forms.Label()
        Me.txtBankAccountNo = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtBankTitle = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        CType(Me.lkpPaymentAccount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Cheque No"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 18)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Bank Name"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 21)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Cheque Date"
        '
        'txtChequeNo
        '
        Me.txtChequeNo.Location = New System.Drawing.Point(92, 9)
        Me.txtChequeNo.Name = "txtChequeNo"
        Me.txtChequeNo.ReadOnly = True
        Me.txtChequeNo.Size = New System.Drawing.Size(206, 21)
        Me.txtChequeNo.TabIndex = 1
        Me.txtChequeNo.TabStop = False
        '
        'txtBank
        '
        Me.txtBank.Location = New System.Drawing.Point(92, 62)
        Me.txtBank.Name = "txtBank"
        Me.txtBank.ReadOnly = True
        Me.txtBank.Size = New System.Drawing.Size(206, 21)
        Me.txtBank.TabIndex = 2
        Me.txtBank.TabStop = False
        '
        'txtChequeDate
        '
        Me.txtChequeDate.Location = New System.Drawing.Point(92, 36)
        Me.txtChequeDate.Name = "txtChequeDate"
        Me.txtChequeDate.ReadOnly = True
        Me.txtChequeDate.Size = New System.Drawing.Size(206, 21)
        Me.txtChequeDate.TabIndex = 3
        Me.txtChequeDate.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(223, 196)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 10
        Me.btnOK.Text = "Close PDC"
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(92, 143)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.ReadOnly = True
        Me.txtAmount.Size = New System.Drawing.Size(206, 21)
        Me.txtAmount.TabIndex = 4
        Me.txtAmount.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 143)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 25)
        Me.Label4.TabIndex = 75
        Me.Label4.Text = "Amount"
        '
        'lkpPaymentAccount
        '
        Me.lkpPaymentAccount.EnterMoveNextControl = True
        Me.lkpPaymentAccount.Location = New System.Drawing.Point(92, 170)
        Me.lkpPaymentAccount.Name = "lkpPaymentAccount"
        Me.lkpPaymentAccount.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lkpPaymentAccount.Properties.NullText = ""
        Me.lkpPaymentAccount.Size = New System.Drawing.Size(206, 20)
        Me.lkpPaymentAccount.TabIndex = 182
        '
        'lblAccountType
        '
        Me.lblAccountType.AutoSize = True
        Me.lblAccountType.Location = New System.Drawing.Point(8, 173)
        Me.lblAccountType.Name = "lblAccountType"
        Me.lblAccountType.Size = New System.Drawing.Size(78, 13)
        Me.lblAccountType.TabIndex = 183
        Me.lblAccountType.Text = "Credit Account"
        '
        'txtBankAccountNo
        '
        Me.txtBankAccountNo.Location = New System.Drawing.Point(92, 89)
        Me.txtBankAccountNo.Name = "txtBankAccountNo"
        Me.txtBankAccountNo.ReadOnly = True
        Me.txtBankAccountNo.Size = New System.Drawing.Size(206, 21)
        Me.txtBankAccountNo.TabIndex = 184
        Me.txtBankAccountNo.TabStop = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 18)
        Me.Label5.TabIndex = 185
        Me.Label5.Text = "Bank Account "
        '
        'txtBankTitle
        '
        Me.txtBankTitle.Location = New System.Drawing.Point(92, 116)
        Me.txtBankTitle.Name = "txtBankTitle"
        Me.txtBankTitle.ReadOnly = True
        Me.txtBankTitle.Size = New System.Drawing.Size(206, 21)
        Me.txtBankTitle.TabIndex = 186
        Me.txtBankTitle.TabStop = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 119)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 18)
        Me.Label6.TabIndex = 187
        Me.Label6.Text = "Bank Acc Title"
        '
        'PDCPayableToCDC
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(311, 229)
        Me.Controls.Add(Me.txtBankTitle)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtBankAccountNo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblAccountType)
        Me.Controls.Add(Me.lkpPaymentAccount)
        Me.Controls.Add(Me.txtAmount)
        Me.Controls.Add(Me.txtChequeDate)
        Me.Controls.Add(Me.txtBank)
        Me.Controls.Add(Me.txtChequeNo)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PDCPayableToCDC"
        Me.Text = "Close PDC Payable"
        CType(Me.lkpPaymentAccount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
