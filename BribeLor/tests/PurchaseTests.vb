' The purchase screens (suppliers, purchase bill, purchase return) on a fresh seeded database, driven as a user
' drives them: fields filled, buttons clicked, then the tables read.
<Collection("Database")>
Public Class PurchaseTests
    Implements IDisposable

    ''' <summary>
    ''' This list holds every form the test opens, so Dispose can release them all after each test,
    ''' whether the test passed or failed.
    ''' </summary>
    Private ReadOnly mForms As New List(Of Form)

    Public Sub New()
        ' The constructor runs before every test, so each test starts from a fresh database with
        ' the same two products.
        UseFreshDatabase()
        ' Two products: an expiring one with batches, and a plain one.
        AddProduct(1, "Panadol", "10000000001", 1, 8, 10)
        ' This product is passed an expires flag of 0, so its purchase writes no batch row, unlike
        ' Panadol.
        AddProduct(2, "Soap", "20000000002", 0, 20, 25)
    End Sub

    ''' <summary>
    ''' Forms are disposed in the order they were opened; a form added twice would be disposed
    ''' twice.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In mForms
            f.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Stock and value are inserted as 0, so every stock figure the tests read comes from the
    ''' purchase screens alone. The purchase price fills both purchase columns and the sale price
    ''' fills both sale columns.
    ''' </summary>
    Private Shared Sub AddProduct(ByVal code As Long, ByVal name As String, ByVal barcode As String, ByVal expires As Int16, ByVal purchase As Decimal, ByVal sale As Decimal)
        Execute(cmd.GetCommand_ProductsManager_Insert(code, name, "", "", "1x1", 0, 0, purchase, purchase, sale, sale, "", "", 1, Now, 0, expires, barcode, "", 1, "", "", "", 0, 0, 0, 0))
    End Sub

    ''' <summary>
    ''' Open creates the form, registers it for disposal and shows it through Shown, so tests never
    ''' dispose the forms they open themselves.
    ''' </summary>
    Private Function Open(Of T As {Form, New})() As T
        Dim f As New T
        mForms.Add(f)
        Return Shown(f)
    End Function

    Private Function AddSupplier(ByVal name As String) As Long
        Dim form = Open(Of SuppliersManager)()
        ' The code is read before Add, from the number the screen proposes for the new supplier.
        Dim code = CLng(form.txtCode.Text)
        form.txtName.Text = name
        Click(form.btnAdd)
        Return code
    End Function

    ' Panadol picked from the product lookup with a batch, then Soap scanned by its barcode and its quantity changed
    ' in the grid.
    Private Sub EnterTwoLines(ByVal bill As PurchaseBill)
        Pick(bill.SearchLookUpEditProducts, 1L)
        ' Picking the product fills in its purchase price of 8 from the product row.
        Assert.Equal("8.00", bill.txtPurchasePrice.Text)
        bill.txtQuantity.Text = "10"
        bill.txtBatchNo.Text = "B1"
        ' The expiry date is set two years ahead, so the batch is still valid whenever the test
        ' runs.
        bill.dtpExpiryDate.Value = New Date(Today.Year + 2, 3, 5)
        Click(bill.btnAdd)

        bill.txtBarcode.Text = "20000000002"
        ' Pressing Enter in the barcode box adds Soap as the second line, and its quantity is then
        ' changed in the grid.
        Act(Sub() Raise(bill.txtBarcode, "OnKeyUp", New KeyEventArgs(Keys.Enter)))
        Act(Sub() bill.dgvPurchase.Rows(1).Cells("Quantity").Value = "5")
        Assert.Equal(2, bill.dgvPurchase.Rows.Count)
        ' The sub total is 10 × 8 + 5 × 20 = 180.
        Assert.Equal("180", bill.txtSubTotal.Text)
    End Sub

    <Fact>
    Public Sub NewSupplierGetsItsPayableLedgerAccount()
        Dim code = AddSupplier("Acme Traders")

        Dim row = Table("Select Name, PayableAccountCode, IsActive From Suppliers Where Code=" & code).Rows(0)
        Assert.Equal("Acme Traders", row("Name"))
        Dim account = CStr(row("PayableAccountCode"))
        Assert.StartsWith("002-003", account)
        Assert.Equal("Acme Traders", Scalar("Select Name From ChartOfAccounts Where AccountCode='" & account & "'"))
    End Sub

    <Fact>
    Public Sub BillOfTwoProductsRaisesStockAndPostsBalancedJournal()
        Dim supplier = AddSupplier("Acme Traders")
        Dim bill = Open(Of PurchaseBill)()
        ' A fresh database makes this the first purchase order, numbered 1.
        Assert.Equal("1", bill.txtPONo.Text)
        bill.lkpSuppliers.EditValue = supplier
        EnterTwoLines(bill)
        bill.txtFreight.Text = "10"
        bill.txtDiscountPercentage.Text = "10"
        ' A 10% discount on 180 is 18, and 180 − 18 + 10 freight = 172.
        Assert.Equal("172", bill.txtTotalAmount.Text)
        ' This button is the one that saves; the checks below read what the save wrote.
        Click(bill.Button2)

        Dim header = Table("Select SupplierCode, SubTotal, Freight, Discount, TotalAmount From PurchaseBill Where POID=1").Rows(0)
        Assert.Equal(supplier, CLng(header("SupplierCode")))
        Assert.Equal(172D, CDec(header("TotalAmount")))
        Assert.Equal(2, Scalar("Select Count(*) From PurchaseBillDetail Where POID=1"))
        Assert.Equal(10.0, CDbl(Scalar("Select CurrentStockLoose From ProductsManager Where Code=1")))
        Assert.Equal(5.0, CDbl(Scalar("Select CurrentStockLoose From ProductsManager Where Code=2")))
        Dim batch = Table("Select Stock, ExpiryDate From ExpiryManager Where ProductCode='1' And BatchNo='B1'").Rows(0)
        Assert.Equal(10.0, CDbl(batch("Stock")))
        Assert.Equal(New Date(Today.Year + 2, 3, 5), CDate(batch("ExpiryDate")).Date)
        Assert.Equal(0, Scalar("Select Count(*) From ExpiryManager Where ProductCode='2'"))
        Assert.Equal(2, Scalar("Select Count(*) From InventoryLedger Where Source='" & GetSourceName(Sources.Purchase_Bill) & "'"))
        Dim journal = Table("Select Sum(DebitAmount) As D, Sum(CreditAmount) As C From Journal Where Source='" & GetSourceName(Sources.Purchase_Bill) & "'").Rows(0)
        Assert.Equal(208.0, CDbl(journal("D")))
        Assert.Equal(208.0, CDbl(journal("C")))
        ' The supplier's balance goes down by the bill total, so a supplier who is owed money
        ' shows a negative balance.
        Assert.Equal(-172.0, CDbl(Scalar("Select Balance From Suppliers Where Code=" & supplier)))
        ' The screen is ready for the next bill.
        Assert.Equal(0, bill.dgvPurchase.Rows.Count)
        ' After saving, the grid is cleared and the next purchase order number is proposed.
        Assert.Equal("2", bill.txtPONo.Text)

        ' In view mode the screen loads the saved bill by its ID instead of starting a new one.
        Dim view As New PurchaseBill With {.bViewMode = True, .PurchaseOrderID = 1}
        mForms.Add(Shown(view))
        Assert.Equal("View Purchase Bill", view.Text)
        Assert.Equal(2, view.dgvPurchase.Rows.Count)
        Assert.Equal("172.00", view.txtTotalAmount.Text)
    End Sub

    <Fact>
    Public Sub BillWithoutSupplierOrLinesIsRefused()
        Dim supplier = AddSupplier("Acme Traders")
        Dim bill = Open(Of PurchaseBill)()
        bill.lkpSuppliers.EditValue = supplier
        ' With a supplier but no lines, SaveBill returns False.
        Assert.False(bill.SaveBill())

        EnterTwoLines(bill)
        ' With the lines in place but the supplier cleared, Save writes no bill and no stock and
        ' leaves the grid as it was.
        bill.lkpSuppliers.EditValue = Nothing
        Click(bill.Button2)
        Assert.Equal(0, Scalar("Select Count(*) From PurchaseBill"))
        Assert.Equal(0.0, CDbl(Scalar("Select Sum(CurrentStockLoose) From ProductsManager")))
        Assert.Equal(2, bill.dgvPurchase.Rows.Count)
    End Sub

    <Fact>
    Public Sub PurchaseReturnLowersStock()
        Dim supplier = AddSupplier("Acme Traders")
        Dim bill = Open(Of PurchaseBill)()
        bill.lkpSuppliers.EditValue = supplier
        EnterTwoLines(bill)
        Click(bill.Button2)

        Dim ret = Open(Of PurchaseReturn)()
        ret.lkpSuppliers.EditValue = supplier
        Pick(ret.SearchLookUpEditProducts, 2L)
        ' The return price is filled in from Soap's purchase price of 20.
        Assert.Equal("20.00", ret.txtReturnPrice.Text)
        ret.txtQuantity.Text = "2"
        Click(ret.btnAdd)
        ' 2 × 20 = 40.
        Assert.Equal("40", ret.txtTotalAmount.Text)
        Click(ret.btnSave)

        Assert.Equal(40D, CDec(Scalar("Select TotalAmount From PurchaseReturn Where PRID=1")))
        Assert.Equal(1, Scalar("Select Count(*) From PurchaseReturnDetail Where PRID=1"))
        ' 5 bought less 2 returned leaves 3.
        Assert.Equal(3.0, CDbl(Scalar("Select CurrentStockLoose From ProductsManager Where Code=2")))
        Dim journal = Table("Select Sum(DebitAmount) As D, Sum(CreditAmount) As C From Journal Where Source='" & GetSourceName(Sources.Purchase_Return) & "'").Rows(0)
        Assert.Equal(40.0, CDbl(journal("D")))
        Assert.Equal(40.0, CDbl(journal("C")))
        Assert.Equal(0, ret.dgvPR.Rows.Count)
    End Sub

    <Fact>
    Public Sub PrintBarcodesHandsTheLinesToTheLabelReport()
        Dim bill = Open(Of PurchaseBill)()
        EnterTwoLines(bill)
        Dim pages As New List(Of String)
        ' For each dialog the callback records its caption and the text of its text boxes, so each
        ' label page can be checked after the dialogs close.
        CloseDialogs(Sub() bill.btnPrintBarcodes.PerformClick(), onDialog:=Sub(f) pages.Add(f.Text & " " & String.Join(" ", f.Controls.OfType(Of TextBox)().Select(Function(t) t.Text))))

        ' The click opens one label page per grid line.
        Assert.Equal(2, pages.Count)
        ' Each line's label shows its name, sale price and barcode.
        Assert.Contains("BarcodeXtraReport", pages(0))
        Assert.Contains("Panadol", pages(0))
        Assert.Contains("10000000001", pages(0))
        Assert.Contains("Soap", pages(1))
        Assert.Contains("Rs. 25", pages(1))
        Assert.Contains("20000000002", pages(1))
        ' One label holds three units: 5 units take 2 copies.
        Assert.Equal(2, g_PrintCopies)
    End Sub
End Class
