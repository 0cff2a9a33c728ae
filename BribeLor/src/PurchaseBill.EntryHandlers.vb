' Handles data entry on the purchase bill form: it keeps the purchase price, sale price and profit
' boxes in step, adds scanned items to the grid, validates and totals grid rows, applies discount
' and freight to the bill total, and prints barcode labels. In pharmacy mode the two price
' handlers recompute each other from the profit and extra discount boxes, and two flags stop a
' value written by code from being pushed back. Outside pharmacy mode they only derive the profit.
' Totals move through text-change events: the discount percentage writes the rupee discount, and
' that change recomputes the total amount. Label printing goes through PrintLabel, which picks one
' of three report layouts and passes the copy count in the shared g_PrintCopies.
Imports DevExpress
Imports DevExpress.XtraReports.UI

Partial Public Class PurchaseBill
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Journal voucher id that btnShowVoucher_Click hands to JournalVoucher for read-only display.
    ''' </summary>
    Private VoucherID As Long

    ''' <summary>
    ''' Each flag is True only while its handler is writing the other price box, so the other
    ''' handler can tell a code write from user typing.
    ''' </summary>
    Private txtSalePriceTextChanging, txtPurchasePriceTextChanging As Boolean

    ''' <summary>
    ''' Outside pharmacy mode this derives the markup on cost. With sale 120 and purchase 100, (120
    ''' - 100) / 100 * 100 gives "20.00". A purchase price of 0 gives "0.00" rather than dividing by
    ''' zero. Nothing is written if either box is blank or non-numeric.
    ''' </summary>
    Private Sub txtPurchasePrice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPurchasePrice.TextChanged
        If BusinessType <> BusinessTypes.Pharmacy Then
            If IsNumeric(txtSalePrice.Text) And txtSalePrice.Text <> String.Empty And IsNumeric(txtPurchasePrice.Text) And txtPurchasePrice.Text <> String.Empty Then
                If txtPurchasePrice.Text = 0 Then
                    txtProfit.Text = "0.00"
                Else
                    txtProfit.Text = ((txtSalePrice.Text - txtPurchasePrice.Text) / txtPurchasePrice.Text * 100).ToString("N2")
                End If
            End If
        Else
            ' Clearing the purchase price also clears the sale price. The flag is raised around
            ' that write so the sale handler sees it as a code change.
            If txtPurchasePrice.Text = "" Then
                txtPurchasePriceTextChanging = True
                txtSalePrice.Text = ""
                txtPurchasePriceTextChanging = False
            Else
                ' Skipped while txtSalePrice_TextChanged is writing this box, so the two handlers
                ' don't keep recomputing each other.
                If IsNumeric(txtPurchasePrice.Text) And Not txtSalePriceTextChanging Then
                    txtPurchasePriceTextChanging = True
                    If IsNumeric(txtProfit.Text) And txtProfit.Text <> String.Empty And IsNumeric(txtPurchasePrice.Text) And txtPurchasePrice.Text <> String.Empty And IsNumeric(txtExtraDiscount.Text) And txtExtraDiscount.Text <> String.Empty Then
                        ' Profit and extra discount are added as one percentage on cost. For
                        ' purchase 100, profit 20 and extra discount 5, the sale price is 100 +
                        ' 100 * 25 / 100 = 125. String operands are converted to numbers by late
                        ' binding.
                        txtSalePrice.Text = txtPurchasePrice.Text + (txtPurchasePrice.Text * (CDbl(txtProfit.Text) + CDbl(txtExtraDiscount.Text)) / 100)
                    ElseIf IsNumeric(txtProfit.Text) And txtProfit.Text <> String.Empty And IsNumeric(txtPurchasePrice.Text) And txtPurchasePrice.Text <> String.Empty Then
                        ' Used when the extra discount is blank or non-numeric: purchase 100 at
                        ' profit 20 gives a sale price of 120.
                        txtSalePrice.Text = txtPurchasePrice.Text + (txtPurchasePrice.Text * txtProfit.Text) / 100
                    End If
                    txtPurchasePriceTextChanging = False
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Mirror of txtPurchasePrice_TextChanged. Outside pharmacy mode it computes the same profit
    ''' figure, so editing either price refreshes it.
    ''' </summary>
    Private Sub txtSalePrice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalePrice.TextChanged
        If BusinessType <> BusinessTypes.Pharmacy Then
            If IsNumeric(txtSalePrice.Text) And txtSalePrice.Text <> String.Empty And IsNumeric(txtPurchasePrice.Text) And txtPurchasePrice.Text <> String.Empty Then
                If txtPurchasePrice.Text = 0 Then
                    txtProfit.Text = "0.00"
                Else
                    txtProfit.Text = ((txtSalePrice.Text - txtPurchasePrice.Text) / txtPurchasePrice.Text * 100).ToString("N2")
                End If
            End If
        Else
            If txtSalePrice.Text = "" Then
                txtSalePriceTextChanging = True
                txtPurchasePrice.Text = ""
                txtSalePriceTextChanging = False
            Else
                ' Skipped while the purchase handler is writing the sale price, which ends the
                ' round trip started there.
                If IsNumeric(txtSalePrice.Text) And Not txtPurchasePriceTextChanging Then
                    txtSalePriceTextChanging = True
                    If IsNumeric(txtProfit.Text) And txtProfit.Text <> String.Empty And IsNumeric(txtSalePrice.Text) And txtSalePrice.Text <> String.Empty And IsNumeric(txtExtraDiscount.Text) And txtExtraDiscount.Text <> String.Empty Then
                        ' Takes profit off the sale price, then takes the extra discount off what
                        ' remains. For sale 125, profit 20 and extra discount 5: 125 - 25 = 100,
                        ' then 100 - 100 * 5 / 100 = 95.
                        txtPurchasePrice.Text = txtSalePrice.Text - (txtSalePrice.Text * txtProfit.Text / 100) - ((txtSalePrice.Text - txtSalePrice.Text * txtProfit.Text / 100) * (txtExtraDiscount.Text / 100))
                    ElseIf IsNumeric(txtProfit.Text) And txtProfit.Text <> String.Empty And IsNumeric(txtSalePrice.Text) And txtSalePrice.Text <> String.Empty Then
                        ' Without a usable extra discount, sale 125 at profit 20 gives 125 - 25 =
                        ' 100.
                        txtPurchasePrice.Text = txtSalePrice.Text - (txtSalePrice.Text * txtProfit.Text / 100)
                    End If
                    txtSalePriceTextChanging = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changing between pack and loose reloads that product's last sale price for the chosen unit.
    ''' A blank product code skips the lookup.
    ''' </summary>
    Private Sub cmbType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbType.SelectedIndexChanged
        If txtProductCode.Text.Trim <> String.Empty Then
            Dim oConn As New DBConn()
            Try
                oConn.Open()
                ' Single quotes in the code are doubled so the value stays inside the SQL string
                ' literal. Any database or conversion error is shown in a message box, and the
                ' connection is closed in Finally either way.
                txtSalePrice.Text = CDbl(oConn.ExecuteScalar("Select " + IIf(cmbType.SelectedItem.ToString.ToUpper = "PACK", "LastSalePricePack", "LastSalePriceLoose") + " from ProductsManager Where Code='" + txtProductCode.Text.Replace("'", "''") + "'")).ToString("N2")
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                oConn.Close()
            End Try
        End If
    End Sub

    Private Sub cmbProducts_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub cmbProducts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtProfit_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProfit.TextChanged

    End Sub

    Private Sub txtProductName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtProductCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProductCode.TextChanged
    End Sub

    ''' <summary>
    ''' Any key pressed on the form while focus is elsewhere moves focus to the barcode box, so
    ''' scanner input lands there.
    ''' </summary>
    Private Sub PurchaseBill_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If Not txtBarcode.Focused Then
            txtBarcode.Focus()
        End If
    End Sub

    Private Sub txtBarcode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBarcode.KeyPress

    End Sub

    Private Sub txtBarcode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBarcode.KeyUp
        ' Only Enter with non-blank text acts. The text is trimmed before lookup, and the grid
        ' gets a row only when LoadInfoForBarcode reports success.
        If e.KeyCode = Keys.Enter And txtBarcode.Text.Trim <> String.Empty Then
            txtBarcode.Text = txtBarcode.Text.Trim
            If Not LoadInfoForBarcode() Then Return
            AddToGridView()
        ElseIf e.Control AndAlso e.KeyCode = Keys.F Then
        End If
    End Sub
    ''' <summary>
    ''' Member values are used as column indices in dgvPurchase, so their order has to match the
    ''' grid's column order. For example, PurchasePrice is index 8 and LineTotal is 12.
    ''' </summary>
    Private Enum GridColumns

        BarCode
        ProductCode
        Name
        PackQuantity
        Type
        Quantity
        Bonus
        StockOnHand
        PurchasePrice
        SalePrice
        Profit
        ExtraDiscount
        LineTotal
        BatchNo
        ExpiryDate
        Attributes
        InventoryAccountCode
        IncomeAccountCode
        COGSAccountCode

    End Enum
    ''' <summary>
    ''' Checks rows in grid order and stops at the first failing row, showing one toast and
    ''' returning False. True means every row passed. A blank Bonus is written back as 0 as each row
    ''' passes, so earlier rows are changed even when a later row fails.
    ''' </summary>
    Public Function ValidateGrid() As Boolean
        For Each oRow As DataGridViewRow In dgvPurchase.Rows
            If Not IsNumeric(oRow.Cells("Quantity").Value) Then
                ShowMessageToast(Me, "Please enter numeric data for Quantity", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                Return False
            End If
            If oRow.Cells("Quantity").Value.ToString <= 0 Then
                ShowMessageToast(Me, "Please enter Quantity Greater Than Zero", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                Return False
            End If
            ' An empty price passes the numeric test here, but it still goes through the
            ' greater-than-zero test below.
            If oRow.Cells("PurchasePrice").Value.ToString = String.Empty OrElse IsNumeric(oRow.Cells("PurchasePrice").Value) Then
            Else
                ShowMessageToast(Me, "Please enter Purchase Price in numeric format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                Return False
            End If
            If oRow.Cells("PurchasePrice").Value.ToString <= 0 Then
                ShowMessageToast(Me, "Please enter Purchase Price Greater Than Zero", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                Return False
            End If
            If oRow.Cells("SalePrice").Value.ToString = String.Empty OrElse IsNumeric(oRow.Cells("SalePrice").Value) Then
            Else
                ShowMessageToast(Me, "Please enter Sale Price in numeric format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                Return False
            End If
            If oRow.Cells("SalePrice").Value.ToString <= 0 Then
                ShowMessageToast(Me, "Please enter Sale Price Greater Than Zero", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                Return False
            End If
            If oRow.Cells("Bonus").Value.ToString = String.Empty OrElse IsNumeric(oRow.Cells("Bonus").Value) Then
            Else
                ShowMessageToast(Me, "Please enter Bonus in numeric format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                Return False
            End If
            If oRow.Cells("Bonus").Value.ToString = String.Empty Then
                oRow.Cells("Bonus").Value = 0
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Recomputes a row's line total as purchase price times quantity, for example 12.50 * 4 = 50,
    ''' and writes the quantity back through SetCellValue. Outside pharmacy mode it also refreshes
    ''' the row's profit with the same markup formula as the text boxes, then updates the bill
    ''' totals. Any exception is caught and ignored, and the remaining steps for that change are
    ''' skipped.
    ''' </summary>
    Private Sub dgvPurchase_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPurchase.CellValueChanged
        Try
            Dim Quantity As Double = dgvPurchase.Rows(e.RowIndex).Cells("Quantity").Value
            Dim Total As Double = (dgvPurchase.Rows(e.RowIndex).Cells(GridColumns.PurchasePrice).Value) * Quantity
            SetCellValue(dgvPurchase.Rows(e.RowIndex).Cells(GridColumns.Quantity), Quantity)
            SetCellValue(dgvPurchase.Rows(e.RowIndex).Cells(GridColumns.LineTotal), Total)
            Dim oSalePrice = dgvPurchase.Rows(e.RowIndex).Cells("SalePrice").Value
            Dim oPurchasePrice = dgvPurchase.Rows(e.RowIndex).Cells("PurchasePrice").Value

            If BusinessType <> BusinessTypes.Pharmacy Then
                ' Profit is written only when both prices are present and numeric. A purchase
                ' price of 0 gives "0.00" instead of dividing by zero.
                If IsNumeric(oSalePrice) And oSalePrice <> String.Empty And IsNumeric(oPurchasePrice) And oPurchasePrice <> String.Empty Then
                    If CDbl(oPurchasePrice) = 0 Then
                        SetCellValue(dgvPurchase.Rows(e.RowIndex).Cells("Profit"), "0.00")
                    Else
                        SetCellValue(dgvPurchase.Rows(e.RowIndex).Cells("Profit"), ((CDbl(oSalePrice) - CDbl(oPurchasePrice)) / CDbl(oPurchasePrice) * 100).ToString("N2"))
                    End If
                End If
            End If
            UpdateTotals()
        Catch ex As Exception

        End Try
   
    End Sub

    Private Sub txtBarcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBarcode.TextChanged

    End Sub

    Private Sub txtFreight_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFreight.TextChanged
        UpdateTotalAmount()
    End Sub

    Private Sub txtPaidToday_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPaidToday.TextChanged

    End Sub

    ''' <summary>
    ''' The payments dialog opens for the bill's supplier only after SaveBill succeeds. A failed
    ''' save returns without showing it.
    ''' </summary>
    Private Sub btnSave2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave2.Click

        If Not SaveBill() Then Return
        Dim objForm As New Payments()
        objForm.bFromPurchaseBill = True
        objForm.StartPosition = FormStartPosition.CenterParent
        objForm.SupplierCode = Me.SupplierCode
        objForm.ShowDialog()
    End Sub

    Private Sub txtDiscountPercentage_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscountPercentage.TextChanged
        UpdateRupeesDiscount()
    End Sub

    ''' <summary>
    ''' Converts the percentage into an amount off the subtotal: a 2000 subtotal at 5 percent gives
    ''' 100. An empty percentage gives "0.00". Writing txtDiscountRs fires its TextChanged, which
    ''' recomputes the total amount. Conversion errors are ignored and leave the previous discount
    ''' in place.
    ''' </summary>
    Sub UpdateRupeesDiscount()
        Try
            If txtDiscountPercentage.Text = "" Then
                txtDiscountRs.Text = "0.00"
            Else
                txtDiscountRs.Text = CDbl(txtSubTotal.Text) * CDbl(txtDiscountPercentage.Text) / 100
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtDiscountRs_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscountRs.TextChanged
        UpdateTotalAmount()
    End Sub

    ''' <summary>
    ''' Total is subtotal minus discount plus freight, so 2000 - 100 + 50 gives 1950. Non-numeric
    ''' freight counts as 0. The discount text must be empty or numeric here, because its conversion
    ''' sits outside the Try.
    ''' </summary>
    Sub UpdateTotalAmount()
        Dim dDiscount As Double = 0
        If txtDiscountRs.Text = "" Then
            dDiscount = 0
        Else
            dDiscount = CDbl(txtDiscountRs.Text)
        End If
        Dim dFreight As Double = 0
        If IsNumeric(txtFreight.Text) Then
            dFreight = CDbl(txtFreight.Text)
        End If
        Try
            txtTotalAmount.Text = CDbl(txtSubTotal.Text) - dDiscount + dFreight
            ' Outside view mode, every total change resets the amount paid today to "0.00", so it
            ' has to be entered after the totals settle.
            If Not bViewMode Then
                txtPaidToday.Text = "0.00"
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Saves first so the voucher shown belongs to the bill as it now stands, then opens
    ''' JournalVoucher read-only with the accounts list and VoucherID.
    ''' </summary>
    Private Sub btnShowVoucher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowVoucher.Click
        SaveBill()
        Dim objForm As New JournalVoucher()
        objForm.bViewMode = True
        objForm.AccountsListForVoucher = g_AccountsListForVoucher
        objForm.VoucherID = VoucherID
        objForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Loads active, non-service products for the product search box. Stock on hand is the
    ''' loose-unit stock, and BatchNo is always an empty column.
    ''' </summary>
    Public Sub PopulateProductsSearchLookupEdit()
        ''Stock from ProductsManager Directly
        Dim strSQL As String = "select Code, Name, Company, Description as Shelf, Specification AS Formulation, CurrentStockLoose as [StockOnHand], '' as BatchNo From ProductsManager Where IsActive = 1 and IsService = 0"
        Dim dtProducts As DataTable
        dtProducts = ExecuteDataTable(strSQL, Nothing)
        XtraSuiteFunctions.SearchLookupEdit(Me.SearchLookUpEditProducts, dtProducts, 8, 1000, "Code", "Name", "Code,Name,Company,Shelf,Formulation,StockOnHand", "100,300,300,100,100,100", "Code,Name,Company,Shelf,Formulation,StockOnHand", "Name", "")
    End Sub

    ''' <summary>
    ''' Picking a product copies its code into txtProductCode, and PopulateProductInfoByCode then
    ''' fills the entry boxes from that code.
    ''' </summary>
    Private Sub SearchLookUpEditProducts_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchLookUpEditProducts.EditValueChanged
        txtProductCode.Text = SearchLookUpEditProducts.EditValue
        PopulateProductInfoByCode()
    End Sub

    Private Sub btnPrintBarcodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintBarcodes.Click
        ' One label per three units, rounded up: a quantity of 6 prints 2 copies and 7 prints 3.
        ' The integer-divide branch covers quantities that are not a multiple of 3.
        For I As Integer = 0 To dgvPurchase.Rows.Count - 1
            Dim oRow As DataGridViewRow = dgvPurchase.Rows(I)
            Dim ProductName As String = oRow.Cells(GridColumns.Name).Value
            Dim nPrice As Double = CDbl(oRow.Cells(GridColumns.SalePrice).Value)
            Dim nCopies As Int16 = CType(IIf(CInt(oRow.Cells(GridColumns.Quantity).Value) Mod 3 = 0, CShort(CInt(oRow.Cells(GridColumns.Quantity).Value) / 3), CShort(CInt(oRow.Cells(GridColumns.Quantity).Value) \ 3 + 1)), Int16)
            PrintLabel(oRow.Cells(GridColumns.ProductCode).Value, ProductName, nPrice, nCopies)
        Next
    End Sub

    ' One product's labels on the report LabelPrinterType chooses; PrintBarcodes prints through it too.
    Shared Sub PrintLabel(ByVal ProductCode As String, ByVal ProductName As String, ByVal nPrice As Double, ByVal nCopies As Int16)
            ' The barcode is cut to its first 13 characters. An empty barcode, or a
            ' LabelPrinterType that matches none of the three branches, prints nothing.
            Dim Barcode As String = GetBarcodeForProduct(ProductCode)
            Barcode = Microsoft.VisualBasic.Left(Barcode, 13)
            If Barcode <> String.Empty Then
                If LabelPrinterType = LabelPrinters.Thermal Then
                    PrintReport(ProductName, nPrice, Barcode, nCopies)
                ElseIf LabelPrinterType = LabelPrinters.NameAndPrice Then
                    PrintReport_Price(ProductName, nPrice, Barcode, nCopies)
                ElseIf LabelPrinterType = LabelPrinters.ThreeStickers Then
                    PrintReport_Stickers(ProductName, nPrice, Barcode, nCopies)
                End If
            End If
    End Sub

    ''' <summary>
    ''' The copy count goes through the shared g_PrintCopies, not the report, so it must be set
    ''' before Print. Each print method overwrites it for the label it prints. The StartPrint
    ''' handler is attached before the document is built and printed so it is in place when printing
    ''' starts. The status dialog and margins warning are turned off, so printing runs without
    ''' prompts.
    ''' </summary>
    Shared Sub PrintReport(ByVal ProductName As String, ByVal Price As Double, ByVal Barcode As String, ByVal copies As Int16)
        Dim xtraReport = New BarcodeXtraReport
        g_PrintCopies = copies
        xtraReport.Label = ProductName
        xtraReport.Price = Price
        xtraReport.BarcodeData = Barcode

        AddHandler xtraReport.PrintingSystem.StartPrint, New DevExpress.XtraPrinting.PrintDocumentEventHandler(AddressOf XtraReport1_PrintingSystem_StartPrint)

        xtraReport.ShowPrintStatusDialog = False
        xtraReport.ShowPrintMarginsWarning = False

        xtraReport.CreateDocument()
        xtraReport.Print()

    End Sub
    ''' <summary>
    ''' Same sequence as PrintReport, using the three-sticker report layout.
    ''' </summary>
    Shared Sub PrintReport_Stickers(ByVal ProductName As String, ByVal Price As Double, ByVal Barcode As String, ByVal copies As Int16)
        Dim xtraReport = New BarcodeXtraReport_Stickers
        g_PrintCopies = copies
        xtraReport.Label = ProductName
        xtraReport.Price = Price
        xtraReport.BarcodeData = Barcode

        AddHandler xtraReport.PrintingSystem.StartPrint, New DevExpress.XtraPrinting.PrintDocumentEventHandler(AddressOf XtraReport1_PrintingSystem_StartPrint)

        xtraReport.ShowPrintStatusDialog = False
        xtraReport.ShowPrintMarginsWarning = False

        xtraReport.CreateDocument()
        xtraReport.Print()
    End Sub
    ''' <summary>
    ''' Same sequence as PrintReport, using the name-and-price report layout.
    ''' </summary>
    Shared Sub PrintReport_Price(ByVal ProductName As String, ByVal Price As Double, ByVal Barcode As String, ByVal copies As Int16)
        Dim xtraReport = New BarcodeXtraReport_Price
        g_PrintCopies = copies
        xtraReport.Label = ProductName
        xtraReport.Price = Price
        xtraReport.BarcodeData = Barcode

        AddHandler xtraReport.PrintingSystem.StartPrint, New DevExpress.XtraPrinting.PrintDocumentEventHandler(AddressOf XtraReport1_PrintingSystem_StartPrint)

        xtraReport.ShowPrintStatusDialog = False
        xtraReport.ShowPrintMarginsWarning = False

        xtraReport.CreateDocument()
        xtraReport.Print()
    End Sub

    ''' <summary>
    ''' Only a non-Nothing selection updates SupplierCode. Clearing the lookup keeps the previous
    ''' supplier, which btnSave2_Click then passes to Payments.
    ''' </summary>
    Private Sub lkpSuppliers_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkpSuppliers.EditValueChanged
        If lkpSuppliers.EditValue IsNot Nothing Then
            SupplierCode = lkpSuppliers.EditValue
        End If

    End Sub

End Class
