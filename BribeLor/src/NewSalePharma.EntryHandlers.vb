' Builds sale invoice lines on the form and keeps the discount, total and balance fields
' consistent as the user edits them. A product is chosen by pressing Enter in the barcode box or
' by picking it in the product lookup; either way the entry fields (price, stock, discount, batch)
' are filled in. AddToGridView then either adds the entered quantity to a matching grid row or
' appends a new one, and clears the fields for the next item. The shared flag bDiscChanging stops
' the percent and amount discount handlers from re-triggering each other. Totals flow from
' UpdateTotals to UpdateTotalAmount and UpdateRupeesDiscount, and then to UpdateBalance. Saving
' runs VerifySave and ValidateGridForBarCode before SaveSale, then opens a follow-up dialog.
Imports BribeLor.Entity
Imports BribeLor.EntityManager
Imports BribeLor.ViewManager
Imports BribeLor.MasterDetailEntityManager

Partial Public Class NewSalePharma
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles btnSaleReturn.Click

    End Sub


    Private Sub Button1_Click_1(sender As System.Object, e As System.EventArgs) Handles btnFindProduct.Click
    End Sub

    ''' <summary>
    ''' AddToGridView leaves txtBonus empty, so it is set back to "0" here to give the next entry a
    ''' numeric bonus default.
    ''' </summary>
    Private Sub btnAdd_Click(sender As System.Object, e As System.EventArgs) Handles btnAdd.Click
        AddToGridView()
        txtBonus.Text = "0"
    End Sub

    ''' <summary>
    ''' Validates the entry fields and works out the line total. It then adds the quantity to a
    ''' matching row or appends a new row whose values follow GridColumns order. Afterwards it
    ''' resets the entry fields, reloads the attribute grid and moves the selection to the last row.
    ''' </summary>
    Public Sub AddToGridView()

        If ValidateControls() = False Then
            Return
        End If

        Dim strDiscount As Double = 0

        If IsNumeric(txtDiscount.Text) Then
            strDiscount = CDbl(txtRetailPrice.Text) * CInt(txtQuantity.Text) * CDbl(txtDiscount.Text) / 100
        End If

        ' txtDiscRs holds a per-unit discount in currency, so the line total is (price - unit
        ' discount) * quantity; e.g. price 120, quantity 3 and DiscRs 6 give 360 - 18 = 342.
        Dim fLineTotal As Double = CDbl(txtRetailPrice.Text) * CDbl(txtQuantity.Text) - CDbl(txtDiscRs.Text) * CDbl(txtQuantity.Text)

        ' The attribute string is used both to decide whether an existing row matches and as the
        ' value stored in the Attributes column.
        Dim strAttributesSelected As String = GetSelectedAttributesFromGrid(GridViewAttributes, 0)

        ' The account codes come from the first attribute row; DBNull is turned into "" so the
        ' assignment to String does not fail.
        Dim InventoryAccountCode As String = If(GridViewAttributes.GetRowCellValue(0, "InventoryAccount") Is DBNull.Value, "", GridViewAttributes.GetRowCellValue(0, "InventoryAccount"))
        Dim IncomeAccountCode As String = If(GridViewAttributes.GetRowCellValue(0, "IncomeAccount") Is DBNull.Value, "", GridViewAttributes.GetRowCellValue(0, "IncomeAccount"))
        Dim COGSAccountCode As String = If(GridViewAttributes.GetRowCellValue(0, "COGSAccount") Is DBNull.Value, "", GridViewAttributes.GetRowCellValue(0, "COGSAccount"))
        'Validate Row

        Dim bItemexist As Boolean = False

        ' A row matches only when product code, type ("Loose" when no type is selected), attribute
        ' string and batch number (empty when none) are all equal and the product code is not
        ' blank. On a match only the Quantity cell of that row is increased.
        For Each row As DataGridViewRow In dgvNewSale.Rows
            If row.Cells("ProductCode").Value = txtProductCode.Text.Trim And row.Cells(GridColumns.Type).Value.ToString = If(cmbType.SelectedIndex = -1, "Loose", cmbType.SelectedItem.ToString) And row.Cells(GridColumns.Attributes).Value.ToString = strAttributesSelected And row.Cells(GridColumns.BatchNo).Value.ToString = If(SearchLookUpEditBatchNos.EditValue, "") And txtProductCode.Text.Trim <> String.Empty Then
                row.Cells(GridColumns.Quantity).Value = CDbl(row.Cells(GridColumns.Quantity).Value) + CDbl(txtQuantity.Text)
                bItemexist = True
            End If
        Next

        ' Expiry date and company are looked up whether or not the item merged into an existing
        ' row.
        Dim dtExpiry As Date = GetExpiryDate(txtProductCode.Text, SearchLookUpEditBatchNos.EditValue)
        Dim strCompany As String = GetCompanyForProduct(txtProductCode.Text)

        If Not bItemexist Then

            ' SrNo is the new row's position. The entered quantity also goes into
            ' Original_Quantity. BatchNo is stored only when the batch lookup is enabled, and
            ' ExpiryDate stays empty when GetExpiryDate returns the default Date.
            dgvNewSale.Rows.Add((dgvNewSale.Rows.Count + 1).ToString,
                                txtBarcode.Text,
                                txtProductCode.Text,
                                SearchLookUpEditProducts.Properties.GetDisplayTextByKeyValue(SearchLookUpEditProducts.EditValue),
                                txtPackQuantity.Text,
                                If(cmbType.SelectedIndex = -1, "Loose", cmbType.SelectedItem),
                                txtRetailPrice.Text,
                                txtQuantity.Text,
                                txtBonus.Text,
                                txtStockOnHand.Text,
                                txtDiscount.Text,
                                CDbl(txtDiscRs.Text),
                             fLineTotal,
                           IIf(SearchLookUpEditBatchNos.Enabled, SearchLookUpEditBatchNos.EditValue, ""),
                              txtQuantity.Text,
                           IIf(dtExpiry <> Nothing, CStandardDate(dtExpiry), ""),
                              strCompany,
                              strAttributesSelected,
                              InventoryAccountCode,
                              IncomeAccountCode,
                              COGSAccountCode
                              )
        End If

        ' Clears the entry fields so the next barcode scan or product pick starts fresh.
        txtProductCode.Text = String.Empty
        SearchLookUpEditProducts.EditValue = Nothing
        txtQuantity.Text = String.Empty
        txtRetailPrice.Text = String.Empty
        txtBarcode.Text = String.Empty
        txtPackQuantity.Text = String.Empty
        txtBonus.Text = String.Empty
        txtStockOnHand.Text = String.Empty
        SearchLookUpEditBatchNos.EditValue = Nothing

        ' The flag is raised while both discount boxes are cleared so their TextChanged handlers
        ' exit instead of recomputing one from the other's empty text.
        bDiscChanging = True
        txtDiscRs.Text = String.Empty
        txtDiscount.Text = String.Empty
        bDiscChanging = False

        LoadDiscount()

        PopulateItemAttributes(GridAttributes, GridViewAttributes, 3)

        ' The last row is either the newly appended row or, after a merge, the last existing row.
        ' It is selected so the user sees where the entry ended up.
        dgvNewSale.Rows(dgvNewSale.Rows.Count - 1).Selected = True
        dgvNewSale.CurrentCell = dgvNewSale.Rows(dgvNewSale.Rows.Count - 1).Cells(GridColumns.SrNo)
        txtBarcode.Focus()
    End Sub

    ''' <summary>
    ''' Reloads the retail price from the pack or loose last-sale-price column when the type
    ''' changes, but only if a product code is present.
    ''' </summary>
    Private Sub cmbType_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbType.SelectedIndexChanged
        If txtProductCode.Text.Trim <> String.Empty Then

            Dim DB As New DBConn
            Try
                DB.Open()
                ' Writing txtRetailPrice fires its TextChanged handler, which calls
                ' UpdateDiscounts and recomputes the unit discount amount from the current
                ' percent. Quotes in the code are doubled to keep them inside the SQL literal.
                txtRetailPrice.Text = DB.ExecuteScalar("Select " & IIf(cmbType.SelectedItem.ToString.ToUpper = "PACK", "LastSalePricePack", "LastSalePriceLoose") & " from ProductsManager Where Code='" & txtProductCode.Text.Replace("'", "''") & "'")
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                DB.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The total is updated before the balance because UpdateBalance reads txtTotalAmount.
    ''' </summary>
    Private Sub txtDiscountRs_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDiscountRs.TextChanged
        UpdateTotalAmount()
        UpdateBalance()
    End Sub

    ''' <summary>
    ''' The new amount written by UpdateRupeesDiscount fires txtDiscountRs_TextChanged, which then
    ''' refreshes total and balance.
    ''' </summary>
    Private Sub txtDiscountPercentage_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDiscountPercentage.TextChanged
        UpdateRupeesDiscount()
    End Sub

    ''' <summary>
    ''' Turns the invoice-level percent into an amount from the subtotal; e.g. subtotal 2000 at 5%
    ''' gives 100. An empty percent gives "0.00", and a non-numeric value is swallowed by the catch,
    ''' leaving the previous amount.
    ''' </summary>
    Public Sub UpdateRupeesDiscount()
        Try
            If txtDiscountPercentage.Text = "" Then
                txtDiscountRs.Text = "0.00"
            Else
                txtDiscountRs.Text = CDbl(txtSubTotal.Text) * CDbl(txtDiscountPercentage.Text) / 100
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sums LineTotal over every grid row into the subtotal. If any cell is not numeric, the catch
    ''' leaves the subtotal unchanged. When UpdateRupeesDiscount changes the discount amount, its
    ''' TextChanged handler runs UpdateTotalAmount again, so the final total reflects the new
    ''' discount.
    ''' </summary>
    Public Sub UpdateTotals()
        Try
            Dim dblSum As Double = 0
            For Each dtRow As DataGridViewRow In dgvNewSale.Rows
                dblSum = dblSum + CDbl(dtRow.Cells("LineTotal").Value)
            Next
            txtSubTotal.Text = dblSum.ToString
            UpdateTotalAmount()
            UpdateRupeesDiscount()
            UpdateBalance()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Total = subtotal - discount + freight, rounded to a whole number; e.g. 2000 - 100 + 35.6 =
    ''' 1935.6, which becomes 1936. Math.Round's default rounds halves to even, so 1936.5 becomes
    ''' 1936.
    ''' </summary>
    Public Sub UpdateTotalAmount()

        Dim dblDiscount As Double = 0

        ' A non-numeric discount, including an empty box, counts as zero rather than blocking the
        ' total.
        If Not IsNumeric(txtDiscountRs.Text) Then
            dblDiscount = 0
        Else
            dblDiscount = txtDiscountRs.Text
        End If

     Dim dblFreight As Double = 0
     If IsNumeric(txtFreight.Text) Then
         dblFreight = CDbl(txtFreight.Text)
     End If

        Try
            ' A non-numeric subtotal makes CDbl throw; the catch then leaves the previous total in
            ' place.
            txtTotalAmount.Text = CDbl(txtSubTotal.Text) - dblDiscount + dblFreight
            txtTotalAmount.Text = Math.Round(CDbl(txtTotalAmount.Text), 0)
            If bViewMode = False Then

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Balance = paid - total, formatted with two decimals, so paid 2000 against total 1936 shows
    ''' 64.00 and a negative value means money is still owed. Blank paid or total amounts clear the
    ''' balance.
    ''' </summary>
    Public Sub UpdateBalance()
        ' Writing "0.00" fires txtDiscountRs_TextChanged, which calls this method again. The inner
        ' call finds the box non-empty, so it does not go any deeper.
        If txtDiscountRs.Text = String.Empty Then txtDiscountRs.Text = "0.00"
        If IsNumeric(txtPaidAmount.Text) AndAlso IsNumeric(txtTotalAmount.Text) Then
            txtBalance.Text = (CDbl(txtPaidAmount.Text) - CDbl(txtTotalAmount.Text)).ToString("N2")
        Else
            txtBalance.Text = ""
        End If
    End Sub

    Private Sub txtProductCode_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtProductCode.TextChanged
    End Sub

    Private Sub txtTotalAmount_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtTotalAmount.TextChanged
    End Sub

    Private Sub cmbProducts_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Enter trims the scanned text and adds the item only when the barcode lookup succeeds.
    ''' </summary>
    Private Sub txtBarcode_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtBarcode.KeyUp
        If e.KeyCode = Keys.Enter Then
            txtBarcode.Text = txtBarcode.Text.Trim
            If LoadInfoForBarcode() = False Then Return
            AddToGridView()
        End If
    End Sub

    ''' <summary>
    ''' Returns False for an empty barcode, an unknown barcode or any error; otherwise it fills the
    ''' entry fields and returns True. Barcodes match by prefix (LIKE 'text%') on the text produced
    ''' by GetBarcodeCorrect.
    ''' </summary>
    Function LoadInfoForBarcode() As Boolean
        Dim DB As New DBConn
        Try

            If txtBarcode.Text.Trim <> String.Empty Then

                DB.Open()
                If DB.ExecuteScalar("Select Name from ProductsManager Where BarCode like '" & GetBarcodeCorrect(txtBarcode.Text).Replace("'", "''") & "%'") Is Nothing Then
                    SetFocusWithTextSelected(txtBarcode)
                    ShowMessageToast(Me, "Barcode not found...", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                    Return False
                End If


                txtDiscount.Text = DB.ExecuteScalar("Select Coalesce(Discount, 0) from ProductsManager Where BarCode like '" & GetBarcodeCorrect(txtBarcode.Text).Replace("'", "''") & "%'")
                txtProductCode.Text = DB.ExecuteScalar("Select Code from ProductsManager Where BarCode like '" & GetBarcodeCorrect(txtBarcode.Text).Replace("'", "''") & "%'")
                ' Once the product code is known, the remaining lookups use an exact code match
                ' instead of the barcode prefix.
                txtDiscRs.Text = DB.ExecuteScalar("Select Coalesce(DiscountRs, 0) from ProductsManager Where Code='" & txtProductCode.Text.Replace("'", "''") & "'")
                ' Setting the lookup's value fires SearchLookUpEditProducts_EditValueChanged,
                ' which copies the code back and calls PopulateProductInfoByCode.
                SearchLookUpEditProducts.EditValue = txtProductCode.Text
                txtStockOnHand.Text = GetStockForProduct(txtProductCode.Text, Nothing)
                txtPackQuantity.Text = DB.ExecuteScalar("Select PackQuantity from ProductsManager Where Code='" & txtProductCode.Text.Replace("'", "''") & "'")
                ' The quantity defaults to 1, so a single Enter on a scanned barcode adds one
                ' unit.
                txtQuantity.Text = "1"

                ' The price is fetched only when a type is selected; otherwise whatever
                ' txtRetailPrice already holds is kept.
                If cmbType.SelectedIndex >= 0 Then
                    txtRetailPrice.Text = CDbl(DB.ExecuteScalar("Select " & IIf(cmbType.SelectedItem.ToString.ToUpper = "PACK", "LastSalePricePack", "LastSalePriceLoose") & " from ProductsManager Where Code='" & txtProductCode.Text.Replace("'", "''") & "'")).ToString("N2")
                End If

                ' The batch lookup is enabled only for products for which Expires returns True,
                ' before its list is refilled.
                SearchLookUpEditBatchNos.Enabled = Expires(txtProductCode.Text)
                PopulateBatchNos()

            Else
                Return False
            End If

        Catch ex As Exception
            ' On any error False is returned so the caller adds no row. The Finally block closes
            ' the connection on every path, including the early returns.
            MsgBox(ex.Message)
            Return False
        Finally
            DB.Close()
        End Try

        Return True
    End Function

    ''' <summary>
    ''' A new price recomputes the unit discount amount from the unchanged percent.
    ''' </summary>
    Private Sub txtRetailPrice_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtRetailPrice.TextChanged
        UpdateDiscounts()
    End Sub

    Private Sub txtPaidAmount_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtPaidAmount.TextChanged
        UpdateBalance()
    End Sub

    ''' <summary>
    ''' A preview needs at least one row; distribution businesses use their own report layout.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles btnPreview.Click
        If dgvNewSale.Rows.Count = 0 Then
            ShowMessageToast(Me, "Please add some Product Rows", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Exit Sub
        End If
        If BusinessType = BusinessTypes.Distribution Then
            PrintReportForDistribution(True)
        Else
            PrintReport(True)
        End If


    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        For Each row As DataGridViewRow In dgvNewSale.Rows
            row.Cells("chk").Value = True
        Next
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        For Each row As DataGridViewRow In dgvNewSale.Rows
            row.Cells("chk").Value = False
        Next
    End Sub

    Private Sub LinkLabel3_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        ' Rows are removed from the end backwards so RemoveAt does not shift the indexes of rows
        ' not yet visited.
        For i As Integer = dgvNewSale.Rows.Count - 1 To 0 Step -1
            If dgvNewSale.Rows(i).Cells("chk").Value = True Then
                dgvNewSale.Rows.RemoveAt(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Freight feeds straight into UpdateTotalAmount.
    ''' </summary>
    Private Sub txtFreight_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFreight.TextChanged
        UpdateTotalAmount()
    End Sub

    ''' <summary>
    ''' Both checks must pass before SaveSale runs, and the recovery dialog opens only after saving.
    ''' </summary>
    Private Sub btnSave2_Click(sender As System.Object, e As System.EventArgs) Handles btnSave2.Click
        If VerifySave() = False Then
            Exit Sub
        End If

        If ValidateGridForBarCode() = False Then Exit Sub
        SaveSale()

        ShowRecoveryForm()
    End Sub

    ''' <summary>
    ''' Passes the customer and paid amount to the Recovery dialog and marks it as opened from a
    ''' sale invoice.
    ''' </summary>
    Public Sub ShowRecoveryForm()
        Dim objRecovery As New Recovery()
        objRecovery.CustomerCode = CustomerCode
        objRecovery.PaidAmount = CDbl(txtPaidAmount.Text)
        objRecovery.StartPosition = FormStartPosition.CenterParent
        objRecovery.bFromSaleInvoice = True

        objRecovery.ShowDialog()
    End Sub

    ''' <summary>
    ''' The Ctrl+Shift+P test comes before Ctrl+P; otherwise the plain Ctrl+P branch would also
    ''' catch the Shift combination. Ctrl+B works only for general retail, and Ctrl+Q starts editing
    ''' the last row's quantity.
    ''' </summary>
    Private Sub NewSalePharma_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.Control AndAlso e.KeyCode = Keys.B And BusinessType = BusinessTypes.GeneralRetail Then
            SetFocusWithTextSelected(txtBarcode)
        ElseIf e.Control AndAlso e.KeyCode = Keys.S Then
            btnSave.Focus()
            btnSave.PerformClick()
        ElseIf e.Control AndAlso e.KeyCode = Keys.R Then
            btnReset.Focus()
            btnReset.PerformClick()
        ElseIf e.Control AndAlso e.KeyCode = Keys.D Then
            btnAdd.Focus()
            btnAdd.PerformClick()
        ElseIf e.Control AndAlso e.Shift AndAlso e.KeyCode = Keys.P Then
            btnPreview.Focus()
            btnPreview.PerformClick()
        ElseIf e.Control AndAlso e.KeyCode = Keys.P Then
            btnPrintnSave.Focus()
            btnPrintnSave.PerformClick()
        ElseIf e.Control AndAlso e.KeyCode = Keys.A Then
            SetFocusWithTextSelected(txtPaidAmount)
        ElseIf e.Control AndAlso e.KeyCode = Keys.Q Then
            If dgvNewSale.Rows.Count > 0 Then
                dgvNewSale.ClearSelection()
                dgvNewSale.CurrentCell = dgvNewSale.Item(GridColumns.Quantity, dgvNewSale.Rows.Count - 1)
                dgvNewSale.BeginEdit(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the same checks and save as btnSave2, then shows the journal voucher read-only, using
    ''' VoucherID as it stands after SaveSale.
    ''' </summary>
    Private Sub btnShowVoucher_Click(sender As System.Object, e As System.EventArgs) Handles btnShowVoucher.Click
        If VerifySave() = False Then
            Exit Sub
        End If
        If ValidateGridForBarCode() = False Then Exit Sub


        SaveSale()




        Dim objJournalVoucher As New JournalVoucher
        objJournalVoucher.bViewMode = True
        objJournalVoucher.AccountsListForVoucher = g_AccountsListForVoucher
        objJournalVoucher.VoucherID = VoucherID
        objJournalVoucher.ShowDialog()

    End Sub

    Private Sub lkpCustomers_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles lkpCustomers.EditValueChanged
        ' Clearing the lookup leaves the previously stored CustomerCode unchanged.
        If lkpCustomers.EditValue IsNot Nothing Then CustomerCode = CType(lkpCustomers.EditValue, Integer)
    End Sub

    Sub PopulateProductsSearchLookupEdit()
        ' Lists only active products, shows stock as 0 for services, and adds an empty BatchNo
        ' column.
        Dim strQuery As String = "select Code, Name, Company, Description as Shelf, Specification AS Formulation,case when IsService = 1 then 0 else CurrentStockLoose end as [StockOnHand], '' as BatchNo From ProductsManager Where IsActive = 1"
        Dim dt As DataTable = ExecuteDataTable(strQuery, Nothing)

        ' The column list and the width list are matched by position, so 100 goes with Code, 300
        ' with Name and so on.
        SearchLookupEdit(SearchLookUpEditProducts, dt, 8, 1000, "Code", "Name", "Code,Name,Company,Shelf,Formulation,StockOnHand", "100,300,300,100,100,100", "Code,Name,Company,Shelf,Formulation,StockOnHand", "Name", "")
    End Sub

    Private Sub SearchLookUpEditProducts_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles SearchLookUpEditProducts.EditValueChanged
        txtProductCode.Text = SearchLookUpEditProducts.EditValue
        PopulateProductInfoByCode()
    End Sub

    ''' <summary>
    ''' Derives the unit percent from the unit amount: percent = amount * 100 / price, to two
    ''' decimals; e.g. 6 on a price of 120 gives 5. A zero price forces 0. The flag is raised before
    ''' writing so UpdateDiscounts returns immediately, and the catch clears it so a bad value
    ''' cannot leave both handlers blocked.
    ''' </summary>
    Private Sub txtDiscRs_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDiscRs.TextChanged
        Try
            If bDiscChanging = True Then
                Exit Sub
            End If
            Dim dblPrice As Double = 0
            If IsNumeric(txtRetailPrice.Text) Then dblPrice = CDbl(txtRetailPrice.Text)
            bDiscChanging = True
            txtDiscount.Text = CDbl(txtDiscRs.Text) * 100 / dblPrice
            txtDiscount.Text = Math.Round(CDbl(txtDiscount.Text), 2)

            If CDbl(txtRetailPrice.Text) = 0 Then
                txtDiscount.Text = 0
            End If
            bDiscChanging = False
        Catch ex As Exception
            bDiscChanging = False
        End Try
    End Sub

    ''' <summary>
    ''' The reverse of txtDiscRs_TextChanged: amount = percent * price / 100, to two decimals; e.g.
    ''' 5% of 120 gives 6. It uses the same flag guard and a zero-price rule.
    ''' </summary>
    Public Sub UpdateDiscounts()
        Try
            If bDiscChanging = True Then
                Exit Sub
            End If
            Dim dblPrice As Double = 0
            If IsNumeric(txtRetailPrice.Text) Then dblPrice = CDbl(txtRetailPrice.Text)
            bDiscChanging = True
            txtDiscRs.Text = CDbl(txtDiscount.Text) * dblPrice / 100
            txtDiscRs.Text = Math.Round(CDbl(txtDiscRs.Text), 2)

            If CDbl(txtRetailPrice.Text) = 0 Then
                txtDiscRs.Text = 0
            End If
            bDiscChanging = False
        Catch ex As Exception
            bDiscChanging = False
        End Try
    End Sub

    Private Sub txtDiscount_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDiscount.TextChanged
        UpdateDiscounts()
    End Sub

    ''' <summary>
    ''' The values are the cell positions used by dgvNewSale and must stay in the same order as the
    ''' arguments to Rows.Add in AddToGridView.
    ''' </summary>
    Private Enum GridColumns As Integer
        SrNo = 0
        Barcode = 1
        ProductCode = 2
        Name = 3
        PackQuantity = 4
        Type = 5
        RetailPrice = 6
        Quantity = 7
        Bonus = 8
        StockOnHand = 9
        Discount_Percentage = 10
        Discount = 11
        LineTotal = 12
        BatchNo = 13
        Original_Quantity = 14
        ExpiryDate = 15
        Company = 16
        Attributes = 17
        InventoryAccountCode = 18
        IncomeAccountCode = 19
        COGSAccountCode = 20
    End Enum
End Class
