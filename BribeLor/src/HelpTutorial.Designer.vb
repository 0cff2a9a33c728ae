<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HelpTutorial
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
        Me.lblTutorial = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblTutorial
        '
        Me.lblTutorial.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTutorial.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.lblTutorial.Name = "lblTutorial"
        Me.lblTutorial.Padding = New System.Windows.Forms.Padding(12)
        Me.lblTutorial.TabIndex = 0
        Me.lblTutorial.Text = "Getting started" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "1. Options: set your business title, address, invoice and label sizes, and which screens show at start." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "2. Inventory > Products: add the items you sell, with pack quantity, prices and minimum stock level." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "3. Purchases > Suppliers and Purchase Bill: record what you buy; the stock goes up." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "4. Sales > Customers and New Sale: sell to walk-in or registered customers and print the invoice." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "5. Customer Receipt and Supplier Payment: record money received and paid." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "6. Accounting: Chart of Accounts, Journal Voucher, ledgers, Trial Balance, Income Statement and Balance Sheet." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "7. Reports: sales, purchases, stock, low stock and expiry, revenue and balances." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "8. Options > Backup Database: keep a copy of your data." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "Each screen opens as a tab of the main window."
        '
        'HelpTutorial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Controls.Add(Me.lblTutorial)
        Me.Name = "HelpTutorial"
        Me.Text = "Tutorial"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblTutorial As System.Windows.Forms.Label
End Class
