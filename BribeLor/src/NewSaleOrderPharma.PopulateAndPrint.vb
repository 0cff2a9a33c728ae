' Loads a saved sale order into this form's grid and totals, or copies it into the NewSalePharma
' form so it can become a sale, and prints the order as an invoice. The two loaders run the same
' detail query and then the same header query, sharing the class-level Query field. The
' print-and-save click validates the order, prints it, saves it, and clears the form only when the
' save succeeded. PrintReport fills a DSSalesInvoice dataset from the form's controls, its grid
' rows and the Options table, then picks a report layout from GlobalOptions.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraReports.UI
Partial Public Class NewSaleOrderPharma
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Fills dgvNewSaleOrder and the header controls for an existing order and locks the action
    ''' buttons if the order was already converted. Rows are appended, so any rows already in the
    ''' grid stay.
    ''' </summary>
    Private Sub PopulateGrid(ByVal SaleorderID As String, ByVal IsReturn As Boolean)
        Dim MyConn As DBConn = New DBConn
        Try
            MyConn.Open()
            ' D.Discount holds a percentage, and the amount is derived per unit of retail price:
            ' 10% on a price of 250 gives 25. StockOnHand is always 0 here. Original_Quantity is a
            ' second copy of Quantity.
            Query = "  Select D.RowID, Barcode, D.ProductCode, [Name], PackQuantity, Type, D.RetailPrice, Quantity, D.Bonus, 0 As StockOnHand, " & _
                                "D.Discount as [Discount%], D.Discount*RetailPrice/100 as Discount, Amount AS [LineTotal], D.BatchNo, Quantity as Original_Quantity," & _
                                " ExpiryDate, P.Company, Att.Attributes "
            Query = Query & " From SalesOrderDetail D Inner Join ProductsManager P ON P.Code=D.ProductCode " & _
                                "Left Join ExpiryManager E on E.ProductCode=D.ProductCode And D.BatchNo=E.BatchNo" & _
                                " Left Join (Select * From ItemAttributesStockDetail Where Source='" & GetSourceName(Sources.Sale_Order) & "') Att on Att.RowID=D.RowID And Att.ProductCode=D.ProductCode And D.SaleID=Att.SourceID "
            ' CLng throws on non-numeric text, and the Catch below reports it. Because of the
            ' conversion, only a number is inserted into the SQL.
            Query = Query & " Where SaleID = " & CLng(SaleorderID)
            Query = Query & " Order By D.RowID"
            Dim dt As DataTable = MyConn.ExecuteDataTable(Query)
            For Each row As DataRow In dt.Rows
                ' Values are passed by position, so this order must match the grid's column order.
                ' Money values become N2 strings, for example 1234.5 shows as "1,234.50" under a
                ' culture that uses commas. A null in any CDbl column throws.
                dgvNewSaleOrder.Rows.Add(row("RowID"), _
                                        row("Barcode"), _
                                        row("ProductCode"), _
                                        row("Name"), _
                                        row("PackQuantity"), _
                                        row("Type"), _
                                        CDbl(row("RetailPrice")).ToString("N2"), _
                                        row("Quantity"), _
                                        row("Bonus"), _
                                        row("StockOnHand"), _
                                        CDbl(row("Discount%")).ToString("N2"), _
                                        CDbl(row("Discount")).ToString("N2"), _
                                        CDbl(row("LineTotal")).ToString("N2"), _
                                        row("BatchNo"), _
                                        row("Original_Quantity"), _
                                        row("ExpiryDate"), _
                                        row("Company"), _
                                        row("Attributes")
                                    )
            Next
            ' Reads the order header. If no row matches, the header controls keep their previous
            ' values.
            Query = "  Select INV.*, C.Name From SalesOrder INV Left Outer Join Customers C ON C.Code=INV.CustomerCode Where SaleID=" & CLng(SaleorderID)
            dt = MyConn.ExecuteDataTable(Query)
            For Each row As DataRow In dt.Rows
                txtSubTotal.Text = CDbl(row("SubTotal")).ToString("N2")
                ' The percentage box is reset, and only the stored discount amount is restored.
                txtDiscountPercentage.Text = "0.00"
                txtDiscountRs.Text = CDbl(row("Discount")).ToString("N2")
                txtFreight.Text = CDbl(row("Freight")).ToString("N2")

                txtSaleOrderID.Text = SaleorderID.ToString
                ' A stored customer code of -1 clears the lookup instead of selecting a customer.
                lkpCustomers.EditValue = If((Not row("CustomerCode") Is Nothing AndAlso row("CustomerCode") = -1), Nothing, row("CustomerCode"))
                dtpSaleOrderDateTime.Value = row("SaleDate")
                txtTotalAmount.Text = CDbl(row("TotalAmount")).ToString("N2")
                txtPaidAmount.Text = CDbl(row("PaidAmount")).ToString("N2")
                ' A converted order can no longer be converted, printed or saved from this form.
                If row("Converted").ToString = "1" Then
                    btnConvertToSale.Enabled = False
                    btnPrintnSave.Enabled = False
                    btnSave.Enabled = False
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, g_ApplicationTitle)
        Finally
            ' Runs on success and on error, so the connection is always closed and the cursor
            ' reset.
            MyConn.Close()
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Runs the same two queries as PopulateGrid but writes into the NewSalePharma form's grid and
    ''' controls. Unlike PopulateGrid, it does not check Converted and passes CustomerCode through
    ''' unchanged, including -1.
    ''' </summary>
    Private Sub ConvertSaleOrderToActualSale(ByVal SaleorderID As String, ByVal IsReturn As Boolean)
        Dim MyConn As DBConn = New DBConn
        Try
            MyConn.Open()
            ' As on the screen load, the discount amount is the percentage of the retail price.
            Query = "  Select D.RowID, Barcode, D.ProductCode, [Name], PackQuantity, Type, D.RetailPrice, Quantity, D.Bonus, 0 As StockOnHand, " & _
                                "D.Discount as [Discount%], D.Discount*RetailPrice/100 as Discount, Amount AS [LineTotal], D.BatchNo, Quantity as Original_Quantity," & _
                                " ExpiryDate, P.Company, Att.Attributes "
            Query = Query & " From SalesOrderDetail D Inner Join ProductsManager P ON P.Code=D.ProductCode " & _
                                "Left Join ExpiryManager E on E.ProductCode=D.ProductCode And D.BatchNo=E.BatchNo" & _
                                " Left Join (Select * From ItemAttributesStockDetail Where Source='" & GetSourceName(Sources.Sale_Order) & "') Att on Att.RowID=D.RowID And Att.ProductCode=D.ProductCode And D.SaleID=Att.SourceID "
            Query = Query & " Where SaleID = " & CLng(SaleorderID)
            Query = Query & " Order By D.RowID"
            Dim dt As DataTable = MyConn.ExecuteDataTable(Query)
            For Each row As DataRow In dt.Rows
                ' Positional values must match dgvNewSale's column order, which is the same layout
                ' used in PopulateGrid.
                NewSalePharma.dgvNewSale.Rows.Add(row("RowID"), _
                                        row("Barcode"), _
                                        row("ProductCode"), _
                                        row("Name"), _
                                        row("PackQuantity"), _
                                        row("Type"), _
                                        CDbl(row("RetailPrice")).ToString("N2"), _
                                        row("Quantity"), _
                                        row("Bonus"), _
                                        row("StockOnHand"), _
                                        CDbl(row("Discount%")).ToString("N2"), _
                                        CDbl(row("Discount")).ToString("N2"), _
                                        CDbl(row("LineTotal")).ToString("N2"), _
                                        row("BatchNo"), _
                                        row("Original_Quantity"), _
                                        row("ExpiryDate"), _
                                        row("Company"), _
                                        row("Attributes")
                                    )
            Next
            Query = "  Select INV.*, C.Name From SalesOrder INV Left Outer Join Customers C ON C.Code=INV.CustomerCode Where SaleID=" & CLng(SaleorderID)
            dt = MyConn.ExecuteDataTable(Query)
            For Each row As DataRow In dt.Rows
                NewSalePharma.txtSubTotal.Text = CDbl(row("SubTotal")).ToString("N2")
                NewSalePharma.txtDiscountPercentage.Text = "0.00"
                NewSalePharma.txtDiscountRs.Text = CDbl(row("Discount")).ToString("N2")
                NewSalePharma.txtFreight.Text = CDbl(row("Freight")).ToString("N2")

                ' The sale order's ID is written into the sale form's ID box.
                NewSalePharma.txtSaleID.Text = SaleorderID.ToString
                NewSalePharma.lkpCustomers.EditValue = row("CustomerCode")
                NewSalePharma.dtpSaleDateTime.Value = row("SaleDate")
                NewSalePharma.txtTotalAmount.Text = CDbl(row("TotalAmount")).ToString("N2")
                NewSalePharma.txtPaidAmount.Text = CDbl(row("PaidAmount")).ToString("N2")
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, g_ApplicationTitle)
        Finally
            MyConn.Close()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Lists only active customers, sorted by name. The payment account label joins the account
    ''' code and name with " --- ". The lookup's value is Code, its display is Name, and it shows
    ''' four columns with widths 100, 130, 130 and 130. The local Query hides the class-level field.
    ''' </summary>
    Public Sub PopulateCustomers()
        Dim Query As String = "Select Customers.Code, Customers.Name, COA.AccountCode + ' --- ' + COA.Name as [Payment Account], Terms.[Description] as [Payment Terms], VehicleNo From Customers Left Join Terms on Customers.TermsCode=Terms.Code Left Join ChartOfAccounts COA on Customers.ReceivableAccountCode=COA.AccountCode Where Customers.IsActive=1 Order By Name"
        Dim dt As DataTable = ExecuteDataTable(Query, Nothing)
        XtraSuiteFunctions.SearchLookupEdit(lkpCustomers, dt, 8, 490, "Code", "Name", "Code,Name,Payment Account,Payment Terms", "100,130,130,130", "Code,Name,Payment Account,Payment Terms", "Name", "")
    End Sub

    ''' <summary>
    ''' Buttons are told apart by caption. Add opens the customer manager as a modal dialog and then
    ''' reloads the list, so a customer added there can be picked at once.
    ''' </summary>
    Private Sub lkpCustomers_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles lkpCustomers.ButtonClick
        If e.Button.Caption = "Refresh" Then
            PopulateCustomers()
        ElseIf e.Button.Caption = "Add" Then
            Dim FrmCustomersManager As New CustomersManager
            FrmCustomersManager.ShowDialog()
            PopulateCustomers()
        End If
    End Sub

    ''' <summary>
    ''' Works the same way as the customer lookup buttons, but reloads the product list after
    ''' Refresh or after the modal product manager closes.
    ''' </summary>
    Private Sub lkpProducts_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles SearchLookUpEditProducts.ButtonClick
        If e.Button.Caption = "Refresh" Then
            PopulateProductsSearchLookupEdit()
        ElseIf e.Button.Caption = "Add" Then
            Dim FrmProductsManager As New ProductsManager
            FrmProductsManager.ShowDialog()
            PopulateProductsSearchLookupEdit()
        End If
    End Sub

   
    ''' <summary>
    ''' Returns one more than the highest SaleID, or 1 when SalesOrder is empty. For example, a
    ''' maximum of 41 gives 42. On an error the message is shown and the function returns 0, the
    ''' default for Long.
    ''' </summary>
    Public Function GetNewSaleID() As Long
        Dim MyConn As DBConn = New DBConn
        Try
            MyConn.Open()
            GetNewSaleID = MyConn.ExecuteScalar("Select case when Max(SaleID) is null then 1 else Max(SaleID)+1 end From SalesOrder")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            MyConn.Close()
        End Try
    End Function

    ''' <summary>
    ''' The invoice is printed before SaveSale runs. The form is reset only when bLastSaveSucceeded
    ''' reports success, otherwise the entered order stays on screen.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintnSave.Click
        If Not VerifySave() Then Exit Sub
        ' The distribution business type uses its own print routine, and every other type uses
        ' PrintReport.
        If BusinessType = BusinessTypes.Distribution Then
            PrintReportForDistribution(False)
        Else
            PrintReport(False)
        End If
        SaveSale()
        If bLastSaveSucceeded Then ResetControls()
    End Sub

    ''' <summary>
    ''' Customer details are fetched only when a real customer (not -1) is selected. This block has
    ''' no Catch, so a database error goes to the caller after the connection closes. Balances are
    ''' negated and then combined: if GetCustomerBalance returns -500, CustomerBalance is 500, and
    ''' with txtBalance "200" NetBalance becomes 700.
    ''' </summary>
    Public Sub PrintReport(ByVal ShowPreview As Boolean)
        Dim objsalesinvoice As New DSSalesInvoice
        Dim CustomerAddress As String = String.Empty
        Dim CustomerBalance As Double = 0
        Dim NetBalance As Double = 0
        If Not lkpCustomers.EditValue Is Nothing AndAlso lkpCustomers.EditValue <> -1 Then
            Dim MyConn As DBConn = New DBConn
            Try
                MyConn.Open()
                Query = "Select Address From Customers Where Code='" & lkpCustomers.EditValue.ToString.Replace("'", "''") & "' "
                CustomerAddress = MyConn.ExecuteScalar(Query)
                CustomerBalance = GetCustomerBalance(lkpCustomers.EditValue, MyConn) * -1
                NetBalance = CustomerBalance + txtBalance.Text
            Finally
                MyConn.Close()
            End Try
        End If
        ' The form's balance is negated for the invoice, so "150" becomes -150. Text values are
        ' converted implicitly to the dataset's column types.
        objsalesinvoice.Totals.AddTotalsRow(txtSaleOrderID.Text, txtSubTotal.Text, txtDiscountRs.Text, txtTotalAmount.Text, txtPaidAmount.Text, lkpCustomers.Text, (txtBalance.Text * -1), CustomerAddress, dtpSaleOrderDateTime.Value, CustomerBalance, NetBalance)

        ' An empty discount cell is sent as 0. Other cells are passed as they appear in the grid.
        For Each row As DataGridViewRow In dgvNewSaleOrder.Rows
            objsalesinvoice.Products.AddProductsRow(row.Cells(GridColumns.Name).Value, _
                                                    row.Cells(GridColumns.Quantity).Value, _
                                                    row.Cells(GridColumns.RetailPrice).Value, _
                                                    IIf(row.Cells(GridColumns.Discount).Value.ToString = String.Empty, 0, row.Cells(GridColumns.Discount).Value.ToString), _
                                                    row.Cells(GridColumns.LineTotal).Value)
        Next

        Dim MyConn2 As DBConn = New DBConn
        Try
            MyConn2.Open()
            Dim BusinessTitleReport As String
            Dim AddressLine1 As String
            Dim AddressLine2 As String
            Dim LicenseNo As String
            Dim Terms As String

            ' Five header values are read one by one from Options by name. If any read fails, the
            ' message is shown and no Options row is added, but printing still goes on.
            Query = "Select Value From Options Where Name='BusinessTitle' "
            BusinessTitleReport = MyConn2.ExecuteScalar(Query)

            Query = "Select Value From Options Where Name='AddressLine1' "
            AddressLine1 = MyConn2.ExecuteScalar(Query)


            Query = "Select Value From Options Where Name='AddressLine2' "
            AddressLine2 = MyConn2.ExecuteScalar(Query)

            Query = "Select Value From Options Where Name='LicenseNo' "
            LicenseNo = MyConn2.ExecuteScalar(Query)

            Query = "Select Value From Options Where Name='Terms' "
            Terms = MyConn2.ExecuteScalar(Query)

            objsalesinvoice.Options.AddOptionsRow(BusinessTitleReport, AddressLine1, AddressLine2, LicenseNo, Terms)

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            MyConn2.Close()
        End Try

        Dim xrReport As DevExpress.XtraReports.UI.XtraReport = New DevExpress.XtraReports.UI.XtraReport
        ' Each thermal size maps to its own report class, and an unknown size falls back to the
        ' default thermal layout. The A4 layout hides net balances when no customer is selected or
        ' the form is in view mode.
        If GlobalOptions.InvoicePageType = Utility.InvoiceType.Thermal Then
            If GlobalOptions.ThermalInvoicePageSize = Utility.ThermalInvoiceSize.Thermal_25_Inches Then
                xrReport = New XtraReportSalesInvoice
            ElseIf GlobalOptions.ThermalInvoicePageSize = Utility.ThermalInvoiceSize.Thermal_30_Inches Then
                xrReport = New XtraReportSalesInvoice_3Inch
            ElseIf GlobalOptions.ThermalInvoicePageSize = Utility.ThermalInvoiceSize.Thermal_35_Inches Then
                xrReport = New XtraReportSalesInvoice_35Inch
            Else
                xrReport = New XtraReportSalesInvoice
            End If
        Else
            xrReport = New XtraReportA4SalesInvoice
            DirectCast(xrReport, XtraReportA4SalesInvoice).bHideNetBalances = IIf(lkpCustomers.EditValue Is Nothing Or bViewMode, True, False)
        End If
        ' Printer default margins are turned off, so only the configured left and top margins
        ' apply, and the right and bottom margins are zero.
        xrReport.DefaultPrinterSettingsUsing.UseMargins = False
        xrReport.Margins = New System.Drawing.Printing.Margins(GlobalOptions.LeftMargins, 0, GlobalOptions.TopMargins, 0)
        xrReport.DataSource = objsalesinvoice
        g_ReportTitle = "Sale Invoice"

        ' Shows a preview when asked to, and otherwise sends the report straight to the printer.
        If ShowPreview Then
            xrReport.ShowRibbonPreviewDialog()
        Else
            xrReport.Print()
        End If
        Cursor = Cursors.Default
    End Sub
  
End Class
