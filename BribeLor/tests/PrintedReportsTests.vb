' Printing jobs: a saved sale printed from the sale screen and a journal voucher printed from its
' screen. What the report was handed is read from the page it laid out (XtraReport.LastPageText).
Imports DevExpress.XtraReports.UI

<Collection("Database")>
Public Class PrintedReportsTests

    ''' <summary>
    ''' Deleting before inserting leaves exactly one row per option name, whether or not the option
    ''' already existed, so each test case can overwrite what an earlier case set.
    ''' </summary>
    Private Shared Sub SetOption(ByVal name As String, ByVal value As String)
        Execute("Delete From Options Where Name='" & name & "'", "Insert Into Options (Name, Value) Values ('" & name & "', '" & value & "')")
    End Sub

    ' The shop's options, customer 1 and products 1 and 2 (prices 100 and 50, 50 in stock).
    Private Shared Sub PrepareShop()
        SetOption("BusinessTitle", "Corner Pharmacy")
        SetOption("AddressLine1", "12 Mall Road")
        SetOption("AddressLine2", "Lahore")
        SetOption("LicenseNo", "LIC-77")
        SetOption("Terms", "Goods once sold are not returned")
        ' The customer is inserted with code "1", which is the value the sale screen's customer
        ' lookup is later set to.
        Execute(cmd.GetCommand_Customers_Insert("1", "Ali Traders", "", "", "", "", "", "5 Canal View", "Lahore", "", "", "", "", 0, 1, Now, 1, "001-002", Nothing))
        Execute(cmd.GetCommand_ProductsManager_Insert(1, "Panadol", "GSK", "", "1X1", 50, 3000, 60, 60, 100, 100, "", "", 1, Now, -1, 0, "", "", 1, "", "", "", 0, 0, 0, 0))
        Execute(cmd.GetCommand_ProductsManager_Insert(2, "Brufen", "Abbott", "", "1X1", 50, 1500, 30, 30, 50, 50, "", "", 1, Now, -1, 0, "", "", 1, "", "", "", 0, 0, 0, 0))
    End Sub

    ' Sells two of each product to customer 1 on the sale screen with Save & Print; returns the
    ' windows the printing opened.
    Private Shared Function SellTwoLinesAndPrint() As List(Of String)
        ' The form is shown before its controls are filled and is closed in Finally, so a failing
        ' click or assertion does not leave a sale screen open for the next test.
        Dim sale As New NewSalePharma
        sale.Show()
        Try
            sale.lkpCustomers.EditValue = 1L
            ' Each pass picks one product, types quantity 2 and adds a line, giving two lines: 2 ×
            ' 100 = 200 and 2 × 50 = 100.
            For Each product In {1L, 2L}
                sale.SearchLookUpEditProducts.EditValue = product
                sale.txtQuantity.Text = "2"
                sale.btnAdd.PerformClick()
            Next
            ' One click both saves and prints; CloseDialogs runs it, and the captions it returns
            ' are what the caller checks for the print preview.
            Return CloseDialogs(Sub() sale.btnPrintnSave.PerformClick())
        Finally
            sale.Close()
        End Try
    End Function

    ''' <summary>
    ''' Page type and page size together choose the invoice layout: for example, Thermal with 3.0
    ''' gives the 3-inch report, while A4 gives the A4 report whatever the size.
    ''' </summary>
    <Theory>
    <InlineData("Thermal", "2.5", "XtraReportSalesInvoice")>
    <InlineData("Thermal", "3.0", "XtraReportSalesInvoice_3Inch")>
    <InlineData("A4", "2.5", "XtraReportA4SalesInvoice")>
    Public Sub SaleIsPrintedWithItsLinesTotalsCustomerAndOptions(ByVal pageType As String, ByVal pageSize As String, ByVal report As String)
        UseFreshDatabase()
        PrepareShop()
        SetOption("InvoicePageType", pageType)
        SetOption("InvoicePageSize", pageSize)
        ' The options are reloaded after they are written, so the sale screen uses this case's
        ' page type and size rather than values loaded earlier.
        BribeLor.Utility.GlobalOptions.LoadOptions()

        ' No printer is installed here, so printing shows the page instead.
        Dim dialogs = SellTwoLinesAndPrint()
        ' With no printer there is exactly one window, the preview, and its caption names the
        ' report class that was chosen.
        Assert.Equal("Print Preview - " & report, dialogs.Single().Trim())
        ' A fresh database makes this the first sale, so its SaleID is 1 and both added lines are
        ' stored under it.
        Assert.Equal(2, CInt(Scalar("Select Count(*) From SalesDetail Where SaleID=1")))

        ' The page text is read only after the preview has been closed, so it holds the last page
        ' that this print laid out.
        Dim page = XtraReport.LastPageText
        ' The report name comes first, followed by the title, both address lines and the licence
        ' in that order, each on its own line.
        Assert.StartsWith(report & vbCrLf & "Corner Pharmacy" & vbCrLf & "12 Mall Road" & vbCrLf & "Lahore" & vbCrLf & "LIC-77" & vbCrLf, page)
        Assert.Contains("Customer: Ali Traders", page)
        Assert.Contains("Invoice #: 1", page)
        ' Each row reads name, quantity, price, discount, amount; for example, Panadol is 2 ×
        ' 100.00 with 0.00 discount, giving 200.00.
        Assert.Contains(vbCrLf & "Panadol  2  100.00  0.00  200.00" & vbCrLf & "Brufen  2  50.00  0.00  100.00" & vbCrLf, page)
        ' The sub total 200 + 100 = 300 with no discount, so the total equals the sub total.
        Assert.Contains(vbCrLf & "Sub Total  300.00" & vbCrLf & "Discount  0.00" & vbCrLf & "Total  300.00" & vbCrLf, page)
        Assert.Contains(vbCrLf & "Goods once sold are not returned" & vbCrLf, page)
    End Sub

    <Fact>
    Public Sub JournalVoucherPrintsItsLines()
        UseFreshDatabase()
        Dim voucher As New JournalVoucher
        voucher.Show()
        Try
            voucher.txtPreparedBy.Text = "Sana"
            ' One debit line and one credit line of 150 each are added, so the voucher balances
            ' before it is printed.
            For Each line In {New With {.Code = "001-001", .Memo = "Cash in", .Debit = True}, New With {.Code = "003-001", .Memo = "Capital", .Debit = False}}
                voucher.txtAccountCode.Text = line.Code
                voucher.txtDescription.Text = line.Memo
                voucher.txtAmount.Text = "150"
                ' Both radio buttons are set explicitly, so the line's side does not depend on
                ' which button was checked after the previous Add.
                voucher.rbDebit.Checked = line.Debit
                voucher.rbCredit.Checked = Not line.Debit
                voucher.btnAdd.PerformClick()
            Next
            voucher.btnPrint.PerformClick()
        Finally
            ' The previews are copied with ToList before being closed, because closing a form
            ' changes OpenForms while it is being enumerated.
            For Each preview In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Text.StartsWith("Print Preview")).ToList()
                preview.Close()
            Next
            voucher.Close()
        End Try

        Dim page = XtraReport.LastPageText
        Assert.StartsWith("XtraReportVoucher" & vbCrLf & "Journal Voucher" & vbCrLf, page)
        ' The second column is the account name from the chart of accounts, not the memo: 001-001
        ' prints as Petty Cash while its memo is Cash in.
        Assert.Contains(vbCrLf & "001-001  Petty Cash  Cash in  150.00  0.00" & vbCrLf & "003-001  Capital  Capital  0.00  150.00" & vbCrLf, page)
        ' Debit and credit totals are both 150.00, and the preparer's name follows the totals line
        ' directly.
        Assert.Contains(vbCrLf & "Total  150.00  150.00" & vbCrLf & "Prepared By: Sana", page)
    End Sub
End Class
