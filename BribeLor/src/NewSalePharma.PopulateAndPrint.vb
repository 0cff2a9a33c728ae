' Loads a saved sale, sale return or sale order into the sale grid and header boxes, keeps the
' customer and product lookups filled, and prints or previews the invoice. Both loaders run the
' same shape of detail query and add each result row to dgvNewSale in the grid's column order.
' They then copy the single header row into the totals boxes and the customer lookup. The print
' button verifies, prints, saves, optionally opens recovery and resets, in that order. PrintReport
' builds a DSSalesInvoice dataset from the form's current controls, grid rows and the Options
' table, then picks a report layout.
Imports Utility
Imports Utility.ModGeneral
Imports Utility.Configuration
Imports Utility.Constants
Imports System.Math
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid
Imports DevExpress.XtraReports.UI

Partial Public Class NewSalePharma
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Functions"
    ''' <summary>
    ''' IsReturn only switches the detail table between SaleReturnDetail and SalesDetail; the header
    ''' query below always reads Sales, and attributes are always matched under the Sale_Invoice
    ''' source.
    ''' </summary>
    Private Sub PopulateGrid(ByVal SaleID As String, ByVal IsReturn As Boolean)
        Dim oDBConnection As New DBConn
        Try
            oDBConnection.Open()
            ' StockOnHand comes back as a constant 0, and Quantity is returned twice so the loaded
            ' amount is kept as Original_Quantity; the money discount is derived from the stored
            ' percentage, e.g. 10% on a retail price of 250 gives 10*250/100 = 25.
            Query = "  Select D.RowID, Barcode, D.ProductCode, [Name], PackQuantity, Type, D.RetailPrice, Quantity, D.Bonus, 0 As StockOnHand, " & _
            "D.Discount as [Discount%], D.Discount*RetailPrice/100 as Discount, Amount AS [LineTotal], D.BatchNo, Quantity as Original_Quantity, ExpiryDate, P.Company, Att.Attributes "
            ' Left joins keep detail lines that have no expiry record or no attributes; attributes
            ' must match on RowID, ProductCode and SaleID together.
            Query &= " From (Select * From " & IIf(IsReturn, "SaleReturnDetail", "SalesDetail") & ") D Inner Join ProductsManager P ON P.Code=D.ProductCode " & _
            "Left Join ExpiryManager E on E.ProductCode=D.ProductCode And D.BatchNo=E.BatchNo Left Join (Select * From ItemAttributesStockDetail Where Source='" & GetSourceName(Sources.Sale_Invoice) & "') Att on Att.RowID=D.RowID " & _
            "And Att.ProductCode=D.ProductCode And D.SaleID=Att.SourceID "
            ' CLng makes a non-numeric SaleID throw before any query runs; the Catch below reports
            ' it.
            Query &= " Where SaleID = " & CLng(SaleID)
            Query &= " Order By D.RowID"
            Dim oDataTable As DataTable = oDBConnection.ExecuteDataTable(Query)
            For Each Row As DataRow In oDataTable.Rows
                ' Values must be passed in the grid's column order; money fields are turned into
                ' N2 strings, so the grid holds text such as "1,250.00" rather than numbers.
                dgvNewSale.Rows.Add(Row("RowID"), Row("Barcode"), Row("ProductCode"), Row("Name"), Row("PackQuantity"), Row("Type"), CDbl(Row("RetailPrice")).ToString("N2"), _
                                    Row("Quantity"), Row("Bonus"), Row("StockOnHand"), CDbl(Row("Discount%")).ToString("N2"), CDbl(Row("Discount")).ToString("N2"), _
                CDbl(Row("LineTotal")).ToString("N2"), Row("BatchNo"), Row("Original_Quantity"), Row("ExpiryDate"), Row("Company"), Row("Attributes"))
            Next

            'Sale order
            Query = "  Select INV.*, C.Name From Sales INV " & _
            "Left Outer Join Customers C ON C.Code=INV.CustomerCode Where SaleID=" & CLng(SaleID)
            oDataTable = oDBConnection.ExecuteDataTable(Query)
            ' Only one header row is expected; if several came back, the last one would win.
            For Each row As DataRow In oDataTable.Rows
                txtSubTotal.Text = CDbl(row("SubTotal")).ToString("N2")
                ' The header stores only the discount amount, so the percentage box is reset to
                ' 0.00.
                txtDiscountPercentage.Text = "0.00"
                txtDiscountRs.Text = CDbl(row("Discount")).ToString("N2")
                txtFreight.Text = CDbl(row("Freight")).ToString("N2")
                txtSaleID.Text = SaleID.ToString

                ' A stored customer code of -1 is shown as no customer selected.
                lkpCustomers.EditValue = IIf(row("CustomerCode") IsNot Nothing _
                                AndAlso row("CustomerCode") = -1, Nothing, row("CustomerCode"))
                dtpSaleDateTime.Value = row("SaleDate")

                txtTotalAmount.Text = CDbl(row("TotalAmount")).ToString("N2")
                txtPaidAmount.Text = CDbl(row("PaidAmount")).ToString("N2")
            Next
        Catch ex As Exception
            ' A failure can leave the grid partly filled, since rows are added as they are read.
            MsgBox(ex.Message, MsgBoxStyle.Information, g_ApplicationTitle)
        Finally
            oDBConnection.Close()
            ' Runs on both success and failure, so the cursor is always restored.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Turns a sale order into a new sale: lines and attributes come from the order tables under
    ''' the Sale_Order source, but the sale date is left as it is and the ID is a new one.
    ''' </summary>
    Private Sub PopulateGridFromSaleOrder(ByVal SaleID As String)
        Dim oDBConnection As New DBConn
        Try
            oDBConnection.Open()
            Query = "  Select D.RowID, Barcode, D.ProductCode, [Name], PackQuantity, Type, D.RetailPrice, Quantity, D.Bonus, 0 As StockOnHand, " & _
            "D.Discount as [Discount%], D.Discount*D.RetailPrice/100 as Discount, Amount AS [LineTotal], D.BatchNo, Quantity as Original_Quantity, ExpiryDate, P.Company, Att.Attributes "
            Query &= " From SalesOrderDetail D Inner Join ProductsManager P ON P.Code=D.ProductCode " & _
            "Left Join ExpiryManager E on E.ProductCode=D.ProductCode And D.BatchNo=E.BatchNo Left Join (Select * From ItemAttributesStockDetail Where Source='" & GetSourceName(Sources.Sale_Order) & "') Att on Att.RowID=D.RowID " & _
            "And Att.ProductCode=D.ProductCode And D.SaleID=Att.SourceID "
            Query &= " Where SaleID = " & CLng(SaleID)
            Query &= " Order By D.RowID"
            Dim oDataTable As DataTable = oDBConnection.ExecuteDataTable(Query)
            For Each Row As DataRow In oDataTable.Rows
                dgvNewSale.Rows.Add(Row("RowID"), Row("Barcode"), Row("ProductCode"), Row("Name"), Row("PackQuantity"), Row("Type"), CDbl(Row("RetailPrice")).ToString("N2"), _
                                    Row("Quantity"), Row("Bonus"), Row("StockOnHand"), CDbl(Row("Discount%")).ToString("N2"), CDbl(Row("Discount")).ToString("N2"), _
                CDbl(Row("LineTotal")).ToString("N2"), Row("BatchNo"), Row("Original_Quantity"), Row("ExpiryDate"), Row("Company"), Row("Attributes"))
            Next

            'Sale order
            Query = "  Select INV.*, C.Name From SalesOrder INV " & _
            "Left Outer Join Customers C ON C.Code=INV.CustomerCode Where SaleID=" & CLng(SaleID)
            oDataTable = oDBConnection.ExecuteDataTable(Query)
            For Each row As DataRow In oDataTable.Rows
                txtSubTotal.Text = CDbl(row("SubTotal")).ToString("N2")
                txtDiscountPercentage.Text = "0.00"
                txtDiscountRs.Text = CDbl(row("Discount")).ToString("N2")
                txtFreight.Text = CDbl(row("Freight")).ToString("N2")
                ' The next free Sales ID replaces the order's own ID, so saving creates a new sale
                ' instead of reusing the order number.
                txtSaleID.Text = GetNewSaleID.ToString

                lkpCustomers.EditValue = IIf(row("CustomerCode") IsNot Nothing _
                                AndAlso row("CustomerCode") = -1, Nothing, row("CustomerCode"))
                txtTotalAmount.Text = CDbl(row("TotalAmount")).ToString("N2")
                txtPaidAmount.Text = CDbl(row("PaidAmount")).ToString("N2")
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, g_ApplicationTitle)
        Finally
            oDBConnection.Close()
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Only active customers are listed, sorted by name; the payment account is shown as the
    ''' account code and name joined by " --- ".
    ''' </summary>
    Public Sub PopulateCustomers()
        Dim Query As String = "Select Customers.Code, Customers.Name, COA.AccountCode + ' --- ' + COA.Name as [Payment Account], Terms.[Description] as [Payment Terms]," & _
                                            " VehicleNo From Customers Left Join Terms on Customers.TermsCode=Terms.Code Left Join ChartOfAccounts COA on Customers.ReceivableAccountCode=COA.AccountCode Where Customers.IsActive=1 Order By Name"
        Dim dt As DataTable = ExecuteDataTable(Query)

        'Customers
        XtraSuiteFunctions.SearchLookupEdit(lkpCustomers, dt, 8, 490, "Code", "Name", "Code,Name,Payment Account,Payment Terms", _
                         "100,130,130,130", "Code,Name,Payment Account,Payment Terms", "Name", "")


    End Sub

    ''' <summary>
    ''' After the customer manager dialog closes, the list is reloaded so a customer added there can
    ''' be picked at once.
    ''' </summary>
    Private Sub lkpCustomers_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles lkpCustomers.ButtonClick
        If e.Button.Caption = "Refresh" Then
            PopulateCustomers()
        ElseIf e.Button.Caption = "Add" Then
            Dim CustomerManager As New CustomersManager
            CustomerManager.ShowDialog()
            PopulateCustomers()
        End If
    End Sub

    ''' <summary>
    ''' Same Refresh/Add pattern as the customer lookup, reloading products after the dialog closes.
    ''' </summary>
    Private Sub lkpProducts_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles SearchLookUpEditProducts.ButtonClick
        If e.Button.Caption = "Refresh" Then
            PopulateProductsSearchLookupEdit()
        ElseIf e.Button.Caption = "Add" Then
            Dim ProductsManager As New ProductsManager
            ProductsManager.ShowDialog()
            PopulateProductsSearchLookupEdit()
        End If
    End Sub

    ''' <summary>
    ''' Returns one more than the highest SaleID, or 1 on an empty table, e.g. a maximum of 57 gives
    ''' 58; on an error it shows the message and returns the Long default of 0.
    ''' </summary>
    Public Function GetNewSaleID() As Long
        Dim ODBConnection As New DBConn
        Try
            ODBConnection.Open()
            Return ODBConnection.ExecuteScalar("Select case when Max(SaleID) is null then 1 else Max(SaleID)+1 end From Sales ")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ODBConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns -1 when SaleID is at or above the customer's latest sale and 0 otherwise, so it
    ''' reads as True/False in Boolean tests; e.g. with a latest sale of 40, ID 40 gives -1 and ID
    ''' 35 gives 0.
    ''' </summary>
    Public Function IsMaxSaleIDForCustomer(ByVal CustomerCode As String, ByVal SaleID As Long) As Long
        Dim ODBConnection As New DBConn
        Try
            ODBConnection.Open()
            Dim nMaxSaleID As Object = ODBConnection.ExecuteScalar("Select Max(SaleID) From Sales Where CustomerCode='" & Replace(CustomerCode, "'", "''") & "'")
            ' A customer with no sales yet gets 0.
            If nMaxSaleID Is Nothing Or nMaxSaleID Is DBNull.Value Then
                Return 0

            End If
            If SaleID >= nMaxSaleID Then
                Return -1
            Else
                Return 0
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ODBConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Printing happens before saving, so the invoice reflects the form as entered; if the save
    ''' fails, the method returns before the recovery and reset steps, leaving the form for
    ''' correction.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintnSave.Click
        If Not VerifySave() Then
            Return
        Else
            'PrintReports
            If BusinessType = BusinessTypes.Distribution Then
                PrintReportForDistribution(False)
            Else
                PrintReport(False)
            End If

            'Save
            SaveSale()
            If Not bLastSaveSucceeded Then Return

            'Recovery
            If lkpCustomers.EditValue IsNot Nothing And IsNumericGreaterThanZero(txtPaidAmount.Text) Then
                ShowRecoveryForm()
            End If
            ResetControls()
        End If
    End Sub

    ''' <summary>
    ''' Reads everything from the form's current state, so it can run before the sale is saved;
    ''' ShowPreview chooses a preview dialog over direct printing.
    ''' </summary>
    Public Sub PrintReport(ByVal ShowPreview As Boolean)
        Dim oDS As New DSSalesInvoice
        Dim CustomerAddress As String = String.Empty
        Dim CustomerPrevBalance As Double = 0
        Dim NetBalance As Double = 0
        ' Address and balances are looked up only for a real customer; otherwise they stay empty
        ' and zero.
        If lkpCustomers.EditValue IsNot Nothing AndAlso lkpCustomers.EditValue <> -1 Then
            Dim ODBConnection As New DBConn
            Try
                ODBConnection.Open()
                Query = "Select Address From Customers Where Code='" & Replace(lkpCustomers.EditValue.ToString, "'", "''") & "' "
                CustomerAddress = ODBConnection.ExecuteScalar(Query)
                ' In view mode the balance is taken as at this invoice, otherwise the customer's
                ' current balance; either way the sign is flipped before adding the form balance
                ' to get NetBalance.
                If bViewMode Then
                    CustomerPrevBalance = GetCustomerPrevBalanceForInvoice(txtSaleID.Text, lkpCustomers.EditValue, ODBConnection) * -1
                Else
                    CustomerPrevBalance = GetCustomerBalance(lkpCustomers.EditValue, ODBConnection) * -1
                End If

                NetBalance = CustomerPrevBalance + CDbl(txtBalance.Text)
            Finally
                ODBConnection.Close()
            End Try
        End If
        ' The balance is stored negated, so the Totals row's sign is the reverse of txtBalance.
        oDS.Totals.AddTotalsRow(txtSaleID.Text, CDbl(txtSubTotal.Text), CDbl(txtDiscountRs.Text), CDbl(txtTotalAmount.Text), _
                                CDbl(txtPaidAmount.Text), lkpCustomers.Text, -1 * CDbl(txtBalance.Text), CustomerAddress, dtpSaleDateTime.Value, CustomerPrevBalance, NetBalance)

        For Each dgvRow As DataGridViewRow In dgvNewSale.Rows
            ' An empty discount cell is printed as 0; quantity is converted with CInt, so
            ' fractional quantities are rounded.
            oDS.Products.AddProductsRow(dgvRow.Cells(GridColumns.Name).Value, CInt(dgvRow.Cells(GridColumns.Quantity).Value), CDbl(dgvRow.Cells(GridColumns.RetailPrice).Value), IIf(dgvRow.Cells(GridColumns.Discount).Value.ToString = String.Empty, 0, dgvRow.Cells(GridColumns.Discount).Value.ToString), CDbl(dgvRow.Cells(GridColumns.LineTotal).Value))
        Next

        ' If any option lookup fails, the Options row is not added and the report prints without
        ' business header details.
        Dim ODBConnection2 As New DBConn
        Dim BusinessTitle, Address1, Address2, TaxNo, Terms As String
        Try
            ODBConnection2.Open()
            Query = "Select Value From Options Where Name='BusinessTitle' "
            BusinessTitle = ODBConnection2.ExecuteScalar(Query)

            Query = "Select Value From Options Where Name='AddressLine1' "
            Address1 = ODBConnection2.ExecuteScalar(Query)

            Query = "Select Value From Options Where Name='AddressLine2' "
            Address2 = ODBConnection2.ExecuteScalar(Query)

            Query = "Select Value From Options Where Name='LicenseNo' "
            TaxNo = ODBConnection2.ExecuteScalar(Query)

            Query = "Select Value From Options Where Name='Terms' "
            Terms = ODBConnection2.ExecuteScalar(Query)
            oDS.Options.AddOptionsRow(BusinessTitle, Address1, Address2, TaxNo, Terms)

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ODBConnection2.Close()
        End Try


        Dim Report As New DevExpress.XtraReports.UI.XtraReport
        ' A thermal size that matches none of the listed values uses the same layout as
        ' Thermal_25_Inches.
        If InvoicePageType = InvoiceType.Thermal Then
            If ThermalInvoicePageSize = ThermalInvoiceSize.Thermal_25_Inches Then
                Report = New XtraReportSalesInvoice
            ElseIf ThermalInvoicePageSize = ThermalInvoiceSize.Thermal_30_Inches Then
                Report = New XtraReportSalesInvoice_3Inch
            ElseIf ThermalInvoicePageSize = ThermalInvoiceSize.Thermal_35_Inches Then
                Report = New XtraReportSalesInvoice_35Inch
            Else
                Report = New XtraReportSalesInvoice
            End If
        Else
            Report = New XtraReportA4SalesInvoice

            ' A4 invoices get the customer's receivable account code only when this sale is that
            ' customer's latest one.
            Dim CustomerAccountCode As String = If(lkpCustomers.EditValue IsNot Nothing, GetCustomerReceivableAccount(lkpCustomers.EditValue, False), "")
            ' Not on the Long result gives 0 for -1 and -1 for 0, so the code is cleared exactly
            ' when a later sale exists; txtSaleID.Text is converted to Long implicitly.
            If Not IsMaxSaleIDForCustomer(If(lkpCustomers.EditValue IsNot Nothing, lkpCustomers.EditValue, ""), txtSaleID.Text) Then
                CustomerAccountCode = ""
            End If
            CType(Report, XtraReportA4SalesInvoice).CustomerAccountCode = If(CustomerAccountCode Is Nothing, "", CustomerAccountCode)
            CType(Report, XtraReportA4SalesInvoice).bHideNetBalances = True
        End If

        ' Printer margins are ignored; left and top come from the configured LeftMargins and
        ' TopMargins, while right and bottom are zero.
        Report.DefaultPrinterSettingsUsing.UseMargins = False

        Report.Margins = New Printing.Margins(LeftMargins, 0, TopMargins, 0)
        Report.DataSource = oDS
        ' The shared report title is set before the report is shown or printed.
        g_ReportTitle = "Sale Invoice"

        If ShowPreview Then
            Report.ShowRibbonPreviewDialog()
        Else
            Report.Print()
        End If

        Cursor = Cursors.Default
    End Sub

#End Region

End Class
