' Validates, totals and saves the rows of a sale order held in the dgvNewSaleOrder grid. Grid
' events keep serial numbers and totals current as rows are added or removed. The two validators
' check quantities and bonuses against stock, or against an earlier sale, before anything is
' written. The save path runs btnSave_Click, then VerifySave, which fills blank money boxes with
' "0.00", then SaveSale, which rewrites the order header and detail rows inside one transaction on
' a single DBConn that the average cost helpers share. A successful save sets bLastSaveSucceeded,
' which decides whether ResetControls clears the form for the next sale.
Imports BribeLor.mdlGeneral
Imports BribeLor.JellyEntityFormSimple
Imports DevExpress.XtraReports.UI
Imports BribeLor.Utility

Partial Public Class NewSaleOrderPharma
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Stops at the first row that fails, shows a toast naming the problem, and returns True only
    ''' when every row passes. When item attributes are off and the product is not a service,
    ''' quantity is checked against plain stock. When attributes are on, it is checked against
    ''' location 1 attribute stock.
    ''' </summary>
    Public Function ValidateGridForBarCode() As Boolean
        For Each row As DataGridViewRow In dgvNewSaleOrder.Rows
            If Not IsNumeric(row.Cells("Quantity").Value) Then
                ShowMessageToast(Me, "Please enter numeric data for Quantity...", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                Return False
            End If
            ' Services skip the plain stock check. The attribute stock check below sits outside
            ' this block, so it applies to services too when attributes are on.
            If Not IsService(row.Cells("ProductCode").Value) Then
                If Not GlobalOptions.bItemAttributes AndAlso CLng(row.Cells("Quantity").Value) > GetStockForProduct(row.Cells("ProductCode").Value) Then
                    ShowMessageToast(Me, "The selected quantity for [" & row.Cells("ProductName").Value & "] exceeds its available stock.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                    Return False
                End If
            End If

            Dim Attributes As String
            ' Attributes are read for every row, even when bItemAttributes is off.
            Attributes = row.Cells(GridColumns.Attributes).Value.ToString
            If GlobalOptions.bItemAttributes AndAlso GetStockForProductAttributesLocationWise(1, row.Cells("ProductCode").Value, Attributes) < CLng(row.Cells("Quantity").Value) Then
                ShowMessageToast(Me, "The selected quantity for [" & row.Cells("ProductName").Value & "] with attributes [" & row.Cells(GridColumns.Attributes).Value & "] exceeds its available stock.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                Return False
            End If

            ' A blank bonus is allowed and becomes "0" before the bonus stock comparison. Any
            ' other text must be numeric.
            If row.Cells("Bonus").Value.ToString <> String.Empty AndAlso Not IsNumeric(row.Cells("Bonus").Value.ToString) Then
                ShowMessageToast(Me, "Please enter numeric data for Bonus...", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                Return False
            Else
                If row.Cells("Bonus").Value.ToString = "" Then
                    row.Cells("Bonus").Value = "0"
                Else
                    row.Cells("Bonus").Value = row.Cells("Bonus").Value.ToString
                End If
                ' For example, a bonus of 5 against a bonus stock of 3 fails this row.
                If CLng(row.Cells("Bonus").Value) > GetBonusForProduct(row.Cells("ProductCode").Value) Then
                    ShowMessageToast(Me, "The selected bonus for [" & row.Cells("ProductName").Value & "] exceeds its available bonus stock.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                    Return False
                End If
                If row.Cells("Bonus").Value.ToString() = String.Empty Then
                    row.Cells("Bonus").Value = 0
                End If


            End If

        Next

        Return True
    End Function
    ''' <summary>
    ''' Compares each row with the quantity already recorded for the same row of this sale in
    ''' SalesDetail, matched on SaleID and the row's SrNo, so a row cannot exceed what was sold. It
    ''' stops at the first failing row, and rows before it have already had their LineTotal
    ''' recomputed.
    ''' </summary>
    Public Function ValidateGrid() As Boolean
        Dim Result As Boolean = True
        For Each row1 As DataGridViewRow In dgvNewSaleOrder.Rows
            If IsNumeric(row1.Cells(GridColumns.Quantity).Value) Then
                If row1.Cells(GridColumns.Quantity).Value > 0 Then
                    ' Each row opens its own connection. The Finally block closes it even when
                    ' Exit For leaves the loop.
                    Dim dbCon As New DBConn
                    Dim Qty As Double
                    Try
                        dbCon.Open()
                        Qty = dbCon.ExecuteScalar("Select Quantity from SalesDetail Where SaleID=" & CLng(Me.txtSaleOrderID.Text) & " And RowID=" & CLng(row1.Cells(GridColumns.SrNo).Value))
                        If row1.Cells(GridColumns.Quantity).Value > Qty Then
                            ShowMessageToast(Me, "Please enter quantities less than sold", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                            Result = False
                            Exit For
                        End If
                    Catch ex As Exception
                        ' A failed query or conversion shows the raw error and fails the whole
                        ' check.
                        MsgBox(ex.Message)
                        Result = False
                        Exit For
                    Finally
                        dbCon.Close()
                    End Try
                    ' LineTotal is price times quantity, less the discount percentage of that
                    ' amount, with a blank discount read as 0. For example, price 50, quantity 4
                    ' and discount 10 give 200 - 20 = 180. Quantity goes through CInt, so a
                    ' fractional quantity is rounded.
                    Dim Value As Double = ((CDbl(row1.Cells(GridColumns.RetailPrice).Value) * CInt(row1.Cells(GridColumns.Quantity).Value)) - ((CDbl(row1.Cells(GridColumns.RetailPrice).Value) * CInt(row1.Cells(GridColumns.Quantity).Value)) * CDbl(IIf(row1.Cells(GridColumns.Discount_Percentage).Value.ToString = String.Empty, 0, row1.Cells(GridColumns.Discount_Percentage).Value)) / 100))
                    row1.Cells(GridColumns.LineTotal).Value = Value
                    ' Totals are refreshed after each row, so the form totals follow every updated
                    ' line.
                    UpdateTotals()
                Else
                    ShowMessageToast(Me, "Please enter Quantity greater than zero", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                    Result = False
                    Exit For
                End If
            Else
                ShowMessageToast(Me, "Please enter Quantity in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                Result = False
                Exit For
            End If
        Next

        Return Result

    End Function
    ''' <summary>
    ''' Outside view mode, serial numbers are rewritten from 1 after every add, so SrNo equals the
    ''' row's position. In view mode, the numbers already in the rows are left as they are, since
    ''' ValidateGrid uses SrNo as the RowID of the stored sale.
    ''' </summary>
    Private Sub dgvNewSaleOrder_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvNewSaleOrder.RowsAdded
        UpdateTotals()

        If Not bViewMode Then
            For i As Integer = 0 To dgvNewSaleOrder.Rows.Count - 1
                Dim dgvRow As DataGridViewRow = dgvNewSaleOrder.Rows(i)
                dgvRow.Cells(GridColumns.SrNo).Value = (i + 1).ToString
            Next
        End If

    End Sub


    Private Sub dgvNewSaleOrder_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles dgvNewSaleOrder.RowsRemoved

        ' In view mode, the discount percentage is recomputed from the fixed rupee discount, using
        ' the subtotal as it stands before UpdateTotals runs below. For example, a discount of 50
        ' on a subtotal of 1000 gives 5.00.
        If bViewMode Then
            If txtDiscountRs.Text > 0 Then
                txtDiscountPercentage.Text = (txtDiscountRs.Text / txtSubTotal.Text * 100).ToString("N2")
            End If
        End If
        UpdateTotals()

        ' Removal leaves gaps in the numbering, so rows are renumbered from 1 outside view mode.
        If Not bViewMode Then
            For i As Integer = 0 To dgvNewSaleOrder.Rows.Count - 1
                Dim dgvRow As DataGridViewRow = dgvNewSaleOrder.Rows(i)
                dgvRow.Cells(GridColumns.SrNo).Value = (i + 1).ToString
            Next
        End If
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ResetControls()
    End Sub

    ''' <summary>
    ''' Clears the entry fields and the grid. Outside view mode it also draws a new sale ID, while
    ''' in view mode the loaded ID stays.
    ''' </summary>
    Public Sub ResetControls()

        If Not bViewMode Then
            Me.txtSaleOrderID.Text = GetNewSaleID().ToString
        End If
        lkpCustomers.EditValue = Nothing
        txtTotalAmount.Text = "0.00"
        txtPaidAmount.Text = "0.00"
        txtProductCode.Text = String.Empty
        SearchLookUpEditProducts.EditValue = Nothing
        txtQuantity.Text = String.Empty
        txtPackQuantity.Text = String.Empty
        txtRetailPrice.Text = String.Empty
        cmbBatchNo.Items.Clear()
        txtBonus.Text = String.Empty
        txtStockOnHand.Text = String.Empty
        ' The count is read once before the loop and row 0 is removed each time, so every row goes
        ' even as indexes shift. Each removal raises RowsRemoved, which refreshes the totals.
        For i = 0 To dgvNewSaleOrder.Rows.Count - 1
            dgvNewSaleOrder.Rows.RemoveAt(0)
        Next

        Me.txtBarcode.Focus()
        Me.txtBarcode.Text = ""
        ' bDiscChanging is held True only while the two discount boxes are cleared, and is set
        ' back to False right after.
        bDiscChanging = True
        txtDiscRs.Text = String.Empty
        txtDiscount.Text = String.Empty
        bDiscChanging = False


    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the average cost of one pack: current stock value divided by the number of whole
    ''' packs the loose stock makes. For example, a value of 600, loose stock of 60 and pack text
    ''' "10x3" give 60 / 30 = 2 packs and a cost of 300. Stock of zero or less gives 0. The function
    ''' runs on the caller's connection, so inside SaveSale its reads take part in the open
    ''' transaction.
    ''' </summary>
    Public Function GetAverageCostForPack(ByVal ProductCode As String, ByRef dbCon As DBConn) As Double


        Try
            Dim CurStockLoose As Long = dbCon.ExecuteScalar("Select CurrentStockLoose from ProductsManager Where Code='" + Replace(ProductCode, "'", "''") & "'")
            Dim PackQty As String = dbCon.ExecuteScalar("Select PackQuantity from ProductsManager Where Code='" + Replace(ProductCode, "'", "''") & "'")
            Dim CurValue As Double = dbCon.ExecuteScalar("Select CurrentValue from ProductsManager Where Code='" + Replace(ProductCode, "'", "''") & "'")
            Dim chars() As Char = {"x", "X"}
            ' PackQuantity is stored as two factors split on "x" or "X", and their product is the
            ' number of loose units per pack. For example, "10x3" gives 30. Text without an "x"
            ' throws here, and the error is passed on to the caller.
            Dim Multiplier As Integer = CInt(PackQty.Split(chars)(0)) * CInt(PackQty.Split(chars)(1))
            Return IIf(CurStockLoose <= 0, 0, CurValue / (CurStockLoose / Multiplier))
        Catch ex As Exception
            ' Errors are rethrown unchanged so that the caller's rollback handling sees them.
            Throw
        Finally

        End Try

        Return 0
    End Function
    ''' <summary>
    ''' Returns the average cost of one loose unit, current value over loose stock. For example, 600
    ''' / 60 gives 10, and stock of zero or less gives 0. Like the pack version, it uses the
    ''' caller's connection.
    ''' </summary>
    Public Function GetAverageCostForLoose(ByVal ProductCode As String, ByRef dbCon As DBConn) As Double


        Try
            Dim CurStockLoose As Long = dbCon.ExecuteScalar("Select CurrentStockLoose from ProductsManager Where Code='" + Replace(ProductCode, "'", "''") & "'")
            Dim CurValue As Double = dbCon.ExecuteScalar("Select CurrentValue from ProductsManager Where Code='" + Replace(ProductCode, "'", "''") & "'")
            Dim chars() As Char = {"x", "X"}
            Return IIf(CurStockLoose <= 0, 0, CurValue / CurStockLoose)
        Catch ex As Exception
            Throw
        Finally

        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Checks that the grid has rows and that a sale ID is present, then normalises the freight,
    ''' rupee discount and paid amount boxes. A blank box becomes "0.00", and non-numeric text stops
    ''' the save with the focus on that box. SaveSale converts these boxes straight to Double, so it
    ''' relies on this step running first.
    ''' </summary>
    Public Function VerifySave() As Boolean
        If Not dgvNewSaleOrder.Rows.Count > 0 Then
            ShowMessageToast(Me, "Please add some Product Rows", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Return False
        End If
        If Not Me.txtSaleOrderID.Text <> "" Then
            ShowMessageToast(Me, "Please enter some Sale Order ID", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Return False
        End If
        If txtFreight.Text.Trim = String.Empty Then
            txtFreight.Text = "0.00"
        ElseIf Not IsNumeric(txtFreight.Text.Trim) Then
            ShowMessageToast(Me, "please enter Freight in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtFreight.Focus()
            Return False
        End If
        If txtDiscountRs.Text.Trim = String.Empty Then
            txtDiscountRs.Text = "0.00"
        ElseIf Not IsNumeric(txtDiscountRs.Text.Trim) Then
            ShowMessageToast(Me, "please enter Discount in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtDiscountRs.Focus()
            Return False
        End If
        If txtPaidAmount.Text.Trim = String.Empty Then
            txtPaidAmount.Text = "0.00"
        ElseIf Not IsNumeric(txtPaidAmount.Text.Trim) Then
            ShowMessageToast(Me, "please enter Cash Received in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtPaidAmount.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Nothing is written unless VerifySave passes.
        If Not VerifySave() Then Exit Sub
        SaveSale()
        ' The form is cleared for the next sale only outside view mode, and only after a
        ' successful save.
        If Not bViewMode AndAlso bLastSaveSucceeded Then
            ResetControls()
        End If

    End Sub
    ''' <summary>
    ''' Set to False at the start of every SaveSale and to True only after its commit, so
    ''' btnSave_Click can tell whether the form should be cleared.
    ''' </summary>
    Private bLastSaveSucceeded As Boolean = False

    ''' <summary>
    ''' Writes the whole order in one ReadCommitted transaction. Existing header and detail rows for
    ''' the sale ID are deleted, then the header and one detail row per grid row are inserted, so
    ''' saving an ID that already exists replaces it.
    ''' </summary>
    Public Sub SaveSale()
        bLastSaveSucceeded = False
        Dim NewPaidAmount As Double = 0

        ' The stored paid amount is capped at the total. For example, 1000 paid on a total of 900
        ' is saved as 900.
        If CDbl(txtPaidAmount.Text) > CDbl(txtTotalAmount.Text) Then
            NewPaidAmount = txtTotalAmount.Text
        Else
            NewPaidAmount = CDbl(txtPaidAmount.Text)
        End If
        Dim SubTotal As Double = txtSubTotal.Text
        Dim Freight As Double = txtFreight.Text
        Dim DiscountRs As Double = txtDiscountRs.Text
        Dim TotalAmount As Double = txtTotalAmount.Text
        Dim dbCon As New DBConn


        Try
            dbCon.Open()
            dbCon.BeginTransaction(IsolationLevel.ReadCommitted)
            Dim NewTransactionID As Long = GetNewTransactionID(dbCon)
            ' Deleting before inserting makes the save repeatable for the same sale ID. Both
            ' deletes are undone if anything later fails.
            dbCon.ExecuteNonQuery("Delete from SalesOrder where SaleID = " & CLng(txtSaleOrderID.Text))
            dbCon.ExecuteNonQuery("Delete from SalesOrderDetail where SaleID = " & CLng(txtSaleOrderID.Text))
            Dim CustomerBalance As Double
            ' With no customer picked, -1 is used both for the balance lookup and for the stored
            ' customer code.
            CustomerBalance = GetCustomerBalance(If(lkpCustomers.EditValue Is Nothing, -1, lkpCustomers.EditValue), dbCon)
            dbCon.ExecuteNonQuery(cmd.GetCommand_SalesOrder_Insert(txtSaleOrderID.Text, CDbl(txtSubTotal.Text), CDbl(txtFreight.Text), IIf(txtDiscountRs.Text = String.Empty, 0, CDbl(txtDiscountRs.Text)), CDbl(txtTotalAmount.Text), NewPaidAmount, Now, IIf(lkpCustomers.EditValue Is Nothing, "-1", lkpCustomers.EditValue), g_SelectedCompanyCode, LoginedUserName, CustomerBalance, 0), True)
            Dim i As Integer
            For i = 0 To dgvNewSaleOrder.Rows.Count - 1
                Dim dgvRow As DataGridViewRow = dgvNewSaleOrder.Rows(i)
                Dim Attributes As String
                Attributes = dgvRow.Cells(GridColumns.Attributes).Value.ToString
                Dim AverageCost As Double = 0
                ' Cost follows the row's unit type: "PACK" rows, in any letter case, use pack
                ' cost, and every other type uses loose cost.
                If dgvRow.Cells(GridColumns.Type).Value.ToString.ToUpper = "PACK" Then
                    AverageCost = GetAverageCostForPack(dgvRow.Cells(GridColumns.ProductCode).Value.ToString, dbCon)
                Else
                    AverageCost = GetAverageCostForLoose(dgvRow.Cells(GridColumns.ProductCode).Value.ToString, dbCon)
                End If
                ' TotalValue is the stock cost of the line, and Profit below is the line total
                ' less this cost. For example, one pack costing 300 sold for 400 gives a profit of
                ' 100.
                Dim TotalValue As Double = AverageCost * dgvRow.Cells(GridColumns.Quantity).Value
                ' The detail row stores the quantity converted to loose units by
                ' ConvertPackQuantityToLooseIfAny, not the quantity as typed.
                Dim LooseQtyToDeduct As Double = ConvertPackQuantityToLooseIfAny(dgvRow.Cells(GridColumns.Type).Value.ToString, dgvRow.Cells(GridColumns.PackQuantity).Value.ToString, CDbl(dgvRow.Cells(GridColumns.Quantity).Value.ToString))
                Dim qtyinStock As Double = GetStockForProduct(dgvRow.Cells(GridColumns.ProductCode).Value, dbCon)
                Dim Balance As Double = qtyinStock - LooseQtyToDeduct
                ' A blank bonus cell is stored as 0.
                Dim Bonus As Double = If(dgvRow.Cells(GridColumns.Bonus).Value.ToString = "", 0, dgvRow.Cells(GridColumns.Bonus).Value)
                Dim BonusInStock As Double = GetBonusForProduct(dgvRow.Cells(GridColumns.ProductCode).Value, dbCon)
                Dim BalanceBonus As Double = BonusInStock - Bonus
                Dim CurrentValue As Double = GetCurrentValueForProduct(dgvRow.Cells(GridColumns.ProductCode).Value, dbCon)
                Dim CurrentValueBalance As Double = CurrentValue - TotalValue
                Dim Profit As Double = dgvRow.Cells(GridColumns.LineTotal).Value - TotalValue

                ' Detail row numbers come from the row's position, i + 1, not from the SrNo cell.
                dbCon.ExecuteNonQuery(cmd.GetCommand_SalesOrderDetail_Insert(txtSaleOrderID.Text, i + 1, dgvRow.Cells(GridColumns.ProductCode).Value, dgvRow.Cells(GridColumns.Type).Value, dgvRow.Cells(GridColumns.RetailPrice).Value, LooseQtyToDeduct, IIf(dgvRow.Cells(GridColumns.Discount_Percentage).Value.ToString = String.Empty, 0, dgvRow.Cells(GridColumns.Discount_Percentage).Value), dgvRow.Cells(GridColumns.LineTotal).Value, TotalValue, Profit, dgvRow.Cells(GridColumns.BatchNo).Value, CInt(g_SelectedCompanyCode), Bonus), True)
            Next
            dbCon.CommitTransaction()
            bLastSaveSucceeded = True
            ShowMessageToast(Me, "Sale Order Saved", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            ' Product and customer lookups are reloaded only after a commit, so they show the
            ' stored figures.
            PopulateProductsSearchLookupEdit()
            PopulateCustomers()
        Catch ex As Exception
            ' A primary key violation is taken as a sale ID clash. A new ID is drawn and the whole
            ' save runs again on a fresh connection, and that inner call sets bLastSaveSucceeded.
            ' Any other error is shown and leaves the flag False.
            dbCon.RollbackTransaction()
            If ex.Message.StartsWith("Violation of PRIMARY KEY") Then
                Me.txtSaleOrderID.Text = GetNewSaleID().ToString
                SaveSale()
                Exit Sub
            End If
            MsgBox(ex.Message)
        Finally
            ' Closes this call's connection on every path, including after a retry returns.
            dbCon.Close()
        End Try


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaleReturn.Click

    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindProduct.Click

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' After a row is added, the bonus box is set to "0" for the next entry.
        AddToGridView()
        txtBonus.Text = "0"
    End Sub
End Class
