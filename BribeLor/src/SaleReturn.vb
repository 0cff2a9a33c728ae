''' <summary>
''' Enters a sale return line by line and posts it to stock and the accounts, or, when bViewMode is
''' set before the form loads, shows a saved return read-only. In entry mode a product is picked by
''' barcode, product code or the product lookup, which fills in its pack size, last sale price and
''' batch numbers. AddToGridView validates the entry and either merges it into a matching row of
''' dgvSR or appends a new one, while RowsAdded, RowsRemoved and CellValueChanged keep the row
''' numbers, line totals and the deducted total current. btnSave_Click writes the header, details,
''' product stock, inventory ledger, batch, attribute and location stock, customer balance and
''' journal lines through one connection inside one transaction. It leaves the posted lines in
''' g_AccountsListForVoucher and the journal number in VoucherID for btnShowVoucher, and every grid
''' read goes through the GridColumns indexes, which depend on the column order set up in Load.
''' </summary>
Public Class SaleReturn


    ''' <summary>
    ''' Cells are read through these members throughout (Cells(GridColumns.Quantity) and so on),
    ''' and their values follow the order the columns are added in Load. Adding or moving a column
    ''' there shifts every index, so this enum and Load must change together.
    ''' </summary>
    Private Enum GridColumns As Integer
        SrNo = 0
        Barcode = 1
        ProductCode = 2
        Name = 3
        PackQuantity = 4
        Type = 5
        ReturnPrice = 6
        Quantity = 7
        Bonus = 8
        LineTotal = 9
        BatchNo = 10
        Attributes = 11
        ''' <summary>
        ''' The three account-code columns are filled only by AddToGridView, from the first row of
        ''' the attribute grid; PopulateGrid never fills them, and Load hides them in view mode.
        ''' </summary>
        InventoryAccountCode = 12
        IncomeAccountCode = 13
        COGSAccountCode = 14
    End Enum

    ''' <summary>
    ''' Read by Load, so it must be set before the form is shown. When True, Load shows SRID
    ''' read-only, and RowsAdded, RowsRemoved and UpdateTotals leave the loaded row numbers and
    ''' stored totals alone.
    ''' </summary>
    Public bViewMode As Boolean = False
    Public bShowSaleReturnButton As Boolean = True
    ''' <summary>
    ''' Return number to show in view mode; Load passes it to PopulateGrid only when bViewMode is
    ''' True.
    ''' </summary>
    Public SRID As Int64 = -1
    ''' <summary>
    ''' Holds the SQL text that PopulateGrid builds, reused first for the detail query and then for
    ''' the header query.
    ''' </summary>
    Private Query As String

    Private DS As DataSet
    ''' <summary>
    ''' Set by btnSave_Click to the journal number taken for the return and passed to the voucher
    ''' window by btnShowVoucher_Click; it stays -1 until a save reaches that step.
    ''' </summary>
    Private VoucherID As Int64 = -1

    Private Sub SaleReturn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The voucher button is hidden when the global setting turns voucher buttons off or when a
        ' saved return is only being viewed.
        If g_bShowVoucherButtons = False Or bViewMode = True Then
            Me.btnShowVoucher.Visible = False
        End If
        ' Starts Bonus at 0 so ValidateControls accepts it; btnAdd_Click puts this value back
        ' after each add.
        txtBonus.Text = "0"
        ' Processes pending window messages, letting the form update before the customer and
        ' attribute lookups below query the database.
        System.Windows.Forms.Application.DoEvents()
        PopulateCustomers()
        ' Loads the attribute grid; AddToGridView calls the same routine again after each add to
        ' clear the choices for the next item.
        PopulateItemAttributes(GridAttributes, GridViewAttributes, 3)
        ' lkpCustomers_ButtonClick tells the lookup's buttons apart only by their captions "Add"
        ' and "Refresh".
        LookupEdit_AddNewAndRefreshButtons(lkpCustomers)
        ' Selects the second entry of cmbType. That raises cmbType_SelectedIndexChanged, which
        ' does nothing here because no product code has been entered yet.
        Me.cmbType.SelectedIndex = 1

        ' Columns must be added in the order of the GridColumns values, since cells are read by
        ' those indexes; the names given here are the ones used by Columns.Item and by the name
        ' lookups in UpdateTotals, AddToGridView and dgvSR_CellValueChanged.
        dgvSR.Columns.Add("SRNo", "SR#")
        dgvSR.Columns.Add("Barcode", "Barcode")
        dgvSR.Columns.Add("ProductCode", "Product Code")
        dgvSR.Columns.Add("ProductName", "Name")
        dgvSR.Columns.Add("PackQuantity", "Pack Quantity")
        dgvSR.Columns.Add("Type", "Type")
        dgvSR.Columns.Add("ReturnPrice", "Return Price")
        dgvSR.Columns.Add("Quantity", "Quantity")
        dgvSR.Columns.Add("Bonus", "Bonus")
        dgvSR.Columns.Add("LineTotal", "Line Total")
        dgvSR.Columns.Add("BatchNo", "Batch No.")
        dgvSR.Columns.Add("Attributes", "Attributes")
        dgvSR.Columns.Add("InventoryAccountCode", "InventoryAccount")
        dgvSR.Columns.Add("IncomeAccountCode", "IncomeAccount")
        dgvSR.Columns.Add("COGSAccountCode", "COGSAccount")

        ' Columns are only hidden, never removed, so every index stays valid and hidden cells are
        ' still read on save.
        If BusinessType <> BusinessTypes.GeneralRetail Then
            dgvSR.Columns.Item("Barcode").Visible = False
        End If

        If BusinessType <> BusinessTypes.Pharmacy Then
            dgvSR.Columns.Item("PackQuantity").Visible = False
            dgvSR.Columns.Item("Type").Visible = False
        End If

        ' Bonus is entered only for the Distribution business type; otherwise its box is hidden
        ' and the quantity box is widened into its place, and txtBonus keeps the 0 set above.
        If BusinessType <> BusinessTypes.Distribution Then
            dgvSR.Columns.Item("Bonus").Visible = False
            lbBonus.Visible = False
            txtBonus.Visible = False
            txtQuantity.Width = 212
        Else
            dgvSR.Columns.Item("Bonus").Visible = True
            lbBonus.Visible = True
            txtBonus.Visible = True
            txtQuantity.Width = 94
        End If

        ' A BarcodeField setting of "0" hides barcode entry; products can still be chosen by code
        ' or through the lookup.
        If Utility.GlobalOptions.BarcodeField.ToString = "0" Then
            txtBarcode.Visible = False
            lblBarcode.Visible = False
        Else
            txtBarcode.Visible = True
            lblBarcode.Visible = True
        End If

        ' The same rule applies to the product code box; the lookup still fills txtProductCode
        ' while it is hidden, and ValidateControls requires it.
        If Utility.GlobalOptions.ProductCodeField.ToString = "0" Then
            txtProductCode.Visible = False
            lblProductCode.Visible = False
        Else
            txtProductCode.Visible = True
            lblProductCode.Visible = True
        End If

        ' Header resizing is turned off so the fixed 50-pixel header height holds.
        dgvSR.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        dgvSR.ColumnHeadersHeight = 50

        dgvSR.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Me.dgvSR.Columns.Item("SRNo").Width = 30
        Me.dgvSR.Columns.Item("Barcode").Width = 70
        Me.dgvSR.Columns.Item("ProductCode").Width = 70
        Me.dgvSR.Columns.Item("ProductName").Width = 150
        Me.dgvSR.Columns.Item("PackQuantity").Width = 65
        Me.dgvSR.Columns.Item("Type").Width = 65
        Me.dgvSR.Columns.Item("ReturnPrice").Width = 65
        Me.dgvSR.Columns.Item("Quantity").Width = 60
        Me.dgvSR.Columns.Item("LineTotal").Width = 60
        Me.dgvSR.Columns.Item("BatchNo").Width = 60

        ' Sorting is turned off for every column so the visible order stays the row index order
        ' that RowsAdded numbers and that btnSave_Click walks when it assigns detail and transfer
        ' line numbers.
        For Each dgvc As DataGridViewColumn In dgvSR.Columns
            dgvc.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        For Each dgvc As DataGridViewColumn In dgvSR.Columns
            dgvc.ReadOnly = True
        Next

        ' Quantity is the only editable cell; an edit goes through dgvSR_CellValueChanged, which
        ' recomputes that row's LineTotal and the totals.
        dgvSR.Columns.Item("Quantity").ReadOnly = False

        ' With item attributes switched off, the attribute text and the three account columns are
        ' hidden together with the attribute group.
        If Utility.GlobalOptions.bItemAttributes = False Then
            dgvSR.Columns.Item("Attributes").Visible = False
            dgvSR.Columns.Item("InventoryAccountCode").Visible = False
            dgvSR.Columns.Item("IncomeAccountCode").Visible = False
            dgvSR.Columns.Item("COGSAccountCode").Visible = False
            GroupControlItemAttributes.Visible = False
        End If

        ' Entry mode gets a fresh return number from GetNewSaleReturnID. It places the grid below
        ' the attribute group when attributes are on, or higher and resized when they are off.
        If bViewMode = False Then
            txtTotalAmount.Text = "0.00"
            PopulateProductsSearchLookupEdit()
            txtSRID.Text = GetNewSaleReturnID.ToString

            If Utility.GlobalOptions.bItemAttributes Then

                dgvSR.Location = New System.Drawing.Point(12, 306)
                GroupControlItemAttributes.Visible = True
            Else
                dgvSR.Location = New System.Drawing.Point(12, 233)

                dgvSR.Width = 855
                dgvSR.Height = 197

                GroupControlItemAttributes.Visible = False

            End If

        Else

            ' View mode moves the grid up into the space of the entry controls, locks the header
            ' fields and Save, and then loads the stored return.
            dgvSR.Location = New System.Drawing.Point(12, 86)

            dgvSR.Width = 855
            dgvSR.Height = 344

            GroupControlItemAttributes.Visible = False

            dgvSR.Columns.Item("InventoryAccountCode").Visible = False
            dgvSR.Columns.Item("IncomeAccountCode").Visible = False
            dgvSR.Columns.Item("COGSAccountCode").Visible = False


            txtTotalAmount.ReadOnly = True
            txtPaidAmount.ReadOnly = True
            lkpCustomers.Enabled = False
            btnReset.Enabled = False
            btnSave.Enabled = False
            Me.Text = "View Sale Return"

            ' SRID is an Int64 here and is converted to the String parameter of PopulateGrid.
            PopulateGrid(SRID)

        End If

    End Sub

    Private Sub GridViewAttributes_FocusedColumnChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedColumnChangedEventArgs) Handles GridViewAttributes.FocusedColumnChanged
        UpdateAttributesInventoryAccounts()
    End Sub

    ''' <summary>
    ''' Fills the inventory, income and COGS account cells of the focused attribute row with the
    ''' accounts looked up for the current product code and selected attributes. A cell is written
    ''' only when it is DBNull or empty, so an account already in place is kept. Any exception ends
    ''' the method with no message and leaves the accounts not yet reached unset; the connection is
    ''' closed in every case.
    ''' </summary>
    Public Sub UpdateAttributesInventoryAccounts()
        Dim dbCon As New DBConn
        Try

            dbCon.Open()
            Dim strFullAttributes As String = GetSelectedAttributesFromGrid(GridViewAttributes, 0)
            Dim strInventoryAccount As String = GetProductAttributesInventoryAccount(txtProductCode.Text, strFullAttributes, False, dbCon)
            Dim strIncomeAccount As String = GetProductAttributesIncomeAccount(txtProductCode.Text, strFullAttributes, False, dbCon)
            Dim strCOGSAccount As String = GetProductAttributesCOGSAccount(txtProductCode.Text, strFullAttributes, False, dbCon)
            Dim vValue As Object
            '
            '   Inventory Account
            '
            vValue = GridViewAttributes.GetRowCellValue(GridViewAttributes.FocusedRowHandle, "InventoryAccount")
            If vValue Is System.DBNull.Value OrElse vValue.ToString = "" Then
                GridViewAttributes.SetRowCellValue(GridViewAttributes.FocusedRowHandle, "InventoryAccount", strInventoryAccount)
            End If
            '
            '   Income Account
            '
            vValue = GridViewAttributes.GetRowCellValue(GridViewAttributes.FocusedRowHandle, "IncomeAccount")
            If vValue Is System.DBNull.Value OrElse vValue.ToString = "" Then
                GridViewAttributes.SetRowCellValue(GridViewAttributes.FocusedRowHandle, "IncomeAccount", strIncomeAccount)
            End If
            '
            '   COGS Account
            '
            vValue = GridViewAttributes.GetRowCellValue(GridViewAttributes.FocusedRowHandle, "COGSAccount")
            If vValue Is System.DBNull.Value OrElse vValue.ToString = "" Then
                GridViewAttributes.SetRowCellValue(GridViewAttributes.FocusedRowHandle, "COGSAccount", strCOGSAccount)
            End If

        Catch ex As Exception
        Finally
            dbCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Loads a saved return into the grid and header boxes using two queries on one connection.
    ''' Errors are shown in a message box, and the connection is closed and the cursor reset whether
    ''' or not they occur.
    ''' </summary>
    Private Sub PopulateGrid(ByVal SRID As String)
        Dim dbCon As New DBConn
        Try


            dbCon.Open()

            '   Fill Grid
            Query = "  Select SR.RowID, Barcode, SR.ProductCode, [Name], PackQuantity, Type, SR.RetailPrice as ReturnPrice, Quantity, SR.Bonus, Amount AS [LineTotal], BatchNo, Att.Attributes "

            ' Detail rows are inner-joined to ProductsManager for barcode, name and pack size, so
            ' a detail whose product code is gone is not shown. The attribute table is left-joined
            ' on row number, product code and return number, limited to rows written with the
            ' sale-return source name, so rows without attribute data still appear with an empty
            ' Attributes cell.
            Query += " From SaleReturnDetail SR Inner Join ProductsManager P ON P.Code=SR.ProductCode Left Join (Select * From ItemAttributesStockDetail Where Source='" + GetSourceName(Sources.Sale_Return) + "') Att on Att.RowID=SR.RowID And Att.ProductCode=SR.ProductCode And SR.SaleID=SourceID"

            ' SRID is appended as text, so it must be a plain number.
            Query += " Where SaleID = " & SRID

            Query += " Order By SR.RowID"

            Dim dtDetail As DataTable = dbCon.ExecuteDataTable(Query)
            Dim drDetail As DataRow
            For Each drDetail In dtDetail.Rows
                ' Twelve values are given, so the three account columns stay empty. Prices and
                ' totals are shown with two decimals, e.g. 12.5 shows as 12.50. In view mode
                ' RowsAdded neither renumbers nor retotals, so SR# shows the stored RowID.
                dgvSR.Rows.Add(drDetail("RowID"), drDetail("Barcode"), drDetail("ProductCode"), drDetail("Name"), drDetail("PackQuantity"), drDetail("Type"), CDbl(drDetail("ReturnPrice")).ToString("N2"), drDetail("Quantity"), drDetail("Bonus"), CDbl(drDetail("LineTotal")).ToString("N2"), drDetail("BatchNo"), drDetail("Attributes"))
            Next

            '   Fill text boxes
            Query = "  Select SR.*, S.Name From SaleReturn SR Left Outer Join Customers S ON S.Code=SR.CustomerCode Where SaleID=" & SRID

            Dim dt As DataTable = dbCon.ExecuteDataTable(Query)
            Dim dr As DataRow
            ' One header row is expected per return; if none matches, the boxes keep their current
            ' contents.
            For Each dr In dt.Rows
                txtTotalAmount.Text = CDbl(dr("TotalAmount")).ToString("N2")
                txtPaidAmount.Text = CDbl(dr("PaidAmount")).ToString("N2")
                txtSRID.Text = SRID.ToString
                ' A return saved without a customer stores CustomerCode -1, as btnSave_Click
                ' writes it.
                lkpCustomers.EditValue = dr("CustomerCode")
                dtpDate.Value = dr("SaleDate")
            Next
        Catch ex As Exception
            MsgBox(ex.Message, vbInformation, g_ApplicationTitle)
        Finally
            dbCon.Close()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Lists only active customers ordered by name, with the payment account shown as code and name
    ''' joined by ' --- '. Code is the lookup's key and Name the text it displays, so
    ''' lkpCustomers.EditValue holds a customer Code.
    ''' </summary>
    Public Sub PopulateCustomers()

        Dim strSQL As String = "Select Customers.Code, Customers.Name, COA.AccountCode + ' --- ' + COA.Name as [Payment Account], Terms.[Description] as [Payment Terms], VehicleNo From Customers Left Join Terms on Customers.TermsCode=Terms.Code Left Join ChartOfAccounts COA on Customers.ReceivableAccountCode=COA.AccountCode Where Customers.IsActive=1 Order By Name"
        Dim dt As DataTable = ExecuteDataTable(strSQL, Nothing)
        SearchLookupEdit(lkpCustomers, dt, 8, 490, "Code", "Name", "Code,Name,Payment Account,Payment Terms", "100,130,130,130", "Code,Name,Payment Account,Payment Terms", "Name", "")

    End Sub

    Private Sub lkpCustomers_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles lkpCustomers.ButtonClick
        ' Buttons are told apart only by caption text. After the Add dialog closes, the list is
        ' reloaded so a newly added customer can be chosen.
        If e.Button.Caption = "Refresh" Then
            PopulateCustomers()
        ElseIf e.Button.Caption = "Add" Then
            Dim frm As New CustomersManager
            frm.ShowDialog()
            PopulateCustomers()

        End If
    End Sub

    ''' <summary>
    ''' Returns one more than the highest SaleID in SaleReturn, or 1 when the table is empty; with
    ''' 41 as the highest, the result is 42. The number is not reserved, so if another return is
    ''' saved with it first, the header insert in btnSave_Click fails with a primary key violation
    ''' and that handler fetches a new number. On error a message is shown and the function returns
    ''' 0.
    ''' </summary>
    Public Function GetNewSaleReturnID() As Int64
        Dim dbCon As New DBConn
        Try
            dbCon.Open()
            GetNewSaleReturnID = dbCon.ExecuteScalar("Select case when Max(SaleID) is null then 1 else Max(SaleID)+1 end From SaleReturn")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbCon.Close()
        End Try
    End Function

    ''' <summary>
    ''' Checks the entry fields in a fixed order and stops at the first problem, showing a toast,
    ''' focusing that control and returning False. Bonus may be blank but must be numeric if given.
    ''' A batch is required only for products for which Expires is True. When item attributes are
    ''' on, the attribute grid must pass both ValidateGridForAttributes and
    ''' ValidateGridForNonItemAttributes.
    ''' </summary>
    Public Function ValidateControls() As Boolean
        Dim dbCon As New DBConn
        If txtProductCode.Text = "" Then
            ShowMessageToast(Me, "Please enter Product Code", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtProductCode.Focus()
            Return False
        ElseIf SearchLookUpEditProducts.EditValue Is Nothing Then
            ShowMessageToast(Me, "Please enter Product Name", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            SearchLookUpEditProducts.Focus()
            Return False
        ElseIf Me.cmbType.SelectedIndex = -1 Then
            ShowMessageToast(Me, "Please select Type", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            cmbType.Focus()
            Return False
        ElseIf txtReturnPrice.Text = "" Or Not IsNumeric(txtReturnPrice.Text) Then
            ShowMessageToast(Me, "Please enter Return Price in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtReturnPrice.Focus()
            Return False
        ElseIf txtQuantity.Text = "" Or Not IsNumeric(txtQuantity.Text) Then
            ShowMessageToast(Me, "Please enter Quantity in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtQuantity.Focus()
            Return False
        ElseIf txtBonus.Text <> "" And Not IsNumeric(txtBonus.Text) Then
            ShowMessageToast(Me, "Please enter Bonus in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtBonus.Focus()
            Return False
        ElseIf Expires(txtProductCode.Text) = True And Me.cmbBatchNo.SelectedIndex = -1 Then
            ShowMessageToast(Me, "Please enter Batch No.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            cmbBatchNo.Focus()
            Return False
        End If

        If Utility.GlobalOptions.bItemAttributes = True Then
            If ValidateGridForAttributes(GridViewAttributes) = False Then
                ShowMessageToast(Me, "Please provide all attributes or no attributes for the selected product", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                Return False
            End If
        End If

        If Utility.GlobalOptions.bItemAttributes = True Then
            If ValidateGridForNonItemAttributes(GridViewAttributes) = False Then
                ShowMessageToast(Me, "Please provide all required values for the selected product", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                Return False
            End If
        End If


        Return True
    End Function

    Private Sub txtProductCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProductCode.KeyUp
    End Sub

    Private Sub txtProductCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProductCode.LostFocus
        ' Leaving the code box always reloads the product details, which also resets Quantity to 1
        ' and the price to the last sale price.
        PopulateProductInfoByCode()
    End Sub

    Private Sub txtBarcode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBarcode.KeyUp
        ' Enter trims the scanned code and, when a product matches, adds it at once with quantity
        ' 1 and the default price. AddToGridView still runs its checks, so an expiring product
        ' with no batch numbers is refused.
        If e.KeyCode = Keys.Enter Then
            txtBarcode.Text = txtBarcode.Text.Trim
            If Not LoadInfoForBarcode() Then
                Exit Sub
            Else
                AddToGridView()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills cmbBatchNo with the product's batch numbers in order and selects the first. When there
    ''' are none, setting the index throws, the inner handler ignores it and the box is left empty,
    ''' so ValidateControls later asks for a batch if the product expires.
    ''' </summary>
    Public Function PopulateBatchNos() As Boolean
        cmbBatchNo.Items.Clear()
        Dim dbCon As New DBConn
        Try
            dbCon.Open()
            Dim dt As DataTable = dbCon.ExecuteDataTable("Select BatchNo from ExpiryManager Where ProductCode='" & Replace(txtProductCode.Text, "'", "''") & "' Order By BatchNo ")
            Dim dr As DataRow
            For Each dr In dt.Rows
                cmbBatchNo.Items.Add(dr("BatchNo"))
            Next
            Try
                Me.cmbBatchNo.SelectedIndex = 0
            Catch ex As Exception
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbCon.Close()
        End Try
    End Function


