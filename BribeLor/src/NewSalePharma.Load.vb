' Sets up the sale form when it opens and branches into one of three modes: converting a sale
' order, entering a new sale, or viewing an existing sale read-only. It first shows or hides
' fields and grid columns by business type and then by global options. A timer keeps the sale date
' at the current time. Changing the focused column in the attributes grid looks up the product's
' inventory, income and COGS accounts for the selected attributes and fills only cells that are
' still empty. GetDueAmount and LoadDiscount each open their own DBConn, run scalar queries
' against Sales and Options, and close the connection in Finally.
Imports DevExpress.XtraEditors

Partial Public Class NewSalePharma
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Timer"
    ''' <summary>
    ''' Each tick overwrites dtpSaleDateTime with the current time, so a manually chosen date is
    ''' lost on the next tick; view mode turns Timer1 off in the Load handler.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        dtpSaleDateTime.Value = Now
    End Sub
#End Region

    ''' <summary>
    ''' Order matters here: the business-type layout runs first and the option checks after it, so
    ''' the options have the final say on barcode and product code visibility.
    ''' </summary>
    Private Sub NewSale_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Lets pending window messages be processed before the long layout work below.
        Application.DoEvents()

        ' Or evaluates both sides; the voucher button is hidden when the global flag is off or
        ' when an existing sale is only being viewed.
        If g_bShowVoucherButtons = False Or bViewMode = True Then
            btnShowVoucher.Visible = False
        End If

        ' A pharmacy hides the barcode and labels the price as retail. Other types hide pack
        ' quantity and type, and move the barcode, code and name rows up into the freed space.
        If BusinessType = BusinessTypes.Pharmacy Then
            'BARCODE FIELD
            lblBarcode.Visible = False
            txtBarcode.Visible = False

            'RETAIL PRICE FIELD 
            lblSalePrice.Text = "Retail Price"
        Else
            'SALE PRICE FIELD 
            lblSalePrice.Text = "Sale Price"

            're-align for barcode etc
            lblPackQuantity.Visible = False
            txtPackQuantity.Visible = False
            lblType.Visible = False
            cmbType.Visible = False

            ' Set txtBonus to zero so that it may be stored correctly
            txtBonus.Text = "0"

            ' Labels sit at x=8 and inputs at x=107, with each row about 27 to 29 pixels below the
            ' one above.
            lblBarcode.Location = New Point(8, 16)
            txtBarcode.Location = New Point(107, 15)
            lblProductCode.Location = New Point(8, 43)
            txtProductCode.Location = New Point(107, 42)
            lblProductName.Location = New Point(8, 72)
            SearchLookUpEditProducts.Location = New Point(107, 69)
        End If

        'Disable Barcode incase of disabled by option
        If Utility.GlobalOptions.BarcodeField.ToString = "1" Then
            ' This overrides the business-type choice above, so with BarcodeField "1" a pharmacy
            ' still shows the barcode.
            txtBarcode.Visible = True
            lblBarcode.Visible = True
        Else
            txtBarcode.Visible = False
            lblBarcode.Visible = False
        End If

        'Disable all discounts for new sales incase to avoid incorrect sale entery
        If Utility.GlobalOptions.DiscountDisableOnNewSale.ToString = "1" Then
            ' Only the string "1" disables the discount and freight inputs; any other value leaves
            ' them enabled.
            txtDiscount.Enabled = False
            txtDiscountRs.Enabled = False
            txtDiscountPercentage.Enabled = False
            txtFreight.Enabled = False
            txtDiscRs.Enabled = False
        Else
            txtDiscount.Enabled = True
            txtDiscountRs.Enabled = True
            txtDiscountPercentage.Enabled = True
            txtFreight.Enabled = True
            txtDiscRs.Enabled = True
        End If

        'Disable Product Code incase of disabled by option
        If Utility.GlobalOptions.ProductCodeField.ToString = "0" Then
            ' Only "0" hides the product code; any other value shows it.
            txtProductCode.Visible = False
            lblProductCode.Visible = False
        Else
            txtProductCode.Visible = True
            lblProductCode.Visible = True
        End If

        ' Customers are loaded before the add-new and refresh buttons are attached to
        ' lkpCustomers.
        PopulateCustomers()

        PopulateItemAttributes(GridAttributes, GridViewAttributes, 3)

        LookupEdit_AddNewAndRefreshButtons(lkpCustomers)
        LookupEdit_AddNewAndRefreshButtons(SearchLookUpEditProducts)
        LoadDiscount()

        '************************NEW SALE GRID DESIGNING*************************
        cmbType.SelectedIndex = 1
        ' Columns are added by name in this order, and view mode later reaches Quantity through
        ' GridColumns.Quantity, so reordering these lines can change which column that refers to.
        dgvNewSale.Columns.Add("SRNo", "SR#")
        dgvNewSale.Columns.Add("Barcode", "Barcode")
        dgvNewSale.Columns.Add("ProductCode", "Product Code")
        dgvNewSale.Columns.Add("ProductName", "Name")
        dgvNewSale.Columns.Add("PackQuantity", "Pack Quantity")
        dgvNewSale.Columns.Add("Type", "Type")
        dgvNewSale.Columns.Add("RetailPrice", "Retail Price")
        dgvNewSale.Columns.Add("Quantity", "Quantity")
        dgvNewSale.Columns.Add("Bonus", "Bonus")
        dgvNewSale.Columns.Add("StockOnHand", "Stock OnHand")
        dgvNewSale.Columns.Add("Discount%", "Disc %")
        dgvNewSale.Columns.Add("Discount", "Disc")
        dgvNewSale.Columns.Add("LineTotal", "Line Total")
        dgvNewSale.Columns.Add("BatchNo", "Batch No.")
        dgvNewSale.Columns.Add("Original_Quantity", "Original Quantity")
        dgvNewSale.Columns.Add("ExpiryDate", "ExpDate")
        dgvNewSale.Columns.Add("Company", "Company")
        dgvNewSale.Columns.Add("Attributes", "Attributes")
        dgvNewSale.Columns.Add("InventoryAccountCode", "InventoryAccount")
        dgvNewSale.Columns.Add("IncomeAccountCode", "IncomeAccount")
        dgvNewSale.Columns.Add("COGSAccountCode", "COGSAccount")


        ' Original_Quantity is always hidden, whatever the business type.
        dgvNewSale.Columns("Original_Quantity").Visible = False


        ' The barcode column is shown only for GeneralRetail.
        If BusinessType <> BusinessTypes.GeneralRetail Then
            dgvNewSale.Columns("Barcode").Visible = False
        End If

        If BusinessType <> BusinessTypes.Pharmacy Then
            dgvNewSale.Columns("PackQuantity").Visible = False
            dgvNewSale.Columns("Type").Visible = False
            dgvNewSale.Columns("RetailPrice").HeaderText = "Sale Price"
        End If
        ' Bonus, company and expiry exist only for Distribution. For other types the quantity box
        ' widens from 61 to 186 to take the space of the hidden bonus box.
        If BusinessType <> BusinessTypes.Distribution Then
            dgvNewSale.Columns("Bonus").Visible = False
            dgvNewSale.Columns("Company").Visible = False
            dgvNewSale.Columns("ExpiryDate").Visible = False
            lbBonus.Visible = False
            txtBonus.Visible = False
            txtQuantity.Width = 186
        Else
            dgvNewSale.Columns("Bonus").Visible = True
            lbBonus.Visible = True
            txtBonus.Visible = True
            txtQuantity.Width = 61
        End If

        ' With item attributes off, the attribute column, the three account columns and the
        ' attributes group are all hidden.
        If Utility.GlobalOptions.bItemAttributes = False Then
            dgvNewSale.Columns("Attributes").Visible = False
            dgvNewSale.Columns("InventoryAccountCode").Visible = False
            dgvNewSale.Columns("IncomeAccountCode").Visible = False
            dgvNewSale.Columns("COGSAccountCode").Visible = False

            GroupControlItemAttributes.Visible = False
        End If

        ' Header height is fixed at 50 and cannot be resized, which leaves room for the two-word
        ' headers.
        dgvNewSale.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        dgvNewSale.ColumnHeadersHeight = 50
        dgvNewSale.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' Only the columns listed here get explicit widths; the rest keep the grid's default
        ' width.
        dgvNewSale.Columns("SRNo").Width = 30
        dgvNewSale.Columns("Barcode").Width = 70
        dgvNewSale.Columns("ProductCode").Width = 70
        dgvNewSale.Columns("ProductName").Width = 150
        dgvNewSale.Columns("PackQuantity").Width = 65
        dgvNewSale.Columns("Type").Width = 65

        dgvNewSale.Columns("RetailPrice").Width = 60
        dgvNewSale.Columns("Quantity").Width = 50
        dgvNewSale.Columns("StockOnHand").Width = 50
        dgvNewSale.Columns("Bonus").Width = 50
        dgvNewSale.Columns("Original_Quantity").Width = 50
        dgvNewSale.Columns("Discount").Width = 50
        dgvNewSale.Columns("LineTotal").Width = 60
        dgvNewSale.Columns("BatchNo").Width = 60
        dgvNewSale.Columns("Discount%").Width = 50


        ' Sorting is turned off so that clicking a header cannot reorder the rows away from their
        ' SR# order.
        For Each ggscol As DataGridViewColumn In dgvNewSale.Columns
            ggscol.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' *******************READ ONLY COLUMNS**************************
        For Each rdcol As DataGridViewColumn In dgvNewSale.Columns
            ' Every column is made read-only first, then only Quantity and Bonus are reopened for
            ' editing. Bonus stays editable even when it is hidden.
            rdcol.ReadOnly = True
        Next
        dgvNewSale.Columns("Quantity").ReadOnly = False

        dgvNewSale.Columns("Bonus").ReadOnly = False

        ' The three branches are conversion of a sale order, a new sale (bViewMode False), and
        ' viewing an existing sale.
        If bConvertToSale = True Then

            ' The grid is filled from the order identified by InvoiceID before the product lookup
            ' is loaded. No chk column is added in this branch.
            PopulateGridFromSaleOrder(InvoiceID)
            PopulateProductsSearchLookupEdit()

            If Utility.GlobalOptions.bItemAttributes Then
                ' A y of 318 leaves room for the attributes group above the grid. Without
                ' attributes the grid moves up to 243 and is resized to fill the space.
                dgvNewSale.Location = New Point(12, 318)
                GroupControlItemAttributes.Visible = True
            Else

                dgvNewSale.Location = New Point(12, 243)
                dgvNewSale.Width = 832
                dgvNewSale.Height = 245
                GroupControlItemAttributes.Visible = False
            End If
        ElseIf bViewMode = False Then

            ' -----------------Check Box for Check - Coloumn ----------------------
            Dim chk As New DataGridViewCheckBoxColumn()
            ' The checkbox column is added only for a new sale, after the read-only loop, so it is
            ' made editable explicitly.
            chk.Name = "chk"
            chk.HeaderText = ""
            dgvNewSale.Columns.Add(chk)
            chk.ReadOnly = False

            '---------------GRID END--------------------

            txtTotalAmount.Text = "0.00"
            ' Totals start at "0.00" for an empty sale.
            txtPaidAmount.Text = "0.00"

            PopulateProductsSearchLookupEdit()

            ' The id shown here is the one GetDueAmount later parses from txtSaleID.
            txtSaleID.Text = GetNewSaleID().ToString
            If Utility.GlobalOptions.bItemAttributes Then
                dgvNewSale.Location = New Point(12, 318)
                GroupControlItemAttributes.Visible = True
            Else
                dgvNewSale.Location = New Point(12, 243)
                dgvNewSale.Width = 832
                dgvNewSale.Height = 245
                GroupControlItemAttributes.Visible = False
            End If
        Else
            ' View mode moves the grid up to 89 and enlarges it, hides stock and account columns,
            ' and locks the amount, customer and save controls.
            dgvNewSale.Columns("StockOnHand").Visible = False
            GroupControlItemAttributes.Visible = False
            dgvNewSale.Location = New Point(12, 89)
            dgvNewSale.Width = 832
            dgvNewSale.Height = 399
            dgvNewSale.Columns("InventoryAccountCode").Visible = False
            dgvNewSale.Columns("IncomeAccountCode").Visible = False
            dgvNewSale.Columns("COGSAccountCode").Visible = False

            txtSubTotal.ReadOnly = True
            txtDiscountRs.ReadOnly = True
            txtTotalAmount.ReadOnly = True
            txtPaidAmount.ReadOnly = True
            txtDiscountPercentage.ReadOnly = True
            lkpCustomers.Enabled = False
            btnReset.Enabled = False
            btnSave.Enabled = False
            btnSave2.Enabled = False
            txtFreight.ReadOnly = True
            btnPrintnSave.Enabled = False
            Me.Text = "View Sale"
            Timer1.Enabled = False
            txtBalance.Visible = False
            lblCustomerBalance.Visible = False

            PopulateGrid(InvoiceID, False)
            ' Quantity is reopened for editing after PopulateGrid has filled the rows, even though
            ' all save buttons are disabled.
            dgvNewSale.Columns(GridColumns.Quantity).ReadOnly = False

            ' With no customer there is no balance to update, so the refund is forced to cash.
            If lkpCustomers.EditValue Is Nothing Then
                rdRefundCash.Checked = True
                rdUpdateBalance.Enabled = False
            End If

        End If

    End Sub
#Region "Product Attributes"
    ''' <summary>
    ''' Runs each time the focused column changes, so the account lookups repeat on every column
    ''' move.
    ''' </summary>
    Private Sub GridViewAttributes_FocusedColumnChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedColumnChangedEventArgs) Handles GridViewAttributes.FocusedColumnChanged
        UpdateAttributesInventoryAccounts()
    End Sub

    ''' <summary>
    ''' Opens one connection and takes the selected attribute string from column 0 of the attributes
    ''' grid. It fetches the three accounts for the product code with that connection, writes each
    ''' into the focused row only where the cell is blank, and closes the connection in Finally. The
    ''' Catch is empty, so errors leave the cells unchanged without any message.
    ''' </summary>
    Sub UpdateAttributesInventoryAccounts()

        Dim SQLDB As New DBConn
        Dim att As String
        Dim InventoryAccount As String
        Dim IncomeAccount As String
        Dim COGSAccount As String
        Dim cellValue As Object

        Try

            SQLDB.Open()
            att = GetSelectedAttributesFromGrid(GridViewAttributes, 0)
            InventoryAccount = GetProductAttributesInventoryAccount(Me.txtProductCode.Text, att, False, SQLDB)
            IncomeAccount = GetProductAttributesIncomeAccount(Me.txtProductCode.Text, att, False, SQLDB)
            COGSAccount = GetProductAttributesCOGSAccount(Me.txtProductCode.Text, att, False, SQLDB)

            cellValue = GridViewAttributes.GetRowCellValue(GridViewAttributes.FocusedRowHandle, "InventoryAccount")
            ' The empty Then branch keeps a non-empty value that is already in the cell. Only
            ' DBNull or an empty string is replaced by the looked-up account.
            If cellValue IsNot DBNull.Value AndAlso cellValue.ToString <> "" Then
            Else
                Call GridViewAttributes.SetRowCellValue(GridViewAttributes.FocusedRowHandle, "InventoryAccount", InventoryAccount)
            End If

            cellValue = GridViewAttributes.GetRowCellValue(GridViewAttributes.FocusedRowHandle, "IncomeAccount")
            If cellValue IsNot DBNull.Value AndAlso cellValue.ToString <> "" Then
            Else
                Call GridViewAttributes.SetRowCellValue(GridViewAttributes.FocusedRowHandle, "IncomeAccount", IncomeAccount)
            End If

            cellValue = GridViewAttributes.GetRowCellValue(GridViewAttributes.FocusedRowHandle, "COGSAccount")
            If cellValue IsNot DBNull.Value AndAlso cellValue.ToString <> "" Then
            Else
                Call GridViewAttributes.SetRowCellValue(GridViewAttributes.FocusedRowHandle, "COGSAccount", COGSAccount)
            End If

        Catch ex As Exception

        Finally
            SQLDB.Close()
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Returns TotalAmount minus PaidAmount for the sale in txtSaleID; for example, 1500 minus 1000
    ''' gives 500 still due. With an empty id, or after an error message, it ends without a Return
    ''' and yields Nothing.
    ''' </summary>
    Function GetDueAmount()
        'Will be used when save button hits to detemine whether sale is just partially paid

        If Me.txtSaleID.Text <> String.Empty Then
            Dim SQLDB As New DBConn
            Dim total As Double
            Try
                SQLDB.Open()

                ' CLng runs before the id is concatenated into the SQL, so non-numeric text raises
                ' an error, shown by the Catch, instead of reaching the query. The two queries use
                ' the same connection.
                Dim saleID As Long = CLng(Me.txtSaleID.Text)
                total = SQLDB.ExecuteScalar("Select TotalAmount From Sales Where SaleID=" & saleID.ToString())
                Dim paid As Double = SQLDB.ExecuteScalar("Select PaidAmount From Sales Where SaleID=" & saleID.ToString())
                Return total - paid
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                SQLDB.Close()
            End Try
        End If
    End Function

    ''' <summary>
    ''' Called from the Load handler before the grid is built. It fills the discount percentage from
    ''' the Options row named Discount and shows any error in a message box.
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
End Class
