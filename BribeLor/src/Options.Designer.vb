<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Options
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
        Me.txtExpiryDays = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.txtBusinessTitle = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAddressLine1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAddressLine2 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDiscount = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTerms = New DevExpress.XtraEditors.MemoEdit()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtLicenseNo = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.rdPharmacy = New System.Windows.Forms.RadioButton()
        Me.rdGeneralStore = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.chkLoginScreen = New System.Windows.Forms.CheckBox()
        Me.chkTutorialShow = New System.Windows.Forms.CheckBox()
        Me.chkAlertsShow = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtLeftMargin = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtTopMargin = New System.Windows.Forms.TextBox()
        Me.chkAutomaticPartyLedgers = New System.Windows.Forms.CheckBox()
        Me.chkAutomaticBankLedgers = New System.Windows.Forms.CheckBox()
        Me.rdDistribution = New System.Windows.Forms.RadioButton()
        Me.PictureEditLogo = New DevExpress.XtraEditors.PictureEdit()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.rdThermalPrinter = New System.Windows.Forms.RadioButton()
        Me.rdA4 = New System.Windows.Forms.RadioButton()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.cmbThermalPageSize = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btnBrowsePicture = New DevExpress.XtraEditors.SimpleButton()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPageGeneral = New DevExpress.XtraTab.XtraTabPage()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.chkDiscountDisableOnNewSale = New System.Windows.Forms.CheckBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtSaleReturnDeductionPercentage = New System.Windows.Forms.TextBox()
        Me.chkShowBarcodeField = New System.Windows.Forms.CheckBox()
        Me.chkShowProductCodeField = New System.Windows.Forms.CheckBox()
        Me.btnLoadMedicines = New System.Windows.Forms.Button()
        Me.XtraTabPagePrinting = New DevExpress.XtraTab.XtraTabPage()
        Me.GroupControl3 = New DevExpress.XtraEditors.GroupControl()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtStickerWidth = New System.Windows.Forms.TextBox()
        Me.txtStickerHight = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.rdNameAndPrice = New System.Windows.Forms.RadioButton()
        Me.rdThreeStickers = New System.Windows.Forms.RadioButton()
        Me.rdStickerA4 = New System.Windows.Forms.RadioButton()
        Me.rdStickerThermal = New System.Windows.Forms.RadioButton()
        Me.XtraTabPageAccounting = New DevExpress.XtraTab.XtraTabPage()
        Me.chkAutomaticInventoryLedgers = New System.Windows.Forms.CheckBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.txtTerms.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureEditLogo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPageGeneral.SuspendLayout()
        Me.XtraTabPagePrinting.SuspendLayout()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl3.SuspendLayout()
        Me.XtraTabPageAccounting.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtExpiryDays
        '
        Me.txtExpiryDays.Location = New System.Drawing.Point(125, 82)
        Me.txtExpiryDays.Name = "txtExpiryDays"
        Me.txtExpiryDays.Size = New System.Drawing.Size(52, 21)
        Me.txtExpiryDays.TabIndex = 74
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(8, 85)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(98, 13)
        Me.Label22.TabIndex = 73
        Me.Label22.Text = "Expiry Alert before"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(180, 85)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 75
        Me.Label1.Text = "(days)"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(366, 398)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(89, 26)
        Me.btnOK.TabIndex = 76
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'txtBusinessTitle
        '
        Me.txtBusinessTitle.Location = New System.Drawing.Point(125, 3)
        Me.txtBusinessTitle.Name = "txtBusinessTitle"
        Me.txtBusinessTitle.Size = New System.Drawing.Size(305, 21)
        Me.txtBusinessTitle.TabIndex = 78
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 77
        Me.Label2.Text = "Business Title"
        '
        'txtAddressLine1
        '
        Me.txtAddressLine1.Location = New System.Drawing.Point(125, 29)
        Me.txtAddressLine1.Name = "txtAddressLine1"
        Me.txtAddressLine1.Size = New System.Drawing.Size(305, 21)
        Me.txtAddressLine1.TabIndex = 80
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 13)
        Me.Label3.TabIndex = 79
        Me.Label3.Text = "Address Line 1"
        '
        'txtAddressLine2
        '
        Me.txtAddressLine2.Location = New System.Drawing.Point(125, 55)
        Me.txtAddressLine2.Name = "txtAddressLine2"
        Me.txtAddressLine2.Size = New System.Drawing.Size(305, 21)
        Me.txtAddressLine2.TabIndex = 82
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 13)
        Me.Label4.TabIndex = 81
        Me.Label4.Text = "Address Line 2"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(105, 13)
        Me.Label5.TabIndex = 83
        Me.Label5.Text = "Discount on All Sales"
        '
        'txtDiscount
        '
        Me.txtDiscount.Location = New System.Drawing.Point(125, 109)
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Size = New System.Drawing.Size(52, 21)
        Me.txtDiscount.TabIndex = 84
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(180, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(26, 13)
        Me.Label6.TabIndex = 85
        Me.Label6.Text = "(%)"
        '
        'txtTerms
        '
        Me.txtTerms.Location = New System.Drawing.Point(125, 231)
        Me.txtTerms.Name = "txtTerms"
        Me.txtTerms.Size = New System.Drawing.Size(309, 98)
        Me.txtTerms.TabIndex = 86
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 234)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 13)
        Me.Label7.TabIndex = 87
        Me.Label7.Text = "Terms "
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(15, 247)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(109, 82)
        Me.Label8.TabIndex = 88
        Me.Label8.Text = "(This text will be printed on the bottom of every sale invoice)"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLicenseNo
        '
        Me.txtLicenseNo.Location = New System.Drawing.Point(288, 109)
        Me.txtLicenseNo.Name = "txtLicenseNo"
        Me.txtLicenseNo.Size = New System.Drawing.Size(142, 21)
        Me.txtLicenseNo.TabIndex = 90
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(223, 112)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(62, 13)
        Me.Label9.TabIndex = 89
        Me.Label9.Text = "License No:"
        '
        'rdPharmacy
        '
        Me.rdPharmacy.AutoSize = True
        Me.rdPharmacy.Location = New System.Drawing.Point(247, 137)
        Me.rdPharmacy.Name = "rdPharmacy"
        Me.rdPharmacy.Size = New System.Drawing.Size(72, 17)
        Me.rdPharmacy.TabIndex = 91
        Me.rdPharmacy.Text = "Pharmacy"
        Me.rdPharmacy.UseVisualStyleBackColor = True
        '
        'rdGeneralStore
        '
        Me.rdGeneralStore.AutoSize = True
        Me.rdGeneralStore.Checked = True
        Me.rdGeneralStore.Location = New System.Drawing.Point(125, 136)
        Me.rdGeneralStore.Name = "rdGeneralStore"
        Me.rdGeneralStore.Size = New System.Drawing.Size(115, 17)
        Me.rdGeneralStore.TabIndex = 92
        Me.rdGeneralStore.TabStop = True
        Me.rdGeneralStore.Text = "Super Store (Mart)"
        Me.rdGeneralStore.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 138)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 13)
        Me.Label10.TabIndex = 93
        Me.Label10.Text = "Business Category"
        '
        'chkLoginScreen
        '
        Me.chkLoginScreen.AutoSize = True
        Me.chkLoginScreen.Location = New System.Drawing.Point(11, 237)
        Me.chkLoginScreen.Name = "chkLoginScreen"
        Me.chkLoginScreen.Size = New System.Drawing.Size(122, 17)
        Me.chkLoginScreen.TabIndex = 94
        Me.chkLoginScreen.Text = "Enable Login Screen"
        Me.chkLoginScreen.UseVisualStyleBackColor = True
        '
        'chkTutorialShow
        '
        Me.chkTutorialShow.AutoSize = True
        Me.chkTutorialShow.Checked = True
        Me.chkTutorialShow.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTutorialShow.Location = New System.Drawing.Point(11, 260)
        Me.chkTutorialShow.Name = "chkTutorialShow"
        Me.chkTutorialShow.Size = New System.Drawing.Size(144, 17)
        Me.chkTutorialShow.TabIndex = 95
        Me.chkTutorialShow.Text = "Show Tutorial on startup"
        Me.chkTutorialShow.UseVisualStyleBackColor = True
        '
        'chkAlertsShow
        '
        Me.chkAlertsShow.AutoSize = True
        Me.chkAlertsShow.Checked = True
        Me.chkAlertsShow.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAlertsShow.Location = New System.Drawing.Point(11, 283)
        Me.chkAlertsShow.Name = "chkAlertsShow"
        Me.chkAlertsShow.Size = New System.Drawing.Size(136, 17)
        Me.chkAlertsShow.TabIndex = 96
        Me.chkAlertsShow.Text = "Show Alerts on startup"
        Me.chkAlertsShow.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(11, 307)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(89, 39)
        Me.Button1.TabIndex = 97
        Me.Button1.Text = "Flush Database"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtLeftMargin
        '
        Me.txtLeftMargin.Location = New System.Drawing.Point(70, 31)
        Me.txtLeftMargin.Name = "txtLeftMargin"
        Me.txtLeftMargin.Size = New System.Drawing.Size(41, 21)
        Me.txtLeftMargin.TabIndex = 99
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(7, 35)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(61, 13)
        Me.Label13.TabIndex = 101
        Me.Label13.Text = "Left Margin"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 60)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 13)
        Me.Label14.TabIndex = 103
        Me.Label14.Text = "Top Margin"
        '
        'txtTopMargin
        '
        Me.txtTopMargin.Location = New System.Drawing.Point(70, 57)
        Me.txtTopMargin.Name = "txtTopMargin"
        Me.txtTopMargin.Size = New System.Drawing.Size(41, 21)
        Me.txtTopMargin.TabIndex = 102
        '
        'chkAutomaticPartyLedgers
        '
        Me.chkAutomaticPartyLedgers.AutoSize = True
        Me.chkAutomaticPartyLedgers.Checked = True
        Me.chkAutomaticPartyLedgers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutomaticPartyLedgers.Location = New System.Drawing.Point(19, 18)
        Me.chkAutomaticPartyLedgers.Name = "chkAutomaticPartyLedgers"
        Me.chkAutomaticPartyLedgers.Size = New System.Drawing.Size(368, 17)
        Me.chkAutomaticPartyLedgers.TabIndex = 104
        Me.chkAutomaticPartyLedgers.Text = "Automatic creation of Customers/Suppliers/Employees Ledger Accounts"
        Me.chkAutomaticPartyLedgers.UseVisualStyleBackColor = True
        '
        'chkAutomaticBankLedgers
        '
        Me.chkAutomaticBankLedgers.AutoSize = True
        Me.chkAutomaticBankLedgers.Checked = True
        Me.chkAutomaticBankLedgers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutomaticBankLedgers.Location = New System.Drawing.Point(19, 41)
        Me.chkAutomaticBankLedgers.Name = "chkAutomaticBankLedgers"
        Me.chkAutomaticBankLedgers.Size = New System.Drawing.Size(243, 17)
        Me.chkAutomaticBankLedgers.TabIndex = 105
        Me.chkAutomaticBankLedgers.Text = "Automatic creation of Banks Ledger Accounts"
        Me.chkAutomaticBankLedgers.UseVisualStyleBackColor = True
        '
        'rdDistribution
        '
        Me.rdDistribution.AutoSize = True
        Me.rdDistribution.Location = New System.Drawing.Point(325, 137)
        Me.rdDistribution.Name = "rdDistribution"
        Me.rdDistribution.Size = New System.Drawing.Size(79, 17)
        Me.rdDistribution.TabIndex = 106
        Me.rdDistribution.Text = "Distribution"
        Me.rdDistribution.UseVisualStyleBackColor = True
        '
        'PictureEditLogo
        '
        Me.PictureEditLogo.Location = New System.Drawing.Point(275, 186)
        Me.PictureEditLogo.Name = "PictureEditLogo"
        Me.PictureEditLogo.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.PictureEditLogo.Size = New System.Drawing.Size(155, 160)
        Me.PictureEditLogo.TabIndex = 107
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(322, 164)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(78, 13)
        Me.Label11.TabIndex = 110
        Me.Label11.Text = "Company Logo"
        '
        'rdThermalPrinter
        '
        Me.rdThermalPrinter.AutoSize = True
        Me.rdThermalPrinter.Location = New System.Drawing.Point(11, 24)
        Me.rdThermalPrinter.Name = "rdThermalPrinter"
        Me.rdThermalPrinter.Size = New System.Drawing.Size(63, 17)
        Me.rdThermalPrinter.TabIndex = 112
        Me.rdThermalPrinter.Text = "Thermal"
        Me.rdThermalPrinter.UseVisualStyleBackColor = True
        '
        'rdA4
        '
        Me.rdA4.AutoSize = True
        Me.rdA4.Location = New System.Drawing.Point(95, 24)
        Me.rdA4.Name = "rdA4"
        Me.rdA4.Size = New System.Drawing.Size(38, 17)
        Me.rdA4.TabIndex = 113
        Me.rdA4.Text = "A4"
        Me.rdA4.UseVisualStyleBackColor = True
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.cmbThermalPageSize)
        Me.GroupControl1.Controls.Add(Me.Label21)
        Me.GroupControl1.Controls.Add(Me.rdA4)
        Me.GroupControl1.Controls.Add(Me.Label16)
        Me.GroupControl1.Controls.Add(Me.rdThermalPrinter)
        Me.GroupControl1.Location = New System.Drawing.Point(13, 116)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(231, 85)
        Me.GroupControl1.TabIndex = 114
        Me.GroupControl1.Text = "Sale Invoice Page Size"
        '
        'cmbThermalPageSize
        '
        Me.cmbThermalPageSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbThermalPageSize.FormattingEnabled = True
        Me.cmbThermalPageSize.Items.AddRange(New Object() {"2.5", "3.0", "3.5"})
        Me.cmbThermalPageSize.Location = New System.Drawing.Point(122, 54)
        Me.cmbThermalPageSize.Name = "cmbThermalPageSize"
        Me.cmbThermalPageSize.Size = New System.Drawing.Size(42, 21)
        Me.cmbThermalPageSize.TabIndex = 115
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(168, 57)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(39, 13)
        Me.Label21.TabIndex = 114
        Me.Label21.Text = "Inches"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(12, 57)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(103, 13)
        Me.Label16.TabIndex = 105
        Me.Label16.Text = "Thermal Page Width"
        '
        'GroupControl2
        '
        Me.GroupControl2.Controls.Add(Me.Label18)
        Me.GroupControl2.Controls.Add(Me.Label17)
        Me.GroupControl2.Controls.Add(Me.txtTopMargin)
        Me.GroupControl2.Controls.Add(Me.txtLeftMargin)
        Me.GroupControl2.Controls.Add(Me.Label13)
        Me.GroupControl2.Controls.Add(Me.Label14)
        Me.GroupControl2.Location = New System.Drawing.Point(13, 15)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(231, 95)
        Me.GroupControl2.TabIndex = 115
        Me.GroupControl2.Text = "Page Setting"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(117, 60)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(61, 13)
        Me.Label18.TabIndex = 105
        Me.Label18.Text = "Inches/100"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(117, 35)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(61, 13)
        Me.Label17.TabIndex = 104
        Me.Label17.Text = "Inches/100"
        '
        'btnBrowsePicture
        '
        Me.btnBrowsePicture.Image = My.Resources.Resources.Ribbon_Open_16x16
        Me.btnBrowsePicture.ImageIndex = 1
        Me.btnBrowsePicture.Location = New System.Drawing.Point(406, 160)
        Me.btnBrowsePicture.Name = "btnBrowsePicture"
        Me.btnBrowsePicture.Size = New System.Drawing.Size(24, 20)
        Me.btnBrowsePicture.TabIndex = 108
        Me.btnBrowsePicture.Text = "Open"
        Me.btnBrowsePicture.ToolTip = "Load"
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Location = New System.Drawing.Point(12, 12)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPageGeneral
        Me.XtraTabControl1.Size = New System.Drawing.Size(448, 385)
        Me.XtraTabControl1.TabIndex = 116
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPageGeneral, Me.XtraTabPagePrinting, Me.XtraTabPageAccounting})
        '
        'XtraTabPageGeneral
        '
        Me.XtraTabPageGeneral.Controls.Add(Me.Label24)
        Me.XtraTabPageGeneral.Controls.Add(Me.chkDiscountDisableOnNewSale)
        Me.XtraTabPageGeneral.Controls.Add(Me.Label23)
        Me.XtraTabPageGeneral.Controls.Add(Me.txtSaleReturnDeductionPercentage)
        Me.XtraTabPageGeneral.Controls.Add(Me.chkShowBarcodeField)
        Me.XtraTabPageGeneral.Controls.Add(Me.chkShowProductCodeField)
        Me.XtraTabPageGeneral.Controls.Add(Me.btnLoadMedicines)
        Me.XtraTabPageGeneral.Controls.Add(Me.rdDistribution)
        Me.XtraTabPageGeneral.Controls.Add(Me.Label11)
        Me.XtraTabPageGeneral.Controls.Add(Me.Label9)
        Me.XtraTabPageGeneral.Controls.Add(Me.btnBrowsePicture)
        Me.XtraTabPageGeneral.Controls.Add(Me.Label22)
        Me.XtraTabPageGeneral.Controls.Add(Me.PictureEditLogo)
        Me.XtraTabPageGeneral.Controls.Add(Me.txtExpiryDays)
        Me.XtraTabPageGeneral.Controls.Add(Me.Button1)
        Me.XtraTabPageGeneral.Controls.Add(Me.Label1)
        Me.XtraTabPageGeneral.Controls.Add(Me.chkAlertsShow)
        Me.XtraTabPageGeneral.Controls.Add(Me.chkTutorialShow)
        Me.XtraTabPageGeneral.Controls.Add(Me.Label2)
        Me.XtraTabPageGeneral.Controls.Add(Me.chkLoginScreen)
        Me.XtraTabPageGeneral.Controls.Add(Me.txtBusinessTitle)
        Me.XtraTabPageGeneral.Controls.Add(Me.Label3)
        Me.XtraTabPageGeneral.Controls.Add(Me.txtAddressLine1)
        Me.XtraTabPageGeneral.Controls.Add(Me.Label4)
        Me.XtraTabPageGeneral.Controls.Add(Me.txtAddressLine2)
        Me.XtraTabPageGeneral.Controls.Add(Me.Label5)
        Me.XtraTabPageGeneral.Controls.Add(Me.txtDiscount)
        Me.XtraTabPageGeneral.Controls.Add(Me.Label10)
        Me.XtraTabPageGeneral.Controls.Add(Me.Label6)
        Me.XtraTabPageGeneral.Controls.Add(Me.rdGeneralStore)
        Me.XtraTabPageGeneral.Controls.Add(Me.txtLicenseNo)
        Me.XtraTabPageGeneral.Controls.Add(Me.rdPharmacy)
        Me.XtraTabPageGeneral.Name = "XtraTabPageGeneral"
        Me.XtraTabPageGeneral.Size = New System.Drawing.Size(442, 357)
        Me.XtraTabPageGeneral.Text = "General"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(407, 86)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(26, 13)
        Me.Label24.TabIndex = 117
        Me.Label24.Text = "(%)"
        '
        'chkDiscountDisableOnNewSale
        '
        Me.chkDiscountDisableOnNewSale.AutoSize = True
        Me.chkDiscountDisableOnNewSale.Location = New System.Drawing.Point(11, 214)
        Me.chkDiscountDisableOnNewSale.Name = "chkDiscountDisableOnNewSale"
        Me.chkDiscountDisableOnNewSale.Size = New System.Drawing.Size(203, 17)
        Me.chkDiscountDisableOnNewSale.TabIndex = 116
        Me.chkDiscountDisableOnNewSale.Text = "Readonly Discount field on Sale Form"
        Me.chkDiscountDisableOnNewSale.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(222, 86)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(117, 13)
        Me.Label23.TabIndex = 115
        Me.Label23.Text = "Sale Return Deduction "
        '
        'txtSaleReturnDeductionPercentage
        '
        Me.txtSaleReturnDeductionPercentage.Location = New System.Drawing.Point(339, 83)
        Me.txtSaleReturnDeductionPercentage.Name = "txtSaleReturnDeductionPercentage"
        Me.txtSaleReturnDeductionPercentage.Size = New System.Drawing.Size(61, 21)
        Me.txtSaleReturnDeductionPercentage.TabIndex = 114
        '
        'chkShowBarcodeField
        '
        Me.chkShowBarcodeField.AutoSize = True
        Me.chkShowBarcodeField.Location = New System.Drawing.Point(10, 192)
        Me.chkShowBarcodeField.Name = "chkShowBarcodeField"
        Me.chkShowBarcodeField.Size = New System.Drawing.Size(119, 17)
        Me.chkShowBarcodeField.TabIndex = 113
        Me.chkShowBarcodeField.Text = "Show Barcode Field"
        Me.chkShowBarcodeField.UseVisualStyleBackColor = True
        '
        'chkShowProductCodeField
        '
        Me.chkShowProductCodeField.AutoSize = True
        Me.chkShowProductCodeField.Location = New System.Drawing.Point(10, 169)
        Me.chkShowProductCodeField.Name = "chkShowProductCodeField"
        Me.chkShowProductCodeField.Size = New System.Drawing.Size(145, 17)
        Me.chkShowProductCodeField.TabIndex = 112
        Me.chkShowProductCodeField.Text = "Show Product Code Field"
        Me.chkShowProductCodeField.UseVisualStyleBackColor = True
        '
        'btnLoadMedicines
        '
        Me.btnLoadMedicines.Location = New System.Drawing.Point(112, 307)
        Me.btnLoadMedicines.Name = "btnLoadMedicines"
        Me.btnLoadMedicines.Size = New System.Drawing.Size(89, 39)
        Me.btnLoadMedicines.TabIndex = 111
        Me.btnLoadMedicines.Text = "Load Medicines"
        Me.btnLoadMedicines.UseVisualStyleBackColor = True
        '
        'XtraTabPagePrinting
        '
        Me.XtraTabPagePrinting.Controls.Add(Me.GroupControl3)
        Me.XtraTabPagePrinting.Controls.Add(Me.txtTerms)
        Me.XtraTabPagePrinting.Controls.Add(Me.GroupControl2)
        Me.XtraTabPagePrinting.Controls.Add(Me.GroupControl1)
        Me.XtraTabPagePrinting.Controls.Add(Me.Label7)
        Me.XtraTabPagePrinting.Controls.Add(Me.Label8)
        Me.XtraTabPagePrinting.Name = "XtraTabPagePrinting"
        Me.XtraTabPagePrinting.Size = New System.Drawing.Size(442, 357)
        Me.XtraTabPagePrinting.Text = "Printing"
        '
        'GroupControl3
        '
        Me.GroupControl3.Controls.Add(Me.Label20)
        Me.GroupControl3.Controls.Add(Me.Label19)
        Me.GroupControl3.Controls.Add(Me.txtStickerWidth)
        Me.GroupControl3.Controls.Add(Me.txtStickerHight)
        Me.GroupControl3.Controls.Add(Me.Label12)
        Me.GroupControl3.Controls.Add(Me.Label15)
        Me.GroupControl3.Controls.Add(Me.rdNameAndPrice)
        Me.GroupControl3.Controls.Add(Me.rdThreeStickers)
        Me.GroupControl3.Controls.Add(Me.rdStickerA4)
        Me.GroupControl3.Controls.Add(Me.rdStickerThermal)
        Me.GroupControl3.Location = New System.Drawing.Point(250, 16)
        Me.GroupControl3.Name = "GroupControl3"
        Me.GroupControl3.Size = New System.Drawing.Size(184, 185)
        Me.GroupControl3.TabIndex = 116
        Me.GroupControl3.Text = "Stickers Size"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(122, 82)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(61, 13)
        Me.Label20.TabIndex = 121
        Me.Label20.Text = "Inches/100"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(122, 108)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(61, 13)
        Me.Label19.TabIndex = 120
        Me.Label19.Text = "Inches/100"
        Me.Label19.Visible = False
        '
        'txtStickerWidth
        '
        Me.txtStickerWidth.Location = New System.Drawing.Point(85, 105)
        Me.txtStickerWidth.Name = "txtStickerWidth"
        Me.txtStickerWidth.Size = New System.Drawing.Size(34, 21)
        Me.txtStickerWidth.TabIndex = 118
        Me.txtStickerWidth.Visible = False
        '
        'txtStickerHight
        '
        Me.txtStickerHight.Location = New System.Drawing.Point(85, 79)
        Me.txtStickerHight.Name = "txtStickerHight"
        Me.txtStickerHight.Size = New System.Drawing.Size(34, 21)
        Me.txtStickerHight.TabIndex = 116
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 83)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(73, 13)
        Me.Label12.TabIndex = 117
        Me.Label12.Text = "Sticker Hieght"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(9, 108)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(70, 13)
        Me.Label15.TabIndex = 119
        Me.Label15.Text = "Sticker Width"
        Me.Label15.Visible = False
        '
        'rdNameAndPrice
        '
        Me.rdNameAndPrice.AutoSize = True
        Me.rdNameAndPrice.Location = New System.Drawing.Point(81, 21)
        Me.rdNameAndPrice.Name = "rdNameAndPrice"
        Me.rdNameAndPrice.Size = New System.Drawing.Size(88, 17)
        Me.rdNameAndPrice.TabIndex = 115
        Me.rdNameAndPrice.Text = "Name && Price"
        Me.rdNameAndPrice.UseVisualStyleBackColor = True
        '
        'rdThreeStickers
        '
        Me.rdThreeStickers.AutoSize = True
        Me.rdThreeStickers.Location = New System.Drawing.Point(8, 44)
        Me.rdThreeStickers.Name = "rdThreeStickers"
        Me.rdThreeStickers.Size = New System.Drawing.Size(93, 17)
        Me.rdThreeStickers.TabIndex = 114
        Me.rdThreeStickers.Text = "Three Stickers"
        Me.rdThreeStickers.UseVisualStyleBackColor = True
        '
        'rdStickerA4
        '
        Me.rdStickerA4.AutoSize = True
        Me.rdStickerA4.Location = New System.Drawing.Point(112, 44)
        Me.rdStickerA4.Name = "rdStickerA4"
        Me.rdStickerA4.Size = New System.Drawing.Size(38, 17)
        Me.rdStickerA4.TabIndex = 113
        Me.rdStickerA4.Text = "A4"
        Me.rdStickerA4.UseVisualStyleBackColor = True
        '
        'rdStickerThermal
        '
        Me.rdStickerThermal.AutoSize = True
        Me.rdStickerThermal.Location = New System.Drawing.Point(8, 21)
        Me.rdStickerThermal.Name = "rdStickerThermal"
        Me.rdStickerThermal.Size = New System.Drawing.Size(63, 17)
        Me.rdStickerThermal.TabIndex = 112
        Me.rdStickerThermal.Text = "Thermal"
        Me.rdStickerThermal.UseVisualStyleBackColor = True
        '
        'XtraTabPageAccounting
        '
        Me.XtraTabPageAccounting.Controls.Add(Me.chkAutomaticInventoryLedgers)
        Me.XtraTabPageAccounting.Controls.Add(Me.chkAutomaticBankLedgers)
        Me.XtraTabPageAccounting.Controls.Add(Me.chkAutomaticPartyLedgers)
        Me.XtraTabPageAccounting.Name = "XtraTabPageAccounting"
        Me.XtraTabPageAccounting.Size = New System.Drawing.Size(442, 357)
        Me.XtraTabPageAccounting.Text = "Accounting"
        '
        'chkAutomaticInventoryLedgers
        '
        Me.chkAutomaticInventoryLedgers.AutoSize = True
        Me.chkAutomaticInventoryLedgers.Location = New System.Drawing.Point(19, 64)
        Me.chkAutomaticInventoryLedgers.Name = "chkAutomaticInventoryLedgers"
        Me.chkAutomaticInventoryLedgers.Size = New System.Drawing.Size(263, 17)
        Me.chkAutomaticInventoryLedgers.TabIndex = 106
        Me.chkAutomaticInventoryLedgers.Text = "Automatic creation of Inventory Ledger Accounts"
        Me.chkAutomaticInventoryLedgers.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(271, 398)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(89, 26)
        Me.btnCancel.TabIndex = 117
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Options
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(470, 432)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Controls.Add(Me.btnOK)
        Me.MaximizeBox = False
        Me.Name = "Options"
        Me.Text = "Options"
        CType(Me.txtTerms.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureEditLogo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        Me.GroupControl2.PerformLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPageGeneral.ResumeLayout(False)
        Me.XtraTabPageGeneral.PerformLayout()
        Me.XtraTabPagePrinting.ResumeLayout(False)
        Me.XtraTabPagePrinting.PerformLayout()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl3.ResumeLayout(False)
        Me.GroupControl3.PerformLayout()
        Me.XtraTabPageAccounting.ResumeLayout(False)
        Me.XtraTabPageAccounting.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtExpiryDays As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtBusinessTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAddressLine1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAddressLine2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDiscount As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtTerms As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtLicenseNo As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents rdPharmacy As System.Windows.Forms.RadioButton
    Friend WithEvents rdGeneralStore As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chkLoginScreen As System.Windows.Forms.CheckBox
    Friend WithEvents chkTutorialShow As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlertsShow As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtLeftMargin As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtTopMargin As System.Windows.Forms.TextBox
    Friend WithEvents chkAutomaticPartyLedgers As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutomaticBankLedgers As System.Windows.Forms.CheckBox
    Friend WithEvents rdDistribution As System.Windows.Forms.RadioButton
    Friend WithEvents btnBrowsePicture As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents PictureEditLogo As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents rdThermalPrinter As System.Windows.Forms.RadioButton
    Friend WithEvents rdA4 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPageGeneral As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPagePrinting As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPageAccounting As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkAutomaticInventoryLedgers As System.Windows.Forms.CheckBox
    Friend WithEvents btnLoadMedicines As System.Windows.Forms.Button
    Friend WithEvents GroupControl3 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents rdNameAndPrice As System.Windows.Forms.RadioButton
    Friend WithEvents rdThreeStickers As System.Windows.Forms.RadioButton
    Friend WithEvents rdStickerA4 As System.Windows.Forms.RadioButton
    Friend WithEvents rdStickerThermal As System.Windows.Forms.RadioButton
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents chkShowBarcodeField As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowProductCodeField As System.Windows.Forms.CheckBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtStickerWidth As System.Windows.Forms.TextBox
    Friend WithEvents txtStickerHight As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtSaleReturnDeductionPercentage As System.Windows.Forms.TextBox
    Friend WithEvents chkDiscountDisableOnNewSale As System.Windows.Forms.CheckBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cmbThermalPageSize As System.Windows.Forms.ComboBox
End Class
