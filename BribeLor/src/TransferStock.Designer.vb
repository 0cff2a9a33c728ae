<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransferStock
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
        Me.GroupControl3 = New DevExpress.XtraEditors.GroupControl()
        Me.GridInventory = New DevExpress.XtraGrid.GridControl()
        Me.GridViewInventory = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.RepositoryItemCalcEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        Me.RepositoryItemSpinEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.lkpToLocation = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lkpFromLocation = New DevExpress.XtraEditors.LookUpEdit()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPageNew = New DevExpress.XtraTab.XtraTabPage()
        Me.GroupControl5 = New DevExpress.XtraEditors.GroupControl()
        Me.txtTransferNo = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.btSave = New DevExpress.XtraEditors.SimpleButton()
        Me.btNew = New DevExpress.XtraEditors.SimpleButton()
        Me.btClearAll = New DevExpress.XtraEditors.SimpleButton()
        Me.btClose = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl3.SuspendLayout()
        CType(Me.GridInventory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewInventory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCalcEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lkpToLocation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lkpFromLocation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPageNew.SuspendLayout()
        CType(Me.GroupControl5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl5.SuspendLayout()
        CType(Me.txtTransferNo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupControl3
        '
        Me.GroupControl3.Controls.Add(Me.GridInventory)
        Me.GroupControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControl3.Location = New System.Drawing.Point(0, 63)
        Me.GroupControl3.Name = "GroupControl3"
        Me.GroupControl3.Size = New System.Drawing.Size(903, 314)
        Me.GroupControl3.TabIndex = 162
        Me.GroupControl3.Text = "Inventory Details"
        '
        'GridInventory
        '
        Me.GridInventory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridInventory.Location = New System.Drawing.Point(2, 21)
        Me.GridInventory.MainView = Me.GridViewInventory
        Me.GridInventory.Name = "GridInventory"
        Me.GridInventory.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCalcEdit1, Me.RepositoryItemSpinEdit1})
        Me.GridInventory.Size = New System.Drawing.Size(899, 291)
        Me.GridInventory.TabIndex = 1
        Me.GridInventory.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewInventory})
        '
        'GridViewInventory
        '
        Me.GridViewInventory.GridControl = Me.GridInventory
        Me.GridViewInventory.Name = "GridViewInventory"
        Me.GridViewInventory.OptionsView.ShowGroupPanel = False
        '
        'RepositoryItemCalcEdit1
        '
        Me.RepositoryItemCalcEdit1.AutoHeight = False
        Me.RepositoryItemCalcEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemCalcEdit1.Mask.UseMaskAsDisplayFormat = True
        Me.RepositoryItemCalcEdit1.Name = "RepositoryItemCalcEdit1"
        '
        'RepositoryItemSpinEdit1
        '
        Me.RepositoryItemSpinEdit1.AutoHeight = False
        Me.RepositoryItemSpinEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemSpinEdit1.Mask.UseMaskAsDisplayFormat = True
        Me.RepositoryItemSpinEdit1.Name = "RepositoryItemSpinEdit1"
        '
        'lkpToLocation
        '
        Me.lkpToLocation.EnterMoveNextControl = True
        Me.lkpToLocation.Location = New System.Drawing.Point(496, 27)
        Me.lkpToLocation.Name = "lkpToLocation"
        Me.lkpToLocation.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lkpToLocation.Properties.NullText = ""
        Me.lkpToLocation.Size = New System.Drawing.Size(148, 20)
        Me.lkpToLocation.TabIndex = 72
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(416, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 18)
        Me.Label2.TabIndex = 71
        Me.Label2.Text = "To Location"
        '
        'lkpFromLocation
        '
        Me.lkpFromLocation.EnterMoveNextControl = True
        Me.lkpFromLocation.Location = New System.Drawing.Point(239, 27)
        Me.lkpFromLocation.Name = "lkpFromLocation"
        Me.lkpFromLocation.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lkpFromLocation.Properties.NullText = ""
        Me.lkpFromLocation.Size = New System.Drawing.Size(148, 20)
        Me.lkpFromLocation.TabIndex = 69
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(740, 26)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(148, 21)
        Me.dtpDate.TabIndex = 67
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(159, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 18)
        Me.Label1.TabIndex = 68
        Me.Label1.Text = "From Location"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(679, 29)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 15)
        Me.Label6.TabIndex = 70
        Me.Label6.Text = "Date"
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl1.Location = New System.Drawing.Point(0, 42)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPageNew
        Me.XtraTabControl1.Size = New System.Drawing.Size(909, 405)
        Me.XtraTabControl1.TabIndex = 166
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPageNew})
        '
        'XtraTabPageNew
        '
        Me.XtraTabPageNew.Controls.Add(Me.GroupControl3)
        Me.XtraTabPageNew.Controls.Add(Me.GroupControl5)
        Me.XtraTabPageNew.Name = "XtraTabPageNew"
        Me.XtraTabPageNew.Size = New System.Drawing.Size(903, 377)
        Me.XtraTabPageNew.Text = "Transfer Stock"
        '
        'GroupControl5
        '
        Me.GroupControl5.Controls.Add(Me.txtTransferNo)
        Me.GroupControl5.Controls.Add(Me.LabelControl3)
        Me.GroupControl5.Controls.Add(Me.lkpToLocation)
        Me.GroupControl5.Controls.Add(Me.Label2)
        Me.GroupControl5.Controls.Add(Me.lkpFromLocation)
        Me.GroupControl5.Controls.Add(Me.Label1)
        Me.GroupControl5.Controls.Add(Me.dtpDate)
        Me.GroupControl5.Controls.Add(Me.Label6)
        Me.GroupControl5.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupControl5.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl5.Name = "GroupControl5"
        Me.GroupControl5.Size = New System.Drawing.Size(903, 63)
        Me.GroupControl5.TabIndex = 31
        '
        'txtTransferNo
        '
        Me.txtTransferNo.Location = New System.Drawing.Point(74, 27)
        Me.txtTransferNo.Name = "txtTransferNo"
        Me.txtTransferNo.Properties.ReadOnly = True
        Me.txtTransferNo.Size = New System.Drawing.Size(71, 20)
        Me.txtTransferNo.TabIndex = 73
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(11, 29)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(57, 13)
        Me.LabelControl3.TabIndex = 74
        Me.LabelControl3.Text = "Transfer No"
        '
        'btSave
        '
        Me.btSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btSave.Image = My.Resources.Resources.Ribbon_Save_16x16
        Me.btSave.ImageIndex = 5
        Me.btSave.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.btSave.Location = New System.Drawing.Point(84, 7)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(72, 24)
        Me.btSave.TabIndex = 10
        Me.btSave.Text = "Save"
        '
        'btNew
        '
        Me.btNew.Image = My.Resources.Resources.Ribbon_New_16x16
        Me.btNew.ImageIndex = 2
        Me.btNew.Location = New System.Drawing.Point(6, 7)
        Me.btNew.Name = "btNew"
        Me.btNew.Size = New System.Drawing.Size(72, 24)
        Me.btNew.TabIndex = 21
        Me.btNew.Text = "New"
        '
        'btClearAll
        '
        Me.btClearAll.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btClearAll.Image = My.Resources.Resources.edit_clear_16
        Me.btClearAll.ImageIndex = 15
        Me.btClearAll.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.btClearAll.Location = New System.Drawing.Point(162, 7)
        Me.btClearAll.Name = "btClearAll"
        Me.btClearAll.Size = New System.Drawing.Size(72, 24)
        Me.btClearAll.TabIndex = 23
        Me.btClearAll.Text = "Clear"
        '
        'btClose
        '
        Me.btClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btClose.Enabled = False
        Me.btClose.Image = My.Resources.Resources.Trash_16x16
        Me.btClose.ImageIndex = 6
        Me.btClose.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.btClose.Location = New System.Drawing.Point(240, 7)
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(72, 24)
        Me.btClose.TabIndex = 24
        Me.btClose.Text = "Delete"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.SimpleButton1.Image = My.Resources.Resources.Ribbon_Exit_16x16
        Me.SimpleButton1.ImageIndex = 0
        Me.SimpleButton1.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.SimpleButton1.Location = New System.Drawing.Point(318, 7)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(72, 24)
        Me.SimpleButton1.TabIndex = 25
        Me.SimpleButton1.Text = "Close"
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.SimpleButton1)
        Me.PanelControl1.Controls.Add(Me.btClose)
        Me.PanelControl1.Controls.Add(Me.btClearAll)
        Me.PanelControl1.Controls.Add(Me.btNew)
        Me.PanelControl1.Controls.Add(Me.btSave)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(909, 42)
        Me.PanelControl1.TabIndex = 165
        '
        'TransferStock
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(909, 447)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Controls.Add(Me.PanelControl1)
        Me.Name = "TransferStock"
        Me.Text = "Transfer Stock"
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl3.ResumeLayout(False)
        CType(Me.GridInventory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewInventory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCalcEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lkpToLocation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lkpFromLocation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPageNew.ResumeLayout(False)
        CType(Me.GroupControl5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl5.ResumeLayout(False)
        Me.GroupControl5.PerformLayout()
        CType(Me.txtTransferNo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupControl3 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GridInventory As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewInventory As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents RepositoryItemCalcEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents RepositoryItemSpinEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents lkpToLocation As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lkpFromLocation As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPageNew As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GroupControl5 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents XtraTabPageHistory As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents btSave As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btNew As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btClearAll As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btClose As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents txtTransferNo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
End Class
