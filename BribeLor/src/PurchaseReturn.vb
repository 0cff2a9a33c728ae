''' <summary>
''' Records goods returned to a supplier. Product lines are gathered into the dgvPR grid and checked
''' against stock. On save, one database transaction writes the return header and detail lines, the
''' stock, bonus and value decrements, the ledger rows, the attribute and location stock, the
''' supplier balance and the journal entries. Lines can be entered by barcode, by product code or
''' through the product lookup; each path fills the entry fields, then AddToGridView validates them
''' and either merges into a matching row or appends a new one. Grid row events keep SR# numbering
''' and the total in step. When bViewMode is set before the form loads, the form instead shows the
''' saved return PRID read-only.
''' </summary>
Public Class PurchaseReturn
    ''' <summary>
    ''' Must be set before the form loads. Load reads it to choose between entering a new return and
    ''' showing a saved one, and RowsAdded, RowsRemoved and UpdateTotals skip their work while it is
    ''' True.
    ''' </summary>
    Public bViewMode As Boolean = False
    Public bShowSaleReturnButton As Boolean = True
    ''' <summary>
    ''' Member order mirrors the column order added to dgvPR in the Load handler. Cells are read
    ''' through these members elsewhere, so any column added or moved must keep both in step.
    ''' </summary>
    Private Enum GridColumns
        SrNo
        Barcode
        ProductCode
        Name
        PackQuantity
        Type
        ReturnPrice
        Quantity
        Bonus
        LineTotal
        BatchNo
        Attributes
        InventoryAccountCode
    End Enum
    ''' <summary>
    ''' Read only in view mode, where Load passes it to PopulateGrid. New returns take their number
    ''' from GetNewPRID into txtPRID instead.
    ''' </summary>
    Public PRID As Long = -1
    Dim Query As String
    Dim DS As DataSet
    ''' <summary>
    ''' Set to the journal voucher number during each save and handed to JournalVoucher by
    ''' btnShowVoucher. It stays -1 until a save reaches that point.
    ''' </summary>
    Private VoucherID As Long = -1

    Private Sub PurchaseReturn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtBonus.Text = "0"
        ' The voucher only exists after a save, so the button is hidden in view mode as well as
        ' when the global voucher option is off.
        If g_bShowVoucherButtons = False Or bViewMode = True Then
            btnShowVoucher.Visible = False
        End If

        ' Lets queued window messages run before the database-backed lists below are filled.
        System.Windows.Forms.Application.DoEvents()
        PopulateSuppliers()

        ' Fills the attributes grid that GetSelectedAttributesFromGrid and the attribute
        ' validations read. AddToGridView calls this again after each line so the next line starts
        ' with a fresh attributes grid.
        PopulateItemAttributes(Me.GridAttributes, Me.GridViewAttributes, 1)

        XtraSuiteFunctions.LookupEdit_AddNewAndRefreshButtons(lkpSuppliers)

        ' The item text is later compared with "PACK" and "LOOSE". Selecting it here raises
        ' cmbType_SelectedIndexChanged, which does nothing while txtProductCode is still empty.
        cmbType.SelectedIndex = 1

        ' Besides matching GridColumns, this order is the order in which AddToGridView and
        ' PopulateGrid pass values positionally to Rows.Add.
        dgvPR.Columns.Add("SRNo", "SR#")
        dgvPR.Columns.Add("Barcode", "Barcode")
        dgvPR.Columns.Add("ProductCode", "Product Code")
        dgvPR.Columns.Add("ProductName", "Name")
        dgvPR.Columns.Add("PackQuantity", "Pack Quantity")
        dgvPR.Columns.Add("Type", "Type")
        dgvPR.Columns.Add("ReturnPrice", "Return Price")
        dgvPR.Columns.Add("Quantity", "Quantity")
        dgvPR.Columns.Add("Bonus", "Bonus")
        dgvPR.Columns.Add("LineTotal", "Line Total")
        dgvPR.Columns.Add("BatchNo", "Batch No.")
        dgvPR.Columns.Add("Attributes", "Attributes")
        dgvPR.Columns.Add("InventoryAccountCode", "InventoryAccount")

        ' Hiding a column keeps it in the collection, so the GridColumns indexes stay valid
        ' whatever the business type is.
        If BusinessType <> BusinessTypes.GeneralRetail Then
            dgvPR.Columns("Barcode").Visible = False
        End If

        If BusinessType <> BusinessTypes.Pharmacy Then
            dgvPR.Columns("PackQuantity").Visible = False
            dgvPR.Columns("Type").Visible = False
        End If

        ' With the bonus box hidden, the quantity box takes its full width. With the bonus box
        ' shown, the two boxes share that space.
        If BusinessType <> BusinessTypes.Distribution Then
            dgvPR.Columns("Bonus").Visible = False
            txtBonus.Visible = False
            lbBonus.Visible = False
            txtQuantity.Width = 219
        Else
            dgvPR.Columns("Bonus").Visible = True
            txtBonus.Visible = True
            lbBonus.Visible = True
            txtQuantity.Width = 101
        End If

        ' A BarcodeField value whose text is "0" hides the barcode entry; any other value shows
        ' it. ProductCodeField below follows the same rule.
        If GlobalOptions.BarcodeField.ToString = "0" Then
            txtBarcode.Visible = False
            lblBarcode.Visible = False
        Else
            txtBarcode.Visible = True
            lblBarcode.Visible = True
        End If

        If GlobalOptions.ProductCodeField.ToString = "0" Then
            Me.txtProductCode.Visible = False
            Me.lblProductCode.Visible = False
        Else
            Me.txtProductCode.Visible = True
            Me.lblProductCode.Visible = True
        End If


        dgvPR.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        dgvPR.ColumnHeadersHeight = 50
        dgvPR.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        dgvPR.Columns("SRNo").Width = 30
        dgvPR.Columns("Barcode").Width = 70
        dgvPR.Columns("ProductCode").Width = 70
        dgvPR.Columns("ProductName").Width = 150
        dgvPR.Columns("PackQuantity").Width = 65
        dgvPR.Columns("Type").Width = 65
        dgvPR.Columns("ReturnPrice").Width = 65
        dgvPR.Columns("Quantity").Width = 60
        dgvPR.Columns("Bonus").Width = 60
        dgvPR.Columns("LineTotal").Width = 60
        dgvPR.Columns("BatchNo").Width = 60

        ' Sorting is turned off so rows keep their entry order. SR# is rewritten from the row
        ' index, and the SR# value becomes the detail row number on save.
        For Each col As DataGridViewColumn In dgvPR.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        For Each col As DataGridViewColumn In Me.dgvPR.Columns
            col.ReadOnly = True
        Next

        ' Only Quantity and Bonus are editable. An edit raises dgvPR_CellValueChanged, which
        ' recomputes that row's line total and the form total.
        dgvPR.Columns("Quantity").ReadOnly = False
        dgvPR.Columns("Bonus").ReadOnly = False

        If GlobalOptions.bItemAttributes = False Then
            dgvPR.Columns("Attributes").Visible = False
            dgvPR.Columns("InventoryAccountCode").Visible = False
            GroupControlItemAttributes.Visible = False
        End If


        ' In new-entry mode the next return number is shown up front. The grid sits below the
        ' entry panel, lower when the attributes panel takes up space (y 308) than when it is
        ' hidden (y 233).
        If bViewMode = False Then
            txtTotalAmount.Text = "0.00"
            PopulateProductsSearchLookupEdit()

            Me.txtPRID.Text = GetNewPRID.ToString

            If GlobalOptions.bItemAttributes Then
                dgvPR.Location = New Point(12, 308)
                GroupControlItemAttributes.Visible = True
            Else
                dgvPR.Location = New Point(12, 233)
                dgvPR.Width = 835
                dgvPR.Height = 197
                GroupControlItemAttributes.Visible = False
            End If

        Else
            ' In view mode the grid moves up over the entry area and the header inputs are locked.
            ' The saved rows are then loaded for PRID, whose Long value is passed to PopulateGrid
            ' as text.
            Me.GroupControlItemAttributes.Visible = False
            dgvPR.Columns("InventoryAccountCode").Visible = False
            dgvPR.Location = New Point(12, 86)
            dgvPR.Width = 835
            dgvPR.Height = 340
            txtTotalAmount.ReadOnly = True
            txtPaidAmount.ReadOnly = True
            txtSupplierInvNo.ReadOnly = True
            lkpSuppliers.Enabled = False
            btnReset.Enabled = False
            btnSave.Enabled = False
            Me.Text = "View Purchase Return"
            PopulateGrid(Me.PRID)
        End If

    End Sub

    Private Sub GridViewAttributes_FocusedColumnChanged(sender As System.Object, e As DevExpress.XtraGrid.Views.Base.FocusedColumnChangedEventArgs) Handles GridViewAttributes.FocusedColumnChanged
        ' Moving between attribute columns refreshes the default inventory account for the focused
        ' attribute row.
        UpdateAttributesInventoryAccounts()
    End Sub

    ''' <summary>
    ''' Looks up accounts for the current product code and its selected attribute ids, all on one
    ''' connection. Only the inventory account is written to the grid. On any failure the catch
    ''' leaves the grid as it was.
    ''' </summary>
    Public Sub UpdateAttributesInventoryAccounts()
        Dim dbCon As New DBConn
        Try
            dbCon.Open()

            Dim selected_attributes_ids As String = GetSelectedAttributesFromGrid(GridViewAttributes)

            Dim str_inventoryAccount As String
            Dim str_revenueAccount As String
            Dim str_cogsAccount As String

            str_inventoryAccount = GetProductAttributesInventoryAccount(txtProductCode.Text, selected_attributes_ids, False, dbCon)
            str_revenueAccount = GetProductAttributesIncomeAccount(txtProductCode.Text, selected_attributes_ids, False, dbCon)
            str_cogsAccount = GetProductAttributesCOGSAccount(txtProductCode.Text, selected_attributes_ids, False, dbCon)

            Dim sCellValue As Object
            sCellValue = GridViewAttributes.GetRowCellValue(GridViewAttributes.FocusedRowHandle, "InventoryAccount")

            ' The account is filled only when the focused cell is empty or DBNull, so an account
            ' already present in the cell is kept.
            If sCellValue Is System.DBNull.Value OrElse sCellValue.ToString = "" Then
                Me.GridViewAttributes.SetRowCellValue(GridViewAttributes.FocusedRowHandle, "InventoryAccount", str_inventoryAccount)
            End If

        Catch ex As Exception

        Finally
            dbCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs two queries. The first reads the detail lines, joined with ProductsManager for barcode,
    ''' name and pack quantity, and left-joined to the attribute stock rows recorded under the
    ''' Purchase_Return source with the same row number, product and return id. The second reads the
    ''' header with its supplier. Any error is shown in a message box.
    ''' </summary>
    Private Sub PopulateGrid(ByVal PRID As String)
        Dim dbCon As New DBConn

        Try
            dbCon.Open()

            Query = "  Select PR.RowID, Barcode, PR.ProductCode, [Name], PackQuantity, Type, PR.ReturnPrice, Quantity, PR.Bonus, Amount AS [LineTotal], BatchNo, Att.Attributes "
            Query += " From PurchaseReturnDetail PR Inner Join ProductsManager P ON P.Code=PR.ProductCode Left Join (Select * From ItemAttributesStockDetail Where Source='" + GetSourceName(Sources.Purchase_Return) + "') Att on Att.RowID=PR.RowID And Att.ProductCode=PR.ProductCode And PR.PRID=SourceID "
            ' CLng makes a non-numeric PRID throw before the query runs, and that error goes to
            ' the message box in the catch.
            Query += " Where PRID = " & CLng(PRID).ToString

            Query += " Order By PR.RowID"
            Dim dt As DataTable = dbCon.ExecuteDataTable(Query)
            ' The stored RowID goes into the SR# column, and RowsAdded leaves it alone in view
            ' mode. Prices are formatted with N2, so 1234.5 shows as 1,234.50. Twelve values fill
            ' the columns up to Attributes, which leaves InventoryAccountCode empty.
            For Each row As DataRow In dt.Rows
                dgvPR.Rows.Add(row("RowID"), row("Barcode"), row("ProductCode"), row("Name"), row("PackQuantity"), _
                               row("Type"), CDbl(row("ReturnPrice")).ToString("N2"), row("Quantity"), row("Bonus"), CDbl(row("LineTotal")).ToString("N2"), _
                               row("BatchNo"), row("Attributes"))
            Next

            Query = "  Select PR.*, S.Name From PurchaseReturn PR Left Outer Join Suppliers S ON S.Code=PR.SupplierCode Where PRID=" & CLng(PRID).ToString

            dt = dbCon.ExecuteDataTable(Query)
            ' Each matching header row overwrites these fields, so the last row read is the one
            ' shown. Total and paid amount come from the saved header, and UpdateTotals does not
            ' recompute them in view mode.
            For Each row As DataRow In dt.Rows
                txtTotalAmount.Text = CDbl(row("TotalAmount")).ToString("N2")
                txtPaidAmount.Text = CDbl(row("AppliedAmount")).ToString("N2")
                txtPRID.Text = PRID.ToString
                lkpSuppliers.EditValue = row("SupplierCode")
                dtpDate.Value = row("ReturnDate")
            Next

        Catch ex As Exception
            MsgBox(ex.Message, vbInformation, g_ApplicationTitle)
        Finally
            dbCon.Close()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Lists active suppliers with their payable account, shown as code and name joined by " --- ",
    ''' and their terms description. The left joins keep suppliers that have no terms or no account,
    ''' with those columns empty. Code is the key value and Name is the displayed text.
    ''' </summary>
    Public Sub PopulateSuppliers()
        Dim Q As String = "Select Suppliers.Code, Suppliers.Name, COA.AccountCode + ' --- ' + COA.Name as [Payment Account], Terms.[Description] as [Payment Terms] From Suppliers Left Join Terms on Suppliers.TermsCode=Terms.Code Left Join ChartOfAccounts COA on Suppliers.PayableAccountCode=COA.AccountCode Where Suppliers.IsActive=1 Order By Name"
        Dim dt As DataTable = ExecuteDataTable(Q, Nothing)
        XtraSuiteFunctions.SearchLookupEdit(lkpSuppliers, dt, 8, 490, "Code", "Name", "Code,Name,Payment Account,Payment Terms", "100,130,130,130", "Code,Name,Payment Account,Payment Terms", "Name")
    End Sub

    Private Sub lkpSuppliers_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles lkpSuppliers.ButtonClick
        ' These captions belong to the buttons added in Load by
        ' LookupEdit_AddNewAndRefreshButtons. After the add dialog closes, the list is reloaded so
        ' the new supplier can be picked.
        If e.Button.Caption = "Refresh" Then
            PopulateSuppliers()
        ElseIf e.Button.Caption = "Add" Then
            Dim f As New SuppliersManager
            f.ShowDialog()
            PopulateSuppliers()
        End If
    End Sub

    ''' <summary>
    ''' Returns one more than the highest stored PRID, or 1 when the table is empty: with a highest
    ''' PRID of 41 it returns 42. The number is not reserved. If a save later hits a primary key
    ''' clash, the save handler fetches a fresh one. On a database error it shows the message and
    ''' returns the Long default of 0.
    ''' </summary>
    Public Function GetNewPRID() As Long
        Dim dbCon As New DBConn
        Try
            dbCon.Open()
            Return dbCon.ExecuteScalar("Select case when Max(PRID) is null then 1 else Max(PRID)+1 end From PurchaseReturn")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbCon.Close()
        End Try
    End Function

    ''' <summary>
    ''' Runs its checks in order. The first check that fails shows a toast, focuses the field where
    ''' it has one, and returns False. Format checks come first, then stock checks for the chosen
    ''' type, then the bonus stock check, then the two attribute-grid checks.
    ''' </summary>
    Public Function ValidateControls() As Boolean
        Dim dbCon As New DBConn

        If txtProductCode.Text = "" Then
            ShowMessageToast(Me, "Please enter Product Code")
            txtProductCode.Focus()
            Return False

        ElseIf SearchLookUpEditProducts.EditValue Is Nothing Then
            ShowMessageToast(Me, "Please enter Product Name")
            SearchLookUpEditProducts.Focus()
            Return False
        ElseIf cmbType.SelectedIndex = -1 Then
            ShowMessageToast(Me, "Please select Type")
            cmbType.Focus()
            Return False

        ElseIf txtReturnPrice.Text = "" Or IsNumeric(txtReturnPrice.Text) = False Then
            ShowMessageToast(Me, "Please enter Return Price in proper format")
            txtReturnPrice.Focus()
            Return False
        ElseIf txtQuantity.Text = "" Or IsNumeric(txtQuantity.Text) = False Then
            ShowMessageToast(Me, "Please enter Quantity in proper format")
            txtQuantity.Focus()
            Return False
        ElseIf (txtBonus.Text <> "" And IsNumeric(txtBonus.Text) = False) Then
            ShowMessageToast(Me, "Please enter Bonus in proper format")
            txtBonus.Focus()
            Return False
        End If

        ' SelectedItem cannot be Nothing here because an index of -1 was rejected above. For
        ' packs, the quantity is compared with what GetStockForPack returns for the pack quantity
        ' text and the loose stock of the batch or the product.
        If cmbType.SelectedItem.ToString.ToUpper = "PACK" Then
            ' Expiring products are checked against the stock of the selected batch; other
            ' products are checked against the product's whole stock.
            If Expires(txtProductCode.Text) Then
                If CLng(txtQuantity.Text) > GetStockForPack(txtPackQuantity.Text, GetStockForProductBatchNo(txtProductCode.Text, cmbBatchNo.SelectedItem)) Then
                    ShowMessageToast(Me, "The selected quantity for [" + SearchLookUpEditProducts.Properties.GetDisplayTextByKeyValue(SearchLookUpEditProducts.EditValue) + "] with BatchNo [" + cmbBatchNo.SelectedItem + "] exceeds its available stock.")
                    Return False
                End If
            Else
                If CLng(txtQuantity.Text) > GetStockForPack(txtPackQuantity.Text, GetStockForProduct(txtProductCode.Text)) Then
                    ShowMessageToast(Me, "The selected quantity for [" & SearchLookUpEditProducts.Properties.GetDisplayTextByKeyValue(SearchLookUpEditProducts.EditValue) & "] exceeds its available stock.")
                    Return False
                End If
            End If
        End If

        ' Loose quantities are compared directly with the loose stock of the batch or the product.
        If cmbType.SelectedItem.ToString.ToUpper = "LOOSE" Then
            If Expires(txtProductCode.Text) Then
                If CLng(txtQuantity.Text) > GetStockForProductBatchNo(txtProductCode.Text, cmbBatchNo.SelectedItem) Then
                    ShowMessageToast(Me, "The selected quantity for [" + SearchLookUpEditProducts.Properties.GetDisplayTextByKeyValue(SearchLookUpEditProducts.EditValue) + "] with BatchNo [" + cmbBatchNo.SelectedItem + "] exceeds its available stock.")
                    Return False
                End If
            Else
                If CLng(txtQuantity.Text) > GetStockForProduct(txtProductCode.Text) Then
                    ShowMessageToast(Me, "The selected quantity for [" & SearchLookUpEditProducts.Properties.GetDisplayTextByKeyValue(SearchLookUpEditProducts.EditValue) & "] exceeds its available stock.")
                    Return False
                End If
            End If
        End If

        ' Runs only for a numeric bonus, so an empty bonus skips the check. Batch-wise bonus stock
        ' is used for expiring products.
        If IsNumeric(txtBonus.Text) Then
            If Expires(txtProductCode.Text) Then
                If CLng(txtBonus.Text) > GetBonusForProduct(txtProductCode.Text, cmbBatchNo.SelectedItem) Then
                    ShowMessageToast(Me, "The selected bonus for [" + SearchLookUpEditProducts.Properties.GetDisplayTextByKeyValue(SearchLookUpEditProducts.EditValue) + "] with BatchNo [" + cmbBatchNo.SelectedItem + "] exceeds its available bonus stock.")
                    Return False
                End If
            Else
                If CLng(txtBonus.Text) > GetBonusForProduct(txtProductCode.Text) Then
                    ShowMessageToast(Me, "The selected bonus for [" & SearchLookUpEditProducts.Properties.GetDisplayTextByKeyValue(SearchLookUpEditProducts.EditValue) & "] exceeds its available bonus stock.")
                    Return False
                End If
            End If

        End If

        ' The labels act as an early return. When attributes are enabled and the grid holds only
        ' some of the attributes, the message is shown and False is returned. Otherwise control
        ' jumps past the message.
        If GlobalOptions.bItemAttributes Then
            If ValidateGridForAttributes(GridViewAttributes) = False Then
                GoTo NoAttributesError
            End If
        End If
        GoTo SkipAttributesError
