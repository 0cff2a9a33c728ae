' Handles product-line entry on a purchase bill form. Product details come from the
' ProductsManager table, looked up by code or by barcode, and fill the entry controls.
' AddToGridView checks those controls with ValidateControls, then either adds the quantity to a
' matching grid row or appends a new row, and clears the entry fields for the next item. Each row
' added to or removed from the grid raises an event that reruns UpdateTotals, so the subtotal
' follows the grid contents. ResetControls clears the whole bill, empties the grid and takes a new
' purchase order number from GetNewPOID.
Imports DevExpress.XtraGrid.Views.Grid

Partial Public Class PurchaseBill
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' These entry fields are declared WithEvents so that Handles clauses such as
    ''' txtSalePrice.KeyUp below can attach to them.
    ''' </summary>
    Friend WithEvents txtSalePrice As System.Windows.Forms.TextBox
    Friend WithEvents txtBatchNo As System.Windows.Forms.TextBox
    Friend WithEvents dtpExpiryDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtPurchasePrice As System.Windows.Forms.TextBox
    Friend WithEvents txtStockOnHand As System.Windows.Forms.TextBox

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ResetControls()
    End Sub

    ''' <summary>
    ''' Clears the totals, entry fields, supplier and grid for a new bill. The profit default here
    ''' must stay the same as the one AddToGridView applies after each line: 15 for pharmacy
    ''' businesses and blank for all others.
    ''' </summary>
    Public Sub ResetControls()
        txtSubTotal.Text = "0.00"
        txtTotalAmount.Text = "0.00"

        txtPaidToday.Text = "0.00"

        txtProductCode.Text = String.Empty
        SearchLookUpEditProducts.EditValue = Nothing

        txtQuantity.Text = String.Empty
        txtPackQuantity.Text = String.Empty
        txtExtraDiscount.Text = String.Empty
        txtSalePrice.Text = String.Empty
        txtPurchasePrice.Text = String.Empty
        txtBatchNo.Text = String.Empty
        txtBarcode.Text = String.Empty
        txtBonus.Text = String.Empty
        txtStockOnHand.Text = String.Empty

        If BusinessType <> BusinessTypes.Pharmacy Then
            txtProfit.Text = ""
        Else
            txtProfit.Text = "15"
        End If

        txtSupplierInvNo.Text = ""
        lkpSuppliers.EditValue = Nothing
        dtpExpiryDate.Value = Now

        ' The upper bound is evaluated once, before the loop starts. Removing index 0 each time
        ' therefore empties the grid without any index shifting. Each removal raises RowsRemoved,
        ' which recalculates the totals.
        For ii = 0 To dgvPurchase.Rows.Count - 1
            dgvPurchase.Rows.RemoveAt(0)
        Next
        ' The purchase order number is assigned only after the grid is empty, and focus then
        ' returns to the barcode box so the next item can be scanned.
        txtPONo.Text = GetNewPOID.ToString
        txtBarcode.Focus()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub


    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnPurchaseReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Bonus is set to "0" after AddToGridView returns, whether or not validation let the line
        ' through.
        AddToGridView()
        txtBonus.Text = "0"
    End Sub

    ''' <summary>
    ''' Nothing changes unless ValidateControls passes. Pack quantity and type are not cleared
    ''' afterwards, so they carry over to the next item.
    ''' </summary>
    Public Sub AddToGridView()
        If ValidateControls() = False Then Exit Sub

        Dim sPackQuantity As String = "1X1"
        Dim sType As String = "Loose"
        Dim iBonus As Long = 0
        Dim dExtraDiscount As Double = 0.0

        ' The expiry date is stored as dd-MMM-yyyy text only when Expires is true for the code.
        ' Otherwise the grid receives an empty string.
        Dim dExpiryDate As String = IIf(Expires(txtProductCode.Text), dtpExpiryDate.Value.ToString("dd-MMM-yyyy"), "")

        ' Attributes and the three account values are all read from row 0 of the attribute grid.
        ' If(value, "") turns a Nothing cell into an empty string.
        Dim attributeString As String = GetSelectedAttributesFromGrid(GridViewAttributes, 0)

        Dim sInventoryAccount As String = If(GridViewAttributes.GetRowCellValue(0, "InventoryAccount"), "")
        Dim sIncomeAccount As String = If(GridViewAttributes.GetRowCellValue(0, "IncomeAccount"), "")
        Dim sCOGSAccount As String = If(GridViewAttributes.GetRowCellValue(0, "COGSAccount"), "")

        ' The comparison ignores case, so any spelling of "loose" is kept as the default "Loose".
        If cmbType.SelectedItem.ToString.ToUpper <> "LOOSE" Then sType = cmbType.SelectedItem

        If txtPackQuantity.Text <> "1X1" Then sPackQuantity = txtPackQuantity.Text
        ' Both texts were checked by IsNumeric in ValidateControls and are converted implicitly. A
        ' fractional bonus is rounded to a whole Long.
        If txtBonus.Text <> "" Then iBonus = txtBonus.Text
        If txtExtraDiscount.Text <> "" Then dExtraDiscount = txtExtraDiscount.Text

        ' Line total is purchase price times quantity, e.g. 12.50 × 4 = 50. Bonus and extra
        ' discount do not enter it.
        Dim dLineTotal As Double = CDbl(txtPurchasePrice.Text) * CDbl(txtQuantity.Text)

        Dim bProductAlreadyAdded As Boolean = False

        ' A row matches only when product code, type, attribute string and batch number are all
        ' equal. Every matching row has its quantity increased, e.g. an existing 3 plus an entered
        ' 2 gives 5. This lets the same product appear on separate rows for different batches or
        ' attributes.
        For Each dr As DataGridViewRow In dgvPurchase.Rows
            If dr.Cells("ProductCode").Value = txtProductCode.Text.Trim And _
               dr.Cells(GridColumns.Type).Value = If(cmbType.SelectedIndex = -1, "Loose", cmbType.SelectedItem.ToString) And _
               (dr.Cells(GridColumns.Attributes).Value.ToString = attributeString) And _
               dr.Cells(GridColumns.BatchNo).Value = txtBatchNo.Text And txtProductCode.Text.Trim <> String.Empty Then
                dr.Cells(GridColumns.Quantity).Value = CInt(dr.Cells(GridColumns.Quantity).Value) + CInt(txtQuantity.Text)

                bProductAlreadyAdded = True
            End If
        Next

        If bProductAlreadyAdded = False Then
            ' Values are passed by position, so their order must match the grid's column order:
            ' barcode, code, name, pack, type, quantity, bonus, stock, purchase price, sale price,
            ' profit, extra discount, line total, batch, expiry, attributes, then the three
            ' accounts.
            dgvPurchase.Rows.Add(txtBarcode.Text, txtProductCode.Text, SearchLookUpEditProducts.Properties.GetDisplayTextByKeyValue(SearchLookUpEditProducts.EditValue),
                                 sPackQuantity, sType, txtQuantity.Text,
                                 iBonus, txtStockOnHand.Text, txtPurchasePrice.Text, txtSalePrice.Text, txtProfit.Text, dExtraDiscount, dLineTotal, txtBatchNo.Text, dExpiryDate, attributeString,
                                 sInventoryAccount, sIncomeAccount, sCOGSAccount)
        End If

        txtProductCode.Text = String.Empty
        SearchLookUpEditProducts.EditValue = Nothing
        txtQuantity.Text = String.Empty

        txtExtraDiscount.Text = String.Empty
        txtSalePrice.Text = String.Empty
        txtPurchasePrice.Text = String.Empty
        txtBatchNo.Text = String.Empty
        txtBarcode.Text = String.Empty

        If BusinessType <> BusinessTypes.Pharmacy Then
            txtProfit.Text = ""
        Else
            txtProfit.Text = "15"
        End If

        txtBonus.Text = String.Empty
        txtStockOnHand.Text = String.Empty

        PopulateItemAttributes(GridAttributes, GridViewAttributes, 1)

        ' At this point the grid has at least one row, because a line was either merged or added.
        ' The last row is selected, which is not necessarily the row that was merged.
        dgvPurchase.Rows(dgvPurchase.Rows.Count - 1).Selected = True
        dgvPurchase.CurrentCell = dgvPurchase.Rows(dgvPurchase.Rows.Count - 1).Cells(GridColumns.BarCode)

        txtBarcode.Focus()

    End Sub

    ''' <summary>
    ''' Checks run in a fixed order, and the first failure wins: it shows one toast, focuses the
    ''' offending control and returns False. Later checks depend on earlier ones. For example, CDbl
    ''' on the profit is reached only after the profit is known to be numeric.
    ''' </summary>
    Public Function ValidateControls() As Boolean
        Dim dEx As Double = 0
        If txtExtraDiscount.Text <> String.Empty Then dEx = txtExtraDiscount.Text

        If txtProductCode.Text = "" Then
            ShowMessageToast(Me, "Please enter Product Code", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtProductCode.Focus()
            Return False
        ElseIf SearchLookUpEditProducts.EditValue Is Nothing Then
            ShowMessageToast(Me, "Please enter Product Name", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            SearchLookUpEditProducts.Focus()
            Return False
        ElseIf cmbType.SelectedIndex = -1 Then
            ShowMessageToast(Me, "Please select Type", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            cmbType.Focus()
            Return False
        ElseIf txtQuantity.Text = "" Or IsNumeric(txtQuantity.Text) = False Then
            ShowMessageToast(Me, "Please enter Quantity in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtQuantity.Focus()
            Return False
        ElseIf txtBonus.Text <> "" And IsNumeric(txtBonus.Text) = False Then
            ShowMessageToast(Me, "Please enter Bonus in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtBonus.Focus()
            Return False
        ElseIf txtSalePrice.Text = "" Or IsNumeric(txtSalePrice.Text) = False Then
            ShowMessageToast(Me, "Please enter Retail Price in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtSalePrice.Focus()
            Return False
        ElseIf txtPurchasePrice.Text = "" Or IsNumeric(txtPurchasePrice.Text) = False Then
            ShowMessageToast(Me, "Please enter Trade Price in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtPurchasePrice.Focus()
            Return False
        ElseIf txtProfit.Text = "" Or IsNumeric(txtProfit.Text) = False Then
            ShowMessageToast(Me, "Please enter Fixed Discount in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtProfit.Focus()
            Return False
        ElseIf txtExtraDiscount.Text <> "" And IsNumeric(txtExtraDiscount.Text) = False Then
            ShowMessageToast(Me, "Please enter Extra Discount in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtExtraDiscount.Focus()
            Return False
        ElseIf CDbl(txtProfit.Text) < 0 Then
            ShowMessageToast(Me, "Profit can not be negative", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtProfit.Focus()
            Return False
        ElseIf Expires(txtProductCode.Text) And txtBatchNo.Text = "" Then
            ShowMessageToast(Me, "Please enter Batch No.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtBatchNo.Focus()
            Return False
        ElseIf Expires(txtProductCode.Text) And dtpExpiryDate.Value <= Now.AddDays(1) Then
            ShowMessageToast(Me, "Please enter Expiry Date", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            dtpExpiryDate.Focus()
            Return False
        ElseIf Utility.GlobalOptions.bItemAttributes AndAlso ValidateGridForAttributes(GridViewAttributes) = False Then
            ShowMessageToast(Me, "Please provide all attributes or no attributes for the selected product", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Return False
        ElseIf Utility.GlobalOptions.bItemAttributes AndAlso ValidateGridForNonItemAttributes(GridViewAttributes) = False Then
            ShowMessageToast(Me, "Please provide all required values for the selected product", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Return False
        End If

        Return True
    End Function

    Private Sub txtProductCode_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProductCode.KeyUp
    End Sub

    ''' <summary>
    ''' Runs when the product code box loses focus and does nothing for a blank code. Single quotes
    ''' are doubled so the code can sit inside the SQL string literal.
    ''' </summary>
    Public Sub PopulateProductInfoByCode()
        If txtProductCode.Text.Trim <> String.Empty Then
            Dim cnn As New DBConn
            Try
                cnn.Open()
                txtBarcode.Text = cnn.ExecuteScalar("Select Barcode from ProductsManager Where IsService = 0 and Code='" & txtProductCode.Text.Replace("'", "''") & "'")
                SearchLookUpEditProducts.EditValue = txtProductCode.Text
                txtStockOnHand.Text = GetStockForProduct(txtProductCode.Text, Nothing)

                txtPackQuantity.Text = cnn.ExecuteScalar("Select PackQuantity from ProductsManager Where IsService = 0 and Code='" & txtProductCode.Text.Replace("'", "''") & "'")
                txtQuantity.Text = "1"

                ' Prices load only once a type is chosen. PACK reads the pack price columns and
                ' any other type reads the loose ones. N2 formatting turns 1234.5 into "1,234.50"
                ' under a culture that uses those separators. For pharmacy businesses the purchase
                ' price box keeps its current text.
                If cmbType.SelectedIndex >= 0 Then

                    txtSalePrice.Text = CDbl(cnn.ExecuteScalar("Select " & IIf(cmbType.SelectedItem.ToString.ToUpper = "PACK", "LastSalePricePack", "LastSalePriceLoose") & " from ProductsManager Where Code='" & txtProductCode.Text.Replace("'", "''") & "'")).ToString("N2")
                    If BusinessType <> BusinessTypes.Pharmacy Then txtPurchasePrice.Text = CDbl(cnn.ExecuteScalar("Select " & IIf(cmbType.SelectedItem.ToString.ToUpper = "PACK", "LastPurchasePricePack", "LastPurchasePriceLoose") & " from ProductsManager Where Code='" & txtProductCode.Text.Replace("'", "''") & "'")).ToString("N2")
                End If
                ' Expiry date and batch number are editable only for products where Expires is
                ' true, which matches the checks in ValidateControls.
                dtpExpiryDate.Enabled = Expires(txtProductCode.Text)
                txtBatchNo.Enabled = Expires(txtProductCode.Text)

            Catch ex As Exception
                ' A database error is shown to the user, and the connection is still closed in
                ' Finally.
                MsgBox(ex.Message)
            Finally
                cnn.Close()
            End Try
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtProductCode_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProductCode.LostFocus
        PopulateProductInfoByCode()
    End Sub

    ''' <summary>
    ''' Matches barcodes by prefix, using LIKE with the corrected barcode followed by %. When
    ''' several barcodes share the prefix, the code taken is the first row the query returns.
    ''' Returns False only when no product name is found, and selects the barcode text so it can be
    ''' retyped. It returns True in every other case, including after an exception has been shown.
    ''' </summary>
    Public Function LoadInfoForBarcode() As Boolean
        Dim cnn As New DBConn
        Try
            cnn.Open()
            If cnn.ExecuteScalar("Select Name from ProductsManager Where BarCode like '" & GetBarcodeCorrect(txtBarcode.Text).Replace("'", "''") & "%'") Is Nothing Then
                txtBarcode.Select(0, txtBarcode.Text.Length)
                ShowMessageToast(Me, "Barcode not found...", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                Return False
            Else
                txtProductCode.Text = cnn.ExecuteScalar("Select Code from ProductsManager Where BarCode like '" & GetBarcodeCorrect(txtBarcode.Text).Replace("'", "''") & "%'")
                SearchLookUpEditProducts.EditValue = txtProductCode.Text
                txtStockOnHand.Text = GetStockForProduct(txtProductCode.Text, Nothing)

                ' Apart from the lookup being by barcode, these steps repeat
                ' PopulateProductInfoByCode, so changes to how fields are filled need to be made
                ' in both places.
                txtPackQuantity.Text = cnn.ExecuteScalar("Select PackQuantity from ProductsManager Where Code='" & txtProductCode.Text.Replace("'", "''") & "'")
                txtQuantity.Text = "1"

                If cmbType.SelectedIndex >= 0 Then

                    txtSalePrice.Text = CDbl(cnn.ExecuteScalar("Select " & IIf(cmbType.SelectedItem.ToString.ToUpper = "PACK", "LastSalePricePack", "LastSalePriceLoose") & " from ProductsManager Where Code='" & txtProductCode.Text.Replace("'", "''") & "'")).ToString("N2")
                    If BusinessType <> BusinessTypes.Pharmacy Then txtPurchasePrice.Text = CDbl(cnn.ExecuteScalar("Select " & IIf(cmbType.SelectedItem.ToString.ToUpper = "PACK", "LastPurchasePricePack", "LastPurchasePriceLoose") & " from ProductsManager Where Code='" & txtProductCode.Text.Replace("'", "''") & "'")).ToString("N2")
                End If
                dtpExpiryDate.Enabled = Expires(txtProductCode.Text)
                txtBatchNo.Enabled = Expires(txtProductCode.Text)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            cnn.Close()
        End Try
        Return True
    End Function

    Private Sub txtProductName_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtProfit_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProfit.KeyUp

    End Sub

    Private Sub txtExtraDiscount_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtExtraDiscount.KeyUp
    End Sub

    Private Sub txtSalePrice_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalePrice.KeyUp
    End Sub

    Private Sub txtPurchasePrice_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPurchasePrice.KeyUp
    End Sub

    ''' <summary>
    ''' Sums the LineTotal cell of every row, e.g. rows of 50 and 20 give "70", unformatted, unlike
    ''' the "0.00" set by ResetControls. The subtotal is written first, then UpdateTotalAmount and
    ''' UpdateRupeesDiscount run in that order. Any exception is swallowed, so a bad cell leaves the
    ''' totals as they were.
    ''' </summary>
    Public Sub UpdateTotals()
        Try
            Dim dSubTotal As Double = 0
            For Each dr As DataGridViewRow In dgvPurchase.Rows
                dSubTotal += CDbl(dr.Cells("LineTotal").Value)
            Next
            txtSubTotal.Text = dSubTotal.ToString

            UpdateTotalAmount()
            UpdateRupeesDiscount()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs for both new and merged-into rows only when a row is actually added. A quantity merge
    ''' in AddToGridView changes a cell and raises no row event.
    ''' </summary>
    Private Sub dgvPurchase_RowsAdded(ByVal sender As Object, ByVal e As DataGridViewRowsAddedEventArgs) Handles dgvPurchase.RowsAdded
        UpdateTotals()
    End Sub

    Private Sub dgvPurchase_RowsRemoved(ByVal sender As Object, ByVal e As DataGridViewRowsRemovedEventArgs) Handles dgvPurchase.RowsRemoved
        UpdateTotals()
    End Sub


End Class