#Region " Sale GridView Controls "

    ''' <summary>
    ''' Every add recalculates the totals and, in entry mode, renumbers SR# from 1 in row order.
    ''' These numbers become the detail row numbers on save.
    ''' </summary>
    Private Sub dgvSR_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvSR.RowsAdded
        UpdateTotals()
        If bViewMode = False Then
            Dim rowCount As Integer
            For rowCount = 0 To dgvSR.Rows.Count - 1
                Dim dgvr As DataGridViewRow = dgvSR.Rows.Item(rowCount)
                dgvr.Cells(GridColumns.SrNo).Value = (rowCount + 1).ToString
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same renumbering after a removal: deleting row 2 of 3 turns the former row 3 into 2, so the
    ''' numbering has no gaps.
    ''' </summary>
    Private Sub dgvSR_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles dgvSR.RowsRemoved
        UpdateTotals()
        If bViewMode = False Then
            Dim rowCount As Integer
            For rowCount = 0 To dgvSR.Rows.Count - 1
                Dim dgvr As DataGridViewRow = dgvSR.Rows.Item(rowCount)
                dgvr.Cells(GridColumns.SrNo).Value = (rowCount + 1).ToString
            Next
        End If
    End Sub

    '   Reset
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ResetControls()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Prepares the form for a new return with a fresh number. The paid amount is not cleared here
    ''' directly; UpdateTotals sets it to 0 during each row removal.
    ''' </summary>
    Public Sub ResetControls()
        txtSRID.Text = GetNewSaleReturnID.ToString
        lkpCustomers.EditValue = Nothing
        txtTotalAmount.Text = "0.00"
        txtProductCode.Text = String.Empty
        SearchLookUpEditProducts.EditValue = Nothing
        txtQuantity.Text = String.Empty
        txtPackQuantity.Text = String.Empty
        txtReturnPrice.Text = String.Empty
        cmbBatchNo.Items.Clear()
        txtBonus.Text = String.Empty
        Dim rowCount As Integer
        ' Row 0 is removed Count times, with the count fixed when the loop starts; removing at the
        ' loop index would skip rows as the rest shift up.
        For rowCount = 0 To dgvSR.Rows.Count - 1
            dgvSR.Rows.RemoveAt(0)
        Next
        txtBarcode.Focus()
        txtBarcode.Text = ""
    End Sub

    ''' <summary>
    ''' Returns the average cost of one pack: the product's current value divided by the number of
    ''' packs in loose stock. With CurrentValue 5000, 200 loose units and PackQuantity "10x10", that
    ''' is 200 / 100 = 2 packs and 5000 / 2 = 2500. It runs on the caller's connection so the reads
    ''' happen inside the save transaction, and any error is rethrown so that transaction can roll
    ''' back.
    ''' </summary>
    Public Function GetAverageCostForPack(ByVal ProductCode As String, ByRef dbCon As DBConn) As Double
        Try

            Dim iLooseStock As Int64 = dbCon.ExecuteScalar("Select CurrentStockLoose from ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")

            Dim sPack As String = dbCon.ExecuteScalar("Select PackQuantity from ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")

            Dim dCurrentValue As Double = dbCon.ExecuteScalar("Select CurrentValue from ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")

            Dim chArray() As Char = {"x", "X"}
            ' PackQuantity is stored as two numbers joined by x or X, and their product is the
            ' number of loose units in one pack, e.g. "10x10" gives 100. A value with no x fails
            ' on index 1, and the error is passed on to the caller.
            Dim iTotalLooseInPack As Int32 = CInt(sPack.Split(chArray)(0)) * CInt(sPack.Split(chArray)(1))

            ' IIf evaluates both branches, but / here yields a Double, so zero stock gives
            ' Infinity or NaN rather than an exception and the 0 branch is what is returned.
            GetAverageCostForPack = CDbl(IIf(iLooseStock <= 0, 0, dCurrentValue / (iLooseStock / iTotalLooseInPack)))

        Catch ex As Exception
            Throw
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Returns the cost of one loose unit as current value over loose stock, e.g. 5000 / 200 = 25,
    ''' or 0 when loose stock is zero or negative; reads and error handling follow
    ''' GetAverageCostForPack.
    ''' </summary>
    Public Function GetAverageCostForLoose(ByVal ProductCode As String, ByRef dbCon As DBConn) As Double
        Try

            Dim iLooseStock As Int64 = dbCon.ExecuteScalar("Select CurrentStockLoose from ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")
            Dim dCurrentValue As Double = dbCon.ExecuteScalar("Select CurrentValue from ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")

            Dim chArray() As Char = {"x", "X"}

            GetAverageCostForLoose = CDbl(IIf(iLooseStock <= 0, 0, dCurrentValue / iLooseStock))

        Catch ex As Exception
            Throw
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Checks each grid row in order and stops at the first failure with a toast. The quantity must
    ''' be numeric, above zero and no more than the available stock, taken per batch for products
    ''' that expire and per product otherwise. Each row opens and closes its own connection. A row
    ''' that passes gets its LineTotal recomputed as ReturnPrice times Quantity, and the totals are
    ''' refreshed.
    ''' </summary>
    Public Function ValidateGrid() As Boolean
        ValidateGrid = True
        Dim dr As DataGridViewRow
        For Each dr In dgvSR.Rows
            If IsNumeric(dr.Cells(GridColumns.Quantity).Value) Then
                If dr.Cells(GridColumns.Quantity).Value > 0 Then

                    Dim dbCon As New DBConn
                    Try
                        dbCon.Open()

                        Dim dAvailableStock As Double = 0
                        If Expires(CStr(dr.Cells(GridColumns.ProductCode).Value), dbCon) Then
                            dAvailableStock = GetStockForProductBatchNo(CStr(dr.Cells(GridColumns.ProductCode).Value), CStr(dr.Cells(GridColumns.BatchNo).Value))
                        Else
                            dAvailableStock = GetStockForProduct(CStr(dr.Cells(GridColumns.ProductCode).Value), Nothing)
                        End If

                        If dr.Cells(GridColumns.Quantity).Value > dAvailableStock Then
                            ShowMessageToast(Me, "Please enter quantities less than available stock for selected batch number", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                            ValidateGrid = False
                            Exit For
                        End If

                    Catch ex As Exception
                        MsgBox(ex.Message)
                        ValidateGrid = False
                        Exit For
                    Finally
                        dbCon.Close()
                    End Try
                Else
                    ShowMessageToast(Me, "Please enter Quantity greater than zero", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                    ValidateGrid = False
                    Exit For
                End If
                dr.Cells(GridColumns.LineTotal).Value = CDbl(dr.Cells(GridColumns.ReturnPrice).Value) * CInt(dr.Cells(GridColumns.Quantity).Value)
                UpdateTotals()
            Else
                ShowMessageToast(Me, "Please enter Quantity in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                ValidateGrid = False
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Posts the whole return in one database transaction and resets the form once it commits.
    ''' Nothing is written when the grid is empty or the return number is blank. The grid rows are
    ''' walked twice: first for the return, stock, batch, attribute, transfer and location records,
    ''' and then for the journal lines that follow the customer's credit line.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If dgvSR.Rows.Count = 0 Then
            ShowMessageToast(Me, "Please add some Product Rows", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Exit Sub
        End If

        If txtSRID.Text = "" Then
            ShowMessageToast(Me, "Please enter some Sale Return ID", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Exit Sub
        End If

        ' A blank paid amount is saved as 0 so the CDbl calls below succeed.
        If txtPaidAmount.Text = String.Empty Then txtPaidAmount.Text = "0"

        ' The total already has the deduction percentage taken off by UpdateTotals; it is the
        ' amount credited in the journal.
        Dim dTotalAmount As Double = CDbl(txtTotalAmount.Text)


        Dim dbCon As New DBConn
        Try

            dbCon.Open()

            ' Both new numbers are taken before the transaction begins; the stock transfer number
            ' is shared by all rows of this return.
            Dim iNewTransactionJournalID As Int64 = GetNewTransactionJournalID(g_SelectedCompanyCode)
            Dim iNewStockTransfersID As UInt64 = GetNewIDFromTable("StockTransfers", "ID", dbCon)

            ' Kept for btnShowVoucher_Click; it is set even when the save later fails.
            VoucherID = iNewTransactionJournalID

            ' The credit account is the selected customer's receivable account, or the default
            ' petty cash account when no customer is chosen.
            Dim strPostingAccount As String
            '****     VOUCHER DEFINITION   ****
            '
            ' Sale Return:  (Sale Returns) Dr.  ,  (Receivable) Cr. 
            '
            '*****************************
            Dim strCreditAccount As String = If(lkpCustomers.EditValue Is Nothing, GetDefaultPettyCashAccount, GetCustomerReceivableAccount(lkpCustomers.EditValue, True))
            Dim strFreightPaidAccount As String = GetDefaultFreightPaidAccount()
            Dim strDiscountTakenAccount As String = GetDefaultDiscountTakenAccount()

            ' Statements run through dbCon from here on belong to one transaction: any exception
            ' jumps to the Catch, which rolls them back.
            dbCon.BeginTransaction(IsolationLevel.ReadCommitted)
            ' Header: the return number, the total given twice with 0 between, the paid amount,
            ' the date, and the customer code, or -1 when no customer is selected.
            dbCon.ExecuteNonQuery(cmd.GetCommand_SaleReturn_Insert( _
            CLng(txtSRID.Text), _
            CDec(CDbl(txtTotalAmount.Text)), _
            (0), _
            CDec(CDbl(txtTotalAmount.Text)), _
            CDec(CDbl(txtPaidAmount.Text)), _
            dtpDate.Value, _
           CLng(IIf(lkpCustomers.EditValue Is Nothing, "-1", lkpCustomers.EditValue)), g_SelectedCompanyCode, LoginedUserName), True)


            For intRowCount As Integer = 0 To dgvSR.Rows.Count - 1


                Dim dr As DataGridViewRow = dgvSR.Rows(intRowCount)

                Dim strAttributes As String = dr.Cells(GridColumns.Attributes).Value
                Dim dAverageCost As Double = 0
                '  Note: Average Cost does not change on Sale OR Sale Return
                '   Assumption is: Average Cost is always for Stock on Hand
                '
                '*****************************
                '
                '   Calculate dAverageCost
                '
                '*****************************
                If dr.Cells(GridColumns.Type).Value.ToString.ToUpper = "PACK" Then
                    ' Type, compared with PACK regardless of case, chooses the unit of the average
                    ' cost, so dThisRowValue below is cost per pack times packs, or cost per unit
                    ' times units.
                    dAverageCost = GetAverageCostForPack(dr.Cells(GridColumns.ProductCode).Value.ToString, dbCon)
                Else
                    dAverageCost = GetAverageCostForLoose(dr.Cells(GridColumns.ProductCode).Value.ToString, dbCon)
                End If
                ' Loose-unit quantity from ConvertPackQuantityToLooseIfAny, used for
                ' CurrentStockLoose, the inventory ledger and the stock transfer.
                Dim dReturnQuantityLoose As Double = ConvertPackQuantityToLooseIfAny(dr.Cells(GridColumns.Type).Value.ToString, dr.Cells(GridColumns.PackQuantity).Value.ToString, CDbl(dr.Cells(GridColumns.Quantity).Value.ToString))
                ' Stock before this row, read by a call given Nothing rather than dbCon; the
                ' ledger records it along with the stock after adding the returned loose units.
                Dim dStockOnHand As Double = GetStockForProduct(CStr(dr.Cells(GridColumns.ProductCode).Value), Nothing)

                Dim dNewStockOnHand As Double = dStockOnHand + dReturnQuantityLoose

                '
                '   Set Bonus to 0 if nothing is given so that it does not return when Bonus is concatenated with ""
                '
                If dr.Cells(GridColumns.Bonus).Value.ToString = "" Then
                    dr.Cells(GridColumns.Bonus).Value = "0"
                Else
                    dr.Cells(GridColumns.Bonus).Value = dr.Cells(GridColumns.Bonus).Value
                End If

                ' Bonus on hand grows by the returned bonus; the new total is written as an
                ' absolute value into ProductsManager.Bonus below.
                Dim dBonus As Double = dr.Cells(GridColumns.Bonus).Value
                Dim dStockOnHandBonus As Double = GetBonusForProduct(CStr(dr.Cells(GridColumns.ProductCode).Value))
                Dim dNewStockOnHandBonus As Double = dStockOnHandBonus + dBonus


                Dim dStockOnHandValue As Double = GetCurrentValueForProduct(CStr(dr.Cells(GridColumns.ProductCode).Value), Nothing)
                ' Cost value of the returned goods at the current average cost, e.g. 25 per unit
                ' times 4 units gives 100. It is added to the stock value and later posted to
                ' inventory and COGS.
                Dim dThisRowValue As Double = dAverageCost * dr.Cells(GridColumns.Quantity).Value
                Dim dNewStockOnHandValue As Double = dStockOnHandValue + dThisRowValue


                ' Margin stored with the detail row: line total less cost, e.g. 120 - 100 = 20.
                ' The detail row number is the SR# cell, which in entry mode equals the grid
                ' position plus 1. The attribute record below uses the same number, which is what
                ' lets PopulateGrid join them.
                Dim dLineValue As Double = CDbl(dr.Cells(GridColumns.LineTotal).Value) - dThisRowValue
                '      Insert Detail

                dbCon.ExecuteNonQuery(cmd.GetCommand_SaleReturnDetail_Insert(txtSRID.Text, _
                CInt(dr.Cells(GridColumns.SrNo).Value), _
                dr.Cells(GridColumns.ProductCode).Value.ToString, _
                dr.Cells(GridColumns.Type).Value, _
                dr.Cells(GridColumns.ReturnPrice).Value, _
                dr.Cells(GridColumns.Quantity).Value, _
                (0), _
                dr.Cells(GridColumns.LineTotal).Value, _
                dThisRowValue, _
                dLineValue, _
                dr.Cells(GridColumns.BatchNo).Value, g_SelectedCompanyCode, _
               dr.Cells(GridColumns.Bonus).Value), True)


                ' Loose stock and value are incremented in the statement, while Bonus is
                ' overwritten with the new total computed above. The inventory ledger entry that
                ' follows converts the product code with CLng, so a non-numeric code throws and
                ' rolls the whole return back.
                dbCon.ExecuteNonQuery("Update ProductsManager Set CurrentStockLoose=(CurrentStockLoose+" & dReturnQuantityLoose.ToString & "), CurrentValue = CurrentValue + " & dThisRowValue.ToString & ", Bonus = " & dNewStockOnHandBonus & " Where Code='" + Replace(CStr(dr.Cells(GridColumns.ProductCode).Value), "'", "''") + "'")
                '
                '****  INVENTORY LEDGER
                '
                '  Insert Ledger
                '
                dbCon.ExecuteNonQuery(cmd.GetCommand_InventoryLedger_Insert(dtpDate.Value, CLng(dr.Cells(GridColumns.ProductCode).Value), CLng(txtSRID.Text), GetSourceName(Sources.Sale_Return), dStockOnHand, dNewStockOnHand, dStockOnHandValue, dNewStockOnHandValue, g_SelectedCompanyCode, dStockOnHandBonus, dNewStockOnHandBonus, strAttributes), True)

                '
                '   Expiry Update
                '
                If Expires(dr.Cells(GridColumns.ProductCode).Value, dbCon) Then

                    ' For an expiring product, the batch stock grows by the loose quantity and the
                    ' bonus. When no batch row is updated only a toast is shown; the save carries
                    ' on and commits.
                    Dim iRowsUpdated As Integer = dbCon.ExecuteNonQuery(cmd.GetCommand_ExpiryManager_Update_IncrementStock( _
                        CStr(dr.Cells(GridColumns.ProductCode).Value), _
                        CStr(dr.Cells(GridColumns.BatchNo).Value), _
                        ConvertPackQuantityToLooseIfAny(CType(dr.Cells(GridColumns.Type).Value, String), CStr(dr.Cells(GridColumns.PackQuantity).Value), CLng(dr.Cells(GridColumns.Quantity).Value)), _
                        CLng(dr.Cells(GridColumns.Bonus).Value) _
                    ), True)
                    If iRowsUpdated = 0 Then
                        ShowMessageToast(Me, "Rows Updated:(" & iRowsUpdated.ToString & ") Expiry Information was not updated properly. Invalid Sale Return", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                    End If

                End If
                '
                '*****************************
                '
                '   Item Attributes
                '
                '*****************************
                Dim strInventoryAccount As String = CStr(dr.Cells(GridColumns.InventoryAccountCode).Value)
                ' Accounts come from the row's account cells, which are empty unless AddToGridView
                ' took them from the attribute grid. The attribute record and attribute stock
                ' below are written for every row, whether or not the attributes option is on.
                Dim strIncomeAccount As String = CStr(dr.Cells(GridColumns.IncomeAccountCode).Value)
                Dim strCOGSAccount As String = CStr(dr.Cells(GridColumns.COGSAccountCode).Value)
                '
                dStockOnHand = GetStockForProductAttributes(CStr(dr.Cells(GridColumns.ProductCode).Value), strAttributes, dbCon)
                dNewStockOnHand = dReturnQuantityLoose + dStockOnHand
                dStockOnHandValue = GetCurrentValueForProductAttributes(CStr(dr.Cells(GridColumns.ProductCode).Value), strAttributes, dbCon)
                dNewStockOnHandValue = dStockOnHandValue + dThisRowValue
                dStockOnHandBonus = 0
                dNewStockOnHandBonus = 0
                '
                dbCon.ExecuteNonQuery(cmd.GetCommand_ItemAttributesStockDetail_Insert( _
                    CLng(dr.Cells(GridColumns.ProductCode).Value), _
                    intRowCount + 1, _
                    strAttributes, _
                    CDec(txtSRID.Text), GetSourceName(Sources.Sale_Return)), True)
                '
                '   Update Current Stock
                '
                If dbCon.ExecuteScalar("Select 1 From [ItemAttributesCurrentStock] Where ProductCode='" & Replace(CStr(dr.Cells(GridColumns.ProductCode).Value), "'", "''") & "' And Attributes='" & Replace(strAttributes, "'", "''") & "'") Is Nothing Then
                    ' Attribute stock is inserted or incremented depending on whether a row exists
                    ' for this product and attribute text; an existing row also gets its three
                    ' accounts overwritten. This table and StockByLocation receive the grid
                    ' Quantity as entered, not the loose-unit quantity, together with the row's
                    ' cost value.
                    dbCon.ExecuteNonQuery(cmd.GetCommand_ItemAttributesCurrentStock_Insert(CLng(dr.Cells(GridColumns.ProductCode).Value), strAttributes, CDbl(dr.Cells(GridColumns.Quantity).Value), CDec(dThisRowValue), strInventoryAccount, strCOGSAccount, strIncomeAccount), True)
                Else
                    dbCon.ExecuteNonQuery(cmd.GetCommand_ItemAttributesCurrentStock_UpdateIncrementStock(CLng(dr.Cells(GridColumns.ProductCode).Value), strAttributes, CLng(dr.Cells(GridColumns.Quantity).Value), CDec(dThisRowValue)), True)
                    dbCon.ExecuteNonQuery(cmd.GetCommand_ItemAttributesCurrentStock_UpdateAccounts(CLng(dr.Cells(GridColumns.ProductCode).Value), strAttributes, strInventoryAccount, strCOGSAccount, strIncomeAccount), True)
                End If
                '
                '*****************************
                '
                '   BEGIN: Insert product in the stock transfers table
                '
                '*****************************
                strAttributes = CStr(dr.Cells(GridColumns.Attributes).Value)

                ' One transfer line per grid row, numbered by grid position from 1 under the
                ' shared transfer number, with location "1" and the loose-unit quantity.
                dbCon.ExecuteNonQuery(cmd.GetCommand_StockTransfers_Insert( _
                                          CDec(iNewStockTransfersID), _
                                          intRowCount + 1, _
                                          dtpDate.Value, _
                                          GetSourceName(Sources.Sale_Return), _
                                          CStr(1), _
                                          CLng(dr.Cells(GridColumns.ProductCode).Value), _
                                          strAttributes, _
                                          dReturnQuantityLoose, _
                                          LoginedUserName), True)
                '
                '****  STOCK BY LOCATION
                '
                If dbCon.ExecuteScalar("Select 1 From [StockByLocation] Where LocationCode='1' And ProductCode='" & Replace(CStr(dr.Cells(GridColumns.ProductCode).Value), "'", "''") & "' And Attributes='" & Replace(strAttributes, "'", "''") & "'") Is Nothing Then
                    ' Location 1 stock is inserted or incremented in the same way as the attribute
                    ' stock.
                    dbCon.ExecuteNonQuery(cmd.GetCommand_StockByLocation_Insert(1, CLng(dr.Cells(GridColumns.ProductCode).Value), strAttributes, CLng(dr.Cells(GridColumns.Quantity).Value), CDec(dThisRowValue)), True)
                Else
                    dbCon.ExecuteNonQuery(cmd.GetCommand_StockByLocation_UpdateIncrementStock(1, CLng(dr.Cells(GridColumns.ProductCode).Value), strAttributes, CLng(dr.Cells(GridColumns.Quantity).Value), CDec(dThisRowValue)), True)
                End If
                '
                '   END: Insert product in the stock transfers table
                '
            Next

            '
            '   Update Debit Account
            '
            If lkpCustomers.EditValue IsNot Nothing Then
                ' The customer's balance falls by the unpaid part: a total of 950 with 200 paid
                ' lowers it by 750. Nothing changes when no customer is selected.
                dbCon.ExecuteNonQuery("Update Customers Set Balance = Balance - " & CStr(CDbl(txtTotalAmount.Text) - CDbl(txtPaidAmount.Text)) & " Where Code='" & Replace(CStr(lkpCustomers.EditValue), "'", "''") & "'")
            End If

            '******************************************
            '
            '   BEGIN: Transaction Journal Postings
            '
            '**************************************
            g_AccountsListForVoucher.Clear()
            ' Journal fields that the return does not fill keep -1, and supplierPurchaseID keeps
            ' the Int64 default of 0. g_AccountsListForVoucher was cleared just above and collects
            ' every line posted below for the voucher window.
            Dim prodID As Int64 = -1
            Dim prodQty As Double = -1
            Dim customerPurchaseID As Int64 = -1
            Dim pdcPayableID As Int64 = -1
            Dim pdcReceivableID As Int64 = -1
            Dim supplierPurchaseID As Int64
            Dim strTransactionDate As String = CStandardDate(dtpDate.Value)
            Dim strSourceName As String = CStr(GetSourceName(Sources.Sale_Return))
            Dim iSourceID As Int64 = CLng(txtSRID.Text)
            Dim iCustomerCode As Int64 = CLng(If(lkpCustomers.EditValue Is Nothing, -1, lkpCustomers.EditValue))

            ' customerPurchaseID is given the return ID for every journal line of this return.
            customerPurchaseID = CLng(txtSRID.Text)

            ' First journal line: the credit account is credited with the whole deducted total.
            strPostingAccount = strCreditAccount
            Dim strNarration As String = "Sale Return # " & txtSRID.Text
            Dim dDebitAmount As Double = 0
            Dim dCreditAmount As Double = dTotalAmount
            Dim AccountType As AccountTypes = AccountTypes.Debitor

            ' Each posting reads the account's closing balance, posts the amount with
            ' DebitOrCreditAccount and reads the balance again, so the journal entry carries the
            ' balances before and after. The three calls must stay in this order and on dbCon.
            g_AccountOpeningBalance = GetAccountClosingBalance(strPostingAccount, g_SelectedCompanyCode, dbCon)
            g_DebitOrCreditAmount = DebitOrCreditAccount(strPostingAccount, AccountType, g_SelectedCompanyCode, dDebitAmount, dCreditAmount, dbCon)
            g_AccountClosingBalance = GetAccountClosingBalance(strPostingAccount, g_SelectedCompanyCode, dbCon)
            InsertJournalEntry(iNewTransactionJournalID, strTransactionDate, strSourceName, iSourceID, strPostingAccount, iCustomerCode, prodID, prodQty, supplierPurchaseID, customerPurchaseID, pdcPayableID, pdcReceivableID, strNarration, dDebitAmount, dCreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, dbCon, "")
            g_AccountsListForVoucher.Add(New Utility.AccountInfoForVoucher(strPostingAccount, GetAccountNameForCode(strPostingAccount, dbCon), strNarration, dDebitAmount, dCreditAmount))

            ' Second pass over the rows, posting three lines for each. The average cost is read
            ' again after the first pass has raised stock and value at that same cost, so with
            ' positive stock beforehand the ratio is unchanged: 5000 / 200 = 25 and (5000 + 100) /
            ' (200 + 4) = 25.
            For intRowCount As Integer = 0 To dgvSR.Rows.Count - 1
                Dim dr As DataGridViewRow = dgvSR.Rows(intRowCount)
                Dim dAverageCost As Double = 0
                If dr.Cells(GridColumns.Type).Value.ToString.ToUpper = "PACK" Then
                    dAverageCost = GetAverageCostForPack(dr.Cells(GridColumns.ProductCode).Value.ToString, dbCon)
                Else
                    dAverageCost = GetAverageCostForLoose(dr.Cells(GridColumns.ProductCode).Value.ToString, dbCon)
                End If
                Dim dThisRowValue As Double = dAverageCost * dr.Cells(GridColumns.Quantity).Value

                ' Inventory is debited with the row's cost. The account is the row's account cell
                ' when attributes are on, otherwise the product's inventory account; IIf evaluates
                ' both, so the product lookup runs in either case.
                strPostingAccount = IIf(Utility.GlobalOptions.bItemAttributes, dr.Cells(GridColumns.InventoryAccountCode).Value, GetProductInventoryAccount(dr.Cells(GridColumns.ProductCode).Value, True, dbCon))
                Dim strAttributes As String = dr.Cells(GridColumns.Attributes).Value
                prodID = CLng(dr.Cells(GridColumns.ProductCode).Value)
                prodQty = CDbl(dr.Cells(GridColumns.Quantity).Value)
                dDebitAmount = dThisRowValue
                dCreditAmount = 0
                AccountType = AccountTypes.Debitor
                '
                g_AccountOpeningBalance = GetAccountClosingBalance(strPostingAccount, g_SelectedCompanyCode, dbCon)
                g_DebitOrCreditAmount = DebitOrCreditAccount(strPostingAccount, AccountType, g_SelectedCompanyCode, dDebitAmount, dCreditAmount, dbCon)
                g_AccountClosingBalance = GetAccountClosingBalance(strPostingAccount, g_SelectedCompanyCode, dbCon)

                InsertJournalEntry(iNewTransactionJournalID, strTransactionDate, strSourceName, iSourceID, strPostingAccount, iCustomerCode, prodID, prodQty, supplierPurchaseID, customerPurchaseID, pdcPayableID, pdcReceivableID, strNarration, dDebitAmount, dCreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, dbCon, strAttributes)
                g_AccountsListForVoucher.Add(New Utility.AccountInfoForVoucher(strPostingAccount, GetAccountNameForCode(strPostingAccount, dbCon), strNarration, dDebitAmount, dCreditAmount))

                '   Income
                strPostingAccount = IIf(Utility.GlobalOptions.bItemAttributes, dr.Cells(GridColumns.IncomeAccountCode).Value, GetProductIncomeAccount(dr.Cells(GridColumns.ProductCode).Value, True, dbCon))
                ' Income is debited with the row's line total, reversing the sale amount.
                prodID = CLng(dr.Cells(GridColumns.ProductCode).Value)
                prodQty = CDbl(dr.Cells(GridColumns.Quantity).Value)
                dDebitAmount = CDbl(dr.Cells(GridColumns.LineTotal).Value)
                dCreditAmount = 0
                AccountType = AccountTypes.Creditor
                '
                g_AccountOpeningBalance = GetAccountClosingBalance(strPostingAccount, g_SelectedCompanyCode, dbCon)
                g_DebitOrCreditAmount = DebitOrCreditAccount(strPostingAccount, AccountType, g_SelectedCompanyCode, dDebitAmount, dCreditAmount, dbCon)
                g_AccountClosingBalance = GetAccountClosingBalance(strPostingAccount, g_SelectedCompanyCode, dbCon)

                InsertJournalEntry(iNewTransactionJournalID, strTransactionDate, strSourceName, iSourceID, strPostingAccount, iCustomerCode, prodID, prodQty, supplierPurchaseID, customerPurchaseID, pdcPayableID, pdcReceivableID, strNarration, dDebitAmount, dCreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, dbCon, strAttributes)
                g_AccountsListForVoucher.Add(New Utility.AccountInfoForVoucher(strPostingAccount, GetAccountNameForCode(strPostingAccount, dbCon), strNarration, dDebitAmount, dCreditAmount))

                '   COGS

                strPostingAccount = IIf(Utility.GlobalOptions.bItemAttributes, dr.Cells(GridColumns.COGSAccountCode).Value, GetProductCOGSAccount(dr.Cells(GridColumns.ProductCode).Value, True, dbCon))
                ' COGS is credited with the same cost that inventory was debited with.
                prodID = CLng(dr.Cells(GridColumns.ProductCode).Value)
                prodQty = CDbl(dr.Cells(GridColumns.Quantity).Value)
                dDebitAmount = 0
                dCreditAmount = dThisRowValue
                AccountType = AccountTypes.Debitor
                '
                g_AccountOpeningBalance = GetAccountClosingBalance(strPostingAccount, g_SelectedCompanyCode, dbCon)
                g_DebitOrCreditAmount = DebitOrCreditAccount(strPostingAccount, AccountType, g_SelectedCompanyCode, dDebitAmount, dCreditAmount, dbCon)
                g_AccountClosingBalance = GetAccountClosingBalance(strPostingAccount, g_SelectedCompanyCode, dbCon)

                InsertJournalEntry(iNewTransactionJournalID, strTransactionDate, strSourceName, iSourceID, strPostingAccount, iCustomerCode, prodID, prodQty, supplierPurchaseID, customerPurchaseID, pdcPayableID, pdcReceivableID, strNarration, dDebitAmount, dCreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, dbCon, strAttributes)
                g_AccountsListForVoucher.Add(New Utility.AccountInfoForVoucher(strPostingAccount, GetAccountNameForCode(strPostingAccount, dbCon), strNarration, dDebitAmount, dCreditAmount))

            Next

            '*****************************
            '
            '   END: Transaction Journal postings
            '
            '**************************************


            dbCon.CommitTransaction()
            ' After the commit the form is cleared for a new return; g_AccountsListForVoucher and
            ' VoucherID keep this return's data for btnShowVoucher_Click.
            ResetControls()
            ShowMessageToast(Me, "Sale Returned.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
        Catch ex As Exception
            ' Everything written through dbCon in the transaction is undone.
            dbCon.RollbackTransaction()
            ' A primary key violation is recognised by the database's message text and treated as
            ' the return number being taken; a fresh number is fetched so the user can save again.
            If ex.Message.StartsWith("Violation of PRIMARY KEY") Then
                ShowMessageToast(Me, "This Sale Return already exists. Please press the Reset button to enter a new Sale Return.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                txtSRID.Text = GetNewSaleReturnID.ToString
            Else
                MsgBox(ex.Message)
            End If
        Finally
            dbCon.Close()
        End Try
    End Sub

#End Region

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

    End Sub

    ''' <summary>
    ''' Fills barcode, lookup selection, pack size and price for the entered product code with one
    ''' query per field, and sets Quantity to 1. The price column depends on cmbType:
    ''' LastSalePricePack for PACK, otherwise LastSalePriceLoose. The batch box is enabled only for
    ''' products for which Expires is True, and its list is reloaded. A blank code does nothing.
    ''' </summary>
    Public Sub PopulateProductInfoByCode()
        If txtProductCode.Text.Trim <> String.Empty Then
            Dim dbCon As New DBConn
            Try
                dbCon.Open()
                txtBarcode.Text = dbCon.ExecuteScalar("Select Barcode from ProductsManager Where Code='" & Replace(txtProductCode.Text, "'", "''") & "'")
                SearchLookUpEditProducts.EditValue = txtProductCode.Text
                txtPackQuantity.Text = dbCon.ExecuteScalar("Select PackQuantity from ProductsManager Where Code='" & Replace(txtProductCode.Text, "'", "''") & "'")
                txtQuantity.Text = "1"
                If Me.cmbType.SelectedIndex >= 0 Then
                    txtReturnPrice.Text = dbCon.ExecuteScalar("Select " & IIf(Me.cmbType.SelectedItem.ToString.ToUpper = "PACK", "LastSalePricePack", "LastSalePriceLoose") & " from ProductsManager Where Code='" & Replace(txtProductCode.Text, "'", "''") & "'")
                End If
                Me.cmbBatchNo.Enabled = Expires(txtProductCode.Text)
                PopulateBatchNos()
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                dbCon.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Finds a product whose barcode starts with the corrected scanned text and fills the same
    ''' fields as PopulateProductInfoByCode, showing the price with two decimals. Returns False for
    ''' blank text, no match or an error, and True once the fields are filled.
    ''' </summary>
    Public Function LoadInfoForBarcode() As Boolean
        Dim dbCon As New DBConn
        Try
            If txtBarcode.Text.Trim <> String.Empty Then
                dbCon.Open()
                If dbCon.ExecuteScalar("Select Name from ProductsManager Where BarCode like '" & Replace(GetBarcodeCorrect(txtBarcode.Text), "'", "''") & "%'") Is Nothing Then
                    SetFocusWithTextSelected(txtBarcode)
                    ShowMessageToast(Me, "Barcode not found...", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                    Return False
                End If
                txtProductCode.Text = dbCon.ExecuteScalar("Select Code from ProductsManager Where BarCode like '" & Replace(GetBarcodeCorrect(txtBarcode.Text), "'", "''") & "%'")
                SearchLookUpEditProducts.EditValue = txtProductCode.Text
                txtPackQuantity.Text = dbCon.ExecuteScalar("Select PackQuantity from ProductsManager Where Code='" & Replace(txtProductCode.Text, "'", "''") & "'")
                txtQuantity.Text = "1"
                If Me.cmbType.SelectedIndex >= 0 Then
                    txtReturnPrice.Text = CDbl(dbCon.ExecuteScalar("Select " & IIf(Me.cmbType.SelectedItem.ToString.ToUpper = "PACK", "LastSalePricePack", "LastSalePriceLoose") & " from ProductsManager Where Code='" & Replace(txtProductCode.Text, "'", "''") & "'")).ToString("N2")
                End If
                Me.cmbBatchNo.Enabled = Expires(txtProductCode.Text)
                PopulateBatchNos()
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        Finally
            dbCon.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' AddToGridView empties the bonus box, so it is set back to 0 for the next entry.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        AddToGridView()
        txtBonus.Text = "0"

    End Sub

    ''' <summary>
    ''' Does nothing when ValidateControls fails. Otherwise the entry is merged into a row with the
    ''' same product code, attribute text and batch, or added as a new row, and the entry fields and
    ''' attribute grid are cleared for the next item.
    ''' </summary>
    Public Sub AddToGridView()
        If ValidateControls() = False Then

        Else
            '
            '   Item Attributes
            '
            Dim strAttributes As String = GetSelectedAttributesFromGrid(GridViewAttributes, 0)
            ' Accounts are read from the first attribute grid row, with DBNull turned into an
            ' empty string.
            Dim strInventoryAccount As String = CStr(If(Me.GridViewAttributes.GetRowCellValue(0, "InventoryAccount") Is System.DBNull.Value, "", GridViewAttributes.GetRowCellValue(0, "InventoryAccount")))
            Dim strIncomeAccount As String = CStr(If(GridViewAttributes.GetRowCellValue(0, "IncomeAccount") Is System.DBNull.Value, "", GridViewAttributes.GetRowCellValue(0, "IncomeAccount")))
            Dim strCOGSAccount As String = CStr(If(GridViewAttributes.GetRowCellValue(0, "COGSAccount") Is System.DBNull.Value, "", GridViewAttributes.GetRowCellValue(0, "COGSAccount")))

            ' Line total for a new row, e.g. price 12.50 times quantity 4 gives 50.
            Dim dLineTotal As Double = CDbl(txtReturnPrice.Text) * CDbl(txtQuantity.Text)
            Dim add As Boolean = False
            Dim dr As DataGridViewRow
            For Each dr In dgvSR.Rows
                If dr.Cells("ProductCode").Value = txtProductCode.Text.Trim And dr.Cells(GridColumns.Attributes).Value = strAttributes And dr.Cells(GridColumns.BatchNo).Value = If(cmbBatchNo.SelectedItem, "") And txtProductCode.Text.Trim <> String.Empty Then
                    ' Every matching row has its quantity raised; the change to the Quantity cell
                    ' goes through dgvSR_CellValueChanged, which updates that row's LineTotal and
                    ' the totals.
                    dr.Cells(GridColumns.Quantity).Value = CInt(dr.Cells(GridColumns.Quantity).Value) + CInt(txtQuantity.Text)
                    add = True

                End If
            Next
            If add = False Then
                ' Cell 0 gets the row's number (Mono raises RowsAdded before it fills the cells). The batch is stored as "" when the
                ' batch box is disabled, and the merge check above compares against that.
                dgvSR.Rows.Add((dgvSR.Rows.Count + 1).ToString, txtBarcode.Text, txtProductCode.Text, SearchLookUpEditProducts.Properties.GetDisplayTextByKeyValue(SearchLookUpEditProducts.EditValue), txtPackQuantity.Text, Me.cmbType.SelectedItem, txtReturnPrice.Text, txtQuantity.Text, txtBonus.Text, dLineTotal, IIf(Me.cmbBatchNo.Enabled = True, Me.cmbBatchNo.SelectedItem, ""), strAttributes, strInventoryAccount, strIncomeAccount, strCOGSAccount)
            End If
            ' PackQuantity is left in place, while the other entry fields are cleared and the last
            ' row is selected.
            txtProductCode.Text = String.Empty
            SearchLookUpEditProducts.EditValue = Nothing
            txtQuantity.Text = String.Empty
            txtReturnPrice.Text = String.Empty
            txtBarcode.Text = String.Empty
            txtBonus.Text = String.Empty
            cmbBatchNo.SelectedIndex = -1
            dgvSR.Rows(dgvSR.Rows.Count - 1).Selected = True
            dgvSR.CurrentCell = dgvSR.Rows(dgvSR.Rows.Count - 1).Cells(GridColumns.SrNo)

            ' Reloading the attribute grid clears the choices made for this item.
            PopulateItemAttributes(GridAttributes, GridViewAttributes, 3)
            txtBarcode.Focus()
        End If

    End Sub

    Private Sub cmbProducts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Runs for any cell change, including those made while a row is added. Quantity is read by
    ''' column name and LineTotal recomputed as ReturnPrice times Quantity, e.g. 12.50 times 3 gives
    ''' 37.5, and then the totals are refreshed. Header events (row index -1) and non-numeric values
    ''' throw and are ignored, leaving the cells as they were.
    ''' </summary>
    Private Sub dgvSR_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSR.CellValueChanged
        Try
            Dim dQuantity As Double = CDbl(dgvSR.Rows(e.RowIndex).Cells("Quantity").Value)
            Dim dLineTotal As Double = CDbl(dgvSR.Rows(e.RowIndex).Cells(GridColumns.ReturnPrice).Value) * dQuantity
            SetCellValue(dgvSR.Rows(e.RowIndex).Cells(GridColumns.Quantity), dQuantity)
            SetCellValue(dgvSR.Rows(e.RowIndex).Cells(GridColumns.LineTotal), dLineTotal)
            UpdateTotals()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Switching between pack and loose reloads the return price from the matching last sale price
    ''' column, when a product code is present.
    ''' </summary>
    Private Sub cmbType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbType.SelectedIndexChanged
        If txtProductCode.Text.Trim <> String.Empty Then
            Dim dbCon As New DBConn
            Try
                dbCon.Open()
                txtReturnPrice.Text = dbCon.ExecuteScalar("Select " & IIf(Me.cmbType.SelectedItem.ToString.ToUpper = "PACK", "LastSalePricePack", "LastSalePriceLoose") & " from ProductsManager Where Code='" & Replace(txtProductCode.Text, "'", "''") & "'")
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                dbCon.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sums every row's LineTotal and takes off the sale return deduction percentage: lines of 600
    ''' and 400 with 5 percent give 1000 - 50 = 950. The paid amount goes back to 0 whenever the
    ''' total is recomputed. View mode skips all of it so stored amounts stay, and a LineTotal that
    ''' CDbl cannot read leaves both boxes unchanged.
    ''' </summary>
    Public Sub UpdateTotals()
        Try
            If bViewMode = False Then
                Dim dSum As Double = 0
                Dim dr As DataGridViewRow
                For Each dr In dgvSR.Rows
                    dSum += CDbl(dr.Cells("LineTotal").Value)
                Next
                dSum -= dSum * Utility.GlobalOptions.SaleReturnDeductionPercentage / 100
                txtTotalAmount.Text = dSum
                txtPaidAmount.Text = 0
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs the save first and then opens the voucher window in view mode with the posted lines and
    ''' journal number; the window opens whether or not the save succeeded.
    ''' </summary>
    Private Sub btnShowVoucher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowVoucher.Click
        btnSave.PerformClick()
        Dim frm As New JournalVoucher
        frm.bViewMode = True
        frm.AccountsListForVoucher = g_AccountsListForVoucher
        frm.VoucherID = Me.VoucherID
        frm.ShowDialog()
    End Sub

    Public Sub PopulateProductsSearchLookupEdit()
        ' Only active, non-service products are offered. Code is the key, so EditValue holds a
        ' product code, and the lookup shows loose stock on hand.
        Dim strSQL As String = "select Code, Name, Company, Description as Shelf, Specification AS Formulation, CurrentStockLoose as [StockOnHand], '' as BatchNo From ProductsManager Where IsService = 0 and IsActive = 1"

        Dim dt As DataTable = ExecuteDataTable(strSQL, Nothing)
        SearchLookupEdit(SearchLookUpEditProducts, dt, 8, 1000, "Code", "Name", "Code,Name,Company,Shelf,Formulation,StockOnHand", "100,300,300,100,100,100", "Code,Name,Company,Shelf,Formulation,StockOnHand", "Name", "")

    End Sub

    Private Sub SearchLookUpEditProducts_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchLookUpEditProducts.EditValueChanged
        ' Copies the chosen key into the code box and reloads the details. When EditValue is
        ' cleared to Nothing, as AddToGridView and ResetControls do, the code box becomes empty
        ' and PopulateProductInfoByCode does nothing.
        txtProductCode.Text = SearchLookUpEditProducts.EditValue
        PopulateProductInfoByCode()
    End Sub
End Class
