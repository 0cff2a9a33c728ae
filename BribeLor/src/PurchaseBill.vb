' Purchase bill entry form: the user picks a supplier and products and builds purchase lines in a
' grid, or, in view mode, sees a saved bill read-only. On Load it builds the line grid's columns
' in code and adapts labels, visible fields and layout to the business type and global options. It
' then takes one of three paths chosen by the public flags: converting a purchase order
' (bConvertToPurchase), entering a new bill, or viewing one (bViewMode), with PurchaseOrderID
' naming the record to load in the first and last case. The supplier and product lookups get Add
' and Refresh buttons that reload their lists, and Add first opens a manager dialog. Moving focus
' across columns of the item attribute grid fills that row's empty inventory, income and COGS
' account cells from the product code and the chosen attributes.
Partial Public Class PurchaseBill
    Inherits DevExpress.XtraEditors.XtraForm

    Friend WithEvents txtSupplierInvNo As System.Windows.Forms.TextBox
    Friend WithEvents txtPONo As System.Windows.Forms.TextBox
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtSubTotal As System.Windows.Forms.TextBox
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtPaidToday As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Its columns are not designed here; PurchaseBill_Load adds all of them by name, so anything
    ''' that reads cells by column name depends on those Add calls.
    ''' </summary>
    Friend WithEvents dgvPurchase As System.Windows.Forms.DataGridView
    Friend WithEvents lblSalePrice As System.Windows.Forms.Label
    Friend WithEvents lbExtraDiscount As System.Windows.Forms.Label
    Friend WithEvents lblProductCode As System.Windows.Forms.Label
    Friend WithEvents lblProfit As System.Windows.Forms.Label
    Friend WithEvents txtProfit As System.Windows.Forms.TextBox
    Friend WithEvents txtQuantity As System.Windows.Forms.TextBox
    Friend WithEvents txtProductCode As System.Windows.Forms.TextBox
    Friend WithEvents txtPackQuantity As System.Windows.Forms.TextBox
    Friend WithEvents lbPackQty As System.Windows.Forms.Label
    Friend WithEvents lblPurchasePrice As System.Windows.Forms.Label
    Friend WithEvents txtExtraDiscount As System.Windows.Forms.TextBox
    Friend WithEvents lbExtraPer As System.Windows.Forms.Label
    Friend WithEvents cmbType As System.Windows.Forms.ComboBox
    Friend WithEvents lbType As System.Windows.Forms.Label
    Friend WithEvents txtBarcode As System.Windows.Forms.TextBox
    Friend WithEvents lblBarcode As System.Windows.Forms.Label
    Friend WithEvents txtFreight As System.Windows.Forms.TextBox
    Friend WithEvents btnSave2 As System.Windows.Forms.Button
    Friend WithEvents btnShowVoucher As System.Windows.Forms.Button
    Friend WithEvents txtBonus As System.Windows.Forms.TextBox
    Friend WithEvents lbBonus As System.Windows.Forms.Label
    ''' <summary>
    ''' Shown only when the item attributes option is on and the form is not in view mode; Load
    ''' hides it in every other case.
    ''' </summary>
    Friend WithEvents GroupControlItemAttributes As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GridAttributes As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewAttributes As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents RepositoryItemCalcEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents RepositoryItemSpinEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents SearchLookUpEditProducts As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents SearchLookUpEdit1View As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lkpSuppliers As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents btnPrintBarcodes As System.Windows.Forms.Button

    ''' <summary>
    ''' Load reads these three values, so a caller must set them before showing the form;
    ''' PurchaseOrderID is the purchase order to convert when bConvertToPurchase is set, and the
    ''' bill to display when bViewMode is set.
    ''' </summary>
    Public bConvertToPurchase As Boolean
    Public bViewMode As Boolean
    Public PurchaseOrderID As Long

    Public Sub PopulateSuppliers()
        Dim sqlQuery As String
        Dim dt As DataTable

        ' The left joins keep active suppliers that have no terms or payable account in the list,
        ' with those columns left empty; the payment account column joins the account code and
        ' name with ' --- ' for display.
        sqlQuery = "Select Suppliers.Code, Suppliers.Name, COA.AccountCode + ' --- ' + COA.Name as [Payment Account], Terms.[Description] as [Payment Terms] " & _
                    "From Suppliers Left Join Terms on Suppliers.TermsCode=Terms.Code " & _
                    "Left Join ChartOfAccounts COA on Suppliers.PayableAccountCode=COA.AccountCode " & _
                    "Where Suppliers.IsActive=1 Order By Name"

        dt = ExecuteDataTable(sqlQuery, Nothing)
        ' The column list and the width list have four entries each and pair up by position, so
        ' adding a column means adding its width in the same slot.
        XtraSuiteFunctions.SearchLookupEdit(lkpSuppliers, dt, 8, 490, "Code", "Name", "Code,Name,Payment Account,Payment Terms", "100,130,130,130", "Code,Name,Payment Account,Payment Terms", "Name", "")
    End Sub

    Private Sub lkpSuppliers_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles lkpSuppliers.ButtonClick
        ' Dispatch is by button caption, so renaming a button elsewhere silently disables it here;
        ' any other caption does nothing.
        If e.Button.Caption = "Refresh" Then
            PopulateSuppliers()
        ElseIf e.Button.Caption = "Add" Then
            Dim suppliersForm As New SuppliersManager
            ' ShowDialog blocks until the supplier manager closes, so the reload after it picks up
            ' a supplier added there.
            suppliersForm.ShowDialog()
            PopulateSuppliers()
        End If
    End Sub


    ''' <summary>
    ''' Same caption-based Refresh and Add handling as the supplier lookup, here for the product
    ''' search lookup.
    ''' </summary>
    Private Sub lkpProducts_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles SearchLookUpEditProducts.ButtonClick
        If e.Button.Caption = "Refresh" Then
            PopulateProductsSearchLookupEdit()
        ElseIf e.Button.Caption = "Add" Then
            Dim ap As New ProductsManager
            ap.ShowDialog()
            PopulateProductsSearchLookupEdit()
        End If
    End Sub

    Private Sub PurchaseBill_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim col As DataGridViewColumn

        ' Or evaluates both sides; the voucher button is hidden when vouchers are switched off
        ' globally or when a saved bill is only being viewed, even in convert mode.
        If g_bShowVoucherButtons = False Or bViewMode = True Then btnShowVoucher.Visible = False

        txtBonus.Text = "0"
        txtProfit.Text = "0"
        ' For pharmacies the profit field becomes an editable discount defaulting to 15, and the
        ' prices are relabelled trade and retail; other types keep a read-only profit of 0.
        If BusinessType = BusinessTypes.Pharmacy Then
            lblProfit.Text = "Discount"
            txtProfit.ReadOnly = False
            lblPurchasePrice.Text = "Trade Price"
            lblSalePrice.Text = "Retail Price"
            txtProfit.Text = "15"
        End If

        ' Selects the second entry of the type list; the list needs at least two items or setting
        ' the index throws.
        cmbType.SelectedIndex = 1

        ' The order of these Add calls fixes each column's position, and the GridColumns lookups
        ' below select columns by position, so reordering here must stay in step with that
        ' enumeration.
        Me.dgvPurchase.Columns.Add("BarCode", "BarCode")
        Me.dgvPurchase.Columns.Add("ProductCode", "Product Code")
        Me.dgvPurchase.Columns.Add("ProductName", "Name")
        Me.dgvPurchase.Columns.Add("PackQuantity", "Pack Quantity")
        Me.dgvPurchase.Columns.Add("Type", "Type")
        Me.dgvPurchase.Columns.Add("Quantity", "Quantity")
        Me.dgvPurchase.Columns.Add("Bonus", "Bonus")
        Me.dgvPurchase.Columns.Add("StockOnHand", "Stock OnHand")
        Me.dgvPurchase.Columns.Add("PurchasePrice", "Purchase Price")
        Me.dgvPurchase.Columns.Add("SalePrice", "Sale Price")
        Me.dgvPurchase.Columns.Add("Profit", "Profit (%)")
        Me.dgvPurchase.Columns.Add("ExtraDiscount", "Extra Discount (%)")
        Me.dgvPurchase.Columns.Add("LineTotal", "Line Total")
        Me.dgvPurchase.Columns.Add("BatchNo", "Batch No.")
        Me.dgvPurchase.Columns.Add("ExpiryDate", "Expiry Date")
        Me.dgvPurchase.Columns.Add("Attributes", "Attributes")
        Me.dgvPurchase.Columns.Add("InventoryAccountCode", "InventoryAccount")
        Me.dgvPurchase.Columns.Add("IncomeAccountCode", "IncomeAccount")
        Me.dgvPurchase.Columns.Add("COGSAccountCode", "COGSAccount")

        Me.dgvPurchase.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvPurchase.ColumnHeadersHeight = 50
        Me.dgvPurchase.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Me.dgvPurchase.Columns("BarCode").Width = 120
        Me.dgvPurchase.Columns("ProductCode").Width = 50
        Me.dgvPurchase.Columns("ProductName").Width = 200
        Me.dgvPurchase.Columns("Quantity").Width = 65
        Me.dgvPurchase.Columns("Bonus").Width = 50
        Me.dgvPurchase.Columns("StockOnHand").Width = 65
        Me.dgvPurchase.Columns("PurchasePrice").Width = 65
        Me.dgvPurchase.Columns("SalePrice").Width = 65
        Me.dgvPurchase.Columns("Profit").Width = 50
        Me.dgvPurchase.Columns("LineTotal").Width = 65
        Me.dgvPurchase.Columns("BatchNo").Width = 65
        Me.dgvPurchase.Columns("ExpiryDate").Width = 70

        ' Twelve columns are locked because they hold looked-up or computed values; only
        ' PackQuantity, Type, Quantity, Bonus, PurchasePrice, SalePrice and ExtraDiscount stay
        ' editable.
        Me.dgvPurchase.Columns("BarCode").ReadOnly = True
        Me.dgvPurchase.Columns("ProductCode").ReadOnly = True
        Me.dgvPurchase.Columns("ProductName").ReadOnly = True
        Me.dgvPurchase.Columns("StockOnHand").ReadOnly = True
        Me.dgvPurchase.Columns("Profit").ReadOnly = True
        Me.dgvPurchase.Columns("LineTotal").ReadOnly = True
        Me.dgvPurchase.Columns("BatchNo").ReadOnly = True
        Me.dgvPurchase.Columns("ExpiryDate").ReadOnly = True
        Me.dgvPurchase.Columns("Attributes").ReadOnly = True
        Me.dgvPurchase.Columns("InventoryAccountCode").ReadOnly = True
        Me.dgvPurchase.Columns("IncomeAccountCode").ReadOnly = True
        Me.dgvPurchase.Columns("COGSAccountCode").ReadOnly = True


        ' Pack quantity, type and extra discount apply only to pharmacies; for them the Profit
        ' column header becomes Discount, matching the relabelled entry field.
        If BusinessType <> BusinessTypes.Pharmacy Then
            Me.dgvPurchase.Columns(GridColumns.PackQuantity).Visible = False
            Me.dgvPurchase.Columns(GridColumns.Type).Visible = False
            Me.dgvPurchase.Columns(GridColumns.ExtraDiscount).Visible = False
        Else : Me.dgvPurchase.Columns(GridColumns.Profit).HeaderText = "Discount"
        End If

        ' Comparing the option's text with "0" works whether the option is stored as a number or a
        ' string; any other value shows the barcode entry.
        If Utility.GlobalOptions.BarcodeField.ToString = "0" Then
            Me.txtBarcode.Visible = False
            Me.lblBarcode.Visible = False
        Else
            Me.txtBarcode.Visible = True
            Me.lblBarcode.Visible = True
        End If

        If Utility.GlobalOptions.ProductCodeField.ToString = "0" Then
            Me.txtProductCode.Visible = False
            Me.lblProductCode.Visible = False
        Else
            Me.txtProductCode.Visible = True
            Me.lblProductCode.Visible = True
        End If

        ' Three layouts: general retail hides bonus and the pharmacy fields and widens quantity
        ' and profit; distribution shows bonus beside a narrow quantity box; every other type,
        ' pharmacy included, shows pack quantity, type and extra discount and shrinks profit to 47
        ' pixels at x 675 to make room.
        If BusinessType = BusinessTypes.GeneralRetail Then
            txtQuantity.Width = 198
            txtBonus.Visible = False
            lbBonus.Visible = False
            txtExtraDiscount.Visible = False
            lbExtraDiscount.Visible = False
            lbExtraPer.Visible = False
            txtPackQuantity.Visible = False
            lbPackQty.Visible = False
            cmbType.Visible = False
            lbType.Visible = False
            lblProfit.Location = New Point(449, 45)
            txtProfit.Location = New Point(525, 45)
            txtProfit.Width = 198
            dgvPurchase.Columns("Bonus").Visible = False
        ElseIf BusinessType = BusinessTypes.Distribution Then
            txtQuantity.Width = 57
            txtBonus.Visible = True
            lbBonus.Visible = True
            txtExtraDiscount.Visible = False
            lbExtraDiscount.Visible = False
            lbExtraPer.Visible = False
            txtPackQuantity.Visible = False
            lbPackQty.Visible = False
            cmbType.Visible = False
            lbType.Visible = False
            lblProfit.Location = New Point(449, 45)
            txtProfit.Location = New Point(525, 45)
            txtProfit.Width = 198
            dgvPurchase.Columns("Bonus").Visible = True
        Else
            txtQuantity.Width = 198
            txtBonus.Visible = False
            lbBonus.Visible = False
            txtExtraDiscount.Visible = True
            lbExtraDiscount.Visible = True
            lbExtraPer.Visible = True
            txtPackQuantity.Visible = True
            lbPackQty.Visible = True
            cmbType.Visible = True
            lbType.Visible = True
            lblProfit.Location = New Point(589, 45)
            txtProfit.Location = New Point(675, 45)
            txtProfit.Width = 47
            dgvPurchase.Columns("Bonus").Visible = False
        End If


        'Item Attributes
        If Utility.GlobalOptions.bItemAttributes = False Then
            ' With attributes off, the attribute column, the three per-line account columns and
            ' the attribute picker are hidden; the load paths below re-show the picker only when
            ' the option is on.
            Me.dgvPurchase.Columns("Attributes").Visible = False
            Me.dgvPurchase.Columns("InventoryAccountCode").Visible = False
            Me.dgvPurchase.Columns("IncomeAccountCode").Visible = False
            Me.dgvPurchase.Columns("COGSAccountCode").Visible = False
            Me.GroupControlItemAttributes.Visible = False
        End If

        ' Disabling sorting on every column means a header click cannot reorder the entered lines.
        For Each col In dgvPurchase.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' The ButtonClick handlers in this class act on buttons captioned Refresh and Add, which
        ' these calls place on both lookups.
        XtraSuiteFunctions.LookupEdit_AddNewAndRefreshButtons(lkpSuppliers)
        XtraSuiteFunctions.LookupEdit_AddNewAndRefreshButtons(SearchLookUpEditProducts)
        PopulateSuppliers()

        PopulateItemAttributes(GridAttributes, GridViewAttributes, 1)

        ' Convert mode loads the purchase order's lines first, then the product list; unlike a new
        ' bill it does not reset the totals or assign a new PO number.
        If bConvertToPurchase Then
            PopulateGridFromPurchaseOrder(PurchaseOrderID)
            PopulateProductsSearchLookupEdit()
            If Utility.GlobalOptions.bItemAttributes Then
                ' With attributes on, the grid starts at y 301 below the attribute group;
                ' otherwise it moves up to y 226 and is resized to 996 by 210 to fill the freed
                ' space.
                dgvPurchase.Location = New Point(13, 301)
                Me.GroupControlItemAttributes.Visible = True
            Else
                dgvPurchase.Location = New Point(13, 226)
                dgvPurchase.Width = 996
                dgvPurchase.Height = 210
                Me.GroupControlItemAttributes.Visible = False
            End If
        Else
            If bViewMode = False Then
                txtSubTotal.Text = "0.00"
                txtPaidToday.Text = "0.00"
                PopulateProductsSearchLookupEdit()
                ' A new bill gets its number from GetNewPOID when the form opens, before anything
                ' is saved.
                txtPONo.Text = GetNewPOID.ToString
                If Utility.GlobalOptions.bItemAttributes Then
                    dgvPurchase.Location = New Point(13, 301)
                    Me.GroupControlItemAttributes.Visible = True
                Else
                    dgvPurchase.Location = New Point(13, 226)
                    dgvPurchase.Width = 996
                    dgvPurchase.Height = 210
                    Me.GroupControlItemAttributes.Visible = False
                End If
            Else 'VIEW MODE

                ' View mode hides stock on hand and the account columns, gives the grid the taller
                ' 343-pixel area from y 89, and never fills the product lookup, since no lines can
                ' be added.
                dgvPurchase.Columns("StockOnHand").Visible = False
                Me.GroupControlItemAttributes.Visible = False
                dgvPurchase.Location = New Point(13, 89)
                dgvPurchase.Width = 996
                dgvPurchase.Height = 343

                dgvPurchase.Columns("InventoryAccountCode").Visible = False
                dgvPurchase.Columns("IncomeAccountCode").Visible = False
                dgvPurchase.Columns("COGSAccountCode").Visible = False

                ' The saved bill is loaded before the header fields are locked and the reset,
                ' Button2 and save buttons are disabled.
                PopulateGrid(PurchaseOrderID)

                txtSubTotal.ReadOnly = True
                txtPaidToday.ReadOnly = True
                lkpSuppliers.Enabled = False

                dtpDate.Enabled = False
                txtSupplierInvNo.ReadOnly = True
                btnReset.Enabled = False
                Button2.Enabled = False
                btnSave2.Enabled = False

                txtFreight.ReadOnly = True

                Me.Text = "View Purchase Bill"
            End If

        End If
    End Sub

    Private Sub GridViewAttributes_FocusedColumnChanged(sender As System.Object, e As DevExpress.XtraGrid.Views.Base.FocusedColumnChangedEventArgs) Handles GridViewAttributes.FocusedColumnChanged
        ' Each change of focused column re-runs the account lookup, so the defaults follow the
        ' attributes picked so far on the focused row.
        UpdateAttributesInventoryAccounts()
    End Sub

    Public Sub UpdateAttributesInventoryAccounts()
        Dim sAttributes As String
        Dim obj As Object
        Dim sInventoryAccount As String, sIncomeAccount As String, sCOGSAccount As String

        ' One connection is opened and shared by the three account lookups, and the Finally block
        ' closes it whether or not a lookup fails.
        Dim con As New DBConn
        Try
            con.Open()

            ' Attributes come from the attribute grid and the product from txtProductCode, so both
            ' must be set before the defaults mean anything.
            sAttributes = GetSelectedAttributesFromGrid(GridViewAttributes, 0)

            ' All three lookups run before any cell is written, so a failure in one of them leaves
            ' the row untouched.
            sInventoryAccount = GetProductAttributesInventoryAccount(Me.txtProductCode.Text, sAttributes, False, con)
            sIncomeAccount = GetProductAttributesIncomeAccount(Me.txtProductCode.Text, sAttributes, False, con)
            sCOGSAccount = GetProductAttributesCOGSAccount(Me.txtProductCode.Text, sAttributes, False, con)

            obj = GridViewAttributes.GetRowCellValue(GridViewAttributes.FocusedRowHandle, "InventoryAccount")
            ' Only an empty or DBNull cell is filled, which keeps accounts the user typed; for
            ' example, if InventoryAccount already holds 1100 and the other two are blank, only
            ' IncomeAccount and COGSAccount receive the looked-up values.
            If obj Is DBNull.Value OrElse obj.ToString = "" Then
                Me.GridViewAttributes.SetRowCellValue(GridViewAttributes.FocusedRowHandle, "InventoryAccount", sInventoryAccount)
            End If

            obj = GridViewAttributes.GetRowCellValue(GridViewAttributes.FocusedRowHandle, "IncomeAccount")
            If obj Is DBNull.Value OrElse obj.ToString = "" Then
                Me.GridViewAttributes.SetRowCellValue(GridViewAttributes.FocusedRowHandle, "IncomeAccount", sIncomeAccount)
            End If

            obj = GridViewAttributes.GetRowCellValue(GridViewAttributes.FocusedRowHandle, "COGSAccount")
            If obj Is DBNull.Value OrElse obj.ToString = "" Then
                Me.GridViewAttributes.SetRowCellValue(GridViewAttributes.FocusedRowHandle, "COGSAccount", sCOGSAccount)
            End If

        Catch ex As Exception
        Finally
            ' Any exception in the Try block is caught without a message, and the remaining cells
            ' keep their current values.
            con.Close()
        End Try
    End Sub

End Class
