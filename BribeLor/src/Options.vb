' Backs a settings form whose values live as name/value rows in an Options table, plus a logo
' image in BinaryOptions. On load, each setting is fetched by name with a scalar query and pushed
' into a text box, check box, radio button or combo, with a fixed default used when the row is
' absent. OK validates Expiry Days, then writes each setting with the same pattern: select by
' name, then update or insert. It then saves the logo and reloads the global options. Two other
' buttons run destructive resets inside one transaction each: one empties the data tables and
' rebuilds the accounts from templates, the other replaces the inventory with a medicines
' catalogue. Every handler opens its own connection and closes it in Finally.
Imports System.IO
Imports System.Data.SqlServerCe

''' <summary>
''' The form keeps no fields of its own. Settings live only in the controls and the database, so
''' each handler reads or writes rows directly by setting name.
''' </summary>
Public Class Options
    ''' <summary>
    ''' Fills the controls from Options with one query per setting name. Flags stored as "1"/"0" and
    ''' choices stored as text are mapped back to check boxes and radio buttons. Where a row is
    ''' absent, each setting falls back to a fixed default, so a fresh database still shows a
    ''' complete form. An exception stops loading at the failing query, and the error text is shown
    ''' in a message box.
    ''' </summary>
    Private Sub Options_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dbConn As New DBConn, sSQL As String = ""

        'If accounting module is disabled then disable these options
        If Not g_bAccountingModule Then
            chkAutomaticBankLedgers.Enabled = False
            chkAutomaticPartyLedgers.Enabled = False
            chkAutomaticInventoryLedgers.Enabled = False
        End If

        Try
            dbConn.Open()

            sSQL = "Select Value From Options Where Name='ExpiryDays' "
            ' These first seven text settings have no fallback branch. A missing row assigns
            ' Nothing to Text, which a TextBox shows as empty.
            txtExpiryDays.Text = dbConn.ExecuteScalar(sSQL)

            sSQL = "Select Value From Options Where Name='BusinessTitle' "
            txtBusinessTitle.Text = dbConn.ExecuteScalar(sSQL)

            sSQL = "Select Value From Options Where Name='AddressLine1' "
            txtAddressLine1.Text = dbConn.ExecuteScalar(sSQL)

            sSQL = "Select Value From Options Where Name='AddressLine2' "
            txtAddressLine2.Text = dbConn.ExecuteScalar(sSQL)

            sSQL = "Select Value From Options Where Name='LicenseNo' "
            txtLicenseNo.Text = dbConn.ExecuteScalar(sSQL)

            sSQL = "Select Value From Options Where Name='Discount' "
            txtDiscount.Text = dbConn.ExecuteScalar(sSQL)


            sSQL = "Select Value From Options Where Name='Terms' "
            txtTerms.Text = dbConn.ExecuteScalar(sSQL)

            sSQL = "Select Value From Options Where Name='BusinessCategory' "
            ' nValue is an Object reused for every remaining setting, so the checks compare its
            ' string form rather than the raw value.
            Dim nValue As Object = dbConn.ExecuteScalar(sSQL)

            ' A missing row counts as General Store. A stored value that matches none of the three
            ' names leaves every category button at its designer state.
            If nValue Is Nothing OrElse nValue.ToString = "General Store" Then
                rdGeneralStore.Checked = True
            ElseIf nValue.ToString = "Pharmacy" Then
                rdPharmacy.Checked = True
            ElseIf nValue.ToString = "Distribution" Then
                rdDistribution.Checked = True
            End If

            sSQL = "Select Value From Options Where Name='LoginScreen' "
            nValue = dbConn.ExecuteScalar(sSQL)

            ' LoginScreen defaults to off. Only a missing row or "0" clears it, so any other
            ' stored text, not just "1", checks the box; for example, "yes" turns it on.
            If nValue Is Nothing OrElse nValue.ToString = "0" Then
                chkLoginScreen.Checked = False
            Else
                chkLoginScreen.Checked = True
            End If

            sSQL = "Select Value From Options Where Name='DiscountDisableOnNewSale' "
            nValue = dbConn.ExecuteScalar(sSQL)

            ' DiscountDisableOnNewSale follows the same off-by-default rule as LoginScreen.
            If nValue Is Nothing OrElse nValue.ToString = "0" Then
                chkDiscountDisableOnNewSale.Checked = False
            Else
                chkDiscountDisableOnNewSale.Checked = True
            End If

            sSQL = "Select Value From Options Where Name='TutorialShow' "
            nValue = dbConn.ExecuteScalar(sSQL)

            ' These display flags default to on: a missing row or "1" checks the box, and any
            ' other value, such as "0", clears it. ProductCodeField, BarcodeField, AlertsShow and
            ' the three ledger flags below use the same rule.
            If nValue Is Nothing OrElse nValue.ToString = "1" Then
                chkTutorialShow.Checked = True
            Else
                chkTutorialShow.Checked = False
            End If

            sSQL = "Select Value From Options Where Name='ProductCodeField' "
            nValue = dbConn.ExecuteScalar(sSQL)

            If nValue Is Nothing OrElse nValue.ToString = "1" Then
                chkShowProductCodeField.Checked = True
            Else
                chkShowProductCodeField.Checked = False
            End If

            sSQL = "Select Value From Options Where Name='BarcodeField' "
            nValue = dbConn.ExecuteScalar(sSQL)

            If nValue Is Nothing OrElse nValue.ToString = "1" Then
                chkShowBarcodeField.Checked = True
            Else
                chkShowBarcodeField.Checked = False
            End If

            sSQL = "Select Value From Options Where Name='AlertsShow' "
            nValue = dbConn.ExecuteScalar(sSQL)

            If nValue Is Nothing OrElse nValue.ToString = "1" Then
                chkAlertsShow.Checked = True
            Else
                chkAlertsShow.Checked = False
            End If

            sSQL = "Select Value From Options Where Name='LeftMargin' "
            nValue = dbConn.ExecuteScalar(sSQL)

            ' Print layout values are shown exactly as stored. The fallback text is used only when
            ' the row is absent, so a stored empty string stays empty.
            If nValue Is Nothing Then
                txtLeftMargin.Text = "0"
            Else
                txtLeftMargin.Text = nValue
            End If

            sSQL = "Select Value From Options Where Name='StickerHight' "
            nValue = dbConn.ExecuteScalar(sSQL)

            If nValue Is Nothing Then
                ' StickerHight is the only size or margin here with a nonzero fallback, 81.5. The
                ' setting name must be spelled exactly as OK writes it, or the value is never
                ' found.
                txtStickerHight.Text = "81.5"
            Else
                txtStickerHight.Text = nValue
            End If

            sSQL = "Select Value From Options Where Name='StickerWidth' "
            nValue = dbConn.ExecuteScalar(sSQL)

            If nValue Is Nothing Then
                txtStickerWidth.Text = "0"
            Else
                txtStickerWidth.Text = nValue
            End If

            sSQL = "Select Value From Options Where Name='ThermalPageWidth' "
            nValue = dbConn.ExecuteScalar(sSQL)

            ' A missing row selects the first combo item; otherwise the combo is matched against
            ' the stored text. Only ThermalPageWidth is read back here, although OK stores the
            ' same selection under both ThermalPageWidth and InvoicePageSize.
            If nValue Is Nothing Then
                cmbThermalPageSize.SelectedIndex = 0
            Else
                cmbThermalPageSize.SelectedItem = nValue
            End If

            sSQL = "Select Value From Options Where Name='TopMargin' "
            nValue = dbConn.ExecuteScalar(sSQL)
            If nValue Is Nothing Then
                txtTopMargin.Text = "0"
            Else
                txtTopMargin.Text = nValue
            End If

            sSQL = "Select Value From Options Where Name='SaleReturnDeductionPercentage' "
            nValue = dbConn.ExecuteScalar(sSQL)
            ' SaleReturnDeductionPercentage defaults to "0" when the row is missing, like the
            ' margins.
            If nValue Is Nothing Then
                txtSaleReturnDeductionPercentage.Text = "0"
            Else
                txtSaleReturnDeductionPercentage.Text = nValue
            End If

            sSQL = "Select Value From Options Where Name='AutomaticPartyLedgers' "
            nValue = dbConn.ExecuteScalar(sSQL)

            ' The three ledger flags default to on even when the accounting module is off, so a
            ' fresh database shows them checked but disabled.
            If nValue Is Nothing OrElse nValue.ToString = "1" Then
                chkAutomaticPartyLedgers.Checked = True
            Else
                chkAutomaticPartyLedgers.Checked = False
            End If

            sSQL = "Select Value From Options Where Name='AutomaticBankLedgers' "
            nValue = dbConn.ExecuteScalar(sSQL)

            If nValue Is Nothing OrElse nValue.ToString = "1" Then
                chkAutomaticBankLedgers.Checked = True
            Else
                chkAutomaticBankLedgers.Checked = False
            End If

            sSQL = "Select Value From Options Where Name='AutomaticInventoryLedgers' "
            nValue = dbConn.ExecuteScalar(sSQL)

            If nValue Is Nothing OrElse nValue.ToString = "1" Then
                chkAutomaticInventoryLedgers.Checked = True
            Else
                chkAutomaticInventoryLedgers.Checked = False
            End If

            sSQL = "Select Value From Options Where Name='InvoicePageType' "
            nValue = dbConn.ExecuteScalar(sSQL)

            ' Invoice page type defaults to Thermal. Any stored value other than Thermal, not only
            ' A4, checks the A4 button.
            If nValue Is Nothing OrElse nValue.ToString = "Thermal" Then
                rdThermalPrinter.Checked = True
            Else
                rdA4.Checked = True
            End If

            sSQL = "Select Value From Options Where Name='StickerSize' "
            nValue = dbConn.ExecuteScalar(sSQL)

            ' A missing row or StickerThermal selects the thermal sticker; an unknown value,
            ' including the empty string OK writes when no sticker button is checked, selects none
            ' of the four.
            If nValue Is Nothing OrElse nValue.ToString = "StickerThermal" Then
                rdStickerThermal.Checked = True
            ElseIf nValue.ToString = "StickerA4" Then
                rdStickerA4.Checked = True
            ElseIf nValue.ToString = "NameAndPrice" Then
                rdNameAndPrice.Checked = True
            ElseIf nValue.ToString = "ThreeStickers" Then
                rdThreeStickers.Checked = True
            End If

            ' This runs after the invoice buttons are set, so the combo's Enabled state matches
            ' the loaded page type. rdThermalPrinter_CheckedChanged applies the same rule when the
            ' user switches.
            If rdA4.Checked = True Then
                cmbThermalPageSize.Enabled = False
            Else
                cmbThermalPageSize.Enabled = True
            End If

            'Logo
            LoadCompanyLogo()

        Catch ex As Exception
            ' Errors from any query above land here and end the load early. Controls after the
            ' failing setting keep their designer values.
            MsgBox(ex.Message)
        Finally
            ' The connection is closed on both the success and the error path.
            dbConn.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Saves every setting back to Options. Only Expiry Days is validated; the other text boxes are
    ''' written as typed. Each insert supplies two values, Name then Value, so it relies on Options
    ''' having exactly those columns in that order. The writes are not in a transaction, so a
    ''' failure partway leaves earlier settings saved and later ones unchanged.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim dbConn As New DBConn, sSQL As String = ""

        ' IsNumeric also accepts decimal text such as "1.5", so non-integer text can still be
        ' stored for Expiry Days.
        If Not IsNumeric(txtExpiryDays.Text) Then
            ShowMessageToast(Me, "Please enter numeric value for Expiry Days", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtExpiryDays.Focus()
            Exit Sub
        End If

        Try
            dbConn.Open()

            'Expiry Days
            dbConn.ClearParameters()
            ' The parameter is bound before the existence check and stays bound through the update
            ' or insert that uses it. ClearParameters before each AddParameter keeps exactly one
            ' @Value bound at a time.
            dbConn.AddParameter("@Value", txtExpiryDays.Text)
            ' A Nothing result from the check is treated as no row, which leads to an insert. Any
            ' other result, including an empty stored value, leads to an update, so repeated saves
            ' do not add duplicate names.
            If dbConn.ExecuteScalar("Select Value From Options Where Name='ExpiryDays' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value=@Value Where Name='ExpiryDays'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('ExpiryDays',@Value)")
            End If

            'Sale Return
            dbConn.ClearParameters()
            dbConn.AddParameter("@Value", txtSaleReturnDeductionPercentage.Text)
            If dbConn.ExecuteScalar("Select Value From Options Where Name='SaleReturnDeductionPercentage' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value=@Value Where Name='SaleReturnDeductionPercentage'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('SaleReturnDeductionPercentage',@Value)")
            End If

            'Company's Information
            dbConn.ClearParameters()
            dbConn.AddParameter("@Value", txtBusinessTitle.Text)
            If dbConn.ExecuteScalar("Select Value From Options Where Name='BusinessTitle' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value=@Value Where Name='BusinessTitle'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('BusinessTitle',@Value)")
            End If

            dbConn.ClearParameters()
            dbConn.AddParameter("@Value", txtAddressLine1.Text)
            If dbConn.ExecuteScalar("Select Value From Options Where Name='AddressLine1' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value=@Value Where Name='AddressLine1'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('AddressLine1',@Value)")
            End If

            dbConn.ClearParameters()
            dbConn.AddParameter("@Value", txtAddressLine2.Text)
            If dbConn.ExecuteScalar("Select Value From Options Where Name='AddressLine2' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value=@Value Where Name='AddressLine2'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('AddressLine2',@Value)")
            End If

            dbConn.ClearParameters()
            dbConn.AddParameter("@Value", txtLicenseNo.Text)
            If dbConn.ExecuteScalar("Select Value From Options Where Name='LicenseNo' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value=@Value Where Name='LicenseNo'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('LicenseNo',@Value)")
            End If

            dbConn.ClearParameters()
            dbConn.AddParameter("@Value", txtDiscount.Text)
            If dbConn.ExecuteScalar("Select Value From Options Where Name='Discount' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value=@Value Where Name='Discount'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('Discount',@Value)")
            End If

            dbConn.ClearParameters()
            dbConn.AddParameter("@Value", txtTerms.Text)
            If dbConn.ExecuteScalar("Select Value From Options Where Name='Terms' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value=@Value Where Name='Terms'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('Terms',@Value)")
            End If

            ' The nested IIf checks Distribution first, then General Store, and falls back to
            ' Pharmacy when neither is checked. Pharmacy is therefore written even if no category
            ' button is checked. These three strings must match the ones Options_Load compares
            ' against.
            Dim sBusinessCategory As String = IIf(rdDistribution.Checked, "Distribution", IIf(rdGeneralStore.Checked, "General Store", "Pharmacy"))
            If dbConn.ExecuteScalar("Select Value From Options Where Name='BusinessCategory' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value='" & sBusinessCategory & "' Where Name='BusinessCategory'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('BusinessCategory','" & sBusinessCategory & "')")
            End If

            ' Writes Thermal or A4. Options_Load tells these apart only by testing for Thermal.
            Dim sInvoicePageType As String = IIf(rdThermalPrinter.Checked, "Thermal", "A4")
            If dbConn.ExecuteScalar("Select Value From Options Where Name='InvoicePageType' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value='" & sInvoicePageType & "' Where Name='InvoicePageType'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('InvoicePageType','" & sInvoicePageType & "')")
            End If

            ' The same combo selection is stored here as InvoicePageSize and again further down as
            ' ThermalPageWidth. Only ThermalPageWidth is read back when the form loads.
            Dim sInvoicePageSize As String = cmbThermalPageSize.SelectedItem
            If dbConn.ExecuteScalar("Select Value From Options Where Name='InvoicePageSize' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value='" & sInvoicePageSize & "' Where Name='InvoicePageSize'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('InvoicePageSize','" & sInvoicePageSize & "')")
            End If

            ' Starts empty, and stays empty if no sticker button is checked. The empty string is
            ' then stored, and Options_Load matches it to none of its cases.
            Dim sStickerSize As String = ""
            If rdThreeStickers.Checked Then
                sStickerSize = "ThreeStickers"
            ElseIf rdNameAndPrice.Checked Then
                sStickerSize = "NameAndPrice"
            ElseIf rdStickerA4.Checked Then
                sStickerSize = "StickerA4"
            ElseIf rdStickerThermal.Checked Then
                sStickerSize = "StickerThermal"
            End If

            If dbConn.ExecuteScalar("Select Value From Options Where Name='StickerSize' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value='" & sStickerSize & "' Where Name='StickerSize'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('StickerSize','" & sStickerSize & "')")
            End If

            Dim sLoginScreen As String
            ' Check boxes are stored as "1" or "0", the values Options_Load compares against.
            sLoginScreen = If(chkLoginScreen.Checked = True, "1", "0")

            If dbConn.ExecuteScalar("Select Value From Options Where Name='LoginScreen' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value='" & sLoginScreen & "' Where Name='LoginScreen'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('LoginScreen','" & sLoginScreen & "')")
            End If

            Dim sDiscountDisableOnNewSale As String
            sDiscountDisableOnNewSale = If(chkDiscountDisableOnNewSale.Checked = True, "1", "0")

            If dbConn.ExecuteScalar("Select Value From Options Where Name='DiscountDisableOnNewSale' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value='" & sDiscountDisableOnNewSale & "' Where Name='DiscountDisableOnNewSale'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('DiscountDisableOnNewSale','" & sDiscountDisableOnNewSale & "')")
            End If

            Dim sTutorial As String
            sTutorial = If(chkTutorialShow.Checked = True, "1", "0")

            If dbConn.ExecuteScalar("Select Value From Options Where Name='TutorialShow' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value='" & sTutorial & "' Where Name='TutorialShow'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('TutorialShow','" & sTutorial & "')")
            End If

            Dim sShowProductCode As String
            sShowProductCode = If(chkShowProductCodeField.Checked = True, "1", "0")

            If dbConn.ExecuteScalar("Select Value From Options Where Name='ProductCodeField' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value='" & sShowProductCode & "' Where Name='ProductCodeField'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('ProductCodeField','" & sShowProductCode & "')")
            End If

            Dim sShowBarcode As String
            sShowBarcode = If(chkShowBarcodeField.Checked = True, "1", "0")

            If dbConn.ExecuteScalar("Select Value From Options Where Name='BarcodeField' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value='" & sShowBarcode & "' Where Name='BarcodeField'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('BarcodeField','" & sShowBarcode & "')")
            End If

            Dim sAlerts As String
            sAlerts = If(chkAlertsShow.Checked = True, "1", "0")

            If dbConn.ExecuteScalar("Select Value From Options Where Name='AlertsShow' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value='" & sAlerts & "' Where Name='AlertsShow'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('AlertsShow','" & sAlerts & "')")
            End If

            'Printing 
            dbConn.ClearParameters()
            ' Margins and sticker sizes are saved as raw text with no numeric check. Options_Load
            ' shows them back exactly as stored.
            dbConn.AddParameter("@Value", txtLeftMargin.Text)
            If dbConn.ExecuteScalar("Select Value From Options Where Name='LeftMargin' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value=@Value Where Name='LeftMargin'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('LeftMargin',@Value)")
            End If

            dbConn.ClearParameters()
            dbConn.AddParameter("@Value", txtTopMargin.Text)
            If dbConn.ExecuteScalar("Select Value From Options Where Name='TopMargin' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value=@Value Where Name='TopMargin'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('TopMargin',@Value)")
            End If

            ' This is the key Options_Load reads to restore the combo. The selected item's text is
            ' joined directly into the SQL.
            If dbConn.ExecuteScalar("Select Value From Options Where Name='ThermalPageWidth' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value='" + cmbThermalPageSize.SelectedItem + "' Where Name='ThermalPageWidth'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('ThermalPageWidth','" + cmbThermalPageSize.SelectedItem + "')")
            End If

            dbConn.ClearParameters()
            dbConn.AddParameter("@Value", txtStickerHight.Text)
            If dbConn.ExecuteScalar("Select Value From Options Where Name='StickerHight' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value=@Value Where Name='StickerHight'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('StickerHight',@Value)")
            End If

            dbConn.ClearParameters()
            dbConn.AddParameter("@Value", txtStickerWidth.Text)
            If dbConn.ExecuteScalar("Select Value From Options Where Name='StickerWidth' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value=@Value Where Name='StickerWidth'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('StickerWidth',@Value)")
            End If

            'Accounting Part
            Dim sAutoPartyLedgers As String
            ' The ledger flags are written even when the accounting module is off and the boxes
            ' are disabled. Because the disabled boxes still hold their loaded values, the stored
            ' flags stay as they were.
            sAutoPartyLedgers = If(chkAutomaticPartyLedgers.Checked, "1", "0")

            If dbConn.ExecuteScalar("Select Value From Options Where Name='AutomaticPartyLedgers' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value='" & sAutoPartyLedgers & "' Where Name='AutomaticPartyLedgers'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('AutomaticPartyLedgers','" & sAutoPartyLedgers & "')")
            End If

            Dim sAutoBankLedgers As String
            sAutoBankLedgers = If(chkAutomaticBankLedgers.Checked, "1", "0")

            If dbConn.ExecuteScalar("Select Value From Options Where Name='AutomaticBankLedgers' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value='" & sAutoBankLedgers & "' Where Name='AutomaticBankLedgers'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('AutomaticBankLedgers','" & sAutoBankLedgers & "')")
            End If

            Dim sAutoInventoryLedgers As String
            sAutoInventoryLedgers = If(chkAutomaticInventoryLedgers.Checked, "1", "0")

            If dbConn.ExecuteScalar("Select Value From Options Where Name='AutomaticInventoryLedgers' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update Options set Value='" & sAutoInventoryLedgers & "' Where Name='AutomaticInventoryLedgers'")
            Else
                dbConn.ExecuteNonQuery("Insert Into Options Values('AutomaticInventoryLedgers','" & sAutoInventoryLedgers & "')")
            End If

            ' SaveCompanyLogo opens its own connection and shows its own errors without
            ' rethrowing. A logo failure therefore does not skip the options reload or the
            ' confirmation toast.
            SaveCompanyLogo()

            'Reload options again
            Utility.GlobalOptions.LoadOptions()

            ' Reached only when no statement above threw.
            ShowMessageToast(Me, "Options Saved.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbConn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Flushes the database after the user confirms. Every table not on the exclusion list is
    ''' emptied, the chart of accounts and linked accounts are rebuilt from a template pair, and
    ''' companies and locations are trimmed to code '1'. All of this shares one ReadCommitted
    ''' transaction, so any failure undoes the whole flush.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim dbConn As New DBConn, sSQL As String = ""
        Dim bFlushed As Boolean = False

        Try
            dbConn.Open()
            ' The table list is read inside the same transaction as the deletes.
            dbConn.BeginTransaction(IsolationLevel.ReadCommitted)

            If MessageBox.Show("Are you sure you want to flush all your database entries? This will also close all opened tabs.", "Database Flush Warning", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                ' DatabaseMode chooses the catalogue query. SQL Compact lists tables through
                ' INFORMATION_SCHEMA.TABLES, and other modes use sys.tables. Both return the
                ' column as name for the loop.
                If DatabaseMode = DatabaseModes.SQLCompact Then
                    'Delete All Transations Data
                    Dim dt As DataTable = dbConn.ExecuteDataTable("SELECT Table_Name as name From INFORMATION_SCHEMA.TABLES where " & _
                                                                  "Table_Name not in ('LinkedAccounts', 'ChartOfAccounts', 'LinkedAccounts_BribeLor', 'ChartOfAccounts_BribeLor', " & _
                                                                  "'LinkedAccounts_Retaila', 'ChartOfAccounts_Retaila', 'CompaniesManager', 'LocationsManager', " & _
                                                                  "'Options', 'BinaryOptions', 'ProductsManager_Medicines', " & _
                                                                  "'Categories_Medicines', 'Companies_Medicines') order by name")
                    ' The SQL Compact and SQL Server branches list the same excluded tables, and
                    ' the two lists must stay identical. Excluded are the account templates,
                    ' Options, BinaryOptions, the medicine catalogue tables, and the tables that are reset or
                    ' trimmed below.
                    For Each row As DataRow In dt.Rows

                        ' Table names come from the catalogue and are wrapped in brackets, so
                        ' names with spaces or reserved words still parse. Deletes run in
                        ' alphabetical order, and any delete that throws rolls back the whole
                        ' flush.
                        dbConn.ExecuteNonQuery("Delete from [" & row("name") & "]")

                    Next row
                Else
                    'Delete All Transations Data
                    Dim dt As DataTable = dbConn.ExecuteDataTable("select name from sys.tables where name not in ('LinkedAccounts', 'ChartOfAccounts', " & _
                                                                  "'LinkedAccounts_BribeLor', 'ChartOfAccounts_BribeLor', 'LinkedAccounts_Retaila', 'ChartOfAccounts_Retaila', " & _
                                                                 "'CompaniesManager', 'LocationsManager', " & _
                                                                  "'Options', 'BinaryOptions', 'ProductsManager_Medicines', 'Categories_Medicines', 'Companies_Medicines') order by name")
                    ' The same per-table delete as the SQL Compact branch.
                    For Each row As DataRow In dt.Rows

                        dbConn.ExecuteNonQuery("Delete from [" & row("name") & "]")

                    Next row
                End If


                'Delete All Chart of Accounts, Reload it and insert flags
                If g_bCustomChartOfAccountsSetup Then
                    ' ChartOfAccounts and LinkedAccounts are skipped by the loop so they can be
                    ' emptied and refilled here. The custom setup copies the _BribeLor templates;
                    ' otherwise the _Retaila templates are used. Select * needs each template to
                    ' have the same columns in the same order as its target.
                    dbConn.ExecuteNonQuery("Delete From ChartOfAccounts")
                    dbConn.ExecuteNonQuery("Delete From LinkedAccounts")

                    ' The copies run after both deletes, so the template rows replace the accounts
                    ' rather than adding to them.
                    dbConn.ExecuteNonQuery("Insert Into ChartOfAccounts Select * From ChartOfAccounts_BribeLor")
                    dbConn.ExecuteNonQuery("Insert Into LinkedAccounts Select * From LinkedAccounts_BribeLor")
                Else
                    dbConn.ExecuteNonQuery("Delete From ChartOfAccounts")
                    dbConn.ExecuteNonQuery("Delete From LinkedAccounts")

                    dbConn.ExecuteNonQuery("Insert Into ChartOfAccounts Select * From ChartOfAccounts_Retaila")
                    dbConn.ExecuteNonQuery("Insert Into LinkedAccounts Select * From LinkedAccounts_Retaila")
                End If

                'Delete all Companies and Locations except for the 1st inserted on Creation
                dbConn.ExecuteNonQuery("Delete From CompaniesManager Where Code <> '1'")
                ' CompaniesManager and LocationsManager are left out of the bulk delete so that
                ' only the rows with code '1' survive. Code is compared as text.
                dbConn.ExecuteNonQuery("Delete From LocationsManager Where Code <> '1'")

                ShowMessageToast(Me, "Database Flushed.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                ' bFlushed carries the user's confirmation past the commit, because the reloads
                ' below must run only after a flush that actually happened.
                bFlushed = True
            End If

            ' The commit runs whether or not the flush was confirmed. The reload of linked
            ' accounts and options, and CloseAllTabs, run only after a confirmed flush.
            dbConn.CommitTransaction()

            If bFlushed Then
                'Reload All Accounts
                FillLinkedAccountsDataSet()
                ' Options itself is never deleted, so this reload picks up the same settings
                ' together with the refilled accounts.
                Utility.GlobalOptions.LoadOptions()

                'Close all opened tabs
                CloseAllTabs()
            End If

        Catch ex As Exception
            ' Rolls back every delete and copy made so far, including the template inserts,
            ' leaving the data as it was before the button was pressed.
            dbConn.RollbackTransaction()
            MsgBox(ex.Message)
        Finally
            dbConn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Lets the picture control pick an image. Nothing reaches the database until OK runs
    ''' SaveCompanyLogo.
    ''' </summary>
    Private Sub btnBrowsePicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowsePicture.Click
        PictureEditLogo.LoadImage()
    End Sub
    ''' <summary>
    ''' Serializes the displayed logo and writes it as the CompanyLogo row in BinaryOptions, using
    ''' the same select-then-update-or-insert pattern as the text settings. With no image it returns
    ''' at once, so clearing the picture leaves any stored logo in place.
    ''' </summary>
    Public Sub SaveCompanyLogo()
        If PictureEditLogo.Image Is Nothing Then Exit Sub

        'Saves the image to the picture box.
        Dim curImage As Byte()
        Dim memstream As New IO.MemoryStream
        ' RawFormat keeps the format the image was loaded in; for example, a PNG file is stored as
        ' PNG bytes.
        PictureEditLogo.Image.Save(memstream, PictureEditLogo.Image.RawFormat)
        curImage = memstream.ToArray()
        memstream.Close()

        Dim dbConn As New DBConn()
        Try
            'Save to company log
            dbConn.Open()

            dbConn.ClearParameters()
            ' The bytes are bound as a parameter rather than built into the SQL text. The insert
            ' assumes BinaryOptions has the columns Name then Value in that order.
            dbConn.AddParameter("@Logo", curImage)
            If dbConn.ExecuteScalar("Select Value From BinaryOptions Where Name='CompanyLogo' ") IsNot Nothing Then
                dbConn.ExecuteNonQuery("Update BinaryOptions set Value=@Logo Where Name='CompanyLogo'")
            Else
                dbConn.ExecuteNonQuery("Insert Into BinaryOptions Values('CompanyLogo',@Logo)")
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbConn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the CompanyLogo blob and decodes it into the picture control. When the row is missing
    ''' or its value is NULL, the control is cleared instead.
    ''' </summary>
    Public Sub LoadCompanyLogo()
        Dim dbConn As New DBConn()
        Try
            dbConn.Open()

            Dim picData As Object = dbConn.ExecuteScalar("Select Value From BinaryOptions Where Name='CompanyLogo'")
            ' And does not short-circuit, so both tests always run. Both are reference
            ' comparisons, so neither throws when picData is Nothing.
            If picData IsNot Nothing And picData IsNot DBNull.Value Then
                Dim bytes() As Byte = CType(picData, Byte())
                ' The stream is left open, because an Image built with FromStream needs its stream
                ' for as long as the image is used.
                Dim memstream As New IO.MemoryStream(bytes)
                PictureEditLogo.Image = Image.FromStream(memstream)
            Else
                PictureEditLogo.Image = Nothing
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Closes without saving. Any edits exist only in the controls and are lost.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Replaces the inventory with the medicine catalogue. After confirmation it empties
    ''' ProductsManager, Categories and Companies and copies each one from its _Medicines table, all
    ''' in one transaction. Select * needs each source table to match its target's columns in the
    ''' same order.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadMedicines.Click
        Dim dbConn As New DBConn, sSQL As String = ""

        Try
            dbConn.Open()
            dbConn.BeginTransaction(IsolationLevel.ReadCommitted)

            ' Declining skips every statement inside, but the transaction below is still
            ' committed.
            If MessageBox.Show("Are you sure you want to flush all your current inventory entries and load Medicines?", "Inventory Flush Warning", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                dbConn.ExecuteNonQuery("Delete From ProductsManager")
                dbConn.ExecuteNonQuery("Delete From Categories")
                dbConn.ExecuteNonQuery("Delete From Companies")

                ' Products are copied before companies and categories. Because everything shares
                ' one transaction, a failing copy also rolls back the three deletes.
                dbConn.ExecuteNonQuery("Insert Into ProductsManager Select * From ProductsManager_Medicines")
                dbConn.ExecuteNonQuery("Insert Into Companies Select * From Companies_Medicines")
                dbConn.ExecuteNonQuery("Insert Into Categories Select * From Categories_Medicines")

                ShowMessageToast(Me, "Medicines Database Loaded.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)

            End If

            dbConn.CommitTransaction()

        Catch ex As Exception
            dbConn.RollbackTransaction()
            MsgBox(ex.Message)
        Finally
            dbConn.Close()
        End Try
    End Sub

    Private Sub Label23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label23.Click

    End Sub


    ''' <summary>
    ''' rdA4 has no handler of its own. When A4 and Thermal are the two buttons of one group,
    ''' checking either one changes this button's state and raises this event, so a single handler
    ''' covers both.
    ''' </summary>
    Private Sub rdThermalPrinter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdThermalPrinter.CheckedChanged
        If rdA4.Checked = True Then
            cmbThermalPageSize.Enabled = False
        Else
            cmbThermalPageSize.Enabled = True
        End If
    End Sub
End Class
