' Builds and prints a distribution sales invoice, checks a product line before it is added to the
' sale, and fills the entry fields from a typed product code. PrintReportForDistribution reads
' business header options and print margins from the Options table. It copies the totals text
' boxes and every row of dgvNewSale into a DSInvoiceDistribution dataset, then binds that dataset
' to the report and either previews or prints it. ValidateControls runs its checks in a fixed
' order and stops at the first failure; its stock checks use either batch stock or whole-product
' stock, depending on Expires. Leaving txtProductCode calls PopulateProductInfoByCode, which fills
' price, discounts, pack size and stock from ProductsManager and then refreshes the batch lookup
' through PopulateBatchNos.
Imports System.Drawing.Printing
Imports DevExpress.XtraReports.UI

Partial Public Class NewSalePharma
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' ShowPreview picks between an on-screen preview and a direct print. One DBConn serves every
    ''' lookup and is closed in Finally, whether loading succeeds or fails, so the report is only
    ''' built after the connection is closed.
    ''' </summary>
    Public Sub PrintReportForDistribution(ByVal ShowPreview As Boolean)
        Dim oDSInvoice As New DSInvoiceDistribution
        Dim oXtraReport As XtraReportSalesInvoiceForDistribution
        Dim db As New DBConn

        ' Both margins start at 0, so a missing option prints at the page edge.
        Dim LeftMargin As Double = 0D
        Dim TopMargin As Double = 0D

        Try
            db.Open()
            Dim Title, AddressLine1, AddressLine2, LicenseNo, Terms As String

            ' Each header value comes from the Options row whose Name matches, and Query is
            ' overwritten by each lookup in turn.
            Query = "Select Value From Options Where Name='BusinessTitle' " : Title = db.ExecuteScalar(Query)
            Query = "Select Value From Options Where Name='AddressLine1' " : AddressLine1 = db.ExecuteScalar(Query)
            Query = "Select Value From Options Where Name='AddressLine2' " : AddressLine2 = db.ExecuteScalar(Query)
            Query = "Select Value From Options Where Name='LicenseNo' " : LicenseNo = db.ExecuteScalar(Query)
            Query = "Select Value From Options Where Name='Terms' " : Terms = db.ExecuteScalar(Query)
            Dim oLeftMar As Object, oTopMar As Object

            ' The margins are read as Object so that a missing row (Nothing) keeps the 0 default
            ' and never reaches CDbl.
            Query = "Select Value From Options Where Name='LeftMargin' " : oLeftMar = db.ExecuteScalar(Query)
            If oLeftMar IsNot Nothing Then LeftMargin = CDbl(oLeftMar)
            Query = "Select Value From Options Where Name='TopMargin' " : oTopMar = db.ExecuteScalar(Query)
            If oTopMar IsNot Nothing Then TopMargin = CDbl(oTopMar)

            Dim Address As String = String.Empty
            If lkpCustomers.EditValue Is Nothing = False Then
                ' The address is only looked up when a customer is selected; otherwise it stays an
                ' empty string. City and Address are joined with " / ", and single quotes in the
                ' code are doubled so the SQL literal stays intact.
                Query = "Select cast(City as nvarchar) + ' / ' + cast(Address as nvarchar) as Address From Customers Where Code='" & lkpCustomers.EditValue.ToString.Replace("'", "''") & "' "
                Address = db.ExecuteScalar(Query)
            End If

            ' One Totals row is added per invoice. The amount boxes go through CDbl, so an empty
            ' or non-numeric box throws, lands in the Catch and skips the report. The customer
            ' column gets the lookup's display text, or "" when none is selected, and
            ' LoginedUserName fills three columns.
            oDSInvoice.Totals.AddTotalsRow(txtSaleID.Text, dtpSaleDateTime.Value, CDbl(txtSubTotal.Text),
            CDbl(txtDiscountRs.Text), CDbl(txtTotalAmount.Text), CDbl(txtPaidAmount.Text),
            IIf(lkpCustomers.EditValue Is Nothing, "", lkpCustomers.Properties.GetDisplayText(lkpCustomers.EditValue)), CDbl(txtBalance.Text),
            LoginedUserName, LoginedUserName, LoginedUserName, lkpCustomers.EditValue, Address)

            ' One Products row is added per grid row. The gross amount is RetailPrice × Quantity
            ' (for example 25 × 4 = 100), while the net amount is taken from the LineTotal cell as
            ' it stands. Empty Bonus and Discount_Percentage cells become 0, and an empty
            ' ExpiryDate cell becomes Nothing before CDate.
            For Each row As DataGridViewRow In dgvNewSale.Rows
                oDSInvoice.Products.AddProductsRow(row.Cells(GridColumns.Name).Value, CInt(row.Cells(GridColumns.Quantity).Value),
                CInt(IIf(row.Cells(GridColumns.Bonus).Value.ToString = String.Empty, 0, row.Cells(GridColumns.Bonus).Value)), CDbl(row.Cells(GridColumns.RetailPrice).Value), CDbl(row.Cells(GridColumns.Discount).Value),
                CDbl(row.Cells(GridColumns.RetailPrice).Value) * CDbl(row.Cells(GridColumns.Quantity).Value), CDbl(row.Cells(GridColumns.LineTotal).Value), CInt(IIf(row.Cells(GridColumns.Discount_Percentage).Value.ToString = String.Empty, 0, row.Cells(GridColumns.Discount_Percentage).Value)),
                CStr(row.Cells(GridColumns.BatchNo).Value), CDate(IIf(row.Cells(GridColumns.ExpiryDate).Value.ToString = String.Empty, Nothing, row.Cells(GridColumns.ExpiryDate).Value)), CStr(row.Cells(GridColumns.Company).Value))
            Next

            ' Terms is passed into two columns of the Options row.
            oDSInvoice.Options.AddOptionsRow(Title, AddressLine1, AddressLine2, LicenseNo, Terms, Terms)

        Catch ex As Exception
            ' On failure the user sees the message, the cursor is restored and Return skips the
            ' report entirely; Finally still closes the connection.
            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default
            Return
        Finally
            db.Close()
        End Try

        oXtraReport = New XtraReportSalesInvoiceForDistribution

        ' With UseMargins off, the report keeps the margins set next instead of taking them from
        ' the printer settings. Only left and top are configurable; right and bottom are fixed at
        ' 0.
        oXtraReport.DefaultPrinterSettingsUsing.UseMargins = False
        ' CInt uses banker's rounding, so a stored margin of 12.5 becomes 12 and 13.5 becomes 14.
        ' Margins stay 0 when the option row is missing.
        oXtraReport.Margins = New System.Drawing.Printing.Margins(CInt(LeftMargin), 0, CInt(TopMargin), 0)
        ' The dataset supplies the report's Totals, Products and Options tables.
        oXtraReport.DataSource = oDSInvoice

        If ShowPreview = True Then
            oXtraReport.ShowPreview()
        Else
            oXtraReport.Print()
        End If

        ' The cursor is reset after printing or preview, and also when loading the data failed.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns True only when every check passes. The first failing check shows a toast, usually
    ''' moves focus to the offending control, and returns False. Empty discount boxes are set to "0"
    ''' before any check runs, so that change stays in place even when validation fails.
    ''' </summary>
    Public Function ValidateControls() As Boolean

        Dim db As New DBConn
        Dim DiscountPc As Double = 0D

        ' DiscountPc is parsed only from numeric text. Non-numeric text leaves it at 0 here and is
        ' rejected by the format check that runs before the range check.
        If txtDiscount.Text <> String.Empty Then
            If IsNumeric(txtDiscount.Text) Then DiscountPc = CDbl(txtDiscount.Text)
        Else
            txtDiscount.Text = "0"
        End If

        If txtDiscRs.Text = String.Empty Then
            txtDiscRs.Text = "0"
        End If

        If txtProductCode.Text = "" Then
            ShowMessageToast(Me, "Please enter Product Code", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtProductCode.Focus()
            Return False
        End If

        If SearchLookUpEditProducts.EditValue Is Nothing Then
            ShowMessageToast(Me, "Please enter Product Name", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            SearchLookUpEditProducts.Focus()
            Return False
        End If

        If cmbType.SelectedIndex = -1 Then
            ShowMessageToast(Me, "Please select Type", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            cmbType.Focus()
            Return False
        End If

        If txtRetailPrice.Text = "" Or IsNumeric(txtRetailPrice.Text) = False Then
            ShowMessageToast(Me, "Please enter Retail Price in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtRetailPrice.Focus()
            Return False
        End If

        If txtDiscount.Text <> "" And IsNumeric(txtDiscount.Text) = False Then
            ShowMessageToast(Me, "Please enter Discount in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtDiscount.Focus()
            Return False
        End If

        If txtDiscRs.Text <> "" And IsNumeric(txtDiscRs.Text) = False Then
            ShowMessageToast(Me, "Please enter Discount in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtDiscRs.Focus()
            Return False
        End If

        ' The range is inclusive: 100 passes and 100.5 fails.
        If DiscountPc < 0 Or DiscountPc > 100 Then
            ShowMessageToast(Me, "Please enter discount between 0 and 100", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtDiscount.Focus()
            Return False
        End If

        If txtQuantity.Text = "" Or IsNumeric(txtQuantity.Text) = False Then
            ShowMessageToast(Me, "Please enter Quantity in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtQuantity.Focus()
            Return False
        End If

        If txtBonus.Text <> "" And IsNumeric(txtBonus.Text) = False Then
            ShowMessageToast(Me, "Please enter Bonus in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            ' A bad bonus is reset to "0", so the next attempt passes the format check.
            txtBonus.Focus() : txtBonus.Text = "0"
            Return False
        End If

        ' The four stock checks split on Type (PACK or LOOSE) and on whether the product Expires;
        ' service products skip all of them. SelectedItem is non-null here because of the earlier
        ' SelectedIndex check. For PACK, quantity is compared with GetStockForPack applied to the
        ' pack size and the stock, so it is counted in packs.
        If cmbType.SelectedItem.ToString.ToUpper = "PACK" Then
            If Expires(txtProductCode.Text) = True And IsService(txtProductCode.Text) = False Then ' Only check if we are selling loose or pack
                ' Quantity has already passed IsNumeric, and CLng rounds half to even, so a typed
                ' 2.5 is compared as 2.
                If CLng(txtQuantity.Text) > GetStockForPack(txtPackQuantity.Text, _
                GetStockForProductBatchNo(txtProductCode.Text, SearchLookUpEditBatchNos.EditValue)) Then
                    ShowMessageToast(Me, "The selected quantity for [" + _
                    SearchLookUpEditProducts.Properties.GetDisplayTextByKeyValue(SearchLookUpEditProducts.EditValue) + "] with BatchNo [" + _
                    SearchLookUpEditBatchNos.EditValue + "] exceeds its available stock.", JellyEntityFormSimple.ToastPosition.ScreenCenter, _
                    JellyEntityFormSimple.ToastIcon.Information)
                    Return False
                End If
            End If
        End If

        If cmbType.SelectedItem.ToString.ToUpper = "PACK" Then
            If Expires(txtProductCode.Text) = False And IsService(txtProductCode.Text) = False Then ' Only check if we are selling loose or pack
                If CLng(txtQuantity.Text) > GetStockForPack(txtPackQuantity.Text, GetStockForProduct(txtProductCode.Text)) Then
                    ShowMessageToast(Me, "The selected quantity for [" & _
                    SearchLookUpEditProducts.Properties.GetDisplayTextByKeyValue(SearchLookUpEditProducts.EditValue) & "] exceeds its available stock.", _
                    JellyEntityFormSimple.ToastPosition.ScreenCenter, _
                    JellyEntityFormSimple.ToastIcon.Information)
                    Return False
                End If
            End If
        End If

        ' For LOOSE the quantity is compared directly with the stock of the selected batch, with
        ' no pack conversion.
        If cmbType.SelectedItem.ToString.ToUpper = "LOOSE" Then
            If Expires(txtProductCode.Text) = True And IsService(txtProductCode.Text) = False Then ' Only check if we are selling loose or pack
                If CLng(txtQuantity.Text) > GetStockForProductBatchNo(txtProductCode.Text, SearchLookUpEditBatchNos.EditValue) Then
                    ShowMessageToast(Me, "The selected quantity for [" + _
                    SearchLookUpEditProducts.Properties.GetDisplayTextByKeyValue(SearchLookUpEditProducts.EditValue) + "] with BatchNo [" + _
                    SearchLookUpEditBatchNos.EditValue + "] exceeds its available stock.", JellyEntityFormSimple.ToastPosition.ScreenCenter, _
                    JellyEntityFormSimple.ToastIcon.Information)
                    Return False
                End If
            End If
        End If

        If cmbType.SelectedItem.ToString.ToUpper = "LOOSE" Then
            If Expires(txtProductCode.Text) = False And IsService(txtProductCode.Text) = False Then ' Only check if we are selling loose or pack
                ' A LOOSE product that does not expire is checked against its total stock rather
                ' than a batch.
                If CLng(txtQuantity.Text) > GetStockForProduct(txtProductCode.Text) Then
                    ShowMessageToast(Me, "The selected quantity for [" & _
                    SearchLookUpEditProducts.Properties.GetDisplayTextByKeyValue(SearchLookUpEditProducts.EditValue) & "] exceeds its available stock.", _
                    JellyEntityFormSimple.ToastPosition.ScreenCenter, _
                    JellyEntityFormSimple.ToastIcon.Information)
                    Return False
                End If
            End If
        End If

        If cmbType.SelectedItem.ToString.ToUpper = "LOOSE" Then
            ' Check bonus when selling loose
            If IsNumeric(txtBonus.Text) = True AndAlso Expires(txtProductCode.Text) = True AndAlso IsService(txtProductCode.Text) = False Then 'Check bonus only when entered
                ' An expiring product uses the bonus stock of the selected batch. An empty bonus
                ' is not numeric, so it skips this check.
                If CLng(txtBonus.Text) > GetBonusForProduct(txtProductCode.Text, SearchLookUpEditBatchNos.EditValue) Then
                    ShowMessageToast(Me, "The selected bonus for [" + _
                    SearchLookUpEditProducts.Properties.GetDisplayTextByKeyValue(SearchLookUpEditProducts.EditValue) + "] with BatchNo [" + _
                    SearchLookUpEditBatchNos.EditValue + "] exceeds its available bonus stock.", JellyEntityFormSimple.ToastPosition.ScreenCenter, _
                    JellyEntityFormSimple.ToastIcon.Information)
                    Return False
                End If
            End If
        End If

        If cmbType.SelectedItem.ToString.ToUpper = "LOOSE" Then
            ' Check bonus when selling loose
            If IsNumeric(txtBonus.Text) = True AndAlso Expires(txtProductCode.Text) = False AndAlso IsService(txtProductCode.Text) = False Then 'Check bonus only when entered
                ' A non-expiring product uses the single-argument, product-wide bonus lookup.
                If CLng(txtBonus.Text) > GetBonusForProduct(txtProductCode.Text) Then
                    ShowMessageToast(Me, "The selected bonus for [" & _
                    SearchLookUpEditProducts.Properties.GetDisplayTextByKeyValue(SearchLookUpEditProducts.EditValue) & "] exceeds its available bonus stock.", _
                    JellyEntityFormSimple.ToastPosition.ScreenCenter, _
                    JellyEntityFormSimple.ToastIcon.Information)
                    Return False
                End If
            End If
        End If

        ' Attribute checking
        If Utility.GlobalOptions.bItemAttributes = True Then
            ' Both attribute checks read the same GridViewAttributes and run only when the global
            ' item-attributes option is on.
            If ValidateGridForAttributes(GridViewAttributes) = False Then
                ShowMessageToast(Me, "Please provide all attributes or no attributes for the selected product", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                Return False
            End If
        End If

        ' Required non-Item attributes checking
        If Utility.GlobalOptions.bItemAttributes = True Then
            If ValidateGridForNonItemAttributes(GridViewAttributes) = False Then
                ShowMessageToast(Me, "Please provide all required values for the selected product", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                Return False
            End If
        End If

        ' This line is reached only after every type, stock, bonus and attribute check has passed.
        Return True

    End Function

    Private Sub txtProductCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProductCode.KeyUp


    End Sub

    Private Sub txtProductCode_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles txtProductCode.Layout


    End Sub

    ''' <summary>
    ''' Leaving the code box refills the fields, overwriting any price, discount or quantity typed
    ''' earlier.
    ''' </summary>
    Private Sub txtProductCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProductCode.LostFocus
        PopulateProductInfoByCode()
    End Sub

    ''' <summary>
    ''' Blank or whitespace-only codes change nothing. All lookups share one connection, and any
    ''' error is shown in a message box.
    ''' </summary>
    Public Sub PopulateProductInfoByCode()

        If txtProductCode.Text.Trim <> String.Empty Then
            Dim db As New DBConn
            Try
                db.Open()

                If BusinessType = BusinessTypes.GeneralRetail Then
                    ' The barcode is filled only for the GeneralRetail business type.
                    txtBarcode.Text = db.ExecuteScalar("Select Barcode from ProductsManager Where Code='" & txtProductCode.Text.Replace("'", "''") & "'")
                End If

                If cmbType.SelectedIndex >= 0 Then
                    ' The price column follows the type: PACK reads LastSalePricePack, and
                    ' anything else reads LastSalePriceLoose. With no type selected, the previous
                    ' price stays.
                    txtRetailPrice.Text = db.ExecuteScalar("Select " & IIf(cmbType.SelectedItem.ToString.ToUpper = "PACK", "LastSalePricePack", "LastSalePriceLoose") & " from ProductsManager Where Code='" & txtProductCode.Text.Replace("'", "''") & "'")
                End If

                ' Coalesce shows products with no stored discount as 0.
                txtDiscount.Text = db.ExecuteScalar("Select Coalesce(Discount, 0) from ProductsManager Where Code='" & txtProductCode.Text.Replace("'", "''") & "'")
                txtDiscRs.Text = db.ExecuteScalar("Select Coalesce(DiscountRs, 0) from ProductsManager Where Code='" & txtProductCode.Text.Replace("'", "''") & "'")
                txtStockOnHand.Text = GetStockForProduct(txtProductCode.Text)
                ' Setting the name lookup to the typed code keeps the two product selectors in
                ' step.
                SearchLookUpEditProducts.EditValue = txtProductCode.Text
                txtPackQuantity.Text = db.ExecuteScalar("Select PackQuantity from ProductsManager Where Code='" & txtProductCode.Text.Replace("'", "''") & "'")
                ' Quantity goes back to 1 on every refill.
                txtQuantity.Text = "1"

                Dim isServiceProduct As Boolean = db.ExecuteScalar("Select IsService from ProductsManager Where Code='" & txtProductCode.Text.Replace("'", "''") & "'")

                ' Service products show 0 stock, replacing the value set a few lines above.
                If isServiceProduct = True Then
                    txtStockOnHand.Text = "0"
                Else
                    txtStockOnHand.Text = GetStockForProduct(txtProductCode.Text)
                End If

                ' The batch lookup is enabled only for expiring products, but its list is
                ' refreshed either way.
                SearchLookUpEditBatchNos.Enabled = Expires(txtProductCode.Text)
                PopulateBatchNos()

            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                db.Close()
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Loads the batches of the current code that have positive stock, ordered by BatchNo, into
    ''' SearchLookUpEditBatchNos, then preselects the first batch. When no batch qualifies,
    ''' EditValue is left unchanged.
    ''' </summary>
    Public Function PopulateBatchNos() As Boolean

        Dim dt As DataTable = ExecuteDataTable("Select BatchNo, Stock from ExpiryManager Where ProductCode='" & txtProductCode.Text.Replace("'", "''") & "' And Stock > 0 Order By BatchNo ")

        ' The lookup shows the BatchNo and Stock columns, each 150 wide.
        XtraSuiteFunctions.SearchLookupEdit(SearchLookUpEditBatchNos, dt, 4, 300, "BatchNo", "BatchNo", _
        "BatchNo,Stock", "150,150", "BatchNo,Stock", "BatchNo", "")

        If dt.Rows.Count > 0 Then
            SearchLookUpEditBatchNos.EditValue = dt.Rows(0)("BatchNo")
        End If

    End Function

End Class
