<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BillOfMaterial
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
        Me.btNew = New DevExpress.XtraEditors.SimpleButton()
        Me.btSave = New DevExpress.XtraEditors.SimpleButton()
        Me.btClose = New DevExpress.XtraEditors.SimpleButton()
        Me.GroupControl5 = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.txtBillNo = New DevExpress.XtraEditors.TextEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lkpLocation = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtRemarks = New DevExpress.XtraEditors.TextEdit()
        Me.GroupControlInput = New DevExpress.XtraEditors.GroupControl()
        Me.GridInput = New DevExpress.XtraGrid.GridControl()
        Me.GridViewInput = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GroupControlOutput = New DevExpress.XtraEditors.GroupControl()
        Me.GridOutput = New DevExpress.XtraGrid.GridControl()
        Me.GridViewOutput = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.RepositoryItemSpinEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.GroupControl5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl5.SuspendLayout()
        CType(Me.txtBillNo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lkpLocation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRemarks.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControlInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlInput.SuspendLayout()
        CType(Me.GridInput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewInput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControlOutput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlOutput.SuspendLayout()
        CType(Me.GridOutput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewOutput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.btClose)
        Me.PanelControl1.Controls.Add(Me.btSave)
        Me.PanelControl1.Controls.Add(Me.btNew)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(909, 42)
        Me.PanelControl1.TabIndex = 165
        '
        'btNew
        '
        Me.btNew.Image = My.Resources.Resources.Ribbon_New_16x16
        Me.btNew.Location = New System.Drawing.Point(6, 7)
        Me.btNew.Name = "btNew"
        Me.btNew.Size = New System.Drawing.Size(72, 24)
        Me.btNew.TabIndex = 21
        Me.btNew.Text = "New"
        '
        'btSave
        '
        Me.btSave.Image = My.Resources.Resources.Ribbon_Save_16x16
        Me.btSave.Location = New System.Drawing.Point(84, 7)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(72, 24)
        Me.btSave.TabIndex = 10
        Me.btSave.Text = "Save"
        '
        'btClose
        '
        Me.btClose.Image = My.Resources.Resources.Ribbon_Exit_16x16
        Me.btClose.Location = New System.Drawing.Point(162, 7)
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(72, 24)
        Me.btClose.TabIndex = 25
        Me.btClose.Text = "Close"
        '
        'GroupControl5
        '
        Me.GroupControl5.Controls.Add(Me.LabelControl3)
        Me.GroupControl5.Controls.Add(Me.txtBillNo)
        Me.GroupControl5.Controls.Add(Me.Label1)
        Me.GroupControl5.Controls.Add(Me.lkpLocation)
        Me.GroupControl5.Controls.Add(Me.Label6)
        Me.GroupControl5.Controls.Add(Me.dtpDate)
        Me.GroupControl5.Controls.Add(Me.Label2)
        Me.GroupControl5.Controls.Add(Me.txtRemarks)
        Me.GroupControl5.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupControl5.Location = New System.Drawing.Point(0, 42)
        Me.GroupControl5.Name = "GroupControl5"
        Me.GroupControl5.Size = New System.Drawing.Size(909, 90)
        Me.GroupControl5.TabIndex = 31
        Me.GroupControl5.Text = "Bill of Material"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(11, 30)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(57, 13)
        Me.LabelControl3.TabIndex = 74
        Me.LabelControl3.Text = "Bill No"
        '
        'txtBillNo
        '
        Me.txtBillNo.Location = New System.Drawing.Point(74, 27)
        Me.txtBillNo.Name = "txtBillNo"
        Me.txtBillNo.Properties.ReadOnly = True
        Me.txtBillNo.Size = New System.Drawing.Size(71, 20)
        Me.txtBillNo.TabIndex = 73
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(170, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 18)
        Me.Label1.TabIndex = 68
        Me.Label1.Text = "Location"
        '
        'lkpLocation
        '
        Me.lkpLocation.EnterMoveNextControl = True
        Me.lkpLocation.Location = New System.Drawing.Point(239, 27)
        Me.lkpLocation.Name = "lkpLocation"
        Me.lkpLocation.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lkpLocation.Properties.NullText = ""
        Me.lkpLocation.Size = New System.Drawing.Size(148, 20)
        Me.lkpLocation.TabIndex = 69
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(416, 30)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 15)
        Me.Label6.TabIndex = 70
        Me.Label6.Text = "Date"
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(470, 27)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(148, 21)
        Me.dtpDate.TabIndex = 67
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(11, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 18)
        Me.Label2.TabIndex = 71
        Me.Label2.Text = "Remarks"
        '
        'txtRemarks
        '
        Me.txtRemarks.Location = New System.Drawing.Point(74, 57)
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.Size = New System.Drawing.Size(544, 20)
        Me.txtRemarks.TabIndex = 72
        '
        'GroupControlInput
        '
        Me.GroupControlInput.Controls.Add(Me.GridInput)
        Me.GroupControlInput.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupControlInput.Location = New System.Drawing.Point(0, 132)
        Me.GroupControlInput.Name = "GroupControlInput"
        Me.GroupControlInput.Size = New System.Drawing.Size(909, 180)
        Me.GroupControlInput.TabIndex = 162
        Me.GroupControlInput.Text = "Input Products (consumed)"
        '
        'GridInput
        '
        Me.GridInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridInput.Location = New System.Drawing.Point(2, 21)
        Me.GridInput.MainView = Me.GridViewInput
        Me.GridInput.Name = "GridInput"
        Me.GridInput.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemSpinEdit1})
        Me.GridInput.Size = New System.Drawing.Size(905, 157)
        Me.GridInput.TabIndex = 1
        Me.GridInput.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewInput})
        '
        'GridViewInput
        '
        Me.GridViewInput.GridControl = Me.GridInput
        Me.GridViewInput.Name = "GridViewInput"
        Me.GridViewInput.OptionsView.ShowGroupPanel = False
        '
        'GroupControlOutput
        '
        Me.GroupControlOutput.Controls.Add(Me.GridOutput)
        Me.GroupControlOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControlOutput.Location = New System.Drawing.Point(0, 312)
        Me.GroupControlOutput.Name = "GroupControlOutput"
        Me.GroupControlOutput.Size = New System.Drawing.Size(909, 175)
        Me.GroupControlOutput.TabIndex = 163
        Me.GroupControlOutput.Text = "Output Products (produced)"
        '
        'GridOutput
        '
        Me.GridOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridOutput.Location = New System.Drawing.Point(2, 21)
        Me.GridOutput.MainView = Me.GridViewOutput
        Me.GridOutput.Name = "GridOutput"
        Me.GridOutput.Size = New System.Drawing.Size(905, 152)
        Me.GridOutput.TabIndex = 2
        Me.GridOutput.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewOutput})
        '
        'GridViewOutput
        '
        Me.GridViewOutput.GridControl = Me.GridOutput
        Me.GridViewOutput.Name = "GridViewOutput"
        Me.GridViewOutput.OptionsView.ShowGroupPanel = False
        '
        'RepositoryItemSpinEdit1
        '
        Me.RepositoryItemSpinEdit1.AutoHeight = False
        Me.RepositoryItemSpinEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemSpinEdit1.Name = "RepositoryItemSpinEdit1"
        '
        'BillOfMaterial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(909, 487)
        Me.Controls.Add(Me.GroupControlOutput)
        Me.Controls.Add(Me.GroupControlInput)
        Me.Controls.Add(Me.GroupControl5)
        Me.Controls.Add(Me.PanelControl1)
        Me.Name = "BillOfMaterial"
        Me.Text = "Bill of Material"
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        CType(Me.GroupControl5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl5.ResumeLayout(False)
        CType(Me.txtBillNo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lkpLocation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRemarks.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControlInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlInput.ResumeLayout(False)
        CType(Me.GridInput, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewInput, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControlOutput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlOutput.ResumeLayout(False)
        CType(Me.GridOutput, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewOutput, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents btNew As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btSave As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btClose As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GroupControl5 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtBillNo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lkpLocation As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRemarks As DevExpress.XtraEditors.TextEdit
    Friend WithEvents GroupControlInput As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GridInput As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewInput As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GroupControlOutput As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GridOutput As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewOutput As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents RepositoryItemSpinEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
End Class
