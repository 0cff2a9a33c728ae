<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SalesDashboard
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
        Me.XtraUserControlDevexGrid1 = New BribeLor.XtraUserControlDevexGrid()
        Me.SuspendLayout()
        '
        'XtraUserControlDevexGrid1
        '
        Me.XtraUserControlDevexGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraUserControlDevexGrid1.Location = New System.Drawing.Point(0, 0)
        Me.XtraUserControlDevexGrid1.Name = "XtraUserControlDevexGrid1"
        Me.XtraUserControlDevexGrid1.Size = New System.Drawing.Size(737, 300)
        Me.XtraUserControlDevexGrid1.TabIndex = 125
        '
        'SalesDashboard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(737, 300)
        Me.Controls.Add(Me.XtraUserControlDevexGrid1)
        Me.Name = "SalesDashboard"
        Me.Text = "Sales Dashboard"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XtraUserControlDevexGrid1 As BribeLor.XtraUserControlDevexGrid
End Class
