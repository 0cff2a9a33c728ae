' Fills the purchase-bill form's grid and totals, either from a saved bill or from a purchase
' order, supplies the next bill number, splits pack sizes and checks the form before saving. Both
' populate routines first add detail rows, ordered by row ID, to dgvPurchase and then copy the
' header row into the total, supplier, invoice and date controls. Both build their SQL in the
' shared Query field. Loading from an order differs only in its source tables and in showing a
' fresh bill number instead of the order's own. VerifySave returns False at the first failed check
' and may write "0.00" into empty paid and freight boxes.
Partial Public Class PurchaseBill
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Declaration"
    Private Query As String
    Private SupplierCode As Integer
#End Region

    Friend WithEvents txtTotalAmount As System.Windows.Forms.TextBox
    Friend WithEvents txtDiscountPercentage As System.Windows.Forms.TextBox
    Friend WithEvents txtDiscountRs As System.Windows.Forms.TextBox

#Region "Populate Funs"
    ''' <summary>
    ''' POID must convert with CLng, so a non-numeric value throws and ends up in the message box
    ''' below. Rows are added to whatever the grid already holds.
    ''' </summary>
    Private Sub PopulateGrid(ByVal POID As String)
        Dim dtPODetails As DataTable
        Dim drPOP, drPO As DataRow
        Dim strExpiryDate As String
        Dim conn As New DBConn
        Try
            conn.Open()
            ' StockOnHand is a constant 0 that keeps a value in the grid's stock position.
            Query = "  Select Barcode, D.ProductCode, [Name], PackQuantity, Type, Quantity, D.Bonus, 0 As StockOnHand, FixedDiscount, ExtraDiscount, TradePrice, RetailPrice, Amount AS [LineTotal], BatchNo, ExpiryDate, Att.Attributes "
            ' The left join keeps detail lines that have no attribute record, and their Attributes
            ' come back as DBNull. Attributes must match on row ID, product and bill number, and
            ' only records tagged with the purchase-bill source name qualify.
            Query += " From PurchaseBillDetail D Inner Join ProductsManager P ON P.Code=D.ProductCode Left Join (Select * From ItemAttributesStockDetail Where Source='" + GetSourceName(Sources.Purchase_Bill) _
                     + "') Att on Att.RowID=D.RowID And Att.ProductCode=D.ProductCode And D.POID=SourceID "
            Query += " Where POID = " & CLng(POID)
            Query += " Order By D.RowID"
            dtPODetails = conn.ExecuteDataTable(Query)
            For Each drPOP In dtPODetails.Rows
                strExpiryDate = String.Empty
                ' A null expiry gives an empty cell. Any other value is formatted as two-digit
                ' day, abbreviated month and four-digit year, joined by dashes.
                If Not drPOP("ExpiryDate") Is DBNull.Value Then
                    strExpiryDate = CDate(drPOP("ExpiryDate")).ToString("dd-MMM-yyyy")
                Else
                    strExpiryDate = String.Empty
                End If
                ' The arguments must follow dgvPurchase's column order. Money values are formatted
                ' N2, so 12.5 shows as "12.50". A DBNull price makes CDbl throw partway through
                ' the loop, and rows added before it stay in the grid.
                dgvPurchase.Rows.Add(drPOP("Barcode"), drPOP("ProductCode"), drPOP("Name"), drPOP("PackQuantity"), drPOP("Type"), _
                                     drPOP("Quantity"), drPOP("Bonus"), drPOP("StockOnHand"), CDbl(drPOP("TradePrice")).ToString("N2"), _
                                     CDbl(drPOP("RetailPrice")).ToString("N2"), CDbl(drPOP("FixedDiscount")).ToString("N2"), CDbl(drPOP("ExtraDiscount")).ToString("N2"), CDbl(drPOP("LineTotal")).ToString("N2"), drPOP("BatchNo"), strExpiryDate, drPOP("Attributes"))
            Next
            ' Because of the inner join with Suppliers, a bill whose supplier code has no
            ' Suppliers row returns nothing, and the header controls are left unchanged.
            Query = "  Select PO.*, S.Name From (Select * From PurchaseBill) PO Inner Join Suppliers S ON S.Code=PO.SupplierCode Where POID=" & CLng(POID).ToString
            dtPODetails = conn.ExecuteDataTable(Query)
            For Each drPO In dtPODetails.Rows
                txtSubTotal.Text = CDbl(drPO("SubTotal")).ToString("N2")
                txtFreight.Text = CDbl(drPO("Freight")).ToString("N2")
                ' The percentage box is always reset, while the amount discount is taken from the
                ' stored Discount column.
                txtDiscountPercentage.Text = "0.00"
                txtDiscountRs.Text = CDbl(drPO("Discount")).ToString("N2")
                txtPaidToday.Text = CDbl(drPO("AppliedAmount")).ToString("N2")
                txtTotalAmount.Text = CDbl(drPO("TotalAmount")).ToString("N2")
                txtPONo.Text = POID.ToString
                lkpSuppliers.EditValue = drPO("SupplierCode")
                txtSupplierInvNo.Text = drPO("SupplierInvoiceNo")
                dtpDate.Value = drPO("PurchaseDate")
            Next
        Catch ex As Exception
            ' Any failure from either query is shown as an information box. Finally still closes
            ' the connection and restores the default cursor.
            MsgBox(ex.Message, MsgBoxStyle.Information, g_ApplicationTitle)
        Finally
            conn.Close()
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The attribute join here still filters on the purchase-bill source name, even though the
    ''' detail rows come from the order tables.
    ''' </summary>
    Private Sub PopulateGridFromPurchaseOrder(ByVal POID As String)
        Dim dtPODetails As DataTable
        Dim drPOP, drPO As DataRow
        Dim strExpiryDate As String
        Dim conn As New DBConn
        Try
            conn.Open()
            Query = "  Select Barcode, D.ProductCode, [Name], PackQuantity, Type, Quantity, D.Bonus, 0 As StockOnHand, FixedDiscount, ExtraDiscount, TradePrice, RetailPrice, Amount AS [LineTotal], BatchNo, ExpiryDate, Att.Attributes "
            Query += " From PurchasesOrderDetail D Inner Join ProductsManager P ON P.Code=D.ProductCode Left Join (Select * From ItemAttributesStockDetail Where Source='" + GetSourceName(Sources.Purchase_Bill) _
                     + "') Att on Att.RowID=D.RowID And Att.ProductCode=D.ProductCode And D.POID=SourceID "
            Query += " Where POID = " & CLng(POID)
            Query += " Order By D.RowID"
            dtPODetails = conn.ExecuteDataTable(Query)
            For Each drPOP In dtPODetails.Rows
                strExpiryDate = String.Empty
                If Not drPOP("ExpiryDate") Is DBNull.Value Then
                    strExpiryDate = CDate(drPOP("ExpiryDate")).ToString("dd-MMM-yyyy")
                Else
                    strExpiryDate = String.Empty
                End If
                dgvPurchase.Rows.Add(drPOP("Barcode"), drPOP("ProductCode"), drPOP("Name"), drPOP("PackQuantity"), drPOP("Type"), _
                                     drPOP("Quantity"), drPOP("Bonus"), drPOP("StockOnHand"), CDbl(drPOP("TradePrice")).ToString("N2"), _
                                     CDbl(drPOP("RetailPrice")).ToString("N2"), CDbl(drPOP("FixedDiscount")).ToString("N2"), CDbl(drPOP("ExtraDiscount")).ToString("N2"), CDbl(drPOP("LineTotal")).ToString("N2"), drPOP("BatchNo"), strExpiryDate, drPOP("Attributes"))
            Next
            Query = "  Select PO.*, S.Name From (Select * From PurchasesOrder) PO Inner Join Suppliers S ON S.Code=PO.SupplierCode Where POID=" & CLng(POID).ToString
            dtPODetails = conn.ExecuteDataTable(Query)
            For Each drPO In dtPODetails.Rows
                txtSubTotal.Text = CDbl(drPO("SubTotal")).ToString("N2")
                txtFreight.Text = CDbl(drPO("Freight")).ToString("N2")
                txtDiscountPercentage.Text = "0.00"
                txtDiscountRs.Text = CDbl(drPO("Discount")).ToString("N2")
                txtPaidToday.Text = CDbl(drPO("AppliedAmount")).ToString("N2")
                txtTotalAmount.Text = CDbl(drPO("TotalAmount")).ToString("N2")
                ' The bill number box gets the next free bill number from GetNewPOID, not the
                ' order's POID.
                txtPONo.Text = GetNewPOID.ToString
                lkpSuppliers.EditValue = drPO("SupplierCode")
                txtSupplierInvNo.Text = drPO("SupplierInvoiceNo")
                dtpDate.Value = drPO("PurchaseDate")
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, g_ApplicationTitle)
        Finally
            conn.Close()
            Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "User Defined Funs"


    ''' <summary>
    ''' The next number is the largest POID plus one, so a maximum of 41 gives 42, and an empty
    ''' table gives 1. On an error the message is shown and the function returns 0, the default for
    ''' Long.
    ''' </summary>
    Public Function GetNewPOID() As Long
        Dim conn As New DBConn
        Try
            conn.Open()
            GetNewPOID = conn.ExecuteScalar("Select case when Max(POID) is null then 1 else Max(POID)+1 end From PurchaseBill")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            conn.Close()
        End Try
    End Function

    ''' <summary>
    ''' "12x10" gives 12 * 10 = 120, and either case of x works as the separator. "2x3x4" ignores
    ''' the third part and gives 6. A value with no separator throws IndexOutOfRangeException, and a
    ''' non-numeric part makes CInt throw.
    ''' </summary>
    Public Function GetNoOfItemsAgainstPackQuantity(ByVal PackQuantity As String) As Integer
        Dim PackSeparators() As Char = {"x"c, "X"c}
        Return CInt(PackQuantity.Split(PackSeparators)(0)) * CInt(PackQuantity.Split(PackSeparators)(1))
    End Function

    ''' <summary>
    ''' This handler is attached to Button2's Click event.
    ''' </summary>
    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Call SaveBill()
    End Sub

    Public Function VerifySave() As Boolean
        ' The checks run in order: supplier, rows, paid amount, freight, then paid against total.
        ' Only the first failure is reported.
        If lkpSuppliers.EditValue Is Nothing Then
            ShowMessageToast(Me, "Please select some supplier.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            lkpSuppliers.Focus()
            Return False
        End If
        If dgvPurchase.Rows.Count = 0 Then
            ShowMessageToast(Me, "Please add some Product Rows", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Return False
        End If
        ' An empty box becomes "0.00" so that the CDbl comparison below does not fail.
        If txtPaidToday.Text.Trim = String.Empty Then
            txtPaidToday.Text = "0.00"
        ElseIf IsNumeric(txtPaidToday.Text.Trim) = False Then
            ShowMessageToast(Me, "please enter Paid amount in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtPaidToday.Focus()
            Return False
        End If
        If txtFreight.Text.Trim = String.Empty Then
            txtFreight.Text = "0.00"
        ElseIf IsNumeric(txtFreight.Text.Trim) = False Then
            ShowMessageToast(Me, "please enter Freight in proper format", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtFreight.Focus()
            Return False
        End If
        ' txtTotalAmount is not validated here, so a non-numeric total makes CDbl throw. Paid 1500
        ' against a total of 1200 is rejected, while equal amounts pass.
        If CDbl(txtPaidToday.Text) > CDbl(txtTotalAmount.Text) Then
            ShowMessageToast(Me, "Paid Amount can not be greater than Actual Amount", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtPaidToday.Focus()
            Return False
        End If
        Return True
    End Function
#End Region

End Class
