' The vouchers, purchase order and register, cash transfer and find item screens, opened from the
' ribbon and driven as a user drives them, then the tables read.
<Collection("Database")>
Public Class VouchersTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test starts from a fresh database that
    ''' holds product 1, Soap. The Database collection keeps these tests from running alongside the
    ''' others in that collection. Tests that need more products insert them before StartMain, as
    ''' this constructor does.
    ''' </summary>
    Public Sub New()
        UseFreshDatabase()
        Execute(cmd.GetCommand_ProductsManager_Insert(1, "Soap", "", "", "1x1", 0, 0, 20, 20, 25, 25, "", "", 1, Now, 0, 0, "20000000002", "", 1, "", "", "", 0, 0, 0, 0))
    End Sub

    ''' <summary>
    ''' Runs after each test and closes the main form that StartMain opened, so no MDI children
    ''' carry over into the next test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMain()
    End Sub

    ''' <summary>
    ''' Opens a screen the way a user does, by clicking the caption on a ribbon page, and returns
    ''' the MDI child of exactly type T. Single throws when none or several such forms are open. So
    ''' a form of the same type must be closed before the next Open, as the report checks below do.
    ''' </summary>
    Private Shared Function Open(Of T As Form)(ByVal main As MDIMain, ByVal page As String, ByVal caption As String) As T
        Act(Sub() ClickRibbon(main, page, caption))
        Return main.MdiChildren.OfType(Of T)().Single(Function(f) f.GetType() Is GetType(T))
    End Function

    Private Shared Function AddSupplier(ByVal main As MDIMain, ByVal name As String) As Long
        Dim form = Open(Of SuppliersManager)(main, "Purchases", "Suppliers")
        ' The code is read from the form before Add, so the caller gets the code the new supplier
        ' is saved under. Closing the form keeps a later Open of SuppliersManager from finding
        ' two.
        Dim code = CLng(form.txtCode.Text)
        form.txtName.Text = name
        Click(form.btnAdd)
        form.Close()
        Return code
    End Function

    ' A bill of 5 Soap at 20, nothing paid.
    Private Shared Sub AddBill(ByVal main As MDIMain, ByVal supplier As Long)
        Dim bill = Open(Of PurchaseBill)(main, "Purchases", "Purchase Bill")
        bill.lkpSuppliers.EditValue = supplier
        ' Picks Soap, the product 1 that the constructor inserts, so 5 at 20 gives a bill of 100.
        Pick(bill.SearchLookUpEditProducts, 1L)
        bill.txtQuantity.Text = "5"
        Click(bill.btnAdd)
        ' Button2 saves the bill. Afterwards it is POID 1 in PurchaseBill and the supplier's
        ' Balance stands at -100, which is how the tests below read it.
        Click(bill.Button2)
        bill.Close()
    End Sub

    Private Shared Function AddCustomer(ByVal main As MDIMain, ByVal name As String) As Long
        Dim form = Open(Of CustomersManager)(main, "Sales", "Customers")
        ' As in AddSupplier, the proposed code is read before Add, and the form is closed so
        ' CustomersManager can be opened again.
        Dim code = CLng(form.txtCode.Text)
        form.txtName.Text = name
        Click(form.btnAdd)
        form.Close()
        Return code
    End Function

    Private Shared Sub DoubleClick(ByVal list As ListView)
        ' Row 0 is selected first so the raised double-click acts on the first listed entry, as a
        ' user's double-click on it would.
        list.Items(0).Selected = True
        Act(Sub() Raise(list, "OnDoubleClick", EventArgs.Empty))
    End Sub

    <Fact>
    Public Sub SupplierPaymentAppliedToBillLowersBalanceAndShowsInHistory()
        Dim main = StartMain()
        Dim supplier = AddSupplier(main, "Acme Traders")
        AddBill(main, supplier)
        ' Read after the bill is saved so the journal check can name this supplier's own payable
        ' account.
        Dim account = CStr(Scalar("Select PayableAccountCode From Suppliers Where Code=" & supplier))

        Dim pay = Open(Of Payments)(main, "Purchases", "Supplier Payment")
        Pick(pay.lkpContacts, supplier)
        ' The bill of 5 x 20 = 100 shows as 100.00 Net Payables while the Suppliers row holds
        ' -100. It is the one open bill the payment can be applied to.
        Assert.Equal("100.00", pay.txtBalance.Text)
        Assert.Equal("Net Payables", pay.lblNet.Text)
        Assert.Equal(1, pay.dgvOrders.Rows.Count)
        pay.txtAmount.Text = "60"
        ' Button1 spreads the amount over the listed bills; with one bill of 100, the whole 60
        ' lands on it.
        Click(pay.Button1)
        Assert.Equal("60.00", pay.dgvOrders.Rows(0).Cells("Applied Amount").Value)
        Click(pay.btnSave)

        ' Saving moves the balance from -100 to -100 + 60 = -40. It also records 60 as applied on
        ' bill 1 and writes the link PVID 1 to POID 1 for 60.
        Assert.Equal(-40.0, CDbl(Scalar("Select Balance From Suppliers Where Code=" & supplier)))
        Assert.Equal(60.0, CDbl(Scalar("Select AppliedAmount From PurchaseBill Where POID=1")))
        Assert.Equal("1 1 60", String.Join(" ", Table("Select PVID, POID, AppliedAmount From PaymentsDetail").Rows(0).ItemArray.Select(Function(v) CDbl(v))))
        ' Cash account 001-001 and the supplier's payable account take the 60 on opposite sides.
        ' The receipt test posts the same pair with the sides swapped.
        Assert.Equal("001-001 0 60, " & account & " 60 0", JournalLines(Sources.Supplier_Payment_Voucher))
        ' After saving, the form reloads the remaining 40 owed and offers voucher number 2 for the
        ' next payment.
        Assert.Equal("40.00", pay.txtBalance.Text)
        Assert.Equal("2", pay.txtPVID.Text)

        Dim report = Open(Of DevexGridReport2)(main, "Reports", "Supplier Payment History")
        ' The report's Query is run directly so its rows can be read without going through the
        ' grid.
        Dim row = Table(report.Query).Rows(0)
        Assert.Equal("Payment", row("Transaction Type"))
        Assert.Equal(60.0, CDbl(row("Amount")))
        Assert.Equal(40.0, CDbl(row("Payable Balance")))
    End Sub

    <Fact>
    Public Sub SupplierReceiptAndCustomerPaymentPostTheirJournals()
        Dim main = StartMain()
        Dim supplier = AddSupplier(main, "Acme Traders")
        Dim customer = AddCustomer(main, "Ali Traders")
        ' Both account codes are read after the contacts exist, so the journal checks use the
        ' accounts each contact was given.
        Dim payable = CStr(Scalar("Select PayableAccountCode From Suppliers Where Code=" & supplier))
        Dim receivable = CStr(Scalar("Select ReceivableAccountCode From Customers Where Code=" & customer))

        Dim receipt = Open(Of SupplierReceipts)(main, "Purchases", "Supplier Receipt")
        ' The receipt form keeps its orders grid hidden, unlike the payment form, which lists the
        ' bills to apply to.
        Assert.False(receipt.dgvOrders.Visible)
        Pick(receipt.lkpContacts, supplier)
        receipt.txtAmount.Text = "30"
        Click(receipt.btnSave)
        Assert.Equal("001-001 30 0, " & payable & " 0 30", JournalLines(Sources.Supplier_Receipt_Voucher))
        ' No bill exists, so the receipt alone moves the supplier from 0 to -30, which the form
        ' shows as 30.00 Net Payables. The voucher lands in Recovery marked Supplier.
        Assert.Equal(-30.0, CDbl(Scalar("Select Balance From Suppliers Where Code=" & supplier)))
        Assert.Equal("Supplier", Scalar("Select ContactType From Recovery Where RVID=1"))
        ' Money taken from the supplier is owed back to it.
        Assert.Equal("30.00 Net Payables", receipt.txtBalance.Text & " " & receipt.lblNet.Text)

        Dim refund = Open(Of CustomerPayments)(main, "Sales", "Customer Payment")
        Pick(refund.lkpContacts, customer)
        refund.txtAmount.Text = "15"
        ' Cash paid on a later date is no post-dated cheque.
        refund.dtpDate.Value = Today.AddDays(1)
        ' Picking Cheque first makes Cash a real change of selection. So the form's handling of a
        ' method change runs, with the later date already set, before saving.
        refund.cmbMethod.SelectedItem = "Cheque"
        refund.cmbMethod.SelectedItem = "Cash"
        Click(refund.btnSave)
        Assert.Equal("001-001 0 15, " & receivable & " 15 0", JournalLines(Sources.Customer_Payment_Voucher))
        ' The customer moves from 0 to +15. The voucher is PVID 1 in Payments, the same table that
        ' supplier payments use, told apart by ContactType.
        Assert.Equal(15.0, CDbl(Scalar("Select Balance From Customers Where Code=" & customer)))
        Assert.Equal("Customer", Scalar("Select ContactType From Payments Where PVID=1"))

        ' Each history report lists its voucher.
        Dim report = Open(Of DevexGridReport2)(main, "Reports", "Supplier Payment History")
        ' Only the receipt shows here, so the customer voucher saved above does not appear in the
        ' supplier history.
        Assert.Equal("Receipt 30", String.Join(" ", Table(report.Query).Rows.Cast(Of DataRow)().Select(Function(r) r("Transaction Type") & " " & CDbl(r("Amount")))))
        ' Closed first because Open requires a single DevexGridReport2 among the MDI children.
        report.Close()
        report = Open(Of DevexGridReport2)(main, "Reports", "Customer Payment History")
        Assert.Equal("Payment 15", String.Join(" ", Table(report.Query).Rows.Cast(Of DataRow)().Select(Function(r) r("Transaction Type") & " " & CDbl(r("Amount")))))
    End Sub

    <Fact>
    Public Sub VouchersRefuseMissingInput()
        Dim main = StartMain()
        Dim supplier = AddSupplier(main, "Acme Traders")
        AddBill(main, supplier)
        Dim pay = Open(Of Payments)(main, "Purchases", "Supplier Payment")
        pay.txtAmount.Text = "60"
        ' Saving with an amount but no supplier chosen must add nothing. The Payments count below
        ' covers this attempt too.
        Click(pay.btnSave)
        Pick(pay.lkpContacts, supplier)
        ' No more than the bills' due can be applied.
        pay.txtAmount.Text = "150"
        Click(pay.Button1)
        ' With 150 against the single bill of 100, Button1 leaves the Applied Amount cell empty.
        Assert.Equal("", pay.dgvOrders.Rows(0).Cells("Applied Amount").Value)
        pay.txtAmount.Text = "0"
        Click(pay.btnSave)
        ' Neither the missing supplier nor the zero amount produced a voucher, and the balance
        ' still holds only the bill's -100.
        Assert.Equal(0, Scalar("Select Count(*) From Payments"))
        Assert.Equal(-100.0, CDbl(Scalar("Select Balance From Suppliers Where Code=" & supplier)))

        Dim transfer = Open(Of TransferCash)(main, "Accounting", "Cash Transfer")
        ' The from account defaults to 001-001 (see CashTransferMovesTheAmount), so this asks to
        ' move 10 into the same account. No Transactions row may result.
        transfer.lkpToAccount.EditValue = "001-001"
        transfer.txtAmount.Text = "10"
        Click(transfer.btnSave)
        Assert.Equal(0, Scalar("Select Count(*) From Transactions"))
    End Sub

    <Fact>
    Public Sub PurchaseOrderSavedAndConvertedIntoBill()
        ' Two products that expire: each order line takes a batch and an expiry date.
        Execute(cmd.GetCommand_ProductsManager_Insert(2, "Amoxil", "", "", "1x1", 0, 0, 35, 35, 45, 45, "", "", 1, Now, 0, 1, "", "", 1, "", "", "", 0, 0, 0, 0),
                cmd.GetCommand_ProductsManager_Insert(3, "Cough Syrup", "", "", "1x1", 0, 0, 33.5, 33.5, 40, 40, "", "", 1, Now, 0, 1, "", "", 1, "", "", "", 0, 0, 0, 0))
        Dim main = StartMain()
        Dim supplier = AddSupplier(main, "Alpha")
        Dim order = Open(Of PurchaseOrder)(main, "Purchases", "Purchase Order")
        ' Order numbers start at 1 on a fresh database; after saving, the form offers 2.
        Assert.Equal("1", order.txtPONo.Text)
        order.lkpSuppliers.EditValue = supplier
        Pick(order.SearchLookUpEditProducts, 2L)
        ' Picking a product fills the prices from its row: 35 to buy and 45 to sell for Amoxil.
        Assert.Equal("35.00", order.txtPurchasePrice.Text)
        Assert.Equal("45.00", order.txtSalePrice.Text)
        order.txtQuantity.Text = "40"
        order.txtBatchNo.Text = "A-1"
        order.dtpExpiryDate.Value = New Date(Today.Year + 2, 3, 5)
        Click(order.btnAdd)
        Pick(order.SearchLookUpEditProducts, 3L)
        order.txtQuantity.Text = "12"
        order.txtBatchNo.Text = "C-7"
        order.dtpExpiryDate.Value = New Date(Today.Year + 1, 11, 30)
        Click(order.btnAdd)
        order.txtFreight.Text = "25"
        ' Total = 40 x 35 + 12 x 33.5 + 25 freight = 1400 + 402 + 25 = 1,827.00.
        Assert.Equal("1,827.00", order.txtTotalAmount.Text)
        Click(order.btnSave)

        Assert.Equal(1827.0, CDbl(Scalar("Select TotalAmount From PurchasesOrder Where POID=1")))
        Dim lines = Table("Select RowID, ProductCode, Quantity, TradePrice, Amount, Type, BatchNo, ExpiryDate From PurchasesOrderDetail Where POID=1 Order By RowID").Rows
        ' Each order line keeps its batch and expiry. The dates use Today.Year plus one or two so
        ' they stay in the future on any run.
        Assert.Equal("1 2 40 35 1400 Loose A-1 " & New Date(Today.Year + 2, 3, 5).ToShortDateString, String.Join(" ", lines(0).ItemArray.Take(7)) & " " & CDate(lines(0)("ExpiryDate")).ToShortDateString)
        Assert.Equal("2 3 12 33.5 402 Loose C-7 " & New Date(Today.Year + 1, 11, 30).ToShortDateString, String.Join(" ", lines(1).ItemArray.Take(7)) & " " & CDate(lines(1)("ExpiryDate")).ToShortDateString)
        ' Saving an order moves no stock and posts no journal; both happen only once the order
        ' becomes a bill.
        Assert.Equal(0.0, CDbl(Scalar("Select Sum(CurrentStockLoose) From ProductsManager")))
        Assert.Equal(0, Scalar("Select Count(*) From Journal"))
        Assert.Equal("2", order.txtPONo.Text)

        Dim register = Open(Of PurchaseRegister)(main, "Purchases", "Purchase Register")
        register.TabControl1.SelectedTab = register.tpOrders
        Assert.Equal("1,827.00", register.txtTotalAmount.Text)
        DoubleClick(register.lvOrders)
        ' The entry form is still open, so two PurchaseOrder children exist. The one opened by the
        ' double-click is the one in view mode.
        Dim view = main.MdiChildren.OfType(Of PurchaseOrder)().Single(Function(f) f.bViewMode)
        Assert.Equal("View Purchase Order", view.Text)
        Assert.Equal(2, view.dgvPurchase.Rows.Count)
        Assert.Equal("1,827.00", view.txtTotalAmount.Text)
        Click(view.btnConvertToPurchase)

        ' Converting opens the bill form directly rather than through the ribbon, hence the plain
        ' Single over PurchaseBill children.
        Dim bill = main.MdiChildren.OfType(Of PurchaseBill)().Single()
        ' The bill grid shows expiry dates as dd-MMM-yyyy text, while the tables store Date
        ' values.
        Assert.Equal("A-1 " & New Date(Today.Year + 2, 3, 5).ToString("dd-MMM-yyyy"), bill.dgvPurchase.Rows(0).Cells("BatchNo").Value & " " & bill.dgvPurchase.Rows(0).Cells("ExpiryDate").Value)
        Assert.Equal("C-7 " & New Date(Today.Year + 1, 11, 30).ToString("dd-MMM-yyyy"), bill.dgvPurchase.Rows(1).Cells("BatchNo").Value & " " & bill.dgvPurchase.Rows(1).Cells("ExpiryDate").Value)
        Click(bill.Button2)
        Assert.Equal(1827.0, CDbl(Scalar("Select TotalAmount From PurchaseBill Where POID=1")))
        Assert.Equal("A-1 C-7", String.Join(" ", Table("Select BatchNo From PurchaseBillDetail Where POID=1 Order By RowID").Rows.Cast(Of DataRow)().Select(Function(r) r(0))))
        Assert.Equal("40 12", String.Join(" ", Table("Select CurrentStockLoose From ProductsManager Where Code In (2, 3) Order By Code").Rows.Cast(Of DataRow)().Select(Function(r) CDbl(r(0)))))
        Dim batches = Table("Select ProductCode, BatchNo, Stock, ExpiryDate From ExpiryManager Order By ProductCode").Rows
        Assert.Equal("2 A-1 40 " & New Date(Today.Year + 2, 3, 5).ToShortDateString, String.Join(" ", batches(0).ItemArray.Take(3)) & " " & CDate(batches(0)("ExpiryDate")).ToShortDateString)
        Assert.Equal("3 C-7 12 " & New Date(Today.Year + 1, 11, 30).ToShortDateString, String.Join(" ", batches(1).ItemArray.Take(3)) & " " & CDate(batches(1)("ExpiryDate")).ToShortDateString)
        Dim payable = CStr(Scalar("Select PayableAccountCode From Suppliers Where Code=" & supplier))
        ' The payable account takes 1802 for the goods and 25 for freight on one side. Freight
        ' paid takes 25 and inventory takes 1400 and 402 (one per line) on the other, so each side
        ' sums to 1827.
        Assert.Equal(payable & " 0 1802, " & payable & " 0 25, " & GetDefaultFreightPaidAccount() & " 25 0, " & GetDefaultInventoryAccount() & " 1400 0, " & GetDefaultInventoryAccount() & " 402 0", JournalLines(Sources.Purchase_Bill))
        ' The order is flagged as converted, which the register shows as Yes once btnShow reloads
        ' it.
        Assert.Equal(1, CInt(Scalar("Select Converted From PurchasesOrder Where POID=1")))

        ' The register now lists the bill, and the order as converted.
        Click(register.btnShow)
        ' SubItems(4) is the column that shows the converted flag.
        Assert.Equal("Yes", register.lvOrders.Items(0).SubItems(4).Text)
        register.TabControl1.SelectedTab = register.tpBills
        Assert.Equal(1, register.lvBills.Items.Count)
        ' Nothing was paid on the new bill, so its whole 1,827.00 is due.
        Assert.Equal("1,827.00", register.txtDueAmount.Text)
    End Sub

    <Fact>
    Public Sub CashTransferMovesTheAmount()
        Dim main = StartMain()
        ' Adds a City Bank account, 001-006-001 under 001-006, to transfer into.
        Add_ChartOfAccounts("001-006-001", 0, 0, "001-006", "", "City Bank", "", 0, 0, "Debitor", "Assets", False, True, 2, False, 1)
        Dim transfer = Open(Of TransferCash)(main, "Accounting", "Cash Transfer")
        Assert.Equal("001-001", transfer.lkpFromAccount.EditValue)
        transfer.lkpToAccount.EditValue = "001-006-001"
        transfer.txtAmount.Text = "250"
        Click(transfer.btnSave)

        Assert.Equal("001-001 0 250, 001-006-001 250 0", JournalLines(Sources.Cash_Transfer))
        ' The 250 leaves 001-001 and reaches the new account, so their closing balances end at
        ' -250 and +250.
        Assert.Equal(-250.0, CDbl(Scalar("Select ClosingBalance From ChartOfAccounts Where AccountCode='001-001'")))
        Assert.Equal(250.0, CDbl(Scalar("Select ClosingBalance From ChartOfAccounts Where AccountCode='001-006-001'")))
        Dim report = Open(Of DevexGridReport2)(main, "Reports", "View Transactions")
        ' The View Transactions report lists the transfer as two lines carrying 250 on opposite
        ' sides.
        Assert.Equal("PettyCash 250 0, BankCash 0 250", String.Join(", ", Table(report.Query).Rows.Cast(Of DataRow)().Select(Function(r) r("Account") & " " & CDbl(r("DebitAmount")) & " " & CDbl(r("CreditAmount")))))
        Assert.Equal("3", transfer.txtTransferNo.Text)
    End Sub

    <Fact>
    Public Sub FindItemSetsTheSelectedProduct()
        Execute(cmd.GetCommand_ProductsManager_Insert(2, "Shampoo", "", "", "1x1", 0, 0, 50, 50, 60, 60, "", "", 1, Now, 0, 0, "30000000003", "", 1, "", "", "", 0, 0, 0, 0))
        Dim main = StartMain()
        Dim find = Open(Of FindItem)(main, "Inventory", "Find Item")
        ' With Soap and Shampoo in the table, the grid lists both.
        Assert.Equal(2, find.dgvItems.Rows.Count)
        ' Only Shampoo's 30000000003 contains 3000, so this text filters the grid down to one row.
        find.txtSearch.Text = "3000"
        Assert.Equal(1, find.dgvItems.Rows.Count)
        Click(find.btnSelect)
        ' btnSelect leaves the chosen product in SelectedFindItemCode and SelectedFindItemName and
        ' disposes the form.
        Assert.Equal("2", SelectedFindItemCode)
        Assert.Equal("Shampoo", SelectedFindItemName)
        Assert.True(find.IsDisposed)
    End Sub
End Class
