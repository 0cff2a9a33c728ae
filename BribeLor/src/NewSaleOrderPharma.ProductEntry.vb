' Covers product entry on the pharma sale order form. It prints the order through a distribution
' invoice report and validates the entry controls before a product line is accepted. It fills
' those controls from the product's record when the code field loses focus, then loads that
' product's batch numbers that still have stock. It also recomputes a grid row's line total
' whenever a cell changes. Each database-using method opens its own DBConn and closes it in a
' Finally block, so no connection is shared between calls.
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.UI

Partial Public Class NewSaleOrderPharma
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Builds a typed dataset with one Totals row from the form's total boxes, one Products row per
    ''' grid row and one Options row of business details, then binds it to the report. If anything
    ''' in the Try fails, the error is shown, the cursor is restored and the method returns before
    ''' the report is printed or previewed.
    ''' </summary>
    Public Sub PrintReportForDistribution(ByVal ShowPreview As Boolean)
        Dim PharmaData As New DSInvoiceDistribution
        Dim LeftMargin As Double = 0
        Dim Report As New XtraReportSalesInvoiceForDistribution()
        Dim TopMargin As Double = 0
        Dim DB As New DBConn
        Try
            'Get Client Data
            DB.Open()

            Dim BusinessTitle As String
            Dim AddressLine1 As String
            Dim AddressLine2 As String
            Dim LicenseNo As String
            Dim Terms As String

            Query = "Select Value From Options Where Name='BusinessTitle' "
            BusinessTitle = DB.ExecuteScalar(Query)

            Query = "Select Value From Options Where Name='AddressLine1' "
            AddressLine1 = DB.ExecuteScalar(Query)

            Query = "Select Value From Options Where Name='AddressLine2' "
            AddressLine2 = DB.ExecuteScalar(Query)

            Query = "Select Value From Options Where Name='LicenseNo' "
            LicenseNo = DB.ExecuteScalar(Query)

            Query = "Select Value From Options Where Name='Terms' "
            Terms = DB.ExecuteScalar(Query)

            Dim MyObject As Object

            ' Margins come from the Options table; ExecuteScalar yields Nothing when no such
            ' option row exists, so the margin keeps its default of 0.
            Query = "Select Value From Options Where Name='LeftMargin' "
            MyObject = DB.ExecuteScalar(Query)
            If MyObject IsNot Nothing Then
                LeftMargin = MyObject
            End If

            Query = "Select Value From Options Where Name='TopMargin' "
            MyObject = DB.ExecuteScalar(Query)
            If MyObject IsNot Nothing Then
                TopMargin = MyObject
            End If

            Dim CustomerAddress As String = String.Empty

            ' Runs only when a customer is chosen, otherwise the address stays empty. Doubling
            ' single quotes keeps a code such as O'Neil inside the SQL literal as O''Neil. The
            ' result has the form "City / Address".
            If lkpCustomers.EditValue IsNot Nothing Then
                Query = "Select cast(City as nvarchar) + ' / ' + cast(Address as nvarchar) as Address From Customers Where Code='" + lkpCustomers.EditValue.ToString().Replace("'", "''") + "' "
                CustomerAddress = DB.ExecuteScalar(Query)
            End If
            'Create the report dataset
            PharmaData.Totals.AddTotalsRow(txtSaleOrderID.Text, dtpSaleOrderDateTime.Value, CDbl(txtSubTotal.Text), CDbl(txtDiscountRs.Text), CDbl(txtTotalAmount.Text), CDbl(txtPaidAmount.Text), IIf(lkpCustomers.EditValue Is Nothing, "", lkpCustomers.Properties.GetDisplayText(lkpCustomers.EditValue)), CDbl(txtBalance.Text), LoginedUserName, LoginedUserName, LoginedUserName, lkpCustomers.EditValue, CustomerAddress)
            ' Each grid row maps to one Products row. A blank Bonus or Discount_Percentage becomes
            ' 0 and a blank ExpiryDate becomes Nothing. The gross amount is RetailPrice times
            ' Quantity before discount: 12.5 × 4 gives 50. LineTotal is passed as already stored
            ' in the grid.
            For Each row As DataGridViewRow In dgvNewSaleOrder.Rows
                PharmaData.Products.AddProductsRow(row.Cells(GridColumns.Name).Value,
                                                   row.Cells(GridColumns.Quantity).Value,
                                                   If(row.Cells(GridColumns.Bonus).Value.ToString() = String.Empty, 0, row.Cells(GridColumns.Bonus).Value),
                                                   row.Cells(GridColumns.RetailPrice).Value,
                                                   row.Cells(GridColumns.Discount).Value,
                                                   CDbl(row.Cells(GridColumns.RetailPrice).Value) * CDbl(row.Cells(GridColumns.Quantity).Value),
                                                   row.Cells(GridColumns.LineTotal).Value,
                                                   If(row.Cells(GridColumns.Discount_Percentage).Value.ToString() = String.Empty, 0, row.Cells(GridColumns.Discount_Percentage).Value),
                                                   row.Cells(GridColumns.BatchNo).Value,
                                                   IIf(row.Cells(GridColumns.ExpiryDate).Value.ToString() = String.Empty, Nothing, row.Cells(GridColumns.ExpiryDate).Value),
                                                   row.Cells(GridColumns.Company).Value)
            Next
            PharmaData.Options.AddOptionsRow(BusinessTitle, AddressLine1, AddressLine2, LicenseNo, Terms, Terms)
        Catch ex As Exception
            MsgBox(ex.Message)
            Cursor = Cursors.Default
            Return
        Finally
            DB.Close()
        End Try

        ' With printer-default margins switched off, the report uses the margins set below. Left
        ' and top come from Options, while right and bottom are always 0.
        Report.DefaultPrinterSettingsUsing.UseMargins = False
        Report.Margins = New System.Drawing.Printing.Margins(LeftMargin, 0, TopMargin, 0)
        Report.DataSource = PharmaData

        ' The caller chooses between an on-screen preview and sending the report straight to the
        ' printer. The cursor is reset to default on both this path and the error path.
        If ShowPreview Then
            Report.ShowPreview()
        Else
            Report.Print()
        End If

        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Checks the entry fields in a fixed order. The first failing check shows a toast, focuses its
    ''' control and returns False. Before any check, blank discount boxes are filled with "0", so
    ''' later numeric checks and line calculations see a number.
    ''' </summary>
    Public Function ValidateControls() As Boolean
        Dim DB As New DBConn

        Dim dDiscount As Double = 0
        If txtDiscount.Text <> String.Empty Then
            dDiscount = txtDiscount.Text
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
        ElseIf SearchLookUpEditProducts.EditValue Is Nothing Then
            ShowMessageToast(Me, "Please enter Product Name", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            SearchLookUpEditProducts.Focus()
            Return False
        ElseIf cmbType.SelectedIndex = -1 Then
            ShowMessageToast(Me, "Please select Type", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            cmbType.Focus()
            Return False
        ElseIf txtRetailPrice.Text = "" Or Not IsNumeric(txtRetailPrice.Text) Then
            ShowMessageToast(Me, "Please enter Retail Price in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtRetailPrice.Focus()
            Return False
        ElseIf txtDiscount.Text <> "" And Not IsNumeric(txtDiscount.Text) Then
            ShowMessageToast(Me, "Please enter Discount in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtDiscount.Focus()
            Return False
        ElseIf txtDiscRs.Text <> "" And Not IsNumeric(txtDiscRs.Text) Then
            ShowMessageToast(Me, "Please enter Discount in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtDiscRs.Focus()
            Return False
        ElseIf dDiscount < 0 Or dDiscount > 100 Then
            ShowMessageToast(Me, "Please enter discount between 0 and 100", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtDiscount.Focus()
            Return False
        ElseIf txtQuantity.Text = "" Or Not IsNumeric(txtQuantity.Text) Then
            ShowMessageToast(Me, "Please enter Quantity in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtQuantity.Focus()
            Return False
        ElseIf txtBonus.Text <> "" And Not IsNumeric(txtBonus.Text) Then
            ShowMessageToast(Me, "Please enter Bonus in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtBonus.Focus()
            ' A non-numeric bonus is cleared to "0" after focusing, so a second attempt proceeds
            ' with no bonus.
            txtBonus.Text = "0"
            Return False
        Else
            ' For LOOSE sales of stocked goods, the bonus must not exceed available bonus stock.
            ' Expiring products are checked against the selected batch and others against the
            ' whole product. Exit Function here returns the Boolean default, False, as the other
            ' failures do.
            If cmbType.SelectedItem.ToString.ToUpper = "LOOSE" Then
                If IsNumeric(txtBonus.Text) AndAlso Expires(txtProductCode.Text) AndAlso Not IsService(txtProductCode.Text) Then
                    If CLng(txtBonus.Text) > GetBonusForProduct(txtProductCode.Text, cmbBatchNo.SelectedItem) Then
                        ShowMessageToast(Me, "The selected bonus for [" + SearchLookUpEditProducts.Properties.GetDisplayTextByKeyValue(SearchLookUpEditProducts.EditValue) + "] with BatchNo [" + cmbBatchNo.SelectedItem + "] exceeds its available bonus stock.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                        Exit Function
                    End If
                End If
            End If
            If cmbType.SelectedItem.ToString.ToUpper = "LOOSE" Then
                If IsNumeric(txtBonus.Text) AndAlso Not Expires(txtProductCode.Text) AndAlso Not IsService(txtProductCode.Text) Then
                    If CLng(txtBonus.Text) > GetBonusForProduct(txtProductCode.Text) Then
                        ShowMessageToast(Me, "The selected bonus for [" & SearchLookUpEditProducts.Properties.GetDisplayTextByKeyValue(SearchLookUpEditProducts.EditValue) & "] exceeds its available bonus stock.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                        Exit Function
                    End If
                End If
            End If
            ' Attribute grids are checked only when the global item-attributes option is on.
            ' Otherwise validation ends here with True.
            If Utility.GlobalOptions.bItemAttributes AndAlso ValidateGridForAttributes(GridViewAttributes) = False Then
                ShowMessageToast(Me, "Please provide all attributes or no attributes for the selected product", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                Return False
            ElseIf Utility.GlobalOptions.bItemAttributes AndAlso ValidateGridForNonItemAttributes(GridViewAttributes) = False Then
                ShowMessageToast(Me, "Please provide all required values for the selected product", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                Return False
            Else
                Return True
            End If
        End If

    End Function

    Private Sub txtProductCode_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProductCode.KeyUp

    End Sub

    Private Sub txtProductCode_Layout(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles txtProductCode.Layout

    End Sub

    Private Sub txtProductCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProductCode.LostFocus
        PopulateProductInfoByCode()
    End Sub

    ''' <summary>
    ''' Runs when the code box loses focus and does nothing for a blank code. It reads barcode,
    ''' price, discounts, pack quantity and service flag from ProductsManager, selects the matching
    ''' product in the name lookup and resets quantity to 1. It finishes by reloading batch numbers,
    ''' so the batch list always follows the current code.
    ''' </summary>
    Sub PopulateProductInfoByCode()
        If txtProductCode.Text.Trim() <> String.Empty Then
            Dim DB As New DBConn
            Try
                DB.Open()

                Dim IsService As Boolean

                ' The barcode is only fetched for general retail businesses.
                If BusinessType = BusinessTypes.GeneralRetail Then
                    txtBarcode.Text = DB.ExecuteScalar("Select Barcode from ProductsManager Where Code='" & txtProductCode.Text.Replace("'", "''") & "'")
                End If

                ' The price column depends on the selected type. PACK reads LastSalePricePack and
                ' any other type reads LastSalePriceLoose. With no type selected, the price box is
                ' left unchanged.
                If cmbType.SelectedIndex >= 0 Then
                    txtRetailPrice.Text = DB.ExecuteScalar("Select " + IIf(cmbType.SelectedItem.ToString.ToUpper = "PACK", "LastSalePricePack", "LastSalePriceLoose") + " from ProductsManager Where Code='" + txtProductCode.Text.Replace("'", "''") + "'")
                End If
                txtDiscount.Text = DB.ExecuteScalar("Select Coalesce(Discount, 0) from ProductsManager Where Code='" & txtProductCode.Text.Replace("'", "''") & "'")
                txtDiscRs.Text = DB.ExecuteScalar("Select Coalesce(DiscountRs, 0) from ProductsManager Where Code='" & txtProductCode.Text.Replace("'", "''") & "'")
                txtStockOnHand.Text = GetStockForProduct(txtProductCode.Text)

                SearchLookUpEditProducts.EditValue = txtProductCode.Text

                txtPackQuantity.Text = DB.ExecuteScalar("Select PackQuantity from ProductsManager Where Code='" & txtProductCode.Text.Replace("'", "''") & "'")

                txtQuantity.Text = "1"

                ' Service products carry no stock, so stock on hand is shown as 0 for them and
                ' read from stock for everything else.
                IsService = DB.ExecuteScalar("Select IsService from ProductsManager Where Code='" & txtProductCode.Text.Replace("'", "''") & "'")

                If IsService Then
                    txtStockOnHand.Text = "0"
                Else
                    txtStockOnHand.Text = GetStockForProduct(txtProductCode.Text)
                End If

                ' Batch selection is only enabled for products that expire. PopulateBatchNos still
                ' runs for other products, so the list reflects whatever ExpiryManager holds.
                cmbBatchNo.Enabled = Expires(txtProductCode.Text)

                PopulateBatchNos()

            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                DB.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Lists the product's batch numbers that have stock above 0, in ascending order, and selects
    ''' the first one. Setting index 0 throws on an empty list, so the inner Try leaves the combo
    ''' with no selection when no batch has stock.
    ''' </summary>
    Function PopulateBatchNos() As Boolean
        'Fill Batch Nos
        cmbBatchNo.Items.Clear()
        Dim DB As New DBConn
        Try
            DB.Open()
            Dim dt As DataTable = DB.ExecuteDataTable("Select BatchNo from ExpiryManager Where ProductCode='" & txtProductCode.Text.Replace("'", "''") & "' And Stock > 0 Order By BatchNo ")
            For Each row As DataRow In dt.Rows
                cmbBatchNo.Items.Add(row("BatchNo"))
            Next
            Try
                cmbBatchNo.SelectedIndex = 0
            Catch ex As Exception

            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            DB.Close()
        End Try
    End Function

    ''' <summary>
    ''' Recomputes the changed row's LineTotal as price times quantity minus quantity times the
    ''' per-unit discount, with a blank discount counted as 0. For price 20, quantity 3 and discount
    ''' 1.5, that gives 60 − 4.5 = 55.5. The form totals are then refreshed. Any error raised here
    ''' is dropped without a message.
    ''' </summary>
    Private Sub dgvNewSale_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvNewSaleOrder.CellValueChanged
        Dim DB As New DBConn
        Try
            DB.Open()

            Dim dQuantity As Double
            Dim dSubTotal As Double

            'Update row total
            dQuantity = dgvNewSaleOrder.Rows(e.RowIndex).Cells(GridColumns.Quantity).Value
            dSubTotal = (CDbl(dgvNewSaleOrder.Rows(e.RowIndex).Cells(GridColumns.RetailPrice).Value) * CDbl(dgvNewSaleOrder.Rows(e.RowIndex).Cells(GridColumns.Quantity).Value)) - (CDbl(dgvNewSaleOrder.Rows(e.RowIndex).Cells(GridColumns.Quantity).Value) * CDbl(IIf(dgvNewSaleOrder.Rows(e.RowIndex).Cells(GridColumns.Discount).Value.ToString() = String.Empty, 0, dgvNewSaleOrder.Rows(e.RowIndex).Cells(GridColumns.Discount).Value)))
            SetCellValue(dgvNewSaleOrder.Rows(e.RowIndex).Cells(GridColumns.LineTotal), dSubTotal)

            ' In view mode, the discount percentage is derived from the amount. For a discount of
            ' 50 on a subtotal of 400, that gives 50 / 400 × 100, shown as 12.50. It is only
            ' recomputed when the discount amount is above 0.
            If bViewMode Then
                'Recalculate Discount
                If txtDiscountRs.Text > 0 Then
                    txtDiscountPercentage.Text = (txtDiscountRs.Text / txtSubTotal.Text * 100).ToString("N2")
                End If
            End If

            'Update totals
            UpdateTotals()

        Catch ex As Exception

        Finally
            DB.Close()
        End Try
    End Sub

End Class
