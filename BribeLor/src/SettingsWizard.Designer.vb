<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsWizard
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsWizard))
        Me.WizardControl1 = New DevExpress.XtraWizard.WizardControl()
        Me.WelcomeWizardPage1 = New DevExpress.XtraWizard.WelcomeWizardPage()
        Me.WizardPage1 = New DevExpress.XtraWizard.WizardPage()
        Me.rdDistribution = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.rdGeneralStore = New System.Windows.Forms.RadioButton()
        Me.rdPharmacy = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnBrowsePicture = New DevExpress.XtraEditors.SimpleButton()
        Me.PictureEditLogo = New DevExpress.XtraEditors.PictureEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtBusinessTitle = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAddressLine1 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtAddressLine2 = New System.Windows.Forms.TextBox()
        Me.CompletionWizardPage1 = New DevExpress.XtraWizard.CompletionWizardPage()
        Me.WizardPage2 = New DevExpress.XtraWizard.WizardPage()
        Me.rdAttributesYes = New System.Windows.Forms.RadioButton()
        Me.rdAttributesNo = New System.Windows.Forms.RadioButton()
        Me.WizardPage3 = New DevExpress.XtraWizard.WizardPage()
        Me.rdLocYes = New System.Windows.Forms.RadioButton()
        Me.rdLocNo = New System.Windows.Forms.RadioButton()
        Me.WizardPage4 = New DevExpress.XtraWizard.WizardPage()
        Me.rdAccYes = New System.Windows.Forms.RadioButton()
        Me.rdAccNo = New System.Windows.Forms.RadioButton()
        Me.WizardPage5 = New DevExpress.XtraWizard.WizardPage()
        Me.rdManuYes = New System.Windows.Forms.RadioButton()
        Me.rdManuNo = New System.Windows.Forms.RadioButton()
        CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardControl1.SuspendLayout()
        Me.WizardPage1.SuspendLayout()
        CType(Me.PictureEditLogo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPage2.SuspendLayout()
        Me.WizardPage3.SuspendLayout()
        Me.WizardPage4.SuspendLayout()
        Me.WizardPage5.SuspendLayout()
        Me.SuspendLayout()
        '
        'WizardControl1
        '
        Me.WizardControl1.Controls.Add(Me.WelcomeWizardPage1)
        Me.WizardControl1.Controls.Add(Me.WizardPage1)
        Me.WizardControl1.Controls.Add(Me.CompletionWizardPage1)
        Me.WizardControl1.Controls.Add(Me.WizardPage2)
        Me.WizardControl1.Controls.Add(Me.WizardPage3)
        Me.WizardControl1.Controls.Add(Me.WizardPage4)
        Me.WizardControl1.Controls.Add(Me.WizardPage5)
        Me.WizardControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WizardControl1.Image = My.Resources.Resources.BribeLor_Splash
        Me.WizardControl1.Location = New System.Drawing.Point(0, 0)
        Me.WizardControl1.Name = "WizardControl1"
        Me.WizardControl1.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.WelcomeWizardPage1, Me.WizardPage1, Me.WizardPage2, Me.WizardPage3, Me.WizardPage4, Me.WizardPage5, Me.CompletionWizardPage1})
        Me.WizardControl1.Size = New System.Drawing.Size(685, 363)
        '
        'WelcomeWizardPage1
        '
        Me.WelcomeWizardPage1.IntroductionText = resources.GetString("WelcomeWizardPage1.IntroductionText")
        Me.WelcomeWizardPage1.Name = "WelcomeWizardPage1"
        Me.WelcomeWizardPage1.Size = New System.Drawing.Size(468, 230)
        Me.WelcomeWizardPage1.Text = "Welcome to the BribeLor configuration wizard"
        '
        'WizardPage1
        '
        Me.WizardPage1.Controls.Add(Me.rdDistribution)
        Me.WizardPage1.Controls.Add(Me.Label10)
        Me.WizardPage1.Controls.Add(Me.rdGeneralStore)
        Me.WizardPage1.Controls.Add(Me.rdPharmacy)
        Me.WizardPage1.Controls.Add(Me.Label11)
        Me.WizardPage1.Controls.Add(Me.btnBrowsePicture)
        Me.WizardPage1.Controls.Add(Me.PictureEditLogo)
        Me.WizardPage1.Controls.Add(Me.Label2)
        Me.WizardPage1.Controls.Add(Me.txtBusinessTitle)
        Me.WizardPage1.Controls.Add(Me.Label3)
        Me.WizardPage1.Controls.Add(Me.txtAddressLine1)
        Me.WizardPage1.Controls.Add(Me.Label4)
        Me.WizardPage1.Controls.Add(Me.txtAddressLine2)
        Me.WizardPage1.DescriptionText = "Please fill your business details, this information will appear on your invoices " & _
            "and other reports. If you are not sure about business category, leave it default."
        Me.WizardPage1.Name = "WizardPage1"
        Me.WizardPage1.Size = New System.Drawing.Size(653, 218)
        Me.WizardPage1.Text = "Business Information"
        '
        'rdDistribution
        '
        Me.rdDistribution.AutoSize = True
        Me.rdDistribution.Location = New System.Drawing.Point(363, 113)
        Me.rdDistribution.Name = "rdDistribution"
        Me.rdDistribution.Size = New System.Drawing.Size(79, 17)
        Me.rdDistribution.TabIndex = 117
        Me.rdDistribution.Text = "Distribution"
        Me.rdDistribution.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(20, 115)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 13)
        Me.Label10.TabIndex = 116
        Me.Label10.Text = "Business Category"
        '
        'rdGeneralStore
        '
        Me.rdGeneralStore.AutoSize = True
        Me.rdGeneralStore.Checked = True
        Me.rdGeneralStore.Location = New System.Drawing.Point(137, 113)
        Me.rdGeneralStore.Name = "rdGeneralStore"
        Me.rdGeneralStore.Size = New System.Drawing.Size(115, 17)
        Me.rdGeneralStore.TabIndex = 115
        Me.rdGeneralStore.TabStop = True
        Me.rdGeneralStore.Text = "Super Store (Mart)"
        Me.rdGeneralStore.UseVisualStyleBackColor = True
        '
        'rdPharmacy
        '
        Me.rdPharmacy.AutoSize = True
        Me.rdPharmacy.Location = New System.Drawing.Point(271, 113)
        Me.rdPharmacy.Name = "rdPharmacy"
        Me.rdPharmacy.Size = New System.Drawing.Size(72, 17)
        Me.rdPharmacy.TabIndex = 114
        Me.rdPharmacy.Text = "Pharmacy"
        Me.rdPharmacy.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(510, 19)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(78, 13)
        Me.Label11.TabIndex = 113
        Me.Label11.Text = "Company Logo"
        '
        'btnBrowsePicture
        '
        Me.btnBrowsePicture.Image = My.Resources.Resources.Ribbon_Open_16x16
        Me.btnBrowsePicture.ImageIndex = 1
        Me.btnBrowsePicture.Location = New System.Drawing.Point(594, 15)
        Me.btnBrowsePicture.Name = "btnBrowsePicture"
        Me.btnBrowsePicture.Size = New System.Drawing.Size(24, 20)
        Me.btnBrowsePicture.TabIndex = 112
        Me.btnBrowsePicture.Text = "Open"
        Me.btnBrowsePicture.ToolTip = "Load"
        '
        'PictureEditLogo
        '
        Me.PictureEditLogo.Location = New System.Drawing.Point(463, 41)
        Me.PictureEditLogo.Name = "PictureEditLogo"
        Me.PictureEditLogo.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.PictureEditLogo.Size = New System.Drawing.Size(155, 160)
        Me.PictureEditLogo.TabIndex = 111
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 83
        Me.Label2.Text = "Business Title"
        '
        'txtBusinessTitle
        '
        Me.txtBusinessTitle.Location = New System.Drawing.Point(137, 15)
        Me.txtBusinessTitle.Name = "txtBusinessTitle"
        Me.txtBusinessTitle.Size = New System.Drawing.Size(305, 21)
        Me.txtBusinessTitle.TabIndex = 84
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 85
        Me.Label3.Text = "Address"
        '
        'txtAddressLine1
        '
        Me.txtAddressLine1.Location = New System.Drawing.Point(137, 41)
        Me.txtAddressLine1.Name = "txtAddressLine1"
        Me.txtAddressLine1.Size = New System.Drawing.Size(305, 21)
        Me.txtAddressLine1.TabIndex = 86
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 70)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 13)
        Me.Label4.TabIndex = 87
        Me.Label4.Text = "Contact Number(s)"
        '
        'txtAddressLine2
        '
        Me.txtAddressLine2.Location = New System.Drawing.Point(137, 67)
        Me.txtAddressLine2.Name = "txtAddressLine2"
        Me.txtAddressLine2.Size = New System.Drawing.Size(305, 21)
        Me.txtAddressLine2.TabIndex = 88
        '
        'CompletionWizardPage1
        '
        Me.CompletionWizardPage1.FinishText = "We are done!!!" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "You can change all these settings and many others using Options ->" & _
            " Settings screen."
        Me.CompletionWizardPage1.Name = "CompletionWizardPage1"
        Me.CompletionWizardPage1.ProceedText = "To proceed, click Finish"
        Me.CompletionWizardPage1.Size = New System.Drawing.Size(468, 230)
        '
        'WizardPage2
        '
        Me.WizardPage2.Controls.Add(Me.rdAttributesYes)
        Me.WizardPage2.Controls.Add(Me.rdAttributesNo)
        Me.WizardPage2.DescriptionText = "Do you sell items having different attributes like size, color etc for the same i" & _
            "tem?"
        Me.WizardPage2.Name = "WizardPage2"
        Me.WizardPage2.Size = New System.Drawing.Size(653, 218)
        Me.WizardPage2.Text = "Inventory Attributes"
        '
        'rdAttributesYes
        '
        Me.rdAttributesYes.AutoSize = True
        Me.rdAttributesYes.Location = New System.Drawing.Point(258, 16)
        Me.rdAttributesYes.Name = "rdAttributesYes"
        Me.rdAttributesYes.Size = New System.Drawing.Size(42, 17)
        Me.rdAttributesYes.TabIndex = 117
        Me.rdAttributesYes.Text = "Yes"
        Me.rdAttributesYes.UseVisualStyleBackColor = True
        '
        'rdAttributesNo
        '
        Me.rdAttributesNo.AutoSize = True
        Me.rdAttributesNo.Checked = True
        Me.rdAttributesNo.Location = New System.Drawing.Point(334, 16)
        Me.rdAttributesNo.Name = "rdAttributesNo"
        Me.rdAttributesNo.Size = New System.Drawing.Size(38, 17)
        Me.rdAttributesNo.TabIndex = 116
        Me.rdAttributesNo.TabStop = True
        Me.rdAttributesNo.Text = "No"
        Me.rdAttributesNo.UseVisualStyleBackColor = True
        '
        'WizardPage3
        '
        Me.WizardPage3.Controls.Add(Me.rdLocYes)
        Me.WizardPage3.Controls.Add(Me.rdLocNo)
        Me.WizardPage3.DescriptionText = "Does your business have multiple locations like warehouse, branch offices where y" & _
            "ou transfer stock?"
        Me.WizardPage3.Name = "WizardPage3"
        Me.WizardPage3.Size = New System.Drawing.Size(653, 218)
        Me.WizardPage3.Text = "Multi Location"
        '
        'rdLocYes
        '
        Me.rdLocYes.AutoSize = True
        Me.rdLocYes.Location = New System.Drawing.Point(258, 19)
        Me.rdLocYes.Name = "rdLocYes"
        Me.rdLocYes.Size = New System.Drawing.Size(42, 17)
        Me.rdLocYes.TabIndex = 119
        Me.rdLocYes.Text = "Yes"
        Me.rdLocYes.UseVisualStyleBackColor = True
        '
        'rdLocNo
        '
        Me.rdLocNo.AutoSize = True
        Me.rdLocNo.Checked = True
        Me.rdLocNo.Location = New System.Drawing.Point(334, 19)
        Me.rdLocNo.Name = "rdLocNo"
        Me.rdLocNo.Size = New System.Drawing.Size(38, 17)
        Me.rdLocNo.TabIndex = 118
        Me.rdLocNo.TabStop = True
        Me.rdLocNo.Text = "No"
        Me.rdLocNo.UseVisualStyleBackColor = True
        '
        'WizardPage4
        '
        Me.WizardPage4.Controls.Add(Me.rdAccYes)
        Me.WizardPage4.Controls.Add(Me.rdAccNo)
        Me.WizardPage4.DescriptionText = "Do you want to enable financial accounting module: Chart of accounts, Trial Balan" & _
            "ce, Ledger, Balance Sheet & Income statement etc?"
        Me.WizardPage4.Name = "WizardPage4"
        Me.WizardPage4.Size = New System.Drawing.Size(653, 218)
        Me.WizardPage4.Text = "Financial Accounting"
        '
        'rdAccYes
        '
        Me.rdAccYes.AutoSize = True
        Me.rdAccYes.Location = New System.Drawing.Point(258, 25)
        Me.rdAccYes.Name = "rdAccYes"
        Me.rdAccYes.Size = New System.Drawing.Size(42, 17)
        Me.rdAccYes.TabIndex = 121
        Me.rdAccYes.Text = "Yes"
        Me.rdAccYes.UseVisualStyleBackColor = True
        '
        'rdAccNo
        '
        Me.rdAccNo.AutoSize = True
        Me.rdAccNo.Checked = True
        Me.rdAccNo.Location = New System.Drawing.Point(334, 25)
        Me.rdAccNo.Name = "rdAccNo"
        Me.rdAccNo.Size = New System.Drawing.Size(38, 17)
        Me.rdAccNo.TabIndex = 120
        Me.rdAccNo.TabStop = True
        Me.rdAccNo.Text = "No"
        Me.rdAccNo.UseVisualStyleBackColor = True
        '
        'WizardPage5
        '
        Me.WizardPage5.Controls.Add(Me.rdManuYes)
        Me.WizardPage5.Controls.Add(Me.rdManuNo)
        Me.WizardPage5.DescriptionText = "Does your business produce finished goods from raw materials?"
        Me.WizardPage5.Name = "WizardPage5"
        Me.WizardPage5.Size = New System.Drawing.Size(653, 218)
        Me.WizardPage5.Text = "Manufacturing / Production Module"
        '
        'rdManuYes
        '
        Me.rdManuYes.AutoSize = True
        Me.rdManuYes.Location = New System.Drawing.Point(257, 20)
        Me.rdManuYes.Name = "rdManuYes"
        Me.rdManuYes.Size = New System.Drawing.Size(42, 17)
        Me.rdManuYes.TabIndex = 121
        Me.rdManuYes.Text = "Yes"
        Me.rdManuYes.UseVisualStyleBackColor = True
        '
        'rdManuNo
        '
        Me.rdManuNo.AutoSize = True
        Me.rdManuNo.Checked = True
        Me.rdManuNo.Location = New System.Drawing.Point(333, 20)
        Me.rdManuNo.Name = "rdManuNo"
        Me.rdManuNo.Size = New System.Drawing.Size(38, 17)
        Me.rdManuNo.TabIndex = 120
        Me.rdManuNo.TabStop = True
        Me.rdManuNo.Text = "No"
        Me.rdManuNo.UseVisualStyleBackColor = True
        '
        'SettingsWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(685, 363)
        Me.Controls.Add(Me.WizardControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SettingsWizard"
        Me.Text = "BribeLor Configuration Wizard"
        CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardControl1.ResumeLayout(False)
        Me.WizardPage1.ResumeLayout(False)
        Me.WizardPage1.PerformLayout()
        CType(Me.PictureEditLogo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPage2.ResumeLayout(False)
        Me.WizardPage2.PerformLayout()
        Me.WizardPage3.ResumeLayout(False)
        Me.WizardPage3.PerformLayout()
        Me.WizardPage4.ResumeLayout(False)
        Me.WizardPage4.PerformLayout()
        Me.WizardPage5.ResumeLayout(False)
        Me.WizardPage5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WizardControl1 As DevExpress.XtraWizard.WizardControl
    Friend WithEvents WelcomeWizardPage1 As DevExpress.XtraWizard.WelcomeWizardPage
    Friend WithEvents WizardPage1 As DevExpress.XtraWizard.WizardPage
    Friend WithEvents CompletionWizardPage1 As DevExpress.XtraWizard.CompletionWizardPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtBusinessTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAddressLine1 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAddressLine2 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnBrowsePicture As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents PictureEditLogo As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents rdDistribution As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents rdGeneralStore As System.Windows.Forms.RadioButton
    Friend WithEvents rdPharmacy As System.Windows.Forms.RadioButton
    Friend WithEvents WizardPage2 As DevExpress.XtraWizard.WizardPage
    Friend WithEvents rdAttributesYes As System.Windows.Forms.RadioButton
    Friend WithEvents rdAttributesNo As System.Windows.Forms.RadioButton
    Friend WithEvents WizardPage3 As DevExpress.XtraWizard.WizardPage
    Friend WithEvents rdLocYes As System.Windows.Forms.RadioButton
    Friend WithEvents rdLocNo As System.Windows.Forms.RadioButton
    Friend WithEvents WizardPage4 As DevExpress.XtraWizard.WizardPage
    Friend WithEvents rdAccYes As System.Windows.Forms.RadioButton
    Friend WithEvents rdAccNo As System.Windows.Forms.RadioButton
    Friend WithEvents WizardPage5 As DevExpress.XtraWizard.WizardPage
    Friend WithEvents rdManuYes As System.Windows.Forms.RadioButton
    Friend WithEvents rdManuNo As System.Windows.Forms.RadioButton
End Class