NoAttributesError:
        ShowMessageToast(Me, "Please provide all attributes or no attributes for the selected product")
        Return False
SkipAttributesError:

        ' The second check follows the same jump pattern for the grid's required values other than
        ' attributes.
        If GlobalOptions.bItemAttributes Then
            If ValidateGridForNonItemAttributes(GridViewAttributes) = False Then
                GoTo NoNonAttributesError
            End If
        End If
        GoTo SkipNonAttributesError
NoNonAttributesError:
        ShowMessageToast(Me, "Please provide all required values for the selected product")
        Return False
SkipNonAttributesError:

        Return True
    End Function

    Private Sub txtProductCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProductCode.KeyUp
    End Sub
    Private Sub txtProductCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProductCode.LostFocus
        ' With an empty product code, PopulateProductInfoByCode does nothing.
        PopulateProductInfoByCode()

    End Sub
    Private Sub txtBarcode_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBarcode.KeyUp
        ' Enter looks up the barcode and, if it is found, adds the line at once with quantity 1.
        ' Scanning the same item again therefore merges into the existing row and raises its
        ' quantity.
        If e.KeyCode = Keys.Enter Then
            txtBarcode.Text = txtBarcode.Text.Trim
            If LoadInfoForBarcode() = False Then
                Exit Sub
            End If
            AddToGridView()
        End If
    End Sub

    ''' <summary>
    ''' Lists the batches of the product that still have stock, ordered by batch number, with single
    ''' quotes in the code doubled for the SQL literal. The first batch is selected. On an empty
    ''' list that selection throws, the inner catch absorbs it, and the box is left with no
    ''' selection.
    ''' </summary>
    Public Function PopulateBatchNos() As Boolean
        cmbBatchNo.Items.Clear()
        Dim dbCon As New DBConn
        Try
            dbCon.Open()

            Dim dt As DataTable = dbCon.ExecuteDataTable("Select BatchNo from ExpiryManager Where ProductCode='" & Replace(txtProductCode.Text, "'", "''") & "' And Stock > 0 Order By BatchNo ")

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
            dbCon.Close()
        End Try
    End Function

    Private Sub dgvPR_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvPR.RowsAdded
        ' In view mode UpdateTotals does nothing, so the totals loaded from the saved header stay
        ' on screen.
        UpdateTotals()

        If Not bViewMode Then
            'update serial number
            'serial number should correspond to the row number and hence it needs to be updated whenever
            'rows are added or deleted
            For i As Integer = 0 To dgvPR.Rows.Count - 1
                Dim row As DataGridViewRow = dgvPR.Rows(i)
                ' Writing the SR# cell raises dgvPR_CellValueChanged, which is not limited to one
                ' column, so each renumbered row also recomputes its line total.
                row.Cells(GridColumns.SrNo).Value = (i + 1).ToString
            Next
        End If

    End Sub

    Private Sub dgvPR_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles dgvPR.RowsRemoved
        ' Deleting rows recalculates the total and closes gaps in SR#; for example, removing row 2
        ' of 3 turns the last row's 3 into 2.
        UpdateTotals()

        If Not bViewMode Then
            'update serial number
            'serial number should correspond to the row number and hence it needs to be updated whenever
            'rows are added or deleted
            For i As Integer = 0 To dgvPR.Rows.Count - 1
                Dim row As DataGridViewRow = dgvPR.Rows(i)
                row.Cells(GridColumns.SrNo).Value = (i + 1).ToString
            Next
        End If

    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ResetControls()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Prepares the form for the next return. A new number is fetched after any committed save, so
    ''' it reflects the return just stored.
    ''' </summary>
    Public Sub ResetControls()
        txtPRID.Text = GetNewPRID.ToString
        lkpSuppliers.EditValue = Nothing
        txtTotalAmount.Text = "0.00"
        txtProductCode.Text = String.Empty
        SearchLookUpEditProducts.EditValue = Nothing
        txtQuantity.Text = String.Empty
        txtPackQuantity.Text = String.Empty
        txtReturnPrice.Text = String.Empty
        cmbBatchNo.Items.Clear()
        txtBonus.Text = String.Empty

        ' Row 0 is removed Count times; each removal shifts the rows up, so index 0 stays valid.
        ' Each removal raises RowsRemoved, which leaves the total at 0 and the paid amount at 0.
        For row As Integer = 0 To Me.dgvPR.Rows.Count - 1
            dgvPR.Rows.RemoveAt(0)
        Next

        txtBarcode.Focus()
        Me.txtBarcode.Text = ""
    End Sub

    ''' <summary>
    ''' Computes cost per pack as CurrentValue divided by the number of whole packs the loose stock
    ''' makes. A value of 1000, a loose stock of 200 and "10x2" give 1000 / (200 / 20) = 100. It
    ''' uses the caller's connection, so the reads run inside the save transaction.
    ''' </summary>
    Public Function GetAverageCostForPack(ByVal ProductCode As String, ByRef dbCon As DBConn) As Double
        Try
            'Get Current Stock Loose
            Dim Stock As Long = dbCon.ExecuteScalar("Select CurrentStockLoose from ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")
            'Get Pack Quantity
            Dim PackQuantity As String = dbCon.ExecuteScalar("Select PackQuantity from ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")
            'Get Current Value of Product
            Dim CurrentValue As Double = dbCon.ExecuteScalar("Select CurrentValue from ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")
            'Now compute
            Dim arrPack() As Char = {"x", "X"}
            ' PackQuantity is stored as text of the form "AxB", and the pack size is A times B, so
            ' "10x2" gives 20 loose units per pack. Text without an x or X makes the second index
            ' fail, and the error is passed on to the caller.
            Dim packsize As Integer = CInt(PackQuantity.Split(arrPack)(0)) * CInt(PackQuantity.Split(arrPack)(1))
            ' IIf evaluates both branches. With zero stock the division gives a floating-point
            ' infinity or NaN rather than an error, so 0 is still returned. Because packsize is
            ' computed first, bad pack text throws even when stock is zero.
            Return IIf(Stock <= 0, 0, CurrentValue / (Stock / packsize))
        Catch ex As Exception
            Throw
        Finally

        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Computes cost per loose unit as CurrentValue divided by CurrentStockLoose, so 1000 over 200
    ''' gives 5. A stock of zero or less returns 0.
    ''' </summary>
    Public Function GetAverageCostForLoose(ByVal ProductCode As String, ByRef dbCon As DBConn) As Double
        Try
            'Get Current Stock Loose
            Dim Stock As Long = dbCon.ExecuteScalar("Select CurrentStockLoose from ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")
            'Get Current Value of Product
            Dim CurrentValue As Double = dbCon.ExecuteScalar("Select CurrentValue from ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")
            'Now compute
            Dim arrPack() As Char = {"x", "X"}
            Return IIf(Stock <= 0, 0, CurrentValue / Stock)
        Catch ex As Exception
            Throw
        Finally

        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Checks every grid row just before saving. Each row must have a numeric quantity above zero
    ''' and enough stock. Its bonus must fit the available bonus, and its line total is then
    ''' recomputed. Each row opens and closes its own connection. The first failing row shows a
    ''' message and returns False, and rows before it may already have been recomputed.
    ''' </summary>
    Public Function ValidateGrid() As Boolean
        'check if batch no-wise qty is entered higher then available for that batchno or product
        For Each row As DataGridViewRow In dgvPR.Rows
            If IsNumeric(row.Cells(GridColumns.Quantity).Value) Then
                If row.Cells(GridColumns.Quantity).Value > 0 Then
                    Dim dbCon As New DBConn
                    Try
                        dbCon.Open()
                        Dim QtyAvailable As Double = 0
                        ' Expiring products are measured against their batch stock and other
                        ' products against product stock. The result is only compared when item
                        ' attributes are off.
                        If Expires(row.Cells(GridColumns.ProductCode).Value, dbCon) Then
                            QtyAvailable = GetStockForProductBatchNo(row.Cells(GridColumns.ProductCode).Value, row.Cells(GridColumns.BatchNo).Value)
                        Else
                            QtyAvailable = GetStockForProduct(row.Cells(GridColumns.ProductCode).Value)
                        End If
                        If Not GlobalOptions.bItemAttributes Then
                            If row.Cells(GridColumns.Quantity).Value > QtyAvailable Then
                                ShowMessageToast(Me, "Please enter quantities less than available stock for selected batch number")
                                Return False
                            End If
                        End If
                        'check if attribute-wise stock for this return is available or not
                        Dim sAttributes As String = row.Cells(GridColumns.Attributes).Value
                        ' With attributes on, the check uses the stock at location 1 for that
                        ' product and attribute combination, the same location the save
                        ' decrements.
                        If GlobalOptions.bItemAttributes Then
                            If (GetStockForProductAttributesLocationWise(1, row.Cells("ProductCode").Value, sAttributes)) < CLng(row.Cells("Quantity").Value) Then
                                GoTo AttributesNotValid
                            End If
                        End If
                        GoTo AttributeValidationSkip
AttributesNotValid:
                        ShowMessageToast(Me, "The selected quantity for [" + row.Cells("ProductName").Value + "] with attributes [" + row.Cells(GridColumns.Attributes).Value + "] exceeds its available stock.")
                        Return False
AttributeValidationSkip:

                        'bonus
                        Dim QtyBonusAvailable As Integer = 0
                        ' The available bonus is read per batch for expiring products and per
                        ' product otherwise.
                        If Expires(row.Cells(GridColumns.ProductCode).Value, dbCon) Then
                            QtyBonusAvailable = GetBonusForProduct(row.Cells(GridColumns.ProductCode).Value, row.Cells(GridColumns.BatchNo).Value)
                        Else
                            QtyBonusAvailable = GetBonusForProduct(row.Cells(GridColumns.ProductCode).Value)
                        End If
                        ' An empty bonus becomes "0" so the comparison below and the later numeric
                        ' reads in the save handler do not fail on empty text.
                        If row.Cells(GridColumns.Bonus).Value.ToString = "" Then
                            row.Cells(GridColumns.Bonus).Value = "0"
                        Else
                            row.Cells(GridColumns.Bonus).Value = row.Cells(GridColumns.Bonus).Value
                        End If
                        ' A return inside the Try still runs Finally, so the connection is closed
                        ' on every exit.
                        If row.Cells(GridColumns.Bonus).Value > QtyBonusAvailable Then
                            ShowMessageToast(Me, "Please enter bonus less than available bonus for selected batch number or product")
                            Return False
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message)
                        Return False
                    Finally
                        dbCon.Close()
                    End Try

                    'update line total for ech row
                    ' The line total is recomputed as price times CInt(quantity), so 12.50 and 4
                    ' give 50. CInt rounds to the nearest whole number with halves to even, so 2.5
                    ' counts as 2.
                    row.Cells(GridColumns.LineTotal).Value = CDbl(row.Cells(GridColumns.ReturnPrice).Value) * CInt(row.Cells(GridColumns.Quantity).Value)
                    ' The total is refreshed after every row, so txtTotalAmount matches the
                    ' recomputed line totals by the time the save reads it.
                    UpdateTotals()
                Else
                    ShowMessageToast(Me, "Please enter Quantity greater than zero")
                    Return False
                End If
            Else
                ShowMessageToast(Me, "Please enter Quantity in proper format")
                Return False
            End If
        Next
        Return True
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Header checks come first. An empty paid amount is taken as zero rather than rejected.
        If dgvPR.Rows.Count = 0 Then
            ShowMessageToast(Me, "Please add some Product Rows")
            Exit Sub
        ElseIf txtPRID.Text = "" Then
            ShowMessageToast(Me, "Please enter some Purchase Return ID")
            Exit Sub
        ElseIf lkpSuppliers.EditValue Is Nothing Then
            ShowMessageToast(Me, "Please select some supplier.")
            lkpSuppliers.Focus()
            Exit Sub
        ElseIf txtPaidAmount.Text = String.Empty Then
            txtPaidAmount.Text = "0"
        End If
        If ValidateGrid() = False Then
            Exit Sub
        End If
        ' Becomes the single debit against the supplier's account. It equals the sum of line
        ' totals that ValidateGrid has just refreshed, so the debit and the per-line credits
        ' balance; for example, lines of 300 and 200 give a debit of 500.
        Dim PurchaseTotal As Double = txtTotalAmount.Text
        Dim dbCon As New DBConn
        Try
            dbCon.Open()
            ' One StockTransfers id is shared by every line of this return, and each line is
            ' numbered row + 1 under it.
            Dim ID As ULong = GetNewIDFromTable("StockTransfers", "ID", dbCon)

            'get new voucher no
            Dim VoucherNo As Long = GetNewTransactionJournalID(g_SelectedCompanyCode)
            ' Stored so btnShowVoucher can open this voucher after the save.
            Me.VoucherID = VoucherNo

            'Get Accounts
            Dim PaidAccount As String = GetSupplierPaymentAccount(Me.lkpSuppliers.EditValue, True)
            Dim FreightPaidAccount As String = GetDefaultFreightPaidAccount()
            Dim DiscountTakenAccount As String = GetDefaultDiscountTakenAccount()

            ' Every write from here to CommitTransaction is undone together by RollbackTransaction
            ' in the catch when any step throws. The id, voucher number and account lookups above
            ' run before the transaction starts.
            dbCon.BeginTransaction()
            dbCon.ExecuteNonQuery(GetCommand_PurchaseReturn_Insert(txtPRID.Text, dtpDate.Value, Me.lkpSuppliers.EditValue, Me.txtSupplierInvNo.Text, txtTotalAmount.Text, txtPaidAmount.Text, g_SelectedCompanyCode, LoginedUserName))

            Dim LineTotal As Double
            Dim LineCostOfGoodsSold As Double
            Dim AverageCost As Double
            Dim BonusReturned As Double
            Dim BonusOld As Double
            Dim BonusNew As Double
            Dim StockNew As Double
            Dim StockOld As Double
            Dim CurrentValueOld As Double
            Dim CurrentValueNew As Double
            Dim PackQuantityInLoose As Double

            For row As Integer = 0 To dgvPR.Rows.Count - 1

                Dim drow As DataGridViewRow = dgvPR.Rows(row)

                Dim selected_attributes_ids As String = drow.Cells(GridColumns.Attributes).Value
                AverageCost = 0
                ' The cost basis follows the line's unit: a pack line uses cost per pack, and any
                ' other type uses cost per loose unit.
                If drow.Cells(GridColumns.Type).Value.ToString.ToUpper = "PACK" Then
                    AverageCost = GetAverageCostForPack(drow.Cells(GridColumns.ProductCode).Value.ToString, dbCon)
                Else
                    AverageCost = GetAverageCostForLoose(drow.Cells(GridColumns.ProductCode).Value.ToString, dbCon)
                End If

                'Get Previous Stock of Item
                PackQuantityInLoose = ConvertPackQuantityToLooseIfAny(drow.Cells(GridColumns.Type).Value.ToString, drow.Cells(GridColumns.PackQuantity).Value.ToString, drow.Cells(GridColumns.Quantity).Value.ToString)
                StockOld = GetStockForProduct(drow.Cells(GridColumns.ProductCode).Value, dbCon)
                ' The quantity converted into loose units is what comes off CurrentStockLoose.
                ' StockOld and StockNew are recorded in the inventory ledger below.
                StockNew = StockOld - PackQuantityInLoose

                If drow.Cells(GridColumns.Bonus).Value.ToString = "" Then
                    drow.Cells(GridColumns.Bonus).Value = "0"
                Else
                    drow.Cells(GridColumns.Bonus).Value = drow.Cells(GridColumns.Bonus).Value
                End If
                BonusReturned = drow.Cells(GridColumns.Bonus).Value

                BonusOld = GetBonusForProduct(drow.Cells(GridColumns.ProductCode).Value, dbCon)

                BonusNew = BonusOld - BonusReturned

                CurrentValueOld = GetCurrentValueForProduct(drow.Cells(GridColumns.ProductCode).Value, dbCon)

                ' Cost of the returned goods is the average cost times the quantity in the line's
                ' own unit: 100 per pack times 3 packs gives 300. The local LineTotal is the
                ' return amount minus that cost, so a 330 line gives 30; both go into the detail
                ' row.
                LineCostOfGoodsSold = AverageCost * drow.Cells(GridColumns.Quantity).Value

                ' The product's value drops by the return amount, not by its average cost,
                ' matching the CurrentValue decrement in the update below.
                CurrentValueNew = CurrentValueOld - drow.Cells(GridColumns.LineTotal).Value

                LineTotal = drow.Cells(GridColumns.LineTotal).Value - LineCostOfGoodsSold

                dbCon.ExecuteNonQuery(GetCommand_PurchaseReturnDetail_Insert(txtPRID.Text, drow.Cells(GridColumns.SrNo).Value, _
                                                                               drow.Cells(GridColumns.ProductCode).Value, _
                                                                               drow.Cells(GridColumns.Quantity).Value, _
                                                                               drow.Cells(GridColumns.ReturnPrice).Value, _
                                                                               drow.Cells(GridColumns.LineTotal).Value, _
                                                                             drow.Cells(GridColumns.Type).Value, LineCostOfGoodsSold, LineTotal, _
                                                                             drow.Cells(GridColumns.BatchNo).Value, g_SelectedCompanyCode, drow.Cells(GridColumns.Bonus).Value))

                'Adjust Bonus
                dbCon.ExecuteNonQuery("Update ProductsManager Set CurrentStockLoose=(CurrentStockLoose-" & PackQuantityInLoose.ToString & "), Bonus=(Bonus-" & BonusReturned.ToString & "), CurrentValue = CurrentValue - " & CDbl(drow.Cells(GridColumns.LineTotal).Value).ToString & " Where Code='" + Replace(CStr(drow.Cells(GridColumns.ProductCode).Value), "'", "''") + "'")

                dbCon.ExecuteNonQuery(GetCommand_InventoryLedger_Insert(Me.dtpDate.Value, drow.Cells(GridColumns.ProductCode).Value, txtPRID.Text, _
                                                                        GetSourceName(Sources.Purchase_Return), StockOld, StockNew, _
                                                                        CurrentValueOld, CurrentValueNew, g_SelectedCompanyCode, BonusOld, BonusNew, selected_attributes_ids))

                'update in expiry too if expiry is enabled
                If Expires(drow.Cells(GridColumns.ProductCode).Value, dbCon) Then
                    Dim rowsUpdated As Integer = dbCon.ExecuteNonQuery(GetCommand_ExpiryManager_Update_DecrementStock(drow.Cells(GridColumns.ProductCode).Value, drow.Cells(GridColumns.BatchNo).Value, ConvertPackQuantityToLooseIfAny(drow.Cells(GridColumns.Type).Value, drow.Cells(GridColumns.PackQuantity).Value, CLng(drow.Cells(GridColumns.Quantity).Value)), drow.Cells(GridColumns.Bonus).Value))
                    ' A count other than one only shows a toast. Nothing is thrown, so the loop
                    ' continues and the transaction can still commit.
                    If rowsUpdated <> 1 Then
                        ShowMessageToast(Me, "Rows Updated:(" & rowsUpdated.ToString & ") Expiry Information was not updated properly. Invalid Purchase Return")
                    End If
                End If

                'Item Attributes
                Dim ProductCode As String = drow.Cells(GridColumns.ProductCode).Value
                Dim InventoryAccountCode As String = drow.Cells(GridColumns.InventoryAccountCode).Value
                ' These figures are recomputed for the product and attribute combination and run
                ' for every line whatever the attributes option is. The cost here is the attribute
                ' average cost times the loose quantity, and it replaces the earlier cost for the
                ' attribute and location updates.
                StockOld = GetStockForProductAttributes(drow.Cells(GridColumns.ProductCode).Value, selected_attributes_ids, dbCon)
                StockNew = StockOld - PackQuantityInLoose
                CurrentValueOld = GetCurrentValueForProductAttributes(drow.Cells(GridColumns.ProductCode).Value, selected_attributes_ids, dbCon)
                LineCostOfGoodsSold = GetAverageCostForProductAttributes(ProductCode, selected_attributes_ids, dbCon) * PackQuantityInLoose
                CurrentValueNew = CurrentValueOld - LineCostOfGoodsSold
                BonusOld = 0
                BonusNew = 0

                ' The row number row + 1 equals the SR# value in new-entry mode. PopulateGrid
                ' joins attribute rows on that number, so the two must stay equal for attributes
                ' to show when the return is viewed.
                dbCon.ExecuteNonQuery(GetCommand_ItemAttributesStockDetail_Insert(drow.Cells(GridColumns.ProductCode).Value, row + 1, selected_attributes_ids, CDec(txtPRID.Text), GetSourceName(Sources.Purchase_Return)))
                dbCon.ExecuteNonQuery(GetCommand_ItemAttributesCurrentStock_UpdateDecrementStock(drow.Cells(GridColumns.ProductCode).Value, selected_attributes_ids, drow.Cells(GridColumns.Quantity).Value, LineCostOfGoodsSold))
                ' Stores the line's inventory account against the product and attribute
                ' combination.
                dbCon.ExecuteNonQuery(GetCommand_ItemAttributesCurrentStock_UpdateAccounts(drow.Cells(GridColumns.ProductCode).Value, selected_attributes_ids, InventoryAccountCode))

                'update stock in stockbylocation and stocktransfers
                selected_attributes_ids = drow.Cells(GridColumns.Attributes).Value
                'send positive qty in stock transfers table
                dbCon.ExecuteNonQuery(GetCommand_StockTransfers_Insert(ID, row + 1, Me.dtpDate.Value, 1, GetSourceName(Sources.Purchase_Return), drow.Cells(GridColumns.ProductCode).Value, selected_attributes_ids, PackQuantityInLoose, LoginedUserName))
                'update qty in stockbylocation
                dbCon.ExecuteNonQuery(GetCommand_StockByLocation_UpdateDecrementStock(1, drow.Cells(GridColumns.ProductCode).Value, selected_attributes_ids, drow.Cells(GridColumns.Quantity).Value, LineCostOfGoodsSold))
            Next

            ' The supplier balance grows by total minus paid, so a 500 return with 200 paid adds
            ' 300.
            If Me.lkpSuppliers.EditValue IsNot Nothing Then
                'Update the Payable Account Balance for the Supplier
                dbCon.ExecuteNonQuery("Update Suppliers Set Balance = Balance + " & (CDbl(txtTotalAmount.Text) - CDbl(txtPaidAmount.Text)).ToString & " Where Code='" & Replace(CStr(Me.lkpSuppliers.EditValue), "'", "''") & "'")
            End If

            'Journal Entry
            'Collect Accounts and their information for displaying on Voucher
            g_AccountsListForVoucher.Clear()

            ' Item and quantity stay -1 on the supplier debit line; the credit loop sets them per
            ' line. The customer and PDC ids stay -1 throughout.
            Dim ItemID As Long = -1
            Dim Quantity As Double = -1
            Dim CustomerPurchaseID As Long = -1
            Dim PDCPayableID As Long = -1
            Dim PDCReceivableID As Long = -1


            'Debit Account
            Dim VoucherDate As String = CStandardDate(dtpDate.Value)
            Dim Reference As String = GetSourceName(Sources.Purchase_Return)
            ' SourceID, PartyID and SupplierPurchaseID are Long, so a non-numeric PRID or supplier code
            ' throws here and rolls back the save.
            Dim SourceID As Long = txtPRID.Text
            Dim PartyID As Long = Me.lkpSuppliers.EditValue
            Dim SupplierPurchaseID As Long = txtPRID.Text
            Dim AccountCode As String = PaidAccount
            Dim AccountDescription As String = "Purchase Return # " & txtPRID.Text
            Dim DebitAmount As Double = PurchaseTotal
            Dim CreditAmount As Double = 0
            Dim AccountType As AccountTypes = AccountTypes.Creditor
            ' The account balance is read before and after posting, and both figures are stored
            ' with the journal entry as its opening and closing balances.
            g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, dbCon)
            g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, AccountType, g_SelectedCompanyCode, DebitAmount, CreditAmount, dbCon)
            g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, dbCon)
            InsertJournalEntry(VoucherNo, VoucherDate, Reference, SourceID, AccountCode, PartyID, ItemID, Quantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, AccountDescription, DebitAmount, CreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, dbCon)
            'populate voucher accounts data here
            g_AccountsListForVoucher.Add(New AccountInfoForVoucher(AccountCode, GetAccountNameForCode(AccountCode, dbCon), AccountDescription, DebitAmount, CreditAmount))

            'Credit Accounts
            For row As Integer = 0 To dgvPR.Rows.Count - 1
                Dim drow As DataGridViewRow = dgvPR.Rows(row)

                'Will always be entered into Inventory Account
                AccountCode = IIf(GlobalOptions.bItemAttributes, drow.Cells(GridColumns.InventoryAccountCode).Value, GetProductInventoryAccount(drow.Cells(GridColumns.ProductCode).Value, True, dbCon))
                Dim selected_attributes_ids As String = drow.Cells(GridColumns.Attributes).Value
                ' Assigning the product code to a Long throws for a non-numeric code, which rolls
                ' back the whole save.
                ItemID = drow.Cells(GridColumns.ProductCode).Value
                Quantity = drow.Cells(GridColumns.Quantity).Value
                DebitAmount = 0
                ' Each line credits its own line total, so the credits add up to the debit posted
                ' above.
                CreditAmount = drow.Cells(GridColumns.LineTotal).Value
                AccountType = AccountTypes.Debitor
                'g_DebitOrCreditAmount has actual amount to be placed in either debit or credit column for this account which is returned by this method
                g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, dbCon)
                g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, AccountType, g_SelectedCompanyCode, DebitAmount, CreditAmount, dbCon)
                g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, dbCon)

                InsertJournalEntry(VoucherNo, VoucherDate, Reference, SourceID, AccountCode, PartyID, ItemID, Quantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, AccountDescription, DebitAmount, CreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, dbCon, selected_attributes_ids)

                'populate voucher accounts data here
                g_AccountsListForVoucher.Add(New AccountInfoForVoucher(AccountCode, GetAccountNameForCode(AccountCode, dbCon), AccountDescription, DebitAmount, CreditAmount))
            Next

            dbCon.CommitTransaction()
            ' Reset runs only after a successful commit, so a failed save leaves the grid in place
            ' for another attempt.
            ResetControls()
            ShowMessageToast(Me, "Purchase Returned.")

        Catch ex As Exception
            dbCon.RollbackTransaction()

            'if pr alredy exists then show message and assign a new sr number
            If ex.Message.StartsWith("Violation of PRIMARY KEY") Then
                ShowMessageToast(Me, "This Purchase Return already exists. Please press the Reset button to enter a new Purchase Return.")
                Me.txtPRID.Text = GetNewPRID.ToString
                txtProductCode.Text = GetNewProductID()
            Else
                MsgBox(ex.Message)
            End If

        Finally
            dbCon.Close()
        End Try
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    End Sub

    ''' <summary>
    ''' Fills the entry fields from ProductsManager for the typed code: barcode, lookup value, pack
    ''' quantity, quantity 1 and the last purchase price for the chosen unit. It then enables
    ''' batches only for expiring products and loads them. Setting the lookup value can raise
    ''' SearchLookUpEditProducts_EditValueChanged, which calls this method again with the same code.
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

                If cmbType.SelectedIndex >= 0 Then
                    ' The price column depends on the type box: pack lines take
                    ' LastPurchasePricePack and loose lines LastPurchasePriceLoose. It is left
                    ' unformatted here, while the barcode path formats it with N2.
                    txtReturnPrice.Text = dbCon.ExecuteScalar("Select " & IIf(cmbType.SelectedItem.ToString.ToUpper = "PACK", "LastPurchasePricePack", "LastPurchasePriceLoose") & " from ProductsManager Where Code='" & Replace(txtProductCode.Text, "'", "''") & "'")
                End If

                cmbBatchNo.Enabled = Expires(txtProductCode.Text)
                PopulateBatchNos()

            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                dbCon.Close()
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Finds the product whose barcode starts with the corrected scan text, so "123" also matches
    ''' "12345". ExecuteScalar takes the first row the database returns. Returns False for empty
    ''' text, for no match (after selecting the text and showing a toast) and on a database error;
    ''' otherwise it fills the entry fields and returns True.
    ''' </summary>
    Public Function LoadInfoForBarcode() As Boolean
        Dim dbCon As New DBConn
        Try
            If txtBarcode.Text.Trim <> String.Empty Then
                dbCon.Open()

                If dbCon.ExecuteScalar("Select Name from ProductsManager Where BarCode like '" & Replace(GetBarcodeCorrect(txtBarcode.Text), "'", "''") & "%'") Is Nothing Then
                    SetFocusWithTextSelected(txtBarcode)
                    ShowMessageToast(Me, "Barcode not found...")
                    Return False
                End If

                txtProductCode.Text = dbCon.ExecuteScalar("Select Code from ProductsManager Where BarCode like '" & Replace(GetBarcodeCorrect(txtBarcode.Text), "'", "''") & "%'")
                SearchLookUpEditProducts.EditValue = txtProductCode.Text
                txtPackQuantity.Text = dbCon.ExecuteScalar("Select PackQuantity from ProductsManager Where Code='" & Replace(txtProductCode.Text, "'", "''") & "'")
                txtQuantity.Text = "1"

                If cmbType.SelectedIndex >= 0 Then
                    txtReturnPrice.Text = CDbl(dbCon.ExecuteScalar("Select " & IIf(cmbType.SelectedItem.ToString.ToUpper = "PACK", "LastPurchasePricePack", "LastPurchasePriceLoose") & " from ProductsManager Where Code='" & Replace(txtProductCode.Text, "'", "''") & "'")).ToString("N2")
                End If

                cmbBatchNo.Enabled = Expires(txtProductCode.Text)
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

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        AddToGridView()
        ' AddToGridView leaves the bonus box empty, so it is set back to "0" for the next line.
        txtBonus.Text = "0"
    End Sub

    ''' <summary>
    ''' Validates the entry fields, then either raises the quantity of a row with the same product,
    ''' attributes and batch or appends a new row. It then clears the entry fields and puts focus
    ''' back on the barcode box for the next scan.
    ''' </summary>
    Public Sub AddToGridView()
        If ValidateControls() = False Then Exit Sub
        ' The text values convert implicitly, so "12.50" times "4" gives 50.
        Dim LineTotal As Double = txtReturnPrice.Text * txtQuantity.Text

        Dim selected_attributes_ids As String = GetSelectedAttributesFromGrid(GridViewAttributes)
        ' The inventory account is taken from the first row of the attributes grid; a DBNull there
        ' becomes an empty string.
        Dim InventoryAccountCode As String = If(GridViewAttributes.GetRowCellValue(0, "InventoryAccount") Is DBNull.Value, "", GridViewAttributes.GetRowCellValue(0, "InventoryAccount"))

        Dim Added As Boolean = False
        For Each r As DataGridViewRow In dgvPR.Rows
            ' A row matches only when product code, attribute ids and batch all agree, with no
            ' batch treated as an empty string. Different batches or attribute sets of one product
            ' therefore stay on separate lines.
            If r.Cells("ProductCode").Value = txtProductCode.Text.Trim And r.Cells(GridColumns.Attributes).Value = selected_attributes_ids _
                And r.Cells(GridColumns.BatchNo).Value = If(cmbBatchNo.SelectedItem, "") And txtProductCode.Text.Trim <> String.Empty Then
                ' CInt rounds to whole units, so 1.5 counts as 2. The edit raises
                ' CellValueChanged, which refreshes this row's line total and the form total.
                r.Cells(GridColumns.Quantity).Value = CInt(r.Cells(GridColumns.Quantity).Value) + CInt(txtQuantity.Text)
                Added = True
            End If
        Next

        If Added = False Then
            ' Mono raises RowsAdded before it puts these values in, so the SR# RowsAdded writes is given here too.
            dgvPR.Rows.Add((dgvPR.Rows.Count + 1).ToString, txtBarcode.Text, txtProductCode.Text, SearchLookUpEditProducts.Properties.GetDisplayTextByKeyValue(SearchLookUpEditProducts.EditValue), _
                           txtPackQuantity.Text, cmbType.SelectedItem, txtReturnPrice.Text, _
                           txtQuantity.Text, txtBonus.Text, LineTotal, _
                           IIf(cmbBatchNo.Enabled, cmbBatchNo.SelectedItem, ""), selected_attributes_ids, InventoryAccountCode)
        End If

        'Reset Controls
        txtProductCode.Text = String.Empty
        SearchLookUpEditProducts.EditValue = Nothing
        txtQuantity.Text = String.Empty
        txtReturnPrice.Text = String.Empty
        txtBarcode.Text = String.Empty
        txtBonus.Text = String.Empty

        cmbBatchNo.SelectedIndex = -1
        ' The last row is selected even when a merge changed an earlier row.
        dgvPR.Rows(dgvPR.Rows.Count - 1).Selected = True
        dgvPR.CurrentCell = dgvPR.Rows(dgvPR.Rows.Count - 1).Cells(GridColumns.SrNo)

        ' Reloading the attributes grid clears the previous line's selections.
        PopulateItemAttributes(Me.GridAttributes, Me.GridViewAttributes, 1)

        txtBarcode.Focus()
    End Sub

    Private Sub cmbProducts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Fires for every cell change, including SR# renumbering and programmatic writes. It
    ''' recomputes the line total as price times quantity with no rounding, so 12.50 times 2.5 gives
    ''' 31.25 here, while ValidateGrid's CInt gives 25. A header change (row -1) or non-numeric text
    ''' throws, and the empty catch leaves the row unchanged.
    ''' </summary>
    Private Sub dgvPR_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPR.CellValueChanged
        Try
            'on update of an existing row
            Dim lineQuantity As Double = dgvPR.Rows(e.RowIndex).Cells("Quantity").Value
            Dim LineTotal As Double
            LineTotal = CDbl(dgvPR.Rows(e.RowIndex).Cells(GridColumns.ReturnPrice).Value) * lineQuantity

            'Grid data here
            SetCellValue(dgvPR.Rows(e.RowIndex).Cells(GridColumns.Quantity), lineQuantity)
            SetCellValue(dgvPR.Rows(e.RowIndex).Cells(GridColumns.LineTotal), LineTotal)
            UpdateTotals()
        Catch ex As Exception
        End Try

    End Sub


    Private Sub cmbType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbType.SelectedIndexChanged
        ' Changing between pack and loose reloads the matching last purchase price for the product
        ' already entered.
        If txtProductCode.Text.Trim <> String.Empty Then
            Dim dbCon As New DBConn

            Try
                dbCon.Open()
                txtReturnPrice.Text = dbCon.ExecuteScalar("Select " & IIf(cmbType.SelectedItem.ToString.ToUpper = "PACK", "LastPurchasePricePack", "LastPurchasePriceLoose") & " from ProductsManager Where Code='" & Replace(txtProductCode.Text, "'", "''") & "'")

            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                dbCon.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sets txtTotalAmount to the sum of the LineTotal cells, unformatted, so 50 shows as "50". The
    ''' paid amount is reset to 0 each time, so any paid amount typed before the lines change is
    ''' replaced. An empty or non-numeric line total throws, and the empty catch leaves both boxes
    ''' as they were.
    ''' </summary>
    Public Sub UpdateTotals()
        Try
            'update only if it is a new sale, not if it is a view existing sale
            If bViewMode = False Then
                Dim TotalAmount As Double = 0
                For Each c As DataGridViewRow In dgvPR.Rows
                    TotalAmount += c.Cells("LineTotal").Value
                Next

                txtTotalAmount.Text = TotalAmount.ToString
                txtPaidAmount.Text = 0
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnShowVoucher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowVoucher.Click
        ' PerformClick runs the save synchronously, so the voucher shows the accounts and number
        ' that save produced. If the save stops early, the list and VoucherID from an earlier save
        ' are shown, or an empty list and -1 if none has run.
        Me.btnSave.PerformClick()
        Dim j As New JournalVoucher
        j.bViewMode = True
        j.AccountsListForVoucher = g_AccountsListForVoucher
        j.VoucherID = Me.VoucherID
        j.ShowDialog()
    End Sub

    Public Sub PopulateProductsSearchLookupEdit()
        ' Lists active, non-service products with their loose stock as StockOnHand. BatchNo is an
        ' empty placeholder column.
        Dim Q As String = "select Code, Name, Company, Description as Shelf, Specification AS Formulation, CurrentStockLoose as [StockOnHand], '' as BatchNo From ProductsManager Where IsService = 0 and  IsActive = 1"
        Dim dt As DataTable = ExecuteDataTable(Q, Nothing)
        XtraSuiteFunctions.SearchLookupEdit(SearchLookUpEditProducts, dt, 8, 1000, "Code", "Name", "Code,Name,Company,Shelf,Formulation,StockOnHand", "100,300,300,100,100,100", "Code,Name,Company,Shelf,Formulation,StockOnHand", "Name")
    End Sub

    Private Sub SearchLookUpEditProducts_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchLookUpEditProducts.EditValueChanged
        ' Clearing the lookup sets the code box to an empty string, and PopulateProductInfoByCode
        ' then does nothing.
        txtProductCode.Text = SearchLookUpEditProducts.EditValue
        PopulateProductInfoByCode()
    End Sub

End Class
