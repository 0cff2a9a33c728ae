''' <summary>
''' An order of products from a supplier, saved to PurchasesOrder and PurchasesOrderDetail with no
''' stock or journal. The purchase register opens a saved order here in view mode, where Convert
''' to Purchase Bill hands it to PurchaseBill (bConvertToPurchase), whose save marks it Converted.
''' </summary>
Public Class PurchaseOrder

    ''' <summary>Set before the form loads: view mode shows the order PurchaseOrderID.</summary>
    Public bViewMode As Boolean = False
    ''' <summary>
    ''' Load, PopulateOrder and the Convert button all read this value, but saving a new order does
    ''' not use it: the key comes from txtPONo.
    ''' </summary>
    Public PurchaseOrderID As Long

    Private Sub PurchaseOrder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Column order is positional. PopulateOrder fills rows from its SELECT columns, and
        ' btnAdd_Click fills them from its argument list, both by index. Inserting or moving a
        ' column here shifts every value after it into the wrong column.
        dgvPurchase.Columns.Add("ProductCode", "Product Code")
        dgvPurchase.Columns.Add("ProductName", "Name")
        dgvPurchase.Columns.Add("Type", "Type")
        dgvPurchase.Columns.Add("Quantity", "Quantity")
        dgvPurchase.Columns.Add("Bonus", "Bonus")
        dgvPurchase.Columns.Add("PurchasePrice", "Purchase Price")
        dgvPurchase.Columns.Add("SalePrice", "Sale Price")
        dgvPurchase.Columns.Add("FixedDiscount", "Discount (%)")
        dgvPurchase.Columns.Add("ExtraDiscount", "Extra Discount (%)")
        dgvPurchase.Columns.Add("LineTotal", "Line Total")
        dgvPurchase.Columns.Add("BatchNo", "Batch No.")
        dgvPurchase.Columns.Add("ExpiryDate", "Expiry Date")
        ' ExpiryDate cells hold a Date, or Nothing for a product that does not expire, so the
        ' format only shows on dated rows.
        dgvPurchase.Columns("ExpiryDate").DefaultCellStyle.Format = "dd-MMM-yyyy"
        dgvPurchase.Columns("ProductName").Width = 250
        ' As on the purchase bill: type and discounts are a pharmacy's, bonus a distributor's.
        Dim bPharmacy As Boolean = BusinessType = BusinessTypes.Pharmacy
        ' Labels and inputs are toggled together, so a hidden input never leaves a stray caption.
        For Each c As Control In New Control() {lbType, cmbType, lbFixedDiscount, txtFixedDiscount, lbExtraDiscount, txtExtraDiscount}
            c.Visible = bPharmacy
        Next
        For Each name As String In New String() {"Type", "FixedDiscount", "ExtraDiscount"}
            dgvPurchase.Columns(name).Visible = bPharmacy
        Next
        lbBonus.Visible = BusinessType = BusinessTypes.Distribution
        txtBonus.Visible = BusinessType = BusinessTypes.Distribution
        dgvPurchase.Columns("Bonus").Visible = BusinessType = BusinessTypes.Distribution
        ' This raises SelectedIndexChanged, which shares the product handler. That handler returns
        ' at once while no product is picked. At least two items are needed in cmbType, or this
        ' throws.
        cmbType.SelectedIndex = 1
        ' Only the supplier lookup gets Add and Refresh buttons, which lkpSuppliers_ButtonClick
        ' matches by caption.
        LookupEdit_AddNewAndRefreshButtons(lkpSuppliers)
        PopulateSuppliers()
        PopulateProducts()

        ' Suppliers and products are loaded before PopulateOrder, so the supplier code it sets has
        ' a list to match against.
        If bViewMode Then
            PopulateOrder()
            lkpSuppliers.Enabled = False
            dgvPurchase.ReadOnly = True
            dgvPurchase.AllowUserToDeleteRows = False
            btnAdd.Enabled = False
            btnSave.Enabled = False
            btnReset.Enabled = False
            Me.Text = "View Purchase Order"
        Else
            ' A new order cannot be converted until it is saved and reopened. In view mode,
            ' PopulateOrder decides this from the Converted flag instead.
            btnConvertToPurchase.Enabled = False
            ResetControls()
        End If
    End Sub

    Public Sub PopulateSuppliers()
        Dim dt As DataTable = ExecuteDataTable("Select Suppliers.Code, Suppliers.Name, COA.AccountCode + ' --- ' + COA.Name as [Payment Account], Terms.[Description] as [Payment Terms] " & _
                    "From Suppliers Left Join Terms on Suppliers.TermsCode=Terms.Code " & _
                    "Left Join ChartOfAccounts COA on Suppliers.PayableAccountCode=COA.AccountCode " & _
                    "Where Suppliers.IsActive=1 Order By Name", Nothing)
        XtraSuiteFunctions.SearchLookupEdit(lkpSuppliers, dt, 8, 490, "Code", "Name", "Code,Name,Payment Account,Payment Terms", "100,130,130,130", "Code,Name,Payment Account,Payment Terms", "Name", "")
    End Sub

    Public Sub PopulateProducts()
        ' Only active, non-service products are offered. The stock shown is the loose count.
        Dim dt As DataTable = ExecuteDataTable("Select Code, Name, Company, CurrentStockLoose as [StockOnHand] From ProductsManager Where IsActive = 1 and IsService = 0", Nothing)
        XtraSuiteFunctions.SearchLookupEdit(SearchLookUpEditProducts, dt, 8, 700, "Code", "Name", "Code,Name,Company,StockOnHand", "100,300,200,100", "Code,Name,Company,StockOnHand", "Name", "")
    End Sub

    Private Sub lkpSuppliers_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles lkpSuppliers.ButtonClick
        If e.Button.Caption = "Refresh" Then
            PopulateSuppliers()
        ElseIf e.Button.Caption = "Add" Then
            Dim suppliersForm As New SuppliersManager
            suppliersForm.ShowDialog()
            PopulateSuppliers()
        End If
    End Sub

    ''' <summary>
    ''' A picked product, or a change of type, brings the product's last purchase and sale prices of
    ''' that type (Loose or Pack). Batch and expiry date are entered for a product that expires.
    ''' </summary>
    Private Sub SearchLookUpEditProducts_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchLookUpEditProducts.EditValueChanged, cmbType.SelectedIndexChanged
        ' This handler serves both a product pick and a type change, so a type change with no
        ' product picked does nothing.
        If SearchLookUpEditProducts.EditValue Is Nothing Then Exit Sub
        Dim DBConn As New DBConn
        Try
            DBConn.AddParameter("@Code", CLng(SearchLookUpEditProducts.EditValue))
            ' The column names are built from the type text. For example, "Pack" gives
            ' LastPurchasePricePack and LastSalePricePack, so every item in cmbType must match an
            ' existing column suffix.
            Dim dt As DataTable = DBConn.ExecuteDataTable("Select LastPurchasePrice" & cmbType.Text & ", LastSalePrice" & cmbType.Text & " From ProductsManager Where Code=@Code")
            If dt.Rows.Count > 0 Then
                ' A DBNull price makes CDbl throw. The catch then shows the message, and the batch
                ' and expiry enabling below is skipped.
                txtPurchasePrice.Text = CDbl(dt.Rows(0)(0)).ToString("N2")
                txtSalePrice.Text = CDbl(dt.Rows(0)(1)).ToString("N2")
            End If
            txtBatchNo.Enabled = Expires(SearchLookUpEditProducts.EditValue)
            dtpExpiryDate.Enabled = txtBatchNo.Enabled
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            DBConn.Close()
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' The checks run in order and only the first failure is reported, so the user fixes one
        ' problem at a time.
        Dim bExpires As Boolean = Expires(SearchLookUpEditProducts.EditValue)
        If SearchLookUpEditProducts.EditValue Is Nothing Then
            ShowMessageToast(Me, "Please select some product", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
        ElseIf Not IsNumericGreaterThanZero(txtQuantity.Text) Then
            ShowMessageToast(Me, "Please enter Quantity greater than Zero", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtQuantity.Focus()
        ElseIf Not IsNumericGreaterThanZero(txtPurchasePrice.Text) Or Not IsNumericGreaterThanZero(txtSalePrice.Text) Then
            ShowMessageToast(Me, "Please enter Purchase and Sale Price greater than Zero", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
        ElseIf bExpires And txtBatchNo.Text = "" Then
            ShowMessageToast(Me, "Please enter Batch No.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtBatchNo.Focus()
        ElseIf bExpires And dtpExpiryDate.Value <= Now.AddDays(1) Then
            ShowMessageToast(Me, "Please enter Expiry Date", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            dtpExpiryDate.Focus()
        Else
            ' A blank bonus or discount counts as 0; a product that does not expire has no expiry date.
            dgvPurchase.Rows.Add(SearchLookUpEditProducts.EditValue, SearchLookUpEditProducts.Text, cmbType.Text, CDbl(txtQuantity.Text), Num(txtBonus.Text), CDbl(txtPurchasePrice.Text), CDbl(txtSalePrice.Text), Num(txtFixedDiscount.Text), Num(txtExtraDiscount.Text), _
                                 CDbl(txtQuantity.Text) * CDbl(txtPurchasePrice.Text), txtBatchNo.Text, IIf(bExpires, dtpExpiryDate.Value.Date, Nothing))
            ' The line total added above is quantity times purchase price, for example 12 × 45.50
            ' = 546.00. Bonus and both discounts are stored on the line but not applied. Rows.Add
            ' raises no handled event, so totals are refreshed here.
            UpdateTotals()
            ' Clearing the product raises EditValueChanged, which returns early on Nothing and
            ' leaves the cleared price boxes empty.
            SearchLookUpEditProducts.EditValue = Nothing
            txtQuantity.Text = ""
            txtPurchasePrice.Text = ""
            txtSalePrice.Text = ""
            txtBatchNo.Text = ""
            txtBonus.Text = ""
            txtFixedDiscount.Text = ""
            txtExtraDiscount.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Any non-numeric text, including an empty string, counts as 0. For example, "2.5" gives 2.5
    ''' and "abc" gives 0.
    ''' </summary>
    Private Function Num(ByVal Text As String) As Double
        Return If(IsNumeric(Text), CDbl(Text), 0)
    End Function

    ''' <summary>Total is subtotal minus discount plus freight; a blank freight or discount counts as 0.</summary>
    Public Sub UpdateTotals()
        ' The subtotal is the sum of line totals. For example, lines of 546 and 300 with discount
        ' 46 and freight 20 give subtotal 846.00 and total 820.00.
        Dim SubTotal As Double = 0
        For Each row As DataGridViewRow In dgvPurchase.Rows
            SubTotal += CDbl(row.Cells("LineTotal").Value)
        Next
        txtSubTotal.Text = SubTotal.ToString("N2")
        txtTotalAmount.Text = (SubTotal - Num(txtDiscountRs.Text) + Num(txtFreight.Text)).ToString("N2")
    End Sub

    ''' <summary>
    ''' Deleting a grid row or editing freight or discount recalculates at once. Added rows are
    ''' covered by the explicit call in btnAdd_Click.
    ''' </summary>
    Private Sub Totals_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFreight.TextChanged, txtDiscountRs.TextChanged, dgvPurchase.RowsRemoved
        UpdateTotals()
    End Sub

    ''' <summary>
    ''' The inner join drops any detail line whose product is missing from ProductsManager. Ordering
    ''' by RowID restores the grid order used when saving.
    ''' </summary>
    Private Sub PopulateOrder()
        Dim DBConn As New DBConn
        Try
            DBConn.AddParameter("@POID", PurchaseOrderID)
            ' The columns are selected in the grid's column order. TradePrice lands in
            ' PurchasePrice, RetailPrice in SalePrice and Amount in LineTotal.
            For Each row As DataRow In DBConn.ExecuteDataTable("Select D.ProductCode, P.Name, D.Type, D.Quantity, D.Bonus, D.TradePrice, D.RetailPrice, D.FixedDiscount, D.ExtraDiscount, D.Amount, D.BatchNo, D.ExpiryDate From PurchasesOrderDetail D " _
                    & "Inner Join ProductsManager P ON P.Code=D.ProductCode Where D.POID=@POID Order By D.RowID").Rows
                dgvPurchase.Rows.Add(row.ItemArray)
            Next
            UpdateTotals()
            ' The same parameter serves this second query on the same connection.
            For Each row As DataRow In DBConn.ExecuteDataTable("Select * From PurchasesOrder Where POID=@POID").Rows
                txtPONo.Text = PurchaseOrderID.ToString
                dtpDate.Value = row("PurchaseDate")
                lkpSuppliers.EditValue = row("SupplierCode")
                txtSupplierInvNo.Text = row("SupplierInvoiceNo").ToString
                ' Setting freight and discount fires Totals_Changed, so the total is recomputed
                ' with them after the lines have been summed.
                txtFreight.Text = CDbl(row("Freight")).ToString("N2")
                txtDiscountRs.Text = CDbl(row("Discount")).ToString("N2")
                ' An order already made into a bill cannot be converted again.
                btnConvertToPurchase.Enabled = row("Converted").ToString <> "1"
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, g_ApplicationTitle)
        Finally
            DBConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The product price, quantity and batch boxes are not cleared here, only the header, grid and
    ''' product pick.
    ''' </summary>
    Public Sub ResetControls()
        dgvPurchase.Rows.Clear()
        lkpSuppliers.EditValue = Nothing
        SearchLookUpEditProducts.EditValue = Nothing
        txtSupplierInvNo.Text = ""
        txtFreight.Text = "0.00"
        txtDiscountRs.Text = "0.00"
        dtpDate.Value = Now
        ' The number is fetched when the form resets, and btnSave_Click saves under whatever
        ' number this box holds.
        txtPONo.Text = CStr(GetNewIDFromTable("PurchasesOrder", "POID", Nothing))
    End Sub

    ''' <summary>
    ''' Validation stops at the first failure. Then the header and every line are written in one
    ''' transaction, and the form resets only after the commit.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If lkpSuppliers.EditValue Is Nothing Then
            ShowMessageToast(Me, "Please select some supplier.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            lkpSuppliers.Focus()
            Exit Sub
        End If
        If dgvPurchase.Rows.Count = 0 Then
            ShowMessageToast(Me, "Please add some Product Rows", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Exit Sub
        End If
        ' A blank freight or discount passes this check and is saved as 0 through Num.
        If (txtFreight.Text <> "" And Not IsNumeric(txtFreight.Text)) Or (txtDiscountRs.Text <> "" And Not IsNumeric(txtDiscountRs.Text)) Then
            ShowMessageToast(Me, "Please enter Freight and Discount in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Exit Sub
        End If
        ' The shown order number becomes the key of the header and of every detail row.
        Dim POID As Long = CLng(txtPONo.Text)
        Dim DBConn As New DBConn
        Try
            DBConn.Open()
            DBConn.BeginTransaction(IsolationLevel.ReadCommitted)
            DBConn.ExecuteNonQuery(cmd.GetCommand_PurchasesOrder_Insert(POID, dtpDate.Value, lkpSuppliers.EditValue, txtSupplierInvNo.Text, CDbl(txtSubTotal.Text), Num(txtFreight.Text), Num(txtDiscountRs.Text), CDbl(txtTotalAmount.Text), 0, g_SelectedCompanyCode, LoginedUserName, 0), True)
            For i As Integer = 0 To dgvPurchase.Rows.Count - 1
                With dgvPurchase.Rows(i)
                    ' Detail rows are numbered from 1 in grid order. This is the RowID that
                    ' PopulateOrder sorts by.
                    DBConn.ExecuteNonQuery(cmd.GetCommand_PurchasesOrderDetail_Insert(POID, i + 1, .Cells("ProductCode").Value, .Cells("Quantity").Value, .Cells("SalePrice").Value, .Cells("PurchasePrice").Value, .Cells("FixedDiscount").Value, .Cells("ExtraDiscount").Value, .Cells("LineTotal").Value, .Cells("Type").Value, .Cells("BatchNo").Value, .Cells("ExpiryDate").Value, g_SelectedCompanyCode, .Cells("Bonus").Value), True)
                End With
            Next
            DBConn.CommitTransaction()
            ShowMessageToast(Me, "Purchase Order Saved.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            ResetControls()
        Catch ex As Exception
            ' Any failure undoes the header and all lines together. The form keeps its contents,
            ' so the user can retry.
            DBConn.RollbackTransaction()
            MsgBox(ex.Message)
        Finally
            DBConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The flag and the order ID are set before Show because PurchaseBill's Load reads them. The
    ''' bill opens as an MDI child, and this form stays open behind it.
    ''' </summary>
    Private Sub btnConvertToPurchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConvertToPurchase.Click
        Dim frmBill As New PurchaseBill
        frmBill.bConvertToPurchase = True
        frmBill.PurchaseOrderID = PurchaseOrderID
        frmBill.MdiParent = My.Forms.MDIMain
        frmBill.Show()
        frmBill.Activate()
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ResetControls()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
