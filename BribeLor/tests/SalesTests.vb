' The sales screens driven as a user drives them: fill the controls, click the buttons, read the
' tables. Stock that a purchase would bring is written straight into ProductsManager.
<Collection("Database")>
Public Class SalesTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh database before every test keeps codes and IDs predictable, starting from 1.
    ''' </summary>
    Public Sub New()
        UseFreshDatabase()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Dispose runs after every test, including the tests that start the main window.
        CloseMain()
    End Sub

    ''' <summary>
    ''' The code is looked up by name after the add, so names must be unique within a test.
    ''' </summary>
    Private Shared Function AddCustomer(ByVal name As String) As Long
        Dim frm = Shown(New CustomersManager)
        frm.txtName.Text = name
        Click(frm.btnAdd)
        frm.Close()
        Return CLng(Scalar("Select Code From Customers Where Name='" & name & "'"))
    End Function

    ''' <summary>
    ''' Stock is written in three places so they agree: the product row, location 1 and the item
    ''' attributes. Value is stock × cost, for example 50 × 60 = 3000 for Rice.
    ''' </summary>
    Private Shared Function AddProduct(ByVal name As String, ByVal price As Double, ByVal stock As Integer, ByVal cost As Double) As Long
        Dim frm = Shown(New ProductsManager)
        frm.txtName.Text = name
        frm.txtSalePriceLoose.Text = price.ToString()
        Click(frm.btnAdd)
        frm.Close()
        Dim code = CLng(Scalar("Select Code From ProductsManager Where Name='" & name & "'"))
        ' The product row is updated after the screen has added it, so the screen itself never
        ' records any stock.
        Execute("Update ProductsManager Set CurrentStockLoose=" & stock & ", CurrentValue=" & stock * cost & " Where Code=" & code,
                BribeLor.cmd.GetCommand_StockByLocation_Insert(1, code, "", stock, CDec(stock * cost)),
                BribeLor.cmd.GetCommand_ItemAttributesCurrentStock_Insert(code, "", stock, CDec(stock * cost), "001-007", "", ""))
        Return code
    End Function

    Private Shared Function Stock(ByVal code As Long) As Double
        Return CDbl(Scalar("Select CurrentStockLoose From ProductsManager Where Code=" & code))
    End Function

    Private Shared Sub AddLine(ByVal frm As NewSalePharma, ByVal code As Long, ByVal quantity As Integer)
        Pick(frm.SearchLookUpEditProducts, code)
        frm.txtQuantity.Text = quantity.ToString()
        Click(frm.btnAdd)
    End Sub

    ' A credit sale (nothing paid) of the given lines to the customer; returns its SaleID.
    Private Shared Function Sell(ByVal customer As Long, ByVal ParamArray lines As Long()) As Long
        Dim frm = Shown(New NewSalePharma)
        ' The sale ID is read before saving, from the number the screen proposes.
        Dim id = CLng(frm.txtSaleID.Text)
        Pick(frm.lkpCustomers, customer)
        For i = 0 To lines.Length - 1 Step 2
            AddLine(frm, lines(i), CInt(lines(i + 1)))
        Next
        ' Nothing is typed into the paid amount, so the sale is saved on credit against the
        ' customer.
        Click(frm.btnSave)
        frm.Close()
        Return id
    End Function

    <Fact>
    Public Sub AddingCustomerMakesItsLedgerAccount()
        Dim customer = AddCustomer("Ali Traders")
        Dim account = CStr(Scalar("Select ReceivableAccountCode From Customers Where Code=" & customer))
        Assert.Equal("Ali Traders", Scalar("Select Name From ChartOfAccounts Where AccountCode='" & account & "'"))
        ' The customer's ledger account is created under the customers' header account.
        Assert.Equal(GetCustomersHeaderAccount(), Scalar("Select ParentAccountCode From ChartOfAccounts Where AccountCode='" & account & "'"))
    End Sub

    ' Add_ChartOfAccounts writes on its own connection while the product insert's transaction is open.
    <Fact>
    Public Sub AddingProductMakesItsLedgerAccounts()
        ' The option is turned on in the table and then reloaded, so the product screen sees it.
        Execute("Update Options Set Value='1' Where Name='AutomaticInventoryLedgers'")
        BribeLor.Utility.GlobalOptions.LoadOptions()
        Dim product = AddProduct("Green Tea", 120, 0, 0)
        Dim row = Table("Select InventoryAccountCode, COGSAccountCode, IncomeAccountCode From ProductsManager Where Code=" & product).Rows(0)
        For Each column In {"InventoryAccountCode", "COGSAccountCode", "IncomeAccountCode"}
            Assert.Equal("Green Tea", Scalar("Select Name From ChartOfAccounts Where AccountCode='" & row(column).ToString() & "'"))
        Next
    End Sub

    <Fact>
    Public Sub ProductBarcodeDiscountAndAccountsThenSaleLinesByBarcodeAndCode()
        Dim frm = Shown(New ProductsManager)
        frm.txtName.Text = "Biscuits"
        frm.txtSalePriceLoose.Text = "250"
        frm.txtdiscount.Text = "4"
        ' A 4% discount on 250 is 10.
        Assert.Equal(10.0, CDbl(frm.txtDiscRs.Text))
        ' Button7 generates the product's barcode into txtBarcode, which is 11 characters long.
        Click(frm.Button7)
        Dim barcode = frm.txtBarcode.Text
        Assert.Equal(11, barcode.Length)
        ' Each account list is opened as a click opens it (its rows are painted), and a leaf account is picked in it.
        For Each account In {Tuple.Create(frm.lkpCOGSAccount, "005-002 Cost of Goods Sold"), Tuple.Create(frm.lkpInventoryAccount, "001-007 Inventory"), Tuple.Create(frm.lkpIncomeAccount, "004-003 Sales")}
            Dim list = account.Item1.Controls.OfType(Of ComboBox)().Single()
            ' The list is dropped down inside Act, so its rows exist before an item is looked up
            ' by its exact text.
            Act(Sub() list.DroppedDown = True)
            list.SelectedIndex = list.FindStringExact(account.Item2)
            list.DroppedDown = False
        Next
        Click(frm.btnAdd)
        frm.Close()
        Dim product = Table("Select Code, DiscountRs, COGSAccountCode, InventoryAccountCode, IncomeAccountCode From ProductsManager Where Barcode='" & barcode & "'").Rows(0)
        Assert.Equal(10.0, CDbl(product("DiscountRs")))
        Assert.Equal("005-002 001-007 004-003", product("COGSAccountCode") & " " & product("InventoryAccountCode") & " " & product("IncomeAccountCode"))
        ' Stock of 20 is written straight into the product row so the sale screen has stock to
        ' sell.
        Execute("Update ProductsManager Set CurrentStockLoose=20, CurrentValue=3000 Where Code=" & product("Code").ToString())

        Dim sale = Shown(New NewSalePharma)
        sale.txtBarcode.Text = barcode
        Act(Sub() Raise(sale.txtBarcode, "OnKeyUp", New KeyEventArgs(Keys.Enter)))
        sale.txtProductCode.Text = product("Code").ToString()
        ' Typing the code and leaving the box loads the same product that was just scanned.
        Act(Sub() Raise(sale.txtProductCode, "OnLostFocus", EventArgs.Empty))
        sale.txtQuantity.Text = "2"
        Click(sale.btnAdd)
        ' The scanned line and the typed one are the same product, so they share one row: 3 x (250 - 10).
        Assert.Equal(1, sale.dgvNewSale.Rows.Count)
        Assert.Equal(3.0, CDbl(sale.dgvNewSale.Rows(0).Cells("Quantity").Value))
        Assert.Equal(720.0, CDbl(sale.txtTotalAmount.Text))
        sale.Close()
    End Sub

    <Fact>
    Public Sub CustomerFoundByTypingIsUpdatedAndDeletedOnlyWithoutSales()
        Dim bilal = AddCustomer("Bilal")
        Dim kamran = AddCustomer("Kamran")
        Sell(bilal, AddProduct("Soap", 50, 10, 30), 1)
        Dim frm = Shown(New CustomersManager)
        frm.txtSelectCustomer.Text = "bil"
        ' Typing part of a name and releasing a key loads the matching customer into the fields.
        Raise(frm.txtSelectCustomer, "OnKeyUp", New KeyEventArgs(Keys.L))
        Assert.Equal("Bilal", frm.txtName.Text)
        frm.txtCity.Text = "Lahore"
        ' Button2 saves the edited customer, which the next read confirms.
        Click(frm.Button2)
        Assert.Equal("Lahore", Scalar("Select City From Customers Where Code=" & bilal))

        ' Bilal has a sale, so Delete refuses without asking; Kamran is asked about and deactivated.
        Assert.Empty(CloseDialogs(Sub() frm.Button1.PerformClick(), DialogResult.Yes))
        frm.txtSelectCustomer.Text = "Kam"
        Raise(frm.txtSelectCustomer, "OnKeyUp", New KeyEventArgs(Keys.M))
        ' Only Kamran's delete asks a question, so exactly one dialog opens and it is answered
        ' Yes.
        Assert.Single(CloseDialogs(Sub() frm.Button1.PerformClick(), DialogResult.Yes))
        frm.Close()
        Assert.Equal(1, CInt(Scalar("Select IsActive From Customers Where Code=" & bilal)))
        Assert.Equal(1, CInt(Scalar("Select Count(*) From Customers Where IsActive=0 And Code=" & kamran)))
    End Sub

    <Fact>
    Public Sub TwoLineSaleWithDiscountPostsBalancedJournalAndLowersStock()
        Dim customer = AddCustomer("Cash Corner")
        Dim rice = AddProduct("Rice", 100, 50, 60)
        Dim oil = AddProduct("Oil", 250, 20, 200)

        Dim frm = Shown(New NewSalePharma)
        Dim id = CLng(frm.txtSaleID.Text)
        Pick(frm.lkpCustomers, customer)
        AddLine(frm, rice, 3)
        AddLine(frm, oil, 2)
        Assert.Equal(2, frm.dgvNewSale.Rows.Count)
        ' 3 × 100 + 2 × 250 = 800.
        Assert.Equal(800.0, CDbl(frm.txtSubTotal.Text))
        frm.txtDiscountPercentage.Text = "10"
        frm.txtFreight.Text = "30"
        ' The 10% discount is 80, and 800 − 80 + 30 freight = 750.
        Assert.Equal(750.0, CDbl(frm.txtTotalAmount.Text))
        frm.txtPaidAmount.Text = "500"
        ' 500 paid − 750 owed gives a balance of −250.
        Assert.Equal(-250.0, CDbl(frm.txtBalance.Text))
        ' The 500 paid opens the receipt voucher, which saves itself and closes.
        Assert.All(CloseDialogs(Sub() frm.btnSave.PerformClick()), Sub(m) Assert.StartsWith("Customer Receipt Voucher", m))
        frm.Close()

        Dim sale = Table("Select TotalAmount, Discount, PaidAmount From Sales Where SaleID=" & id).Rows(0)
        Assert.Equal(750.0, CDbl(sale("TotalAmount")))
        ' The discount is stored as an amount, 80, not as the 10% typed.
        Assert.Equal(80.0, CDbl(sale("Discount")))
        Assert.Equal(2, CInt(Scalar("Select Count(*) From SalesDetail Where SaleID=" & id)))
        ' 50 − 3 = 47 rice and 20 − 2 = 18 oil.
        Assert.Equal(47.0, Stock(rice))
        Assert.Equal(18.0, Stock(oil))
        Assert.Equal(47, CInt(Scalar("Select Stock From StockByLocation Where LocationCode=1 And ProductCode=" & rice)))
        Assert.Equal(2, CInt(Scalar("Select Count(*) From InventoryLedger Where SourceID=" & id)))
        Dim journal = Table("Select Sum(DebitAmount) D, Sum(CreditAmount) C, Count(*) N From Journal").Rows(0)
        ' At least 10 journal entries exist, and debits equal credits to 2 decimal places.
        Assert.True(CInt(journal("N")) >= 10)
        Assert.Equal(CDbl(journal("D")), CDbl(journal("C")), 2)
        ' The receipt voucher opened by the save took the 500 paid: 750 owed less 500.
        Assert.Equal(1, CInt(Scalar("Select Count(*) From Recovery Where CustomerCode=" & customer)))
        Assert.Equal(250.0, CDbl(Scalar("Select Balance From Customers Where Code=" & customer)))
    End Sub

    <Fact>
    Public Sub SaleWithoutProductOrWithEmptyLineIsRefused()
        Dim tea = AddProduct("Tea", 40, 10, 20)
        Dim frm = Shown(New NewSalePharma)
        ' Add with no product adds no line, and Save with an empty grid writes no sale.
        Click(frm.btnAdd)
        Assert.Equal(0, frm.dgvNewSale.Rows.Count)
        Click(frm.btnSave)

        AddLine(frm, tea, 1)
        ' A line with an empty quantity is refused even when 100 is paid.
        frm.dgvNewSale.Rows(0).Cells("Quantity").Value = ""
        frm.txtPaidAmount.Text = "100"
        Click(frm.btnSave)
        ' A cash sale (no customer) must be paid in full.
        frm.dgvNewSale.Rows(0).Cells("Quantity").Value = "1"
        frm.txtPaidAmount.Text = "10"
        Click(frm.btnSave)
        ' None of the three saves wrote a sale, and stock is unchanged.
        Assert.Equal(0, CInt(Scalar("Select Count(*) From Sales")))
        Assert.Equal(10.0, Stock(tea))
        frm.Close()
    End Sub

    <Fact>
    Public Sub SaleOrderSavedThenConvertedToSale()
        Dim customer = AddCustomer("Dawood")
        Dim salt = AddProduct("Salt", 20, 30, 10)

        Dim order = Shown(New NewSaleOrderPharma)
        ' A fresh database makes this the first sale order.
        Assert.Equal("1", order.txtSaleOrderID.Text)
        Pick(order.lkpCustomers, customer)
        Pick(order.SearchLookUpEditProducts, salt)
        order.txtQuantity.Text = "5"
        Click(order.btnAdd)
        ' 5 × 20 = 100.
        Assert.Equal(100.0, CDbl(order.txtTotalAmount.Text))
        Click(order.btnSave)
        order.Close()
        Assert.Equal(100.0, CDbl(Scalar("Select TotalAmount From SalesOrder Where SaleID=1")))
        ' Saving an order does not move stock; only the converted sale does.
        Assert.Equal(30.0, Stock(salt))

        ' The sale opens as a tab of the main window. Sale invoice 1's attributes are not the order's.
        Execute(BribeLor.cmd.GetCommand_ItemAttributesStockDetail_Insert(salt, 1, "Color=Red", 1, GetSourceName(Sources.Sale_Invoice)))
        ' The main window is started because the conversion opens the sale as one of its MDI
        ' children.
        Dim main = StartMain()
        Dim view = Shown(New NewSaleOrderPharma With {.bViewMode = True, .InvoiceID = 1})
        Assert.Equal(1, view.dgvNewSaleOrder.Rows.Count)
        Click(view.btnConvertToSale)
        Dim sale = main.MdiChildren.OfType(Of NewSalePharma)().Single()
        Assert.Equal(1, sale.dgvNewSale.Rows.Count)
        ' Appending "" turns a Nothing cell value into an empty string for the comparison.
        Assert.Equal("", sale.dgvNewSale.Rows(0).Cells(17).Value & "")
        Assert.Equal(100.0, CDbl(sale.txtTotalAmount.Text))
        Click(sale.btnSave)
        sale.Close()
        view.Close()

        Assert.Equal(100.0, CDbl(Scalar("Select TotalAmount From Sales Where CustomerCode=" & customer)))
        ' 30 − 5 = 25.
        Assert.Equal(25.0, Stock(salt))
        ' Converting marks the order as converted.
        Assert.Equal(1, CInt(Scalar("Select Converted From SalesOrder Where SaleID=1")))
    End Sub

    <Fact>
    Public Sub SaleReturnRestoresStock()
        Dim customer = AddCustomer("Ehsan")
        Dim sugar = AddProduct("Sugar", 90, 40, 70)
        ' 40 − 5 = 35.
        Sell(customer, sugar, 5)
        Assert.Equal(35.0, Stock(sugar))

        Dim frm = Shown(New SaleReturn)
        Pick(frm.lkpCustomers, customer)
        Pick(frm.SearchLookUpEditProducts, sugar)
        frm.txtQuantity.Text = "2"
        Click(frm.btnAdd)
        ' 2 × 90 return price = 180.
        Assert.Equal(180.0, CDbl(frm.txtTotalAmount.Text))
        Click(frm.btnSave)
        frm.Close()

        ' 35 + 2 = 37, both in the product row and at location 1.
        Assert.Equal(37.0, Stock(sugar))
        Assert.Equal(37, CInt(Scalar("Select Stock From StockByLocation Where LocationCode=1 And ProductCode=" & sugar)))
        ' The returned stock is valued at its cost of 70, not at the return price of 90.
        Assert.Equal(37 * 70.0, CDbl(Scalar("Select ClosingValue From InventoryLedger Where Source='" & GetSourceName(Sources.Sale_Return) & "'")))
        Assert.Equal(37 * 70.0, CDbl(Scalar("Select CurrentValue From ItemAttributesCurrentStock Where ProductCode=" & sugar)))
        Assert.Equal(37 * 70.0, CDbl(Scalar("Select CurrentValue From StockByLocation Where LocationCode=1 And ProductCode=" & sugar)))
        Assert.Equal(180.0, CDbl(Scalar("Select TotalAmount From SaleReturn Where CustomerCode=" & customer)))
        Assert.Equal(1, CInt(Scalar("Select Count(*) From SaleReturnDetail")))
        Dim journal = Table("Select Sum(DebitAmount) D, Sum(CreditAmount) C From Journal").Rows(0)
        Assert.Equal(CDbl(journal("D")), CDbl(journal("C")), 2)

        ' In view mode the screen loads saved return 1, which holds its single line of 2.
        Dim past = Shown(New SaleReturn With {.bViewMode = True, .SRID = 1})
        Assert.Equal("View Sale Return", past.Text)
        Assert.Equal(2.0, CDbl(past.dgvSR.Rows.Cast(Of DataGridViewRow)().Single().Cells("Quantity").Value))
        past.Close()

        ' The register's Sale Returns page totals the return.
        Dim register = Shown(New SalesRegister)
        Assert.Equal("180.00", register.TextBox1.Text)
        register.Close()
    End Sub

    <Fact>
    Public Sub ReceiptLowersCustomerBalance()
        Dim customer = AddCustomer("Farooq")
        Sell(customer, AddProduct("Flour", 300, 10, 200), 2)
        ' 2 × 300 = 600 is owed on credit.
        Assert.Equal(600.0, CDbl(Scalar("Select Balance From Customers Where Code=" & customer)))

        Dim frm = Shown(New Recovery)
        Pick(frm.lkpCustomers, customer)
        Assert.Equal("600.00", frm.txtBalance.Text)
        frm.txtAmount.Text = "250"
        ' Cash taken on a later date is no post-dated cheque: it goes to the chosen account.
        frm.dtpDate.Value = Today.AddDays(1)
        ' Choosing Cheque and then Cash sets the method back to cash, so the later date does not
        ' make the receipt a post-dated cheque.
        frm.cmbMethod.SelectedItem = "Cheque"
        frm.cmbMethod.SelectedItem = "Cash"
        Click(frm.btnSave)
        ' 600 − 250 = 350.
        Assert.Equal(350.0, CDbl(frm.txtBalance.Text))
        ' The cash goes to account 001-001 as a debit of 250.
        Assert.Equal(250.0, CDbl(Scalar("Select DebitAmount From Journal Where AccountCode='001-001'")))
        frm.Close()

        Assert.Equal(350.0, CDbl(Scalar("Select Balance From Customers Where Code=" & customer)))
        Assert.Equal(250.0, CDbl(Scalar("Select RecoveryAmount From Recovery Where CustomerCode=" & customer)))
        Assert.Equal(1, CInt(Scalar("Select Count(*) From PaymentMethodDetail")))
    End Sub

    <Fact>
    Public Sub RegisterListsTheSaleForItsDate()
        Dim id = Sell(AddCustomer("Ghani"), AddProduct("Milk", 70, 10, 50), 1)
        Dim frm = Shown(New SalesRegister)
        frm.dtpFromDate.Value = Today
        frm.dtpToDate.Value = Today
        Click(frm.btnShow)
        ' The second column of the closed-bills list holds the sale ID.
        Assert.Equal(id.ToString(), frm.lvClosedBills.Items.Cast(Of ListViewItem)().Single().SubItems(1).Text)
        Assert.Equal("70.00", frm.txtClosedBillAmount.Text)
        ' A range that starts after today lists no sale.
        frm.dtpFromDate.Value = Today.AddDays(1)
        frm.dtpToDate.Value = Today.AddDays(2)
        Click(frm.btnShow)
        Assert.Empty(frm.lvClosedBills.Items)
        frm.Close()

        ' In view mode the screen loads the saved sale by its ID.
        Dim past = Shown(New NewSalePharma With {.bViewMode = True, .InvoiceID = id})
        Assert.Equal("View Sale", past.Text)
        Assert.Equal(1, past.dgvNewSale.Rows.Count)
        past.Close()
    End Sub

    <Fact>
    Public Sub EachSalesScreenOpensFromItsRibbonButton()
        ' Each entry is a ribbon tab and a button, separated by a slash.
        AssertEachOpensATab("Sales/New Sale", "Sales/New Sale Order", "Sales/Sales Register", "Sales/Sale Return", "Sales/Customer Receipt", "Sales/Customers", "Inventory/Products")
    End Sub
End Class
