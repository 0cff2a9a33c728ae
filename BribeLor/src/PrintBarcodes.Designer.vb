<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintBarcodes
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
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.btnPrint = New DevExpress.XtraEditors.SimpleButton()
        Me.btnClear = New DevExpress.XtraEditors.SimpleButton()
        Me.btnClose = New DevExpress.XtraEditors.SimpleButton()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lkpProducts = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCopies = New DevExpress.XtraEditors.TextEdit()
        Me.btnAdd = New DevExpress.XtraEditors.SimpleButton()
        Me.GridLabels = New DevExpress.XtraGrid.GridControl()
        Me.GridViewLabels = New DevExpress.XtraGrid.Views.Grid.GridView()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.lkpProducts.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCopies.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridLabels, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewLabels, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.btnClose)
        Me.PanelControl1.Controls.Add(Me.btnClear)
        Me.PanelControl1.Controls.Add(Me.btnPrint)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(700, 42)
        Me.PanelControl1.TabIndex = 0
        '
        'btnPrint
        '
        Me.btnPrint.Image = My.Resources.Resources.print_icon_16
        Me.btnPrint.Location = New System.Drawing.Point(6, 7)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 24)
        Me.btnPrint.TabIndex = 10
        Me.btnPrint.Text = "Print"
        '
        'btnClear
        '
        Me.btnClear.Image = My.Resources.Resources.edit_clear_16
        Me.btnClear.Location = New System.Drawing.Point(84, 7)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(72, 24)
        Me.btnClear.TabIndex = 11
        Me.btnClear.Text = "Clear"
        '
        'btnClose
        '
        Me.btnClose.Image = My.Resources.Resources.Ribbon_Exit_16x16
        Me.btnClose.Location = New System.Drawing.Point(162, 7)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(72, 24)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Close"
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.Label1)
        Me.GroupControl1.Controls.Add(Me.lkpProducts)
        Me.GroupControl1.Controls.Add(Me.Label2)
        Me.GroupControl1.Controls.Add(Me.txtCopies)
        Me.GroupControl1.Controls.Add(Me.btnAdd)
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupControl1.Location = New System.Drawing.Point(0, 42)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(700, 60)
        Me.GroupControl1.TabIndex = 1
        Me.GroupControl1.Text = "Labels"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(11, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Product"
        '
        'lkpProducts
        '
        Me.lkpProducts.Location = New System.Drawing.Point(67, 27)
        Me.lkpProducts.Name = "lkpProducts"
        Me.lkpProducts.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lkpProducts.Properties.NullText = ""
        Me.lkpProducts.Size = New System.Drawing.Size(250, 20)
        Me.lkpProducts.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(330, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 18)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Copies"
        '
        'txtCopies
        '
        Me.txtCopies.EditValue = "1"
        Me.txtCopies.Location = New System.Drawing.Point(381, 27)
        Me.txtCopies.Name = "txtCopies"
        Me.txtCopies.Size = New System.Drawing.Size(60, 20)
        Me.txtCopies.TabIndex = 3
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(453, 25)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 4
        Me.btnAdd.Text = "Add"
        '
        'GridLabels
        '
        Me.GridLabels.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridLabels.Location = New System.Drawing.Point(0, 102)
        Me.GridLabels.MainView = Me.GridViewLabels
        Me.GridLabels.Name = "GridLabels"
        Me.GridLabels.Size = New System.Drawing.Size(700, 298)
        Me.GridLabels.TabIndex = 2
        Me.GridLabels.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewLabels})
        '
        'GridViewLabels
        '
        Me.GridViewLabels.GridControl = Me.GridLabels
        Me.GridViewLabels.Name = "GridViewLabels"
        Me.GridViewLabels.OptionsView.ShowGroupPanel = False
        '
        'PrintBarcodes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 400)
        Me.Controls.Add(Me.GridLabels)
        Me.Controls.Add(Me.GroupControl1)
        Me.Controls.Add(Me.PanelControl1)
        Me.Name = "PrintBarcodes"
        Me.Text = "Print Barcode Labels"
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        CType(Me.lkpProducts.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCopies.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridLabels, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewLabels, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents btnPrint As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnClear As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnClose As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lkpProducts As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCopies As DevExpress.XtraEditors.TextEdit
    Friend WithEvents btnAdd As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GridLabels As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewLabels As DevExpress.XtraGrid.Views.Grid.GridView
End Class
