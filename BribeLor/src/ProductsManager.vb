' Provides a product maintenance form: it lists the selected company's active products by name,
' loads one into the editors, and adds, updates or deletes it in the ProductsManager table.
' Product names work as keys here, since selecting, updating, deleting and reference checks all
' look a product up by name plus g_SelectedCompanyCode. The company, category and unit combos must
' be filled before a product is shown, because loading only selects values already among their
' items. Adding can also create three ledger accounts for the product inside the same transaction
' as the insert. The shared bDiscChanging flag stops the percentage and amount discount fields
' from recomputing each other without end.
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Controls


Public Class ProductsManager

    ''' <summary>
    ''' Guard flag shared by UpdateDiscounts, txtDiscRs_TextChanged, product loading and
    ''' ResetControls; while True, a change to either discount field does not recompute the other.
    ''' </summary>
    Dim bDiscChanging As Boolean = False

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Processes pending window messages before the database loads below begin.
        Application.DoEvents()

        ' These combos must be filled before any product is selected, because
        ' ListProducts_SelectedIndexChanged clears a combo whose stored value is not among its
        ' items.
        PopulateCompanies()
        PopulateCategories()
        PopulateUnits()

        ' Adds the "Add" and "Refresh" buttons whose captions the three ButtonClick handlers below
        ' compare against.
        XtraSuiteFunctions.LookupEdit_AddNewAndRefreshButtons(lkpCOGSAccount)
        XtraSuiteFunctions.LookupEdit_AddNewAndRefreshButtons(lkpIncomeAccount)
        XtraSuiteFunctions.LookupEdit_AddNewAndRefreshButtons(lkpInventoryAccount)

        ' The bonus field appears only for Distribution, and the pack fields only for Pharmacy,
        ' where the stock is also split into packs and loose units.
        If BusinessType <> BusinessTypes.Distribution Then
            txtBonus.Visible = False
            lbBonus.Visible = False
        End If

        If BusinessType <> BusinessTypes.Pharmacy Then
            lblPack.Visible = False
            txtStockPack.Visible = False
            txtPackQuantity1.Visible = False
            txtPackQuantity2.Visible = False
            lblPackSize.Visible = False
            lblSalePricePack.Visible = False
            txtSalePricePack.Visible = False
            lblX.Visible = False
        End If

        If BusinessType = BusinessTypes.Pharmacy Then
            chkExpires.Checked = True
        End If

        If BusinessType = BusinessTypes.Distribution Then
            txtBonus.Visible = True
            lbBonus.Visible = True
            lbUnitORProductGroup.Text = "Product Group"
        Else
            lbUnitORProductGroup.Text = "Unit"
        End If

        ' Without the accounting module the account lookups are disabled but are still filled
        ' below, so a loaded product's stored accounts can still be displayed.
        If Not g_bAccountingModule Then
            lkpCOGSAccount.Enabled = False
            lkpIncomeAccount.Enabled = False
            lkpInventoryAccount.Enabled = False
        End If

        PopulateInventoryAccountsCombo()
        PopulateCOGSAccountsCombo()
        PopulateIncomeAccountsCombo()

        ' These defaults match the ones ResetControls restores, so a freshly opened form and a
        ' reset form start from the same state.
        txtSalePriceLoose.Text = "0"
        txtBonus.Text = "0"
        txtMinimumStockLevel.Text = "10"

        Dim DBCon As New DBConn
        Try
            DBCon.Open()

            Dim dt As DataTable
            ' Only names are listed, and every later lookup goes by name and company code, so two
            ' products with the same name in one company cannot be told apart here.
            dt = DBCon.ExecuteDataTable("Select Name From ProductsManager Where IsActive=1 and CompanyCode=" & _
                                        g_SelectedCompanyCode & " Order By Name")

            For Each dr As DataRow In dt.Rows
                Me.ListProducts.Items.Add(dr("Name"))
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            DBCon.Close()
        End Try

        ' Proposes the next product code, which btnAdd_Click converts to Long when inserting.
        Me.txtCode.Text = GetNewProductID.ToString()

    End Sub
    ''' <summary>
    ''' Fills the inventory lookup with leaf accounts under the Assets header; the COGS and income
    ''' versions below make the same call and differ only in the header (Expenses, Income).
    ''' </summary>
    Public Sub PopulateInventoryAccountsCombo()
        XtraSuiteFunctions.LookupEdit_Load(Me.lkpInventoryAccount, GetLeafNodeAccountsList(CInt(g_SelectedCompanyCode), AccountHeaders.Assets), _
        "AccountCode", "AccountCodeName", "AccountCode,AccountName,AccountType", "Account Code,Account Name,Account Type", "100,130,100", _
        330, 10, "AccountCode", "AccountCode <> ''")
    End Sub
    Public Sub PopulateCOGSAccountsCombo()
        XtraSuiteFunctions.LookupEdit_Load(Me.lkpCOGSAccount, GetLeafNodeAccountsList(CInt(g_SelectedCompanyCode), AccountHeaders.Expenses), _
        "AccountCode", "AccountCodeName", "AccountCode,AccountName,AccountType", "Account Code,Account Name,Account Type", "100,130,100", _
        330, 10, "AccountCode", "AccountCode <> ''")
    End Sub
    Public Sub PopulateIncomeAccountsCombo()
        XtraSuiteFunctions.LookupEdit_Load(Me.lkpIncomeAccount, GetLeafNodeAccountsList(CInt(g_SelectedCompanyCode), AccountHeaders.Income), _
        "AccountCode", "AccountCodeName", "AccountCode,AccountName,AccountType", "Account Code,Account Name,Account Type", "100,130,100", _
        330, 10, "AccountCode", "AccountCode <> ''")
    End Sub
    ''' <summary>
    ''' The button is recognised by its caption text; after the modal chart of accounts closes, the
    ''' list is reloaded so an account added there can be picked at once.
    ''' </summary>
    Private Sub cmbInventoryAccount_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles lkpInventoryAccount.ButtonClick
        If e.Button.Caption = "Refresh" Then
            PopulateInventoryAccountsCombo()
        ElseIf e.Button.Caption = "Add" Then
            Dim fm As New ChartOfAccounts
            fm.ShowDialog()
            PopulateInventoryAccountsCombo()
        End If
    End Sub

    Private Sub cmbCOGSAccount_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles lkpCOGSAccount.ButtonClick
        If e.Button.Caption = "Refresh" Then
            PopulateCOGSAccountsCombo()
        ElseIf e.Button.Caption = "Add" Then
            Dim fm As New ChartOfAccounts
            fm.ShowDialog()
            PopulateCOGSAccountsCombo()
        End If
    End Sub

    Private Sub cmbIncomeAccount_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles lkpIncomeAccount.ButtonClick
        If e.Button.Caption = "Refresh" Then
            PopulateIncomeAccountsCombo()
        ElseIf e.Button.Caption = "Add" Then
            Dim fm As New ChartOfAccounts
            fm.ShowDialog()
            PopulateIncomeAccountsCombo()
        End If
    End Sub

    ''' <summary>
    ''' Saves the selected product. The row is found by the name still held in the list, not by
    ''' txtName, so renaming a product works; the code, expiry flag and service flag are not sent.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Not ValidateControls() Then Exit Sub

        If ListProducts.SelectedIndex < 0 Then
            ShowMessageToast(Me, "Please select the product to be updated.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Exit Sub
        End If

        Dim DBCon As New DBConn
        Try
            DBCon.Open()

            ' The pack size is stored as "first X second", the same form
            ' ListProducts_SelectedIndexChanged splits on x or X when loading.
            DBCon.ExecuteNonQuery(cmd.GetCommand_ProductsManager_Update(CType(ListProducts.SelectedItem, String), _
            txtName.Text, _
            CType(cmbCompany.SelectedItem, String), _
            CType(cmbCategory.SelectedItem, String), _
            txtPackQuantity1.Text & "X" & txtPackQuantity2.Text, _
            CType(txtSalePriceLoose.Text, Double), CType(txtSalePricePack.Text, Double), _
            txtDescription.Text, txtSpecs.Text, Date.Now, _
            CType(txtMinimumStockLevel.Text, Integer), txtBarcode.Text.Trim, _
            CType(cmbUnits.SelectedItem, String), g_SelectedCompanyCode, CType(lkpInventoryAccount.EditValue, String), _
            CType(lkpCOGSAccount.EditValue, String), CType(lkpIncomeAccount.EditValue, String), CType(txtdiscount.Text, Double), _
            CType(txtDiscRs.Text, Double)), True)

            ' After a rename, the list entry is replaced at the same index so the list keeps its
            ' order and keeps matching the names stored in the database.
            If txtName.Text <> ListProducts.SelectedItem Then
                Dim curIndex As Integer = ListProducts.SelectedIndex

                ListProducts.Items.RemoveAt(curIndex)
                ListProducts.Items.Insert(curIndex, txtName.Text)
            End If

            ShowMessageToast(Me, "Product Updated", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
        Catch ex As Exception
            ' Duplicate codes or names are recognised by the SQL Server error text prefix and
            ' shown as a friendly message; any other error is shown as is.
            If ex.Message.StartsWith("Violation of PRIMARY KEY") Or ex.Message.StartsWith("Violation of UNIQUE KEY") Then
                ShowMessageToast(Me, "Either code or name already exists. Please choose some other.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Else
                MsgBox(ex.Message)
            End If
        Finally
            DBCon.Close()
        End Try
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks the fields in a fixed order and stops at the first failure, focusing that field and
    ''' returning False. The barcode lookup runs first, before any check, and receives the current
    ''' code; the barcode check then fails whenever the barcode is not blank and the lookup returned
    ''' a value, which is shown in the message.
    ''' </summary>
    Public Function ValidateControls() As Boolean
        Dim barcodeExistsWithCode As String = BarcodeExists(txtBarcode.Text, txtCode.Text)

        If txtCode.Text = "" Then
            ShowMessageToast(Me, "Please enter Product Code", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtCode.Focus()
            Return False

        ElseIf txtName.Text = "" Then
            ShowMessageToast(Me, "Please enter Product Name", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtName.Focus()
            Return False

        ElseIf (Not IsNumericGreaterThanZero(txtPackQuantity1.Text) Or Not IsNumericGreaterThanZero(txtPackQuantity2.Text)) And _
        BusinessType = BusinessTypes.Pharmacy Then
            ShowMessageToast(Me, "Please enter Pack Size in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtPackQuantity1.Focus()
            Return False

        ElseIf txtMinimumStockLevel.Text = "" Or Not IsNumeric(txtMinimumStockLevel.Text) Then
            ShowMessageToast(Me, "Please enter Minimum Stock Level in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtMinimumStockLevel.Focus()
            Return False

        ElseIf Not IsNumeric(txtSalePriceLoose.Text) Then
            ShowMessageToast(Me, "Please enter Sales Price in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtSalePriceLoose.Focus()
            Return False

        ElseIf Not (txtBarcode.Text.Trim = String.Empty) And barcodeExistsWithCode IsNot Nothing Then
            ShowMessageToast(Me, "This barcode already exists for [" & barcodeExistsWithCode & "]", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            SetFocusWithTextSelected(txtBarcode)
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Draws random barcodes until BarcodeExists returns Nothing for one, showing each candidate in
    ''' txtBarcode; the loop has no limit on attempts.
    ''' </summary>
    Public Sub GetNewBarcode()
        Dim strNewBarcode As String = GetRandomBarcode()
        Me.txtBarcode.Text = strNewBarcode

        Do Until BarcodeExists(strNewBarcode, Me.txtCode.Text) Is Nothing
            strNewBarcode = GetRandomBarcode()
            Me.txtBarcode.Text = strNewBarcode
        Loop
    End Sub
    ''' <summary>
    ''' Inserts the new product and, when g_bAutomaticInventoryLedgers is set, its three ledger
    ''' accounts, all in one ReadCommitted transaction, so a failure in either step rolls back the
    ''' whole insert.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If Not ValidateControls() Then Exit Sub

        Dim DBCon As New DBConn
        Try

            DBCon.Open()
            DBCon.BeginTransaction(IsolationLevel.ReadCommitted)

            ' Stock, value and purchase-price fields start at zero, the flags are stored as 0 or
            ' 1, and an empty discount field counts as 0.
            DBCon.ExecuteNonQuery(cmd.GetCommand_ProductsManager_Insert(CType(txtCode.Text, Long), _
            txtName.Text, _
            CType(cmbCompany.SelectedItem, String), _
            CType(cmbCategory.SelectedItem, String), _
            txtPackQuantity1.Text & "X" & txtPackQuantity2.Text, _
            0, 0, 0, 0, CType(txtSalePriceLoose.Text, Decimal), 0, _
            txtDescription.Text, txtSpecs.Text, 1, Date.Now, _
            CType(txtMinimumStockLevel.Text, Integer), CType(IIf(chkExpires.Checked, 1, 0), Short), txtBarcode.Text.Trim, _
            CType(cmbUnits.SelectedItem, String), CType(g_SelectedCompanyCode, Long), _
            CType(lkpInventoryAccount.EditValue, String), CType(lkpCOGSAccount.EditValue, String), _
            CType(lkpIncomeAccount.EditValue, String), 0, _
            CDbl(IIf(txtdiscount.Text = "", 0, txtdiscount.Text)), _
            CShort(IIf(chkService.Checked, 1, 0)), _
            CDbl(IIf(txtDiscRs.Text = "", 0, txtDiscRs.Text))), True)

            ' A False result becomes an exception so the Catch block rolls back the product
            ' insert; on success the lookups are reloaded to include the new accounts.
            If g_bAutomaticInventoryLedgers Then
                If Not AddInventoryLedgerAccounts(txtName.Text, DBCon) Then
                    Throw New Exception("Error creating automatic Inventory Ledger Accounts. Kindly go to System Accounts and verify settings.")
                End If
                PopulateCOGSAccountsCombo()
                PopulateIncomeAccountsCombo()
                PopulateInventoryAccountsCombo()
            End If

            ListProducts.Items.Add(txtName.Text)
            DBCon.CommitTransaction()
            ShowMessageToast(Me, "Product Added", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            ' Resetting clears the editors and fetches a new product code for the next entry.
            ResetControls()

        Catch ex As Exception
            DBCon.RollbackTransaction()
            If ex.Message.StartsWith("Violation of PRIMARY KEY") Or ex.Message.StartsWith("Violation of UNIQUE KEY") Then
                ShowMessageToast(Me, "Either code or name already exists. Please choose some other.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Else
                MsgBox(ex.Message)
            End If
        Finally
            DBCon.Close()
        End Try
    End Sub
    ''' <summary>
    ''' For each of the inventory, COGS and sales headers in turn, it reads the header account,
    ''' makes a new code under it, adds an account named after the product one level below the
    ''' header, then stores that code on the product row found by txtCode. It returns False as soon
    ''' as a header is missing or any step throws; accounts already made by then stay unless the
    ''' caller's transaction rolls them back.
    ''' </summary>
    Public Function AddInventoryLedgerAccounts(ByVal Name As String, ByRef dbCon As DBConn) As Boolean
        AddInventoryLedgerAccounts = True
        Dim newCode As String
        Try
            Dim inventoryHeadAcc As String
            Dim cogsHeadAcc As String
            Dim salesHeadAcc As String

            inventoryHeadAcc = GetInventoryHeaderAccount()
            If inventoryHeadAcc Is DBNull.Value OrElse inventoryHeadAcc Is Nothing Then
                AddInventoryLedgerAccounts = False
                Exit Function
            End If

            newCode = GetNewAccountCode(inventoryHeadAcc)
            Add_ChartOfAccounts(newCode, 0, 0, inventoryHeadAcc, "", Name, _
            "System Generated Inventory Account", 0, 0, "Debitor", "Assets", False, False, GetAccountLevel(inventoryHeadAcc) + 1, False, CInt(g_SelectedCompanyCode))
            ' These updates run on the caller's dbCon, so in btnAdd_Click they share the insert's
            ' open transaction and can see the row just inserted.
            ExecuteNonQuery("Update ProductsManager Set InventoryAccountCode='" & newCode & "' Where Code=" & txtCode.Text, dbCon)

            cogsHeadAcc = GetCostOfGoodsSoldHeaderAccount()
            If cogsHeadAcc Is DBNull.Value OrElse cogsHeadAcc Is Nothing Then
                AddInventoryLedgerAccounts = False
                Exit Function
            End If

            newCode = GetNewAccountCode(cogsHeadAcc)
            Add_ChartOfAccounts(newCode, 0, 0, cogsHeadAcc, "", Name, _
            "System Generated COGS Account", 0, 0, "Debitor", "Expenses", False, False, GetAccountLevel(cogsHeadAcc) + 1, False, CInt(g_SelectedCompanyCode))
            ExecuteNonQuery("Update ProductsManager Set COGSAccountCode='" & newCode & "' Where Code=" & txtCode.Text, dbCon)

            salesHeadAcc = GetSalesHeaderAccount()
            If salesHeadAcc Is DBNull.Value OrElse salesHeadAcc Is Nothing Then
                AddInventoryLedgerAccounts = False
                Exit Function
            End If

            newCode = GetNewAccountCode(salesHeadAcc)
            Add_ChartOfAccounts(newCode, 0, 0, salesHeadAcc, "", Name, _
            "System Generated Inventory Sales Account", 0, 0, "Creditor", "Income", False, False, GetAccountLevel(salesHeadAcc) + 1, False, CInt(g_SelectedCompanyCode))
            ExecuteNonQuery("Update ProductsManager Set IncomeAccountCode='" & newCode & "' Where Code=" & txtCode.Text, dbCon)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Loads the product whose name is selected into every editor. PackQuantity is split on x or X;
    ''' for example "3X10" gives pack fields 3 and 10 and a pack size of 30 loose units.
    ''' </summary>
    Private Sub ListProducts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListProducts.SelectedIndexChanged
        Dim PackSeparators As Char() = {"x"c, "X"c}
        Dim DBCon As New DBConn

        Try
            DBCon.Open()
            Dim dt As DataTable
            dt = DBCon.ExecuteDataTable("Select * from ProductsManager Where Name='" & Replace(CType(ListProducts.SelectedItem, String), "'", "''") & "' And CompanyCode=" & g_SelectedCompanyCode)

            Dim productPack As Integer
            For Each dr As DataRow In dt.Rows
                productPack = CInt(dr("PackQuantity").ToString.Split(PackSeparators)(0)) * _
                              CInt(dr("PackQuantity").ToString.Split(PackSeparators)(1))
                Me.txtCode.Text = CType(dr("Code"), String)

                Me.txtName.Text = CType(dr("Name"), String)

                ' A combo gets a value only when the stored value is one of its items; otherwise,
                ' including when the column is DBNull, it is cleared.
                If dr("Company") Is Nothing Or Not cmbCompany.Items.Contains(dr("Company")) Then
                    cmbCompany.SelectedIndex = -1
                Else
                    cmbCompany.SelectedItem = dr("Company")
                End If

                If dr("Category") Is Nothing Or Not cmbCategory.Items.Contains(dr("Category")) Then
                    cmbCategory.SelectedIndex = -1
                Else
                    cmbCategory.SelectedItem = dr("Category")
                End If

                If dr("Unit") Is Nothing Or Not cmbUnits.Items.Contains(dr("Unit")) Then
                    cmbUnits.SelectedIndex = -1
                Else
                    cmbUnits.SelectedItem = dr("Unit")
                End If

                Me.txtPackQuantity1.Text = dr("PackQuantity").ToString.Split(PackSeparators)(0)
                Me.txtPackQuantity2.Text = dr("PackQuantity").ToString.Split(PackSeparators)(1)

                ' Services have no stock or value, so zeros are shown for them whatever is stored.
                If CBool(dr("IsService")) Then
                    Me.txtValue.Text = "0"
                Else
                    Me.txtValue.Text = CType(dr("CurrentValue"), Double).ToString("N2")
                End If

                If CBool(dr("IsService")) Then
                    Me.txtStockLoose.Text = "0"
                Else
                    ' With a pack size of 1, all stock is shown as loose. Otherwise stock is
                    ' split; for example 75 loose units with pack size 30 gives 2 packs (floor of
                    ' 2.5) and 15 loose units (75 mod 30).
                    If productPack = 1 Then
                        Me.txtStockPack.Text = "0"
                        Me.txtStockLoose.Text = CStr(CType(dr("CurrentStockLoose"), Double))
                    Else
                        Me.txtStockPack.Text = Math.Floor(CType(dr("CurrentStockLoose"), Long) / productPack)
                        Me.txtStockLoose.Text = CStr(CType(dr("CurrentStockLoose"), Double) Mod productPack)
                    End If
                End If

                If dr("Bonus") Is Nothing Or dr("Bonus") Is DBNull.Value Then
                    Me.txtBonus.Text = "0"
                Else
                    Me.txtBonus.Text = CType(dr("Bonus"), String)
                End If

                ' The guard keeps the stored percentage and amount as they are, instead of letting
                ' each assignment recompute the other field.
                bDiscChanging = True
                If dr("Discount") Is Nothing Or dr("Discount") Is DBNull.Value Then
                    Me.txtdiscount.Text = "0"
                Else
                    Me.txtdiscount.Text = CType(dr("Discount"), String)
                End If

                ' The discount amount is shown as 0 when it is missing or when the last sale price
                ' is not positive.
                If (dr("DiscountRs") Is Nothing Or dr("DiscountRs") Is DBNull.Value) Or dr("LastSalePriceLoose") <= 0 Then
                    Me.txtDiscRs.Text = "0"
                Else
                    Me.txtDiscRs.Text = CType(dr("DiscountRs"), String)
                End If
                bDiscChanging = False

                ' Average cost is current value divided by loose stock, for example 450 / 30 =
                ' 15.00; zero stock shows 0.00, which avoids the division.
                If CType(dr("CurrentStockLoose"), Double) <> 0 Then
                    If CBool(dr("IsService")) Then
                        Me.txtAvgCostLoose.Text = "0"
                    Else
                        txtAvgCostLoose.Text = (CType(dr("CurrentValue"), Double) / CType(dr("CurrentStockLoose"), Double)).ToString("N2")
                    End If
                Else
                    Me.txtAvgCostLoose.Text = "0.00"
                End If

                Me.txtLastPurchasePriceLoose.Text = (CType(dr("LastPurchasePriceLoose"), Double)).ToString("N2")

                Me.txtSalePriceLoose.Text = (CType(dr("LastSalePriceLoose"), Double)).ToString("N2")

                Me.txtDescription.Text = CType(dr("Description"), String)

                Me.txtSpecs.Text = CType(dr("Specification"), String)

                Me.txtBarcode.Text = CStr(If(dr("Barcode") Is DBNull.Value, "", dr("Barcode")))

                Me.txtMinimumStockLevel.Text = CType(dr("MinimumStockLevelPack"), String)

                ' The expiry and service flags are locked for existing products, since the update
                ' does not save them; ResetControls unlocks them for a new entry.
                chkExpires.Enabled = False
                chkService.Enabled = False
                chkExpires.Checked = CType(IIf(dr("Expires") = 1, True, False), Boolean)
                chkService.Checked = CType(IIf(dr("IsService") = 1, True, False), Boolean)

                Me.lkpCOGSAccount.EditValue = dr("COGSAccountCode")
                Me.lkpInventoryAccount.EditValue = dr("InventoryAccountCode")
                Me.lkpIncomeAccount.EditValue = dr("IncomeAccountCode")
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            DBCon.Close()
        End Try
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ResetControls()
    End Sub
    ''' <summary>
    ''' Returns the form to new-product mode: clears selection and editors, restores the defaults
    ''' Form1_Load sets, sets the pack size to 1 X 1 and fetches a fresh product code.
    ''' </summary>
    Public Sub ResetControls()
        ' Pharmacy products default to expiring, the same rule Form1_Load applies.
        If BusinessType = BusinessTypes.Pharmacy Then
            chkExpires.Checked = True
        Else
            chkExpires.Checked = False
        End If
        chkExpires.Enabled = True

        chkService.Checked = False
        chkService.Enabled = True

        ListProducts.SelectedIndex = -1

        txtCode.Text = ""
        txtName.Text = ""
        cmbCompany.SelectedIndex = -1
        cmbCategory.SelectedIndex = -1
        cmbUnits.SelectedIndex = -1

        txtDescription.Text = ""
        txtSpecs.Text = ""
        txtValue.Text = ""
        txtStockLoose.Text = ""
        txtBonus.Text = "0"

        txtLastPurchasePriceLoose.Text = ""
        txtSalePriceLoose.Text = "0"
        txtAvgCostLoose.Text = ""

        txtName.ReadOnly = False

        txtPackQuantity1.Text = "1"
        txtPackQuantity2.Text = "1"
        txtBarcode.Focus()

        txtCode.Text = GetNewProductID.ToString
        txtBarcode.Text = ""
        txtMinimumStockLevel.Text = "10"

        lkpCOGSAccount.EditValue = Nothing
        lkpIncomeAccount.EditValue = Nothing
        lkpInventoryAccount.EditValue = Nothing

        ' The discount fields are cleared under the guard so that clearing one does not run a
        ' calculation on the other.
        bDiscChanging = True
        txtdiscount.Text = ""
        txtDiscRs.Text = ""
        bDiscChanging = False
    End Sub
    ''' <summary>
    ''' Deletes the selected product by name and company, but only when HasReferences finds no use
    ''' of it and the user confirms.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If ListProducts.SelectedIndex <= -1 Then Exit Sub

        If HasReferences(CStr(Me.ListProducts.SelectedItem)) Then
            ShowMessageToast(Me, "This Product cannot be deleted as it has active references.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Exit Sub
        End If

        Dim DBCon As New DBConn
        Try
            DBCon.Open()

            If MsgBox("Selected product will be deleted. Proceed?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                DBCon.ExecuteNonQuery(cmd.GetCommand_ProductsManager_Delete(CType(ListProducts.SelectedItem, String), g_SelectedCompanyCode), True)
                ListProducts.Items.RemoveAt(ListProducts.SelectedIndex)
                ResetControls()
                ShowMessageToast(Me, "Product deleted", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Else
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            DBCon.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Finds the product's code by name and company, then reports True only when PurchaseBillDetail
    ''' holds a row with that code. On an error the message is shown and the function returns False.
    ''' </summary>
    Private Function HasReferences(ByVal Name As String) As Boolean
        HasReferences = False
        Dim DBCon As New DBConn
        Dim ProductCode As String
        Try
            DBCon.Open()

            ProductCode = DBCon.ExecuteScalar("Select TOP 1 Code From ProductsManager Where Name='" & Replace(Name, "'", "''") & "' And CompanyCode=" & g_SelectedCompanyCode)

            If DBCon.ExecuteScalar("Select Top 1 ProductCode From PurchaseBillDetail Where ProductCode='" & ProductCode & "'") IsNot Nothing Then
                Return True
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            DBCon.Close()
        End Try
    End Function
    ''' <summary>
    ''' After the companies dialog closes, the combo is rebuilt so new entries appear; the category
    ''' and unit buttons below do the same for their lists.
    ''' </summary>
    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Companies.ShowDialog()
        PopulateCompanies()
    End Sub
    ''' <summary>
    ''' Clears and refills the company combo with distinct names, kept sorted; PopulateCategories
    ''' and PopulateUnits follow the same pattern for their tables.
    ''' </summary>
    Private Sub PopulateCompanies()
        cmbCompany.Items.Clear()
        cmbCompany.Sorted = True

        Dim DBCon As New DBConn
        Try
            DBCon.Open()

            Dim dt As DataTable
            dt = DBCon.ExecuteDataTable("Select Distinct Company From Companies Order By Company")

            For Each dr As DataRow In dt.Rows
                cmbCompany.Items.Add(dr("Company"))
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            DBCon.Close()
        End Try
    End Sub
    Private Sub PopulateCategories()
        cmbCategory.Items.Clear()
        cmbCategory.Sorted = True

        Dim DBCon As New DBConn
        Try
            DBCon.Open()

            Dim dt As DataTable
            dt = DBCon.ExecuteDataTable("Select Distinct Category From Categories Order By Category")

            For Each dr As DataRow In dt.Rows
                cmbCategory.Items.Add(dr("Category"))
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            DBCon.Close()
        End Try

    End Sub

    Private Sub PopulateUnits()

        cmbUnits.Items.Clear()
        cmbUnits.Sorted = True

        Dim DBCon As New DBConn
        Try
            DBCon.Open()

            Dim dt As DataTable

            dt = DBCon.ExecuteDataTable("Select Distinct Unit From Units Order By Unit")

            For Each dr As DataRow In dt.Rows
                cmbUnits.Items.Add(dr("Unit"))
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            DBCon.Close()
        End Try
    End Sub

    Private Sub txtSelectProduct_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSelectProduct.GotFocus
        ' Removes the placeholder prompt on focus so typing starts from an empty box.
        If txtSelectProduct.Text = "<Select Product by Typing the Name>" Then txtSelectProduct.Text = ""
    End Sub

    Private Sub txtSelectProduct_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSelectProduct.KeyUp
        Try
            If txtSelectProduct.Text <> "<Select Product by Typing the Name>" Then
                ' Selects the first list item that begins with the typed text, which then loads it
                ' through ListProducts_SelectedIndexChanged; when nothing matches, the index is -1
                ' and the selection is cleared.
                ListProducts.SelectedIndex = ListProducts.FindString(txtSelectProduct.Text)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Categories.ShowDialog()
        PopulateCategories()
    End Sub

    Private Sub Button6_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Units.ShowDialog()
        PopulateUnits()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        GetNewBarcode()
    End Sub

    ''' <summary>
    ''' Keeps the pack price at loose price times both pack numbers, for example 12.5 × 3 × 10 =
    ''' 375, then recomputes the discount amount from the percentage.
    ''' </summary>
    Private Sub txtSalePriceLoose_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalePriceLoose.TextChanged
        If txtSalePriceLoose.Text <> String.Empty Then
            Try
                Me.txtSalePricePack.Text = (CType(txtSalePriceLoose.Text, Double) * CInt(Me.txtPackQuantity1.Text) * _
                                            CInt(Me.txtPackQuantity2.Text))
            Catch ex As Exception
                Me.txtSalePricePack.Text = "-1"
                txtSalePriceLoose.Text = "-1"
            End Try

            UpdateDiscounts()
        Else
            Me.txtSalePricePack.Text = ""
        End If

    End Sub
    Private Sub txtdiscount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdiscount.TextChanged
        UpdateDiscounts()
    End Sub
    ''' <summary>
    ''' Turns the percentage into an amount: a price of 200 with 5 percent gives 10. The guard stops
    ''' txtDiscRs_TextChanged from recomputing the percentage, and the Catch block clears it so a
    ''' non-numeric entry cannot leave it set.
    ''' </summary>
    Public Sub UpdateDiscounts()
        Try
            If bDiscChanging Then Exit Sub
            ' An empty price is treated as 0, and a zero price then forces the amount to 0.
            If txtSalePriceLoose.Text = String.Empty Then txtSalePriceLoose.Text = 0
            bDiscChanging = True
            txtDiscRs.Text = CDbl(txtSalePriceLoose.Text) * CDbl(txtdiscount.Text) / 100

            If CDbl(txtSalePriceLoose.Text) = 0 Then txtDiscRs.Text = 0
            bDiscChanging = False
        Catch ex As Exception
            bDiscChanging = False
        End Try
    End Sub
    ''' <summary>
    ''' Works the other way from UpdateDiscounts: an amount of 15 on a price of 200 gives 15 × 100 /
    ''' 200 = 7.5 percent, rounded to two decimals.
    ''' </summary>
    Private Sub txtDiscRs_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDiscRs.TextChanged
        Try
            If bDiscChanging Then Exit Sub
            If txtSalePriceLoose.Text = String.Empty Then txtSalePriceLoose.Text = 0
            bDiscChanging = True
            txtdiscount.Text = ((CDbl(txtDiscRs.Text) * 100) / CDbl(txtSalePriceLoose.Text))
            txtdiscount.Text = Math.Round(CDbl(txtdiscount.Text), 2)
            ' A zero price makes the percentage meaningless, so it is forced to 0.
            If CDbl(txtSalePriceLoose.Text) = 0 Then txtdiscount.Text = 0
            bDiscChanging = False
        Catch ex As Exception
            bDiscChanging = False
        End Try
    End Sub
End Class
