' Keeps the sale form's item grid consistent and checks it before a sale is saved. Grid events
' recompute a row's line total when a cell changes, renumber SrNo after rows are added or removed
' unless bViewMode is set, and call UpdateTotals so the form totals follow the grid. The save
' button runs VerifySave on the header fields, then ValidateGridForBarCode on each row's quantity
' and bonus against stock, then SaveSale, and resets the screen only when bLastSaveSucceeded is
' set. ValidateGrid instead compares rows with quantities already stored for the same sale, and
' two helpers derive average cost per pack or per loose unit from ProductsManager.
#Region "Imports"
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports System.Drawing.Printing


#End Region
Partial Public Class NewSalePharma
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Global Variables"
#End Region

#Region "Grid Events"
    Private Sub dgvNewSale_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvNewSale.CellValueChanged

        Dim dbConnection As New DBConn
        Try
            dbConnection.Open()

            Dim TransactionValue As Double
            Dim Quantity As Double


            Quantity = CDbl(dgvNewSale.Rows(e.RowIndex).Cells(GridColumns.Quantity).Value)
            ' Discount is treated as an amount per unit. RetailPrice 50, Quantity 3 and Discount 5
            ' give 150 - 3*5 = 135. An empty Discount counts as 0. A non-numeric cell throws, and
            ' the empty Catch below leaves LineTotal as it was.
            TransactionValue = CDbl(dgvNewSale.Rows(e.RowIndex).Cells(GridColumns.RetailPrice).Value) * CDbl(dgvNewSale.Rows(e.RowIndex).Cells(GridColumns.Quantity).Value) - (CDbl(dgvNewSale.Rows(e.RowIndex).Cells(GridColumns.Quantity).Value) * _
                               CDbl(IIf(dgvNewSale.Rows(e.RowIndex).Cells(GridColumns.Discount).Value.ToString = String.Empty, 0, dgvNewSale.Rows(e.RowIndex).Cells(GridColumns.Discount).Value)))

            SetCellValue(dgvNewSale.Rows(e.RowIndex).Cells(GridColumns.LineTotal), TransactionValue)
            'Calculate Discount Percentage Again
            If bViewMode Then
                ' Only when the rupee discount is above zero is the percentage rederived, from
                ' txtSubTotal as it stands before UpdateTotals runs: 20 off a subtotal of 400
                ' shows 5.00.
                If CDbl(txtDiscountRs.Text) > 0 Then
                    txtDiscountPercentage.Text = (CDbl(txtDiscountRs.Text) / CDbl(txtSubTotal.Text) * 100).ToString("N2")
                End If
            End If
            ' Runs after LineTotal is written, so the form totals include the new line.
            UpdateTotals()
        Catch ex As Exception
        Finally
            dbConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns False at the first failing row after showing a toast. An empty grid returns True.
    ''' Rows checked before a failure keep any Bonus value rewritten below.
    ''' </summary>
    Public Function ValidateGridForBarCode() As Boolean

        For Each objrow As DataGridViewRow In dgvNewSale.Rows


            If IsNumeric(objrow.Cells("Quantity").Value) = False Then
                ShowMessageToast(Me, "Please enter numeric data for Quantity...", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                Return False
            End If

            ' Against total product stock, only non-service items are checked, and only when item
            ' attributes are off. CLng rounds a fractional quantity before comparing: 2.5 becomes
            ' 2 and 3.5 becomes 4.
            If IsService(objrow.Cells("ProductCode").Value) = False Then
                If Utility.GlobalOptions.bItemAttributes = False Then
                    If CLng(objrow.Cells("Quantity").Value) > GetStockForProduct(objrow.Cells("ProductCode").Value, Nothing) Then
                        ShowMessageToast(Me, "The selected quantity for [" + objrow.Cells("ProductName").Value + "] exceeds its available stock.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                        Return False
                    End If
                End If
            End If
            Dim sAttributes As String = objrow.Cells(GridColumns.Attributes).Value.ToString
            If Utility.GlobalOptions.bItemAttributes Then
                ' With attributes on, stock is read for location 1 and the row's attribute string.
                ' No IsService test is made on this path.
                If GetStockForProductAttributesLocationWise(1, objrow.Cells("ProductCode").Value, sAttributes, Nothing) < CLng(objrow.Cells("Quantity").Value.ToString) Then
                    ShowMessageToast(Me, "The selected quantity for [" + objrow.Cells("ProductName").Value.ToString + "] with attributes [" + objrow.Cells(GridColumns.Attributes).Value + "] exceeds its available stock.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                    Return False
                End If
            End If


            ' Bonus may be blank. Any other text must be numeric.
            If objrow.Cells("Bonus").Value.ToString <> String.Empty AndAlso IsNumeric(objrow.Cells("Bonus").Value) = False Then
                ShowMessageToast(Me, "Please enter numeric data for Bonus...", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                Return False
            End If

            ' A blank bonus is written back as "0", so the CLng comparison below and the saved row
            ' see a number.
            If objrow.Cells("Bonus").Value.ToString = "" Then
                objrow.Cells("Bonus").Value = "0"
            Else
                objrow.Cells("Bonus").Value = objrow.Cells("Bonus").Value.ToString
            End If

            ' The rounded bonus may not exceed what GetBonusForProduct returns for the product
            ' code.
            If CLng(objrow.Cells("Bonus").Value) > GetBonusForProduct(objrow.Cells("ProductCode").Value.ToString) Then
                ShowMessageToast(Me, "The selected bonus for [" & objrow.Cells("ProductName").Value.ToString & "] exceeds its available bonus stock.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                Return False
            End If
            If objrow.Cells("Bonus").Value.ToString = String.Empty Then
                objrow.Cells("Bonus").Value = 0
            End If
        Next

        Return True
    End Function


    ''' <summary>
    ''' Flag stays True only if every row passes, an empty grid included. The loop stops at the
    ''' first failure.
    ''' </summary>
    Public Function ValidateGrid() As Boolean
        Dim Flag As Boolean = True

        For Each objrow As DataGridViewRow In dgvNewSale.Rows
            If IsNumeric(objrow.Cells(GridColumns.Quantity).Value) Then
                If objrow.Cells(GridColumns.Quantity).Value > 0 Then
                    Dim dbConnection As New DBConn
                    Try
                        dbConnection.Open()
                        ' RowID is matched by the row's SrNo. SaleID and SrNo pass through CLng
                        ' before being joined into the SQL, so non-numeric text throws into the
                        ' Catch, which shows the message and fails validation.
                        Dim AlreadyExistQuantity As Double = dbConnection.ExecuteScalar("Select Quantity from SalesDetail Where SaleID=" & CLng(txtSaleID.Text) & " And RowID=" & CLng(objrow.Cells(GridColumns.SrNo).Value))
                        ' A row may keep or lower its stored quantity but not raise it: stored 5
                        ' and grid 6 fails, grid 4 passes.
                        If objrow.Cells(GridColumns.Quantity).Value > AlreadyExistQuantity Then
                            ShowMessageToast(Me, "Please enter quantities less than sold", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                            Flag = False
                            Exit For
                        End If

                    Catch ex As Exception
                        MsgBox(ex.Message)
                        Flag = False
                        Exit For
                    Finally
                        ' Runs for every row, also when Exit For leaves the loop.
                        dbConnection.Close()
                    End Try
                    Dim TransactionValue As Double
                    ' Here the discount is a percentage of the row value: price 50, quantity 3 and
                    ' Discount_Percentage 10 give 150 - 15 = 135. CInt rounds the quantity first.
                    TransactionValue = CDbl(objrow.Cells(GridColumns.RetailPrice).Value) * CInt(objrow.Cells(GridColumns.Quantity).Value) - (CDbl(objrow.Cells(GridColumns.RetailPrice).Value) * CInt(objrow.Cells(GridColumns.Quantity).Value)) * CDbl(IIf(objrow.Cells(GridColumns.Discount_Percentage).Value.ToString = String.Empty, 0, objrow.Cells(GridColumns.Discount_Percentage).Value)) / 100

                    ' Writing the cell directly raises dgvNewSale_CellValueChanged, which
                    ' recomputes LineTotal with its per-unit Discount formula.
                    objrow.Cells(GridColumns.LineTotal).Value = TransactionValue
                    UpdateTotals()


                Else
                    ' Reached for zero or negative quantities.
                    ShowMessageToast(Me, "Please enter Quantity greater than zero", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                    Flag = False
                    Exit For
                End If
            Else
                ShowMessageToast(Me, "Please enter Quantity in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                Flag = False
                Exit For
            End If

        Next

        Return Flag


    End Function


    ''' <summary>
    ''' Totals refresh first. Outside view mode, SrNo is rewritten 1..n on every row, so the
    ''' numbering has no gaps.
    ''' </summary>
    Private Sub dgvNewSale_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvNewSale.RowsAdded
        UpdateTotals()
        If Not bViewMode Then
            For i As Integer = 0 To dgvNewSale.Rows.Count - 1
                Dim iRow As DataGridViewRow = dgvNewSale.Rows(i)
                iRow.Cells(GridColumns.SrNo).Value = (i + 1).ToString
            Next

        End If
    End Sub
    Private Sub dgvNewSale_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles dgvNewSale.RowsRemoved
        ' The percentage is rederived the same way as in dgvNewSale_CellValueChanged, before
        ' totals refresh.
        If bViewMode Then
            If CDbl(txtDiscountRs.Text) > 0 Then
                txtDiscountPercentage.Text = (CDbl(txtDiscountRs.Text) / CDbl(txtSubTotal.Text) * 100).ToString("N2")
            End If
        End If

        UpdateTotals()
        If Not bViewMode Then
            ' Removing row 2 of 4 renumbers the remaining rows to 1, 2, 3. View mode keeps the
            ' stored SrNo values that ValidateGrid uses as RowID.
            For i As Integer = 0 To dgvNewSale.Rows.Count - 1
                Dim iRow As DataGridViewRow = dgvNewSale.Rows(i)
                iRow.Cells(GridColumns.SrNo).Value = (i + 1).ToString
            Next

        End If
    End Sub

    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ResetControls()
    End Sub

#End Region
    Public Sub ResetControls()
        ' Starts a fresh sale number from GetNewSaleID.
        txtSaleID.Text = GetNewSaleID.ToString
        lkpCustomers.EditValue = Nothing
        txtTotalAmount.Text = "0.00"
        txtPaidAmount.Text = "0.00"
        txtProductCode.Text = String.Empty
        SearchLookUpEditProducts.EditValue = Nothing
        txtQuantity.Text = String.Empty
        txtPackQuantity.Text = String.Empty
        txtRetailPrice.Text = String.Empty
        SearchLookUpEditBatchNos.EditValue = Nothing
        txtBonus.Text = String.Empty
        txtStockOnHand.Text = String.Empty


        ' The loop bound is fixed when the loop starts, so removing row 0 that many times empties
        ' the grid. Each removal raises dgvNewSale_RowsRemoved.
        For i As Integer = 0 To dgvNewSale.Rows.Count - 1
            dgvNewSale.Rows.RemoveAt(0)
        Next

        txtBarcode.Focus()
        txtBarcode.Text = ""
        ' bDiscChanging is True only while the two discount boxes are cleared.
        bDiscChanging = True
        txtDiscRs.Text = String.Empty
        txtDiscount.Text = String.Empty
        bDiscChanging = False

    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub



    ''' <summary>
    ''' Cost of one pack is stock value divided by stock counted in packs. PackQuantity "10x10"
    ''' gives 100 loose per pack, so 250 loose worth 500 is 2.5 packs, or 200 per pack. Stock of
    ''' zero or less returns 0. The caller supplies the open connection.
    ''' </summary>
    Public Function GetAverageCostForPack(ByVal ProductCode As String, ByRef dbCon As DBConn) As Double

        Dim LooseQuantity As Long
        Dim Value As Double
        Dim Separators As Char()
        Dim TotalLooseQuantity As Integer
        Dim PackQuantity As String


        Try
            ' Three separate lookups read the same product row, each with single quotes in the
            ' code doubled.
            LooseQuantity = dbCon.ExecuteScalar("Select CurrentStockLoose from ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")
            PackQuantity = dbCon.ExecuteScalar("Select PackQuantity from ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")
            Value = dbCon.ExecuteScalar("Select CurrentValue from ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")

            Separators = New Char() {"x"c, "X"c}
            ' A PackQuantity without an x, or with a non-numeric part, throws here, and the error
            ' is passed on to the caller.
            TotalLooseQuantity = CInt(PackQuantity.Split(Separators)(0)) * CInt(PackQuantity.Split(Separators)(1))


            Return IIf(LooseQuantity <= 0, 0, Value / (LooseQuantity / TotalLooseQuantity))
        Catch ex As Exception
            ' Errors go to the caller unchanged.
            Throw
        Finally

        End Try

        Return 0

    End Function
    ''' <summary>
    ''' Value divided by loose stock: 500 over 250 gives 2. Stock of zero or less returns 0, and
    ''' errors go to the caller.
    ''' </summary>
    Public Function GetAverageCostForLoose(ByVal ProductCode As String, ByRef dbCon As DBConn) As Double

        Dim LooseQuantity As Long
        Dim Value As Double

        Try
            LooseQuantity = dbCon.ExecuteScalar("Select CurrentStockLoose from ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")
            Value = dbCon.ExecuteScalar("Select CurrentValue from ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")
            Return IIf(LooseQuantity <= 0, 0, Value / LooseQuantity)
        Catch ex As Exception
            Throw
        Finally

        End Try


        Return 0
    End Function
    ''' <summary>
    ''' The first failing check shows a toast and returns False, moving focus for the amount boxes.
    ''' Blank amounts are filled with "0.00" so later parsing succeeds.
    ''' </summary>
    Public Function VerifySave() As Boolean


        If dgvNewSale.Rows.Count = 0 Then
            ShowMessageToast(Me, "Please add some Product Rows", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Return False
        End If

        If txtSaleID.Text = "" Then
            ShowMessageToast(Me, "Please enter some Sale ID", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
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

        ' With no customer (Nothing or -1) the sale counts as cash: a total of 1000 with 900
        ' received is refused.
        If (lkpCustomers.EditValue Is Nothing Or lkpCustomers.EditValue = -1) And (CDbl(txtPaidAmount.Text) < CDbl(txtTotalAmount.Text)) Then
            ShowMessageToast(Me, "For Cash Sale, Cash Received can not be less than the total amount", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtPaidAmount.Focus()
            Return False
        End If


        Return True
    End Function
    ''' <summary>
    ''' Order matters: the header checks run first, then stock and bonus per row, then the save. The
    ''' screen is reset after every successful save.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If VerifySave() = False Then Exit Sub

        If ValidateGridForBarCode() = False Then Exit Sub
        SaveSale()
        ' On a failed save the form is left unreset, so the entries stay for another attempt.
        If Not bLastSaveSucceeded Then Exit Sub
        ' Only Nothing is tested here, so an EditValue of -1 with a paid amount above zero still
        ' opens the recovery form.
        If Not lkpCustomers.EditValue Is Nothing And IsNumericGreaterThanZero(txtPaidAmount.Text) Then
            ShowRecoveryForm()
        End If
        ResetControls()
    End Sub


End Class
