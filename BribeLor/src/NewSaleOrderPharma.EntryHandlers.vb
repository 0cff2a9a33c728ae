' Runs data entry for the sale order form. A product is chosen by barcode (Enter in txtBarcode) or
' from the search editor, which fills the entry fields. AddToGridView then merges the entry into a
' matching grid row or appends a new one, and clears the fields for the next item. The per-item
' discount percent and rupee boxes keep each other in step, and the shared bDiscChanging flag
' stops their handlers from feeding back into each other. Order totals flow from subtotal to
' rounded total amount to balance, and the form's Load sets up the grid and picks new, convert or
' view mode.
Imports BribeLor.JellyEntityFormSimple

Partial Public Class NewSaleOrderPharma
    Inherits DevExpress.XtraEditors.XtraForm

    'Begin SharedFunctionsWithSale
#Region "SharedFunctionsWithSale"
    ''' <summary>
    ''' Adds the entry to the grid. An existing row has its quantity increased only when product
    ''' code, type, attributes and batch all match; otherwise a new row is appended. The entry
    ''' fields are then cleared for the next scan or pick.
    ''' </summary>
    Sub AddToGridView()

        If Not ValidateControls() Then
            Return
        End If

        Dim DiscountAmount = 0.0

        If IsNumeric(txtDiscount.Text) Then
            DiscountAmount = txtRetailPrice.Text * CInt(txtQuantity.Text) * txtDiscount.Text / 100
        End If

        ' Works by implicit string-to-number conversion of the text boxes, so non-numeric text
        ' throws here. Example: price 120, quantity 3, per-unit discount 6 gives 360 - 18 = 342.
        Dim LineTotal = txtRetailPrice.Text * txtQuantity.Text - (txtQuantity.Text * txtDiscRs.Text)

        ' Attributes, like the account codes below, are read from row 0 of the attribute grid.
        Dim Attributes As String = GetSelectedAttributesFromGrid(GridViewAttributes, 0)

        ' DBNull is turned into an empty string so that the account cells always hold text.
        Dim Inventory As String = If(GridViewAttributes.GetRowCellValue(0, "InventoryAccount") Is DBNull.Value, "", GridViewAttributes.GetRowCellValue(0, "InventoryAccount"))
        Dim Income As String = If(GridViewAttributes.GetRowCellValue(0, "IncomeAccount") Is DBNull.Value, "", GridViewAttributes.GetRowCellValue(0, "IncomeAccount"))
        Dim COGS As String = If(GridViewAttributes.GetRowCellValue(0, "COGSAccount") Is DBNull.Value, "", GridViewAttributes.GetRowCellValue(0, "COGSAccount"))

        Dim bFound = False
        For Each dr As DataGridViewRow In dgvNewSaleOrder.Rows
            ' An unselected type counts as "Loose" and a missing batch counts as "", the same
            ' values a new row stores. A blank product code never matches, so it can't merge into
            ' a row.
            If dr.Cells("ProductCode").Value = txtProductCode.Text.Trim And dr.Cells(GridColumns.Type).Value.ToString = If(cmbType.SelectedIndex = -1, "Loose", cmbType.SelectedItem.ToString) And dr.Cells(GridColumns.Attributes).Value.ToString = Attributes And dr.Cells(GridColumns.BatchNo).Value.ToString = If(cmbBatchNo.SelectedItem, "") And Not txtProductCode.Text.Trim = String.Empty Then

                dr.Cells(GridColumns.Quantity).Value = CDbl(dr.Cells(GridColumns.Quantity).Value) + CDbl(txtQuantity.Text)
                bFound = True

            End If
        Next

        ' Expiry and company are looked up before the branch and are used only when a new row is
        ' added.
        Dim ExpiryDate As Date = GetExpiryDate(txtProductCode.Text, cmbBatchNo.SelectedItem)
        Dim sCompany As String = GetCompanyForProduct(txtProductCode.Text)

        If Not bFound Then
            ' Values must follow the column order built in NewSaleOrderPharma_Load. SR# is the row
            ' count before the add plus one. The discount cell holds per-unit rupees times
            ' quantity, and Original_Quantity starts equal to the quantity.
            dgvNewSaleOrder.Rows.Add((dgvNewSaleOrder.Rows.Count + 1).ToString,      '"SR#
                                  txtBarcode.Text,    '"Barcode
                                  txtProductCode.Text,     '"Product Code
                                  SearchLookUpEditProducts.Properties.GetDisplayTextByKeyValue(SearchLookUpEditProducts.EditValue),     '"Name
                                  txtPackQuantity.Text,
                                  If(cmbType.SelectedIndex = -1, "Loose", cmbType.SelectedItem.ToString), '"Type
                                  txtRetailPrice.Text,     '"Retail Price
                                  txtQuantity.Text, '"Quantity
                                  txtBonus.Text, '"Bonus
                                  txtStockOnHand.Text, '"Stock On Hand
                                  txtDiscount.Text, '"Discount %
                                  txtDiscRs.Text * txtQuantity.Text, '"Discount (Rs)
                                  LineTotal, '"Line total
                                  IIf(cmbBatchNo.Enabled, cmbBatchNo.SelectedItem, ""), '"Batch No
                                  txtQuantity.Text,
                                  IIf(Not ExpiryDate = Nothing, CStandardDate(ExpiryDate), ""), '"Expiry
                                  sCompany, '"Company
                                  Attributes,
                                  Inventory,
                                  Income, COGS)
        End If

        txtProductCode.Text = String.Empty
        SearchLookUpEditProducts.EditValue = Nothing
        txtQuantity.Text = String.Empty
        txtRetailPrice.Text = String.Empty
        txtBarcode.Text = String.Empty
        txtPackQuantity.Text = String.Empty
        txtBonus.Text = String.Empty
        txtStockOnHand.Text = String.Empty
        cmbBatchNo.SelectedIndex = -1
        ' The flag is raised so that clearing both discount boxes doesn't make
        ' txtDiscRs_TextChanged or UpdateDiscounts recompute one box from the other.
        bDiscChanging = True
        txtDiscRs.Text = String.Empty
        txtDiscount.Text = String.Empty
        bDiscChanging = False

        ' Reloads the order-level discount percent, whose TextChanged handler recomputes the rupee
        ' discount from the current subtotal.
        LoadDiscount()

        PopulateItemAttributes(GridAttributes, GridViewAttributes, 3)

        ' After a merge or an add the grid has at least one row, so the last index is valid. The
        ' last row is selected even when an earlier row was merged.
        dgvNewSaleOrder.Rows(dgvNewSaleOrder.Rows.Count - 1).Selected = True
        dgvNewSaleOrder.CurrentCell = dgvNewSaleOrder.Rows(dgvNewSaleOrder.Rows.Count - 1).Cells(GridColumns.SrNo)
        txtBarcode.Focus()

    End Sub

    ''' <summary>
    ''' When the pack/loose type changes for a loaded product, the retail price is reloaded from
    ''' that type's last sale price.
    ''' </summary>
    Private Sub cmbType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbType.SelectedIndexChanged

        If txtProductCode.Text.Trim = String.Empty Then
            Return
        End If

        Dim dbConn As New DBConn

        Try
            dbConn.Open()

            ' The column name is chosen in code, and single quotes in the product code are doubled
            ' before it is placed inside the SQL literal.
            txtRetailPrice.Text = CStr(dbConn.ExecuteScalar("Select " & IIf(cmbType.SelectedItem.ToString.ToUpper = "PACK", "LastSalePricePack", "LastSalePriceLoose") & " from ProductsManager Where Code='" & txtProductCode.Text.Replace("'", "''") & "'"))

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbConn.Close()
        End Try

    End Sub


    ''' <summary>
    ''' A change to the order-level rupee discount reflows into the total amount and then the
    ''' balance.
    ''' </summary>
    Private Sub txtDiscountRs_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDiscountRs.TextChanged

        UpdateTotalAmount()
        UpdateBalance()

    End Sub

    Private Sub txtDiscountPercentage_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDiscountPercentage.TextChanged

        UpdateRupeesDiscount()

    End Sub

    ''' <summary>
    ''' Sets the order discount in rupees as a percent of the subtotal, for example subtotal 2000 at
    ''' 5% gives 100. Non-numeric text throws and is swallowed, which leaves the previous value in
    ''' place. Writing txtDiscountRs fires its TextChanged handler, which refreshes the total and
    ''' the balance.
    ''' </summary>
    Public Sub UpdateRupeesDiscount()

        Try
            If txtDiscountPercentage.Text = "" Then
                txtDiscountRs.Text = "0.00"
            Else
                txtDiscountRs.Text = txtSubTotal.Text * txtDiscountPercentage.Text / 100
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Recomputes the subtotal from every row's LineTotal, then the derived amounts. If any cell
    ''' isn't numeric, the exception is swallowed and the subtotal keeps its old value.
    ''' </summary>
    Sub UpdateTotals()

        Try

            Dim SubTotal As Double = 0.0


            For Each dr As DataGridViewRow In dgvNewSaleOrder.Rows
                ' An empty grid yields a subtotal of 0.
                SubTotal = SubTotal + CDbl(dr.Cells("LineTotal").Value)
            Next

            txtSubTotal.Text = SubTotal.ToString

            UpdateTotalAmount()
            ' If the rupee discount text changes here, its TextChanged handler recomputes the
            ' total again with the new discount.
            UpdateRupeesDiscount()
            UpdateBalance()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Computes total = subtotal - rupee discount + freight. Blank or non-numeric discount and
    ''' freight count as 0, and a non-numeric subtotal makes the catch leave the total unchanged.
    ''' </summary>
    Sub UpdateTotalAmount()

        Dim Discount As Double = 0.0

        If Not IsNumeric(txtDiscountRs.Text) Then
            Discount = 0.0
        Else
            Discount = txtDiscountRs.Text
        End If

        Dim Freight As Double = 0.0
        If IsNumeric(txtFreight.Text) Then
            Freight = txtFreight.Text
        End If

        Try

            txtTotalAmount.Text = txtSubTotal.Text - Discount + Freight
            ' Rounds to whole rupees with Math.Round's default half-to-even rule. Example: 2000 -
            ' 100 + 50.4 gives 1950; 1950.5 becomes 1950 and 1951.5 becomes 1952.
            txtTotalAmount.Text = Math.Round(CDbl(txtTotalAmount.Text), 0)

            If Not bViewMode Then
            End If

        Catch ex As Exception

        End Try

    End Sub


    Sub UpdateBalance()

        ' Writing "0.00" here fires txtDiscountRs_TextChanged, which runs UpdateTotalAmount and a
        ' nested UpdateBalance before this one continues.
        If txtDiscountRs.Text = String.Empty Then
            txtDiscountRs.Text = "0.00"
        End If

        If IsNumeric(txtPaidAmount.Text) AndAlso IsNumeric(txtTotalAmount.Text) Then
            ' Balance is paid minus total, so a negative value means money still owed. Example:
            ' paid 2000, total 1950 gives "50.00".
            txtBalance.Text = (CDbl(txtPaidAmount.Text) - CDbl(txtTotalAmount.Text)).ToString("N2")
        Else
            txtBalance.Text = ""
        End If

    End Sub

    Private Sub txtProductCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProductCode.TextChanged

    End Sub

    ''' <summary>
    ''' In returns mode, compares the order's outstanding amount with the return amount to decide
    ''' between reducing the balance and refunding cash. Writing txtPaidAmount then fires
    ''' UpdateBalance.
    ''' </summary>
    Private Sub txtTotalAmount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTotalAmount.TextChanged

        If bReturnsRegister Then
            lblTotalAmount.Text = "Return Amount"

            ' Example: due 500 and return 200 choose balance update with 300 shown. Due 100 and
            ' return 250 choose refund with 150 shown.
            If GetDueAmount() > CDbl(txtTotalAmount.Text) Then

                rdUpdateBalance.Enabled = True
                rdUpdateBalance.Checked = True
                rdRefundCash.Enabled = False

                lblCashReceived.Text = "Balanced Amount"
                txtPaidAmount.Text = GetDueAmount() - CDbl(txtTotalAmount.Text)
            Else

                rdRefundCash.Enabled = True
                rdRefundCash.Checked = True
                rdUpdateBalance.Enabled = False
                lblCashReceived.Text = "Refunded Amount"

                txtPaidAmount.Text = CDbl(txtTotalAmount.Text) - GetDueAmount()
            End If

        End If

    End Sub

    Private Sub cmbProducts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtBarcode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBarcode.KeyUp
        ' A scan followed by Enter loads the product and adds one unit in a single step. Nothing
        ' is added when the lookup fails.
        If e.KeyCode = Keys.Enter Then
            txtBarcode.Text = txtBarcode.Text.Trim
            If Not LoadInfoForBarcode() Then
                Exit Sub
            End If
            AddToGridView()
        End If
    End Sub

    ''' <summary>
    ''' Fills the entry fields from the product whose barcode begins with the corrected barcode
    ''' text. Each value comes from its own query. Discount and code are matched by barcode, and the
    ''' later values by the code found. Returns False for a blank barcode, no match or any error,
    ''' and True otherwise.
    ''' </summary>
    Function LoadInfoForBarcode() As Boolean

        Dim dbConn As New DBConn

        Try
            If Not txtBarcode.Text.Trim = String.Empty Then
                dbConn.Open()

                If dbConn.ExecuteScalar("Select Name from ProductsManager Where BarCode like '" & GetBarcodeCorrect(txtBarcode.Text).Replace("'", "''") & "%'") Is Nothing Then
                    SetFocusWithTextSelected(txtBarcode)
                    ShowMessageToast(Me, "Barcode not found...", ToastPosition.ScreenCenter, ToastIcon.Information)
                    Return False
                End If

                txtDiscount.Text = CStr(dbConn.ExecuteScalar("Select Coalesce(Discount, 0) from ProductsManager Where BarCode like '" & GetBarcodeCorrect(txtBarcode.Text).Replace("'", "''") & "%'"))

                txtProductCode.Text = CStr(dbConn.ExecuteScalar("Select Code from ProductsManager Where BarCode like '" & GetBarcodeCorrect(txtBarcode.Text).Replace("'", "''") & "%'"))

                txtDiscRs.Text = CStr(dbConn.ExecuteScalar("Select Coalesce(DiscountRs, 0) from ProductsManager Where Code='" & txtProductCode.Text.Replace("'", "''") & "'"))
                ' Setting EditValue fires SearchLookUpEditProducts_EditValueChanged, which copies
                ' the code back and runs PopulateProductInfoByCode.
                SearchLookUpEditProducts.EditValue = txtProductCode.Text
                txtStockOnHand.Text = GetStockForProduct(txtProductCode.Text, Nothing)

                txtPackQuantity.Text = dbConn.ExecuteScalar("Select PackQuantity from ProductsManager Where Code='" & txtProductCode.Text.Replace("'", "''") & "'")
                ' Quantity defaults to 1 so that the Enter handler's AddToGridView adds a single
                ' unit.
                txtQuantity.Text = "1"

                ' A price is loaded only when a pack or loose type is selected.
                If Not cmbType.SelectedIndex < 0 Then
                    txtRetailPrice.Text = CDbl(dbConn.ExecuteScalar("Select " & IIf(cmbType.SelectedItem.ToString.ToUpper = "PACK", "LastSalePricePack", "LastSalePriceLoose") & " from ProductsManager Where Code='" & txtProductCode.Text.Replace("'", "''") & "'")).ToString("N2")
                End If

                ' The batch list is enabled only for products for which Expires returns True.
                ' AddToGridView stores a batch only when the combo is enabled.
                cmbBatchNo.Enabled = Expires(txtProductCode.Text)
                PopulateBatchNos()
            Else
                Return False
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        Finally
            dbConn.Close()
        End Try

        Return True
    End Function

    ''' <summary>
    ''' A new retail price recomputes the per-unit rupee discount from the current percent.
    ''' </summary>
    Private Sub txtRetailPrice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRetailPrice.TextChanged

        UpdateDiscounts()

    End Sub

    Private Sub txtPaidAmount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPaidAmount.TextChanged

        UpdateBalance()

    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' Preview needs at least one grid row. The report routine is chosen by business type.
        If dgvNewSaleOrder.Rows.Count = 0 Then
            ShowMessageToast(Me, "Please add some Product Rows", ToastPosition.ScreenCenter, ToastIcon.Information)
            Exit Sub
        End If

        If BusinessType = BusinessTypes.Distribution Then
            PrintReportForDistribution(True)
        Else
            PrintReport(True)
        End If

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        For Each dr As DataGridViewRow In dgvNewSaleOrder.Rows
            dr.Cells("chk").Value = True
        Next
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        For Each dr As DataGridViewRow In dgvNewSaleOrder.Rows
            dr.Cells("chk").Value = False
        Next
    End Sub

    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        ' Checked rows are removed from the bottom up, so each removal doesn't shift the indexes
        ' of rows still to be visited. The "chk" column is added only in new-order mode.
        For i = dgvNewSaleOrder.Rows.Count - 1 To 0 Step -1
            If dgvNewSaleOrder.Rows(i).Cells("chk").Value = True Then
                dgvNewSaleOrder.Rows.RemoveAt(i)
            End If
        Next
    End Sub

    Private Sub txtFreight_TextChanged(sender As Object, e As EventArgs) Handles txtFreight.TextChanged
        UpdateTotalAmount()
    End Sub

    Private Sub btnSave2_Click(sender As Object, e As EventArgs) Handles btnSave2.Click
        ' Both checks must pass, in this order, before the sale is saved.
        If Not VerifySave() Then
            Exit Sub
        End If

        If Not ValidateGridForBarCode() Then
            Exit Sub
        End If
        SaveSale()
    End Sub

    Private Sub NewSaleOrderPharma_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' Handles keyboard shortcuts. Ctrl+Shift+P must be tested before Ctrl+P, or the preview
        ' shortcut would fall into print-and-save. Ctrl+B works only for general retail.
        If e.Control And e.KeyCode = Keys.B And BusinessType = BusinessTypes.GeneralRetail Then
            SetFocusWithTextSelected(Me.txtBarcode)
        ElseIf e.Control And e.KeyCode = Keys.S Then
            btnSave.Focus()
            btnSave.PerformClick()
        ElseIf e.Control And e.KeyCode = Keys.R Then
            btnReset.Focus()
            btnReset.PerformClick()
        ElseIf e.Control And e.KeyCode = Keys.D Then
            btnAdd.Focus()
            btnAdd.PerformClick()
        ElseIf e.Control And e.Shift And e.KeyCode = Keys.P Then
            btnPreview.Focus()
            btnPreview.PerformClick()
        ElseIf e.Control And e.KeyCode = Keys.P Then
            btnPrintnSave.Focus()
            btnPrintnSave.PerformClick()
        ElseIf e.Control And e.KeyCode = Keys.A Then
            SetFocusWithTextSelected(Me.txtPaidAmount)
        ElseIf e.Control And e.KeyCode = Keys.Q Then
            ' Ctrl+Q opens the last row's Quantity cell for editing, one of the two editable
            ' columns.
            If dgvNewSaleOrder.Rows.Count > 0 Then
                dgvNewSaleOrder.ClearSelection()
                dgvNewSaleOrder.CurrentCell = dgvNewSaleOrder.Item(GridColumns.Quantity, dgvNewSaleOrder.Rows.Count - 1)
                dgvNewSaleOrder.BeginEdit(True)
            End If
        End If
    End Sub


    Private Sub btnShowVoucher_Click(sender As Object, e As EventArgs) Handles btnShowVoucher.Click
        If Not VerifySave() Then
            Exit Sub
        End If

        If Not ValidateGridForBarCode() Then
            Exit Sub
        End If
        ' The voucher is shown read-only, after SaveSale returns, using the form's VoucherID and
        ' the global account list.
        SaveSale()

        Dim frmJournalVoucher As New JournalVoucher
        frmJournalVoucher.bViewMode = True
        frmJournalVoucher.AccountsListForVoucher = g_AccountsListForVoucher
        frmJournalVoucher.VoucherID = VoucherID
        frmJournalVoucher.ShowDialog()
    End Sub

    Private Sub lkpCustomers_EditValueChanged(sender As Object, e As EventArgs) Handles lkpCustomers.EditValueChanged
        ' A cleared customer edit keeps the previous CustomerCode.
        If lkpCustomers.EditValue IsNot Nothing Then
            CustomerCode = lkpCustomers.EditValue
        End If
    End Sub

    Sub PopulateProductsSearchLookupEdit()

        ' Lists only active products. Services show 0 stock, and BatchNo is an empty placeholder
        ' column.
        Dim strSql As String = "select Code, Name, Company, Description as Shelf, Specification AS Formulation,case when IsService = 1 then 0 else CurrentStockLoose end as [StockOnHand], '' as BatchNo From ProductsManager Where IsActive = 1"

        Dim dt As DataTable = ExecuteDataTable(strSql, Nothing)
        SearchLookupEdit(SearchLookUpEditProducts, dt, 8, 1000, "Code", "Name", "Code,Name,Company,Shelf,Formulation,StockOnHand", "100,300,300,100,100,100", "Code,Name,Company,Shelf,Formulation,StockOnHand", "Name", "")

    End Sub

    Private Sub SearchLookUpEditProducts_EditValueChanged(sender As Object, e As EventArgs) Handles SearchLookUpEditProducts.EditValueChanged
        ' Picking a product copies its code to the entry box and lets PopulateProductInfoByCode
        ' fill in the rest.
        txtProductCode.Text = SearchLookUpEditProducts.EditValue
        PopulateProductInfoByCode()
    End Sub

    Private Sub btnConvertToSale_Click(sender As Object, e As EventArgs) Handles btnConvertToSale.Click
        ' Opens the sale form as an MDI child in conversion mode for this order's ID.
        Dim frmSale As New NewSalePharma
        frmSale.bConvertToSale = True
        frmSale.InvoiceID = txtSaleOrderID.Text

        frmSale.MdiParent = My.Forms.MDIMain
        frmSale.Show()
        frmSale.Activate()

        Cursor = Cursors.Default
    End Sub

#End Region
    'End SharedFunctions

#Region "Pharma new code"

    ''' <summary>
    ''' Recomputes the discount percent from the per-unit rupee discount, for example 12.5 on a
    ''' price of 250 gives 5. The flag stops txtDiscount_TextChanged from writing back into this
    ''' box.
    ''' </summary>
    Private Sub txtDiscRs_TextChanged(sender As Object, e As EventArgs) Handles txtDiscRs.TextChanged

        Try

            If bDiscChanging Then
                Exit Sub
            End If

            Dim RetailPrice = 0.0

            If IsNumeric(txtRetailPrice.Text) Then
                RetailPrice = txtRetailPrice.Text
            End If

            bDiscChanging = True
            ' Division is in Double, so a zero price gives no exception. The check below forces
            ' the percent to 0 in that case.
            txtDiscount.Text = (txtDiscRs.Text * 100) / RetailPrice
            txtDiscount.Text = Math.Round(CDbl(txtDiscount.Text), 2)
            If txtRetailPrice.Text = 0 Then
                txtDiscount.Text = 0
            End If
            bDiscChanging = False

        Catch ex As Exception

            ' Any error resets the flag, so later discount edits still propagate.
            bDiscChanging = False
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes the per-unit rupee discount from the percent and retail price, rounded to 2
    ''' places; 5% of 250 gives 12.5. A zero price forces 0, and the flag blocks
    ''' txtDiscRs_TextChanged from echoing back.
    ''' </summary>
    Public Sub UpdateDiscounts()

        Try

            If bDiscChanging Then
                Exit Sub
            End If

            Dim RetailPrice = 0.0

            If IsNumeric(txtRetailPrice.Text) Then
                RetailPrice = txtRetailPrice.Text
            End If

            bDiscChanging = True
            txtDiscRs.Text = (txtDiscount.Text * RetailPrice) / 100
            txtDiscRs.Text = Math.Round(CDbl(txtDiscRs.Text), 2)
            If txtRetailPrice.Text = 0 Then
                txtDiscRs.Text = 0
            End If
            bDiscChanging = False

        Catch ex As Exception

            bDiscChanging = False

        End Try

    End Sub

    Private Sub txtDiscount_TextChanged(sender As Object, e As EventArgs) Handles txtDiscount.TextChanged
        UpdateDiscounts()
    End Sub

#End Region


    ''' <summary>
    ''' Reads the order's outstanding amount (total minus paid) for the ID shown in txtSaleOrderID,
    ''' passing the ID as a parameter.
    ''' </summary>
    Function GetDueAmount()
        If Me.txtSaleOrderID.Text <> String.Empty Then
            Dim SQLDB As New DBConn
            Try
                SQLDB.Open()
                SQLDB.AddParameter("@SaleID", CLng(Me.txtSaleOrderID.Text))
                Return SQLDB.ExecuteScalar("Select TotalAmount - PaidAmount From SalesOrder Where SaleID=@SaleID")
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                SQLDB.Close()
            End Try
        End If
    End Function

    ''' <summary>
    ''' Loads the default order discount percent from the Options row named Discount. The write
    ''' triggers UpdateRupeesDiscount.
    ''' </summary>
    Sub LoadDiscount()
        Dim SQLDB As New DBConn
        Try
            SQLDB.Open()
            txtDiscountPercentage.Text = SQLDB.ExecuteScalar("Select Value From Options Where Name='Discount' ")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            SQLDB.Close()
        End Try
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Keeps the order date at the current time. View mode disables the timer so that a saved
        ' order keeps its own date.
        dtpSaleOrderDateTime.Value = Now
    End Sub

    Private Sub NewSaleOrderPharma_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Pharmacy hides the barcode and shows pack and type. Other businesses hide pack and type
        ' and move the fields up.
        If g_bShowVoucherButtons = False Or bViewMode = True Then btnShowVoucher.Visible = False
        If BusinessType = BusinessTypes.Pharmacy Then
            lblBarcode.Visible = False
            txtBarcode.Visible = False
            lblSalePrice.Text = "Retail Price"
        Else
            lblSalePrice.Text = "Sale Price"
            lblPackQuantity.Visible = False
            txtPackQuantity.Visible = False
            lblType.Visible = False
            cmbType.Visible = False
            txtBonus.Text = "0"
            lblBarcode.Location = New Point(8, 16)
            txtBarcode.Location = New Point(107, 15)
            lblProductCode.Location = New Point(8, 43)
            txtProductCode.Location = New Point(107, 42)
            lblProductName.Location = New Point(8, 72)
            SearchLookUpEditProducts.Location = New Point(107, 69)
        End If
        ' The global options then override the barcode and product code visibility whatever the
        ' business type.
        txtBarcode.Visible = Utility.GlobalOptions.BarcodeField.ToString = "1"
        lblBarcode.Visible = txtBarcode.Visible
        txtProductCode.Visible = Utility.GlobalOptions.ProductCodeField.ToString <> "0"
        lblProductCode.Visible = txtProductCode.Visible

        PopulateCustomers()
        PopulateItemAttributes(GridAttributes, GridViewAttributes, 3)
        LookupEdit_AddNewAndRefreshButtons(lkpCustomers)
        LookupEdit_AddNewAndRefreshButtons(SearchLookUpEditProducts)
        LoadDiscount()

        ' Same columns, in the same order, as the sale grid: the code reads cells by these indexes.
        cmbType.SelectedIndex = 1
        ' Each entry is "Name,Header,Width" separated by semicolons. For example, "SRNo,SR#,30"
        ' adds column SRNo headed "SR#" 30 pixels wide.
        For Each col As String In ("SRNo,SR#,30;Barcode,Barcode,70;ProductCode,Product Code,70;ProductName,Name,150;PackQuantity,Pack Quantity,65;Type,Type,65;" & _
            "RetailPrice,Retail Price,60;Quantity,Quantity,50;Bonus,Bonus,50;StockOnHand,Stock OnHand,50;Discount%,Disc %,50;Discount,Disc,50;LineTotal,Line Total,60;" & _
            "BatchNo,Batch No.,60;Original_Quantity,Original Quantity,50;ExpiryDate,ExpDate,100;Company,Company,100;Attributes,Attributes,100;" & _
            "InventoryAccountCode,InventoryAccount,100;IncomeAccountCode,IncomeAccount,100;COGSAccountCode,COGSAccount,100").Split(";"c)
            dgvNewSaleOrder.Columns.Add(col.Split(","c)(0), col.Split(","c)(1))
            dgvNewSaleOrder.Columns(col.Split(","c)(0)).Width = CInt(col.Split(","c)(2))
        Next
        dgvNewSaleOrder.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        dgvNewSaleOrder.ColumnHeadersHeight = 50
        dgvNewSaleOrder.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvNewSaleOrder.Columns("Original_Quantity").Visible = False
        dgvNewSaleOrder.Columns("Barcode").Visible = BusinessType = BusinessTypes.GeneralRetail
        dgvNewSaleOrder.Columns("PackQuantity").Visible = BusinessType = BusinessTypes.Pharmacy
        dgvNewSaleOrder.Columns("Type").Visible = BusinessType = BusinessTypes.Pharmacy
        For Each name As String In {"Bonus", "Company", "ExpiryDate"}
            dgvNewSaleOrder.Columns(name).Visible = BusinessType = BusinessTypes.Distribution
        Next
        lbBonus.Visible = BusinessType = BusinessTypes.Distribution
        txtBonus.Visible = lbBonus.Visible
        For Each name As String In {"Attributes", "InventoryAccountCode", "IncomeAccountCode", "COGSAccountCode"}
            dgvNewSaleOrder.Columns(name).Visible = Utility.GlobalOptions.bItemAttributes
        Next
        GroupControlItemAttributes.Visible = Utility.GlobalOptions.bItemAttributes
        If Not Utility.GlobalOptions.bItemAttributes Then
            dgvNewSaleOrder.Location = New Point(12, 243)
            dgvNewSaleOrder.Height = 245
        End If
        For Each col As DataGridViewColumn In dgvNewSaleOrder.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            ' Only Quantity and Bonus remain editable in the grid.
            col.ReadOnly = col.Name <> "Quantity" And col.Name <> "Bonus"
        Next

        ' Three modes: convert an order into a sale, start a new order with a fresh ID, or load a
        ' saved order.
        If bConertToSale Then
            ConvertSaleOrderToActualSale(InvoiceID, False)
        ElseIf Not bViewMode Then
            ' The checkbox column goes last, after the named columns, so the index-based columns
            ' stay in place. The select, clear and delete links use it.
            Dim chk As New DataGridViewCheckBoxColumn()
            chk.Name = "chk"
            chk.HeaderText = ""
            dgvNewSaleOrder.Columns.Add(chk)
            txtTotalAmount.Text = "0.00"
            txtPaidAmount.Text = "0.00"
            PopulateProductsSearchLookupEdit()
            txtSaleOrderID.Text = GetNewSaleID().ToString
        Else
            ' A saved order is shown with its own date and can still be changed and saved again.
            Me.Text = "View Sale Order"
            Timer1.Enabled = False
            lkpCustomers.Enabled = False
            btnReset.Enabled = False
            PopulateProductsSearchLookupEdit()
            PopulateGrid(InvoiceID, False)
        End If
    End Sub

End Class
