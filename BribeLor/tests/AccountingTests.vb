' The accounting and back-office screens driven as a user drives them: fill the controls, click
' the buttons, read the tables.
<Collection("Database")>
Public Class AccountingTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for every test, so UseFreshDatabase runs before each test and
    ''' every test starts from the same data. The Database collection keeps these tests from running
    ''' in parallel with other classes in that collection, which share the one database.
    ''' </summary>
    Public Sub New()
        UseFreshDatabase()
    End Sub

    ''' <summary>
    ''' xUnit calls Dispose after every test, so CloseMain runs even when a test fails part way.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMain()
    End Sub

    ''' <summary>
    ''' Reads an account's stored ClosingBalance. The code is spliced into the SQL text, so callers
    ''' pass fixed codes such as "005-005". Because the fresh database starts these accounts at
    ''' zero, the value a test reads is the net of what that test posted, with debits raising it and
    ''' credits lowering it.
    ''' </summary>
    Private Shared Function Balance(ByVal account As String) As Double
        Return CDbl(Scalar("Select ClosingBalance From ChartOfAccounts Where AccountCode='" & account & "'"))
    End Function

    ' One voucher line: the account found through the Find Account dialog, or typed and left.
    Private Shared Sub AddVoucherLine(ByVal frm As JournalVoucher, ByVal account As String, ByVal amount As String, ByVal debit As Boolean, ByVal typed As Boolean)
        ' With typed set, focus moves into the code box and then out to the amount box, so the
        ' box's leave handling runs as when a user tabs out. Otherwise the Find Account button
        ' opens its dialog, and CloseDialogs closes it and returns the texts it saw.
        frm.txtAccountCode.Text = account
        If typed Then
            frm.ActiveControl = frm.txtAccountCode
            frm.ActiveControl = frm.txtAmount
        Else
            Dim shown = CloseDialogs(Sub() frm.btnSelectAccount.PerformClick())
            Assert.Contains(shown, Function(s) s.StartsWith("Select Account"))
        End If
        ' Either path must have resolved the code to a name before an amount is entered; an empty
        ' label fails the test here.
        Assert.NotEqual("", frm.lblAccountName.Text)
        frm.txtAmount.Text = amount
        ' Both radio buttons are set explicitly, so the side never depends on what the previous
        ' line left checked.
        frm.rbDebit.Checked = debit
        frm.rbCredit.Checked = Not debit
        Click(frm.btnAdd)
    End Sub

    <Fact>
    Public Sub TwoLineJournalVoucherPostsAndMovesTheBalances()
        Dim frm = Shown(New JournalVoucher)
        Dim voucher = CLng(frm.txtVoucherID.Text)
        ' The debit goes through the dialog and the credit is typed, so one voucher covers both
        ' ways of entering an account.
        AddVoucherLine(frm, "005-005", "250", True, False)
        AddVoucherLine(frm, "001-001", "250", False, True)
        ' The total debit is shown with two decimals, so 250 appears as "250.00".
        Assert.Equal("250.00", frm.lblDebit.Text)
        Assert.True(frm.btnSave.Enabled)
        ' The callback fills the PaymentMethod form itself and presses its OK, and the Cheque
        ' choice is then expected back on the voucher's own combo.
        CloseDialogs(Sub() frm.btnMethodDetails.PerformClick(), DialogResult.Cancel,
                     Sub(f)
                         Dim pm = DirectCast(f, PaymentMethod)
                         pm.cmbMethod.SelectedItem = "Cheque"
                         pm.txtChequeNo.Text = "C-17"
                         pm.btnOK.PerformClick()
                     End Sub)
        Assert.Equal("Cheque", frm.cmbMethod.SelectedItem)
        Click(frm.btnSave)
        frm.Close()

        ' Starting from zero, the 250 debit raises 005-005 to 250 and the 250 credit lowers
        ' 001-001 to -250.
        Assert.Equal(250.0, Balance("005-005"))
        Assert.Equal(-250.0, Balance("001-001"))
        ' JournalLines lists "account debit credit" for each line, in the order the lines were
        ' entered.
        Assert.Equal("005-005 250 0, 001-001 0 250", JournalLines(Sources.Journal_Voucher))
        Assert.Equal(voucher, CLng(Scalar("Select Max(TransactionID) From Journal")))
        ' The cheque details go into PaymentMethodDetail with Type 'Voucher'.
        Assert.Equal("C-17", Scalar("Select ChequeNo From PaymentMethodDetail Where Type='Voucher' And PaymentMethod='Cheque'"))
    End Sub

    <Fact>
    Public Sub UnbalancedJournalVoucherIsNotSaved()
        Dim frm = Shown(New JournalVoucher)
        AddVoucherLine(frm, "005-005", "100", True, False)
        AddVoucherLine(frm, "001-001", "60", False, False)
        Assert.False(frm.btnSave.Enabled)
        Click(frm.btnSave)
        ' Deleting the credit line leaves the debit alone: still unbalanced.
        frm.lvAccounts.Items(1).Selected = True
        Click(frm.btnDelete)
        ' One line is left, and 100 against nothing is still unbalanced.
        Assert.Equal(1, frm.lvAccounts.Items.Count)
        Assert.False(frm.btnSave.Enabled)
        frm.Close()
        ' Nothing was written: there are no journal rows and the debited account stays at zero.
        Assert.Equal(0, CInt(Scalar("Select Count(*) From Journal")))
        Assert.Equal(0.0, Balance("005-005"))
    End Sub

    <Fact>
    Public Sub VoucherBalancedInCentsIsSaved()
        Dim frm = Shown(New JournalVoucher)
        ' With binary doubles, 0.1 + 0.2 gives 0.30000000000000004, not 0.3. Save becoming enabled
        ' therefore shows the totals are compared in a way that treats these two values as equal.
        AddVoucherLine(frm, "005-005", "0.3", True, False)
        AddVoucherLine(frm, "001-001", "0.1", False, True)
        AddVoucherLine(frm, "001-001", "0.2", False, True)
        Assert.True(frm.btnSave.Enabled)
        ' The extra 5 credit makes the credits 5.3 against a 0.3 debit.
        AddVoucherLine(frm, "001-001", "5", False, True)
        Assert.False(frm.btnSave.Enabled)
        ' Deleting the extra credit balances the voucher again.
        frm.lvAccounts.Items(3).Selected = True
        Click(frm.btnDelete)
        Assert.True(frm.btnSave.Enabled)
        Click(frm.btnSave)
        frm.Close()
        ' One journal row is written for each of the three remaining lines.
        Assert.Equal(3, CInt(Scalar("Select Count(*) From Journal")))
    End Sub

    ' The texts of the toasts on screen (ShowMessageToast), which are then closed.
    Private Shared Function Toasts() As List(Of String)
        Dim texts As New List(Of String)
        ' ToList takes a snapshot first, because closing a form changes Application.OpenForms
        ' while it is being walked. Since each toast is closed once it is read, a later call
        ' returns only the toasts shown after this one.
        For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(w) w.GetType().Name = "HintWindow").ToList()
            texts.AddRange(f.Controls.OfType(Of Label)().Select(Function(l) l.Text))
            f.Close()
        Next
        Return texts
    End Function

    ''' <summary>
    ''' Returns the first row whose value in the field starts with the given text, so a prefix such
    ''' as an account code matches a cell that has more after it. It throws when no row matches,
    ''' which fails the test at once.
    ''' </summary>
    Private Shared Function RowOf(ByVal view As DevExpress.XtraGrid.Views.Grid.GridView, ByVal field As String, ByVal value As String) As Integer
        For i = 0 To view.RowCount - 1
            If CStr(view.GetRowCellValue(i, field)).StartsWith(value) Then Return i
        Next
        Throw New InvalidOperationException(value & " not in the grid")
    End Function

    ' Types a value into a grid cell as a user does: the cell's editor opens, takes the text, closes.
    Private Shared Sub TypeIntoCell(ByVal grid As DevExpress.XtraGrid.GridControl, ByVal row As Integer, ByVal field As String, ByVal text As String)
        ' The grid's editing surface is the single DataGridView among its child controls. The
        ' target column is the one whose Tag is the GridView column for the field.
        Dim view = DirectCast(grid.MainView, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim sheet = grid.Controls.OfType(Of DataGridView)().Single()
        Dim column = sheet.Columns.Cast(Of DataGridViewColumn)().Single(Function(c) c.Tag Is view.Columns(field))
        sheet.CurrentCell = sheet.Rows(row).Cells(column.Index)
        ' BeginEdit(True) selects the cell's existing text, so the new text replaces it instead of
        ' adding to it. Both BeginEdit and EndEdit are asserted, so a cell that refuses the edit
        ' or rejects the value fails the test.
        Assert.True(sheet.BeginEdit(True))
        sheet.EditingControl.Text = text
        Assert.True(sheet.EndEdit())
    End Sub

    <Fact>
    Public Sub JournalVoucherInViewModeOnlyShowsTheVoucher()
        ' Two lines of 300 each, one debit and one credit, are handed to the form ready-made, as
        ' the view mode expects.
        Dim accounts As New List(Of BribeLor.Utility.AccountInfoForVoucher) From {
            New BribeLor.Utility.AccountInfoForVoucher("001-001", "Petty Cash", "Sale # 4", 300, 0),
            New BribeLor.Utility.AccountInfoForVoucher("004-003", "Sales", "Sale # 4", 0, 300)}
        ' The view-mode fields are set before Shown, so the form already has them when it loads.
        Dim frm = Shown(New JournalVoucher With {.bViewMode = True, .VoucherID = 12, .AccountsListForVoucher = accounts})
        Assert.Equal("12", frm.txtVoucherID.Text)
        Assert.Equal(2, frm.lvAccounts.Items.Count)
        Assert.Equal("300.00", frm.lblCredit.Text)
        ' The Or fails the assertion if any one of the three buttons is enabled.
        Assert.False(frm.btnAdd.Enabled Or frm.btnSave.Enabled Or frm.btnSelectAccount.Enabled)
        frm.Close()
    End Sub

    <Fact>
    Public Sub OpeningBalancesSavedShowInTheTrialBalance()
        Dim frm = Shown(New SetOpeningBalances)
        ' Setting only 001-001 to 5000 leaves the liabilities and equity side at 0. The totals are
        ' recalculated as soon as the cell is edited.
        TypeIntoCell(frm.GridControl1, RowOf(frm.GridView1, "AccountCode", "001-001"), "OpeningBalance", "5000")
        Assert.Equal("5000", frm.txtTotalAssets.Text)
        Assert.Equal("0", frm.txtLiabilititesAndEquity.Text)
        ' Assets and liabilities plus equity differ: nothing is saved.
        Click(frm.btnSave)
        Assert.Contains("Changes can not be Saved as Total Assets are not equal to Sum of Liabilities and Equity", Toasts())
        ' The refused save leaves the stored opening balance at its fresh value of 0.
        Assert.Equal(0.0, CDbl(Scalar("Select OpeningBalance From ChartOfAccounts Where AccountCode='001-001'")))

        ' Setting 003-001 to 5000 brings the other total up to 5000, so both sides match.
        TypeIntoCell(frm.GridControl1, RowOf(frm.GridView1, "AccountCode", "003-001"), "OpeningBalance", "5000")
        Assert.Equal("5000", frm.txtLiabilititesAndEquity.Text)
        Click(frm.btnSave)
        Assert.Contains("Changes Saved.", Toasts())
        ' Changing a saved opening balance replaces it rather than adding to it.
        TypeIntoCell(frm.GridControl1, RowOf(frm.GridView1, "AccountCode", "001-001"), "OpeningBalance", "6000")
        Assert.Equal(6000.0, CDbl(frm.GridView1.GetRowCellValue(RowOf(frm.GridView1, "AccountCode", "001-001"), "ClosingBalance")))
        Assert.Equal("6000", frm.txtTotalAssets.Text)
        ' The form is closed without saving the 6000, so the trial balance below still reads the
        ' saved 5000.
        frm.Close()

        Dim tb = Shown(New TrialBalance)
        Dim view = tb.XtraUserControlDevexGrid1.GridView
        Assert.Equal(5000.0, CDbl(view.GetRowCellValue(RowOf(view, "Account", "001-001"), "BeginningBalance")))
        Assert.Equal(5000.0, CDbl(view.GetRowCellValue(RowOf(view, "Account", "003-001"), "EndingBalance")))
        tb.Close()

        ' A saved opening balance set back to zero is cleared; totals equal in cents (0.3 against
        ' 100.1 - 99.8) are saved.
        frm = Shown(New SetOpeningBalances)
        ' Each entry is "account value", split on the space. Typing 0 into 003-001 clears the 5000
        ' it was given earlier.
        For Each line In {"001-001 0.3", "003-001 0", "002-001 100.1", "003-002 99.8"}
            Dim parts = line.Split(" "c)
            TypeIntoCell(frm.GridControl1, RowOf(frm.GridView1, "AccountCode", parts(0)), "OpeningBalance", parts(1))
        Next
        Click(frm.btnSave)
        ' Only rows with a nonzero opening balance are read, so the now zeroed 003-001 must be
        ' absent. 001-001 now holds 0.3 in place of the earlier 5000. Values pass through CDbl so
        ' they print as 0.3 and not with a decimal scale.
        Assert.Equal({"001-001 0.3", "002-001 100.1", "003-002 99.8"}, Table("Select AccountCode, OpeningBalance From ChartOfAccounts Where OpeningBalance<>0 Order By AccountCode").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & " " & CDbl(r(1))).ToArray())
        frm.Close()
    End Sub

    ' A post-dated cheque (PaymentMethodDetail ID 1, amount 700) to or from party 1: a payment to
    ' supplier 1 applied to bill 1, or a receipt from customer 1 applied to sale 1.
    Private Shared Sub AddPDC(ByVal payable As Boolean)
        ' The due date is twenty days ahead, so the cheque is still pending.
        Dim due = Today.AddDays(20)
        ' The rows are inserted through the command builders and raw SQL, not through the screens.
        ' The last argument records the cheque as a Payment or a Receipt.
        Execute(cmd.GetCommand_PaymentMethodDetail_Insert(1, "Cheque", 1, "PDC-1", "City Bank", "123", "Shop", due, True, False, "", "", Today, 700, "", If(payable, "Payment", "Receipt")))
        If payable Then
            ' On the payable side, purchase bill 1 of 700 is fully applied by payment 1, and that
            ' payment's detail carries the 700.
            Execute(cmd.GetCommand_Suppliers_Insert("1", "Zafar Mills", "", "", "", "", "", "", "", "", "", "", "", "", 700, 1, Now, 1, GetDefaultSupplierPayablesAccount(), Nothing),
                    cmd.GetCommand_Payments_Insert(1, 1, Today, 700, 0, "", 1, "", "", "", 1, "", "tester", "Supplier"),
                    cmd.GetCommand_PaymentsDetail_Insert(1, 1, 700),
                    "Insert Into PurchaseBill(POID, SupplierCode, TotalAmount, AppliedAmount, CompanyCode) Values(1, 1, 700, 700, 1)")
        Else
            ' On the receivable side, sale 1 of 700 is settled by recovery 1, and that recovery's
            ' detail carries the 700.
            Execute(cmd.GetCommand_Customers_Insert("1", "Ali", "", "", "", "", "", "", "", "", "", "", "", 0, 1, Now, 1, GetDefaultCustomerReceivablesAccount(), Nothing),
                    cmd.GetCommand_Sales_Insert(1, 700, 0, 0, 700, 700, Today, 1, 1, "tester", 0),
                    cmd.GetCommand_Recovery_Insert(1, 1, Today, 700, 0, "", 1, "", "", "", 1, "", "tester", "Customer"),
                    cmd.GetCommand_RecoveryDetail_Insert(1, 1, 700))
        End If
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub PDCProcessedToCDCPostsItsJournal(ByVal payable As Boolean)
        AddPDC(payable)
        ' The Title decides whether the screen lists payables or receivables.
        Dim frm = Shown(New ViewPDCs With {.Title = If(payable, "PDC Payables", "PDC Receivables")})
        Assert.Equal(1, frm.GridView.RowCount)
        Assert.Equal(If(payable, "Zafar Mills", "Ali"), frm.GridView.GetRowCellValue(0, "Name"))
        ' The row is focused because the list's buttons act on the focused row.
        frm.GridView.FocusedRowHandle = 0
        Dim amount As String = Nothing
        ' The callback records the amount the PDCToCDC dialog proposes, picks 001-001 as the cash
        ' account, and presses OK.
        Dim dialogs = CloseDialogs(Sub() frm.btnClosePDC.PerformClick(), DialogResult.Cancel,
                                 Sub(f)
                                     Dim dlg = DirectCast(f, PDCToCDC)
                                     amount = dlg.txtAmount.Text
                                     dlg.lkpPaymentAccount.EditValue = "001-001"
                                     dlg.btnOK.PerformClick()
                                 End Sub)
        ' Exactly one dialog may appear during processing.
        Assert.Single(dialogs)
        Assert.Equal("700", amount)
        ' A processed cheque leaves the pending list.
        Assert.Equal(0, frm.GridView.RowCount)
        frm.Close()

        ' The cheque's row stays in PaymentMethodDetail, marked PDCtoCDC.
        Assert.True(CBool(Scalar("Select PDCtoCDC From PaymentMethodDetail Where ID=1")))
        If payable Then
            ' For a payable, 002-002 is debited and cash is credited 700. For a receivable,
            ' 001-003 is credited and cash is debited 700.
            Assert.Equal("002-002 700 0, 001-001 0 700", JournalLines(Sources.Close_PDC_Payable))
        Else
            Assert.Equal("001-003 0 700, 001-001 700 0", JournalLines(Sources.Close_PDC_Receivable))
        End If
        ' From 0 (AddPDC posts no journal): the PDC account gives up the cheque, the cash account
        ' pays it out or takes it in.
        Assert.Equal(-700.0, Balance(If(payable, "002-002", "001-003")))
        Assert.Equal(If(payable, -700.0, 700.0), Balance("001-001"))
    End Sub

    <Fact>
    Public Sub CancellingAPDCPayableReversesThePayment()
        AddPDC(True)
        Dim frm = Shown(New ViewPDCs With {.Title = "PDC Payables"})
        ' The row is focused because Cancel acts on the focused row.
        frm.GridView.FocusedRowHandle = 0
        Click(frm.btnCancelPDC)
        Assert.Contains("PDC Cancelled.", Toasts())
        frm.Close()

        ' Both counts are never negative, so a sum of 0 means both the payment and its detail were
        ' deleted.
        Assert.Equal(0, CInt(Scalar("Select Count(*) From Payments")) + CInt(Scalar("Select Count(*) From PaymentsDetail")))
        ' The bill's applied amount goes from 700 back to 0, and the supplier balance reads 0.
        Assert.Equal(0.0, CDbl(Scalar("Select AppliedAmount From PurchaseBill Where POID=1")))
        Assert.Equal(0.0, CDbl(Scalar("Select Balance From Suppliers Where Code=1")))
        ' The reversal debits 002-002 and credits 002-001 by 700.
        Assert.Equal("002-002 700 0, 002-001 0 700", JournalLines(Sources.Payment_Reversal))
    End Sub

    <Fact>
    Public Sub CancellingAPDCReceivableReversesTheReceipt()
        AddPDC(False)
        Dim frm = Shown(New ViewPDCs With {.Title = "PDC Receivables"})
        ' The receivables list shows the party's kind in ContactType.
        Assert.Equal("Customer", frm.GridView.GetRowCellValue(0, "ContactType"))
        frm.GridView.FocusedRowHandle = 0
        Click(frm.btnCancelPDC)
        Assert.Contains("PDC Cancelled.", Toasts())
        Assert.Equal(0, frm.GridView.RowCount)
        frm.Close()

        ' Both the recovery and the cheque's PaymentMethodDetail row are deleted.
        Assert.Equal(0, CInt(Scalar("Select Count(*) From Recovery")))
        Assert.Equal(0, CInt(Scalar("Select Count(*) From PaymentMethodDetail")))
        ' The sale's PaidAmount goes back to 0, and the customer again owes the 700.
        Assert.Equal(0.0, CDbl(Scalar("Select PaidAmount From Sales Where SaleID=1")))
        Assert.Equal(700.0, CDbl(Scalar("Select Balance From Customers Where Code=1")))
        ' From zero, the reversal credits the default PDC receivables account and debits the
        ' customer receivables account by 700.
        Assert.Equal(-700.0, Balance(GetDefaultPDCReceivablesAccount()))
        Assert.Equal(700.0, Balance(GetDefaultCustomerReceivablesAccount()))
    End Sub

    <Fact>
    Public Sub TransferStockMovesQuantityBetweenLocations()
        ' Rice (code 7) in red: 10 at location 1, worth 250; beans (code 8): 5 there, worth 100.
        Execute("Insert Into ItemAttributes Values('Color','Red','ListBox1')",
                "Insert Into LocationsManager(Code, Name, CompanyCode, IsActive) Values(2, 'Store', 1, 1)",
                "Insert Into ProductsManager(Code, Name, Unit, CurrentStockLoose, CurrentValue, IsActive) Values(7, 'Rice', 'kg', 10, 250, 1)",
                "Insert Into ProductsManager(Code, Name, Unit, CurrentStockLoose, CurrentValue, IsActive) Values(8, 'Beans', 'kg', 5, 100, 1)",
                cmd.GetCommand_StockByLocation_Insert(1, 7, "Color=Red", 10, 250),
                cmd.GetCommand_ItemAttributesCurrentStock_Insert(7, "Color=Red", 10, 250, "001-007", "", ""),
                cmd.GetCommand_StockByLocation_Insert(1, 8, "", 5, 100),
                cmd.GetCommand_ItemAttributesCurrentStock_Insert(8, "", 5, 100, "001-007", "", ""))
        ' Options are reloaded after the attribute and stock rows are in place.
        BribeLor.Utility.GlobalOptions.LoadOptions()
        Dim frm = OpenFromRibbon(Of TransferStock)("Inventory", "Transfer Stock")
        ' The transfer number is read before saving. The saved transfer rows carry it as their ID,
        ' and the screen moves on to the next number afterwards.
        Dim transfer = CLng(frm.txtTransferNo.Text)
        frm.lkpFromLocation.EditValue = 1
        frm.lkpToLocation.EditValue = 1
        Click(frm.btSave)
        Assert.Contains("Stock within the same Location can't be transferred.", Toasts())

        ' The second line goes into the grid's new row.
        frm.lkpToLocation.EditValue = 2
        Dim view = frm.GridViewInventory
        For Each line In {"0 Item 7", "0 Color Red", "0 Quantity 40", "0 InventoryCreditAccount 001-007", "0 InventoryDebitAccount 001-007",
                          "1 Item 8", "1 Quantity 2", "1 InventoryCreditAccount 001-007", "1 InventoryDebitAccount 001-007"}
            Dim parts = line.Split(" "c)
            EnterCell(view, CInt(parts(0)), parts(1), parts(2))
        Next
        Click(frm.btSave)
        Assert.Contains("The selected from location doesn't have sufficient stock to be transferred.", Toasts())

        ' The new row entered and left with nothing in it adds no line, whether the user goes on to another row or to Save.
        EnterCell(view, 2, "Quantity", "")
        ' Rice drops from 40 to 4, which is within stock. DoEvents lets the grid's queued window
        ' messages run before the next cell is entered.
        EnterCell(view, 0, "Quantity", "4")
        Application.DoEvents()
        EnterCell(view, 2, "Item", "")
        ' Save takes the focus before the click, as a user's click would, so the editing row is
        ' left first.
        frm.btSave.Focus()
        Click(frm.btSave)
        Assert.Contains("Stock Transferred.", Toasts())
        Assert.Equal(transfer + 1, CLng(frm.txtTransferNo.Text))
        frm.Close()

        ' Rice 4 at 25 and beans 2 at 20 move; each line posts its value on both sides.
        Assert.Equal({"7 1 6 150", "7 2 4 100", "8 1 3 60", "8 2 2 40"}, Table("Select ProductCode, LocationCode, Stock, CurrentValue From StockByLocation Order By ProductCode, LocationCode").Rows.Cast(Of DataRow)().Select(Function(r) String.Join(" ", r.ItemArray.Select(Function(v) CDbl(v)))).ToArray())
        ' Each row reads from, to, product and quantity: rice 4 and beans 2, both going from 1 to
        ' 2.
        Assert.Equal({"1 2 7 4", "1 2 8 2"}, Table("Select FromLocationCode, ToLocationCode, ProductCode, QuantityTransferred From StockTransfers Where ID=" & transfer & " Order By ProductCode").Rows.Cast(Of DataRow)().Select(Function(r) String.Join(" ", r.ItemArray)).ToArray())
        ' Only the rice line carries the Red attribute, so the transfer writes one attribute
        ' detail row.
        Assert.Equal(1, CInt(Scalar("Select Count(*) From ItemAttributesStockDetail Where Attributes='Color=Red' And SourceID=" & transfer)))
        ' The moved value is 100 + 40 = 140. Posting it once as a debit and once as a credit gives
        ' 280.
        Assert.Equal(280.0, CDbl(Scalar("Select Sum(DebitAmount+CreditAmount) From Journal Where Source='" & GetSourceName(Sources.Stock_Transfer) & "'")))
    End Sub

    <Fact>
    Public Sub DailyAndMonthlyExpensesPostTheirJournalLines()
        ' The daily type is seeded directly, while the monthly type goes through its dialog.
        Execute("Insert Into DailyExpenseTypes(Category) Values('Tea')")
        Dim frm = Shown(New ExpenseManager)
        ' A monthly expense type added through its dialog.
        CloseDialogs(Sub() frm.Button5.PerformClick(), DialogResult.Cancel,
                     Sub(f)
                         Dim types = DirectCast(f, MonthlyExpenseTypes)
                         types.txtCategory.Text = "Rent"
                         types.Button2.PerformClick()
                         types.Button1.PerformClick()
                     End Sub)
        ' The new type appears straight away in the screen's monthly combo.
        Assert.True(frm.cmbMonthlyExpenseType.Items.Contains("Rent"))
        ' Button2 with no amount is refused with a toast.
        Click(frm.Button2)
        Assert.Contains("Please enter Expense Amount", Toasts())

        frm.lkpPaymentAccount.EditValue = "001-001"
        frm.lkpExpenseAccount.EditValue = "005-005"
        frm.cmbMonthlyExpenseType.SelectedItem = "Rent"
        frm.txtMonthlyExpense.Text = "1200"
        ' With an amount, Button2 followed by Button1 records the monthly expense, and Button4
        ' followed by Button3 does the same for the daily one.
        Click(frm.Button2)
        Click(frm.Button1)
        Assert.Contains("Monthly Expenses Recorded", Toasts())
        frm.cmbDailyExpenseType.SelectedItem = "Tea"
        frm.txtDailyExpense.Text = "150"
        Click(frm.Button4)
        Click(frm.Button3)
        Assert.Contains("Daily Expenses Recorded", Toasts())
        frm.Close()

        ' Non-string values go through CDbl, so the amount prints as 1200 without a decimal scale.
        Assert.Equal("Rent 1200", String.Join(" ", Table("Select Expense, Amount From MonthlyExpenses").Rows(0).ItemArray.Select(Function(v) If(TypeOf v Is String, v, CDbl(v)))))
        Assert.Equal("Tea 150", String.Join(" ", Table("Select Expense, Amount From DailyExpenses").Rows(0).ItemArray.Select(Function(v) If(TypeOf v Is String, v, CDbl(v)))))
        ' Each expense credits the payment account and debits the expense account.
        Assert.Equal("001-001 0 1200, 005-005 1200 0", JournalLines(Sources.Monthly_Expenses))
        Assert.Equal("001-001 0 150, 005-005 150 0", JournalLines(Sources.Daily_Expenses))
        ' The two expenses add up on both accounts: 1200 + 150 = 1350, out of cash and into
        ' expenses.
        Assert.Equal(-1350.0, Balance("001-001"))
        Assert.Equal(1350.0, Balance("005-005"))
    End Sub

    <Fact>
    Public Sub EmployeePaymentPostsItsJournalLines()
        ' Employee 3 has its own payable account, 002-004, yet the journal lines checked below use
        ' only the two accounts chosen on the screen.
        Execute("Insert Into EmployeeExpenseTypes(Category) Values('Salary')",
                "Insert Into EmployeeManager(EmployeeCode, Name, IsActive, PayableAccountCode) Values(3, 'Kamran', 1, '002-004')")
        Dim frm = Shown(New EmployeePayment)
        frm.lkpPaymentAccount.EditValue = "001-001"
        frm.lkpExpenseAccount.EditValue = "005-005"
        ' Saving with the accounts chosen but no employee is refused with a toast.
        Click(frm.btnSave)
        Assert.Contains("Please select some Employee", Toasts())

        ' The employee key is given as a Long, 3L.
        frm.lkpEmployees.EditValue = 3L
        frm.cmbEmployeeExpenseType.SelectedItem = "Salary"
        frm.txtExpense.Text = "900"
        Click(frm.btnAdd)
        frm.txtRemarks.Text = "May"
        Click(frm.btnSave)
        Assert.Contains("Employee Payments Saved.", Toasts())
        frm.Close()

        ' Decimal values go through CDbl so that 900 prints without a scale. Debited and Credited
        ' are the expense account and the payment account.
        Assert.Equal("3 Salary 900 May 005-005 001-001", String.Join(" ", Table("Select EmployeeCode, PaymentType, PaymentAmount, Remarks, DebitedAccountCode, CreditedAccountCode From EmployeePayments").Rows(0).ItemArray.Select(Function(v) If(TypeOf v Is Decimal, CDbl(v), v))))
        ' The payment credits cash and debits the expense account by 900.
        Assert.Equal("001-001 0 900, 005-005 900 0", JournalLines(Sources.Employee_Payments))
        Assert.Equal(900.0, Balance("005-005"))
    End Sub

    <Fact>
    Public Sub NewAttributeCombinationsAreSaved()
        Dim frm = Shown(New UserDefinedFields)
        ' Red and Blue go into the list selected by default, which is saved as ListBox1.
        For Each value In {"Red", "Blue"}
            frm.txtText.Text = value
            Click(frm.btnAdd)
        Next
        frm.cmbLists.SelectedItem = "ListBox2"
        frm.txtText.Text = "L"
        Click(frm.btnAdd)
        ' Lists with values need their titles.
        frm.TextBox1.Text = "Color"
        ' ListBox2 has a value but no title in TextBox2, so the whole save is refused and nothing
        ' reaches ItemAttributes.
        Click(frm.btnAddInventory)
        Assert.Contains("Please provide Attribute Title", Toasts())
        Assert.Equal(0, CInt(Scalar("Select Count(*) From ItemAttributes")))

        frm.TextBox2.Text = "Size"
        Click(frm.btnAddInventory)
        Assert.Contains("Changes Saved.", Toasts())
        frm.Close()

        ' The rows come back ordered by list and value: Blue and Red under Color, then L under
        ' Size.
        Assert.Equal("Color Blue ListBox1, Color Red ListBox1, Size L ListBox2", String.Join(", ", Table("Select * From ItemAttributes Order By ListBox, Value").Rows.Cast(Of DataRow)().Select(Function(r) String.Join(" ", r.ItemArray))))
        ' The sequence follows list order, Color then Size, and saving also switches item
        ' attributes on.
        Assert.Equal("Color,Size", BribeLor.Utility.GlobalOptions.AttributesSequence)
        Assert.True(BribeLor.Utility.GlobalOptions.bItemAttributes)
        ' Opened again, the screen shows what was saved.
        frm = Shown(New UserDefinedFields)
        Assert.Equal("Size", frm.TextBox2.Text)
        ' The values were added Red then Blue, but they are shown sorted.
        Assert.Equal({"Blue", "Red"}, frm.ListBox1.Items.Cast(Of String)().ToArray())
        frm.Close()
    End Sub

    <Fact>
    Public Sub OptionsSavedAreReadBackByLoadOptions()
        Dim frm = Shown(New Options)
        ' A fresh database gives 90 expiry days and the general store type.
        Assert.Equal("90", frm.txtExpiryDays.Text)
        Assert.True(frm.rdGeneralStore.Checked)
        ' A non-numeric expiry value is refused with a toast.
        frm.txtExpiryDays.Text = "soon"
        Click(frm.btnOK)
        Assert.Contains("Please enter numeric value for Expiry Days", Toasts())

        frm.txtExpiryDays.Text = "45"
        frm.txtBusinessTitle.Text = "Noor Pharmacy"
        frm.rdPharmacy.Checked = True
        frm.rdA4.Checked = True
        ' Choosing A4 disables the thermal page size.
        Assert.False(frm.cmbThermalPageSize.Enabled)
        ' The logo as the Open button loads it: an image file's bytes.
        Dim png As New IO.MemoryStream
        ' An 8 by 8 bitmap is saved as PNG bytes. Image.FromStream needs its stream to stay open
        ' for the image's lifetime, so a new MemoryStream over those bytes is left undisposed.
        Using logo As New Drawing.Bitmap(8, 8)
            logo.Save(png, Drawing.Imaging.ImageFormat.Png)
        End Using
        frm.PictureEditLogo.Image = Drawing.Image.FromStream(New IO.MemoryStream(png.ToArray()))
        Click(frm.btnOK)
        Assert.Contains("Options Saved.", Toasts())
        frm.Close()

        ' ExpiryDays is zeroed before LoadOptions, so reading 45 proves the value came from the
        ' database and not from a leftover setting.
        BribeLor.Utility.GlobalOptions.ExpiryDays = 0
        BribeLor.Utility.GlobalOptions.LoadOptions()
        Assert.Equal(45, BribeLor.Utility.GlobalOptions.ExpiryDays)
        Assert.Equal("Noor Pharmacy", BribeLor.Utility.GlobalOptions.BusinessTitle)
        Assert.Equal(BusinessTypes.Pharmacy, BusinessType)
        Assert.Equal(BribeLor.Utility.InvoiceType.A4, BribeLor.Utility.GlobalOptions.InvoicePageType)
        ' The logo survives the round trip at its width of 8.
        Assert.Equal(8, BribeLor.Utility.GlobalOptions.Logo.Width)
        frm = Shown(New Options)
        Assert.True(frm.rdPharmacy.Checked)
        Assert.NotNull(frm.PictureEditLogo.Image)
        frm.Close()
    End Sub

    <Fact>
    Public Sub FlushDatabaseAsksThenEmptiesTheTablesAndRestoresTheAccounts()
        ' A customer, location 2 and an 80 voucher give the flush something to remove.
        Execute(cmd.GetCommand_Customers_Insert("1", "Ali", "", "", "", "", "", "", "", "", "", "", "", 0, 1, Now, 1, "", Nothing),
                "Insert Into LocationsManager(Code, Name, CompanyCode, IsActive) Values(2, 'Store', 1, 1)")
        Dim frm = Shown(New JournalVoucher)
        AddVoucherLine(frm, "005-005", "80", True, False)
        AddVoucherLine(frm, "001-001", "80", False, False)
        Click(frm.btnSave)
        frm.Close()

        Dim main = StartMain()
        ClickRibbon(main, "Options", "Options")
        Dim opt = main.MdiChildren.OfType(Of Options)().Single()
        ' The tab count is taken with Options open, so the declined flush can be compared against
        ' it.
        Dim tabs = main.TabbedView1.Documents.Count
        ' Answering No to the confirmation leaves the customer in place.
        Dim asked = CloseDialogs(Sub() opt.Button1.PerformClick(), DialogResult.No)
        Assert.Contains(asked, Function(t) t.Contains("Are you sure you want to flush all your database entries?"))
        Assert.Equal(1, CInt(Scalar("Select Count(*) From Customers")))
        ' Declined, the flush leaves the open tabs alone.
        Assert.Equal(tabs, main.TabbedView1.Documents.Count)

        CloseDialogs(Sub() opt.Button1.PerformClick(), DialogResult.Yes)
        Assert.Contains("Database Flushed.", Toasts())
        ' Accepting the flush closes every tab, including the Options screen itself.
        Assert.Equal(0, main.TabbedView1.Documents.Count)
        For Each t In {"Customers", "Journal", "PaymentMethodDetail"}
            Assert.Equal(0, CInt(Scalar("Select Count(*) From " & t)))
        Next
        ' LocationsManager is left with a single row.
        Assert.Equal(1, CInt(Scalar("Select Count(*) From LocationsManager")))
        ' With the journal emptied, the 80 posted to 005-005 is gone from its balance.
        Assert.Equal(0.0, Balance("005-005"))
        ' ChartOfAccounts ends with as many rows as ChartOfAccounts_Retaila.
        Assert.Equal(CInt(Scalar("Select Count(*) From ChartOfAccounts_Retaila")), CInt(Scalar("Select Count(*) From ChartOfAccounts")))
        Assert.Equal(24, CInt(Scalar("Select Count(*) From Options")))
    End Sub

    <Fact>
    Public Sub LoadMedicinesReplacesTheProductsWithTheShippedOnesThatCanBeBoughtAndSold()
        ' Soap takes product code 1 so that the load has to replace it.
        Execute("Insert Into ProductsManager(Code, Name) Values(1, 'Soap')")
        Dim opt = Shown(New Options)
        CloseDialogs(Sub() opt.btnLoadMedicines.PerformClick(), DialogResult.Yes)
        Assert.Contains("Medicines Database Loaded.", Toasts())
        opt.Close()
        Assert.Equal(0, CInt(Scalar("Select Count(*) From ProductsManager Where Name='Soap'")))
        ' Code 1 now belongs to a loaded product, and the product count equals
        ' ProductsManager_Medicines.
        Assert.Equal("Paracetamol 500mg Tablet", Scalar("Select Name From ProductsManager Where Code=1"))
        Assert.Equal(CInt(Scalar("Select Count(*) From ProductsManager_Medicines")), CInt(Scalar("Select Count(*) From ProductsManager")))
        Assert.NotEqual(0, CInt(Scalar("Select Count(*) From Companies")))
        Assert.NotEqual(0, CInt(Scalar("Select Count(*) From Categories")))

        ' Twenty tablets bought from a new supplier, then five sold for cash.
        Dim supplierForm = Shown(New SuppliersManager)
        ' The code shown on a new supplier form is read before Add and is used as that supplier's
        ' key.
        Dim supplier = CLng(supplierForm.txtCode.Text)
        supplierForm.txtName.Text = "Acme Traders"
        Click(supplierForm.btnAdd)
        supplierForm.Close()
        Dim bill = Shown(New PurchaseBill)
        bill.lkpSuppliers.EditValue = supplier
        ' Twenty units at a price of 1 with a batch and an expiry two years ahead. Button2 then
        ' saves the bill, which the stock of 20 confirms.
        Pick(bill.SearchLookUpEditProducts, 1L)
        bill.txtQuantity.Text = "20"
        bill.txtPurchasePrice.Text = "1"
        bill.txtBatchNo.Text = "B1"
        bill.dtpExpiryDate.Value = Today.AddYears(2)
        Click(bill.btnAdd)
        Click(bill.Button2)
        bill.Close()
        Assert.Equal(20.0, CDbl(Scalar("Select CurrentStockLoose From ProductsManager Where Code=1")))

        Dim sale = Shown(New NewSalePharma)
        Pick(sale.SearchLookUpEditProducts, 1L)
        sale.txtQuantity.Text = "5"
        Click(sale.btnAdd)
        ' The paid amount is copied from the total, so the sale is settled in full.
        sale.txtPaidAmount.Text = sale.txtTotalAmount.Text
        Click(sale.btnSave)
        sale.Close()
        ' Selling 5 of the 20 leaves 15 and writes one sale line.
        Assert.Equal(15.0, CDbl(Scalar("Select CurrentStockLoose From ProductsManager Where Code=1")))
        Assert.Equal(1, CInt(Scalar("Select Count(*) From SalesDetail Where ProductCode=1")))
        Dim journal = Table("Select Sum(DebitAmount) D, Sum(CreditAmount) C From Journal").Rows(0)
        ' The precision of 2 compares the debit and credit totals rounded to two decimal places.
        Assert.Equal(CDbl(journal("D")), CDbl(journal("C")), 2)
    End Sub

    <Fact>
    Public Sub AddNewAccountAddsAChildOfTheChosenAccount()
        ' The form is opened as a leaf child of 005 on the debit side, and it proposes 005-006 as
        ' the new code.
        Dim frm = Shown(New AddNewAccount With {.AccountLevel = "2", .AccountType = "Expenses", .ParentAccountCode = "005", .LeafNode = "True", .DebitorOrCreditor = AddNewAccount.AccountTypes.Debitor})
        Assert.Equal("005-006", frm.txtAccountCode.Text)
        Assert.False(frm.rdCreditor.Enabled)
        ' Saving without a name shows a message and keeps the form open.
        Assert.Contains(CloseDialogs(Sub() frm.Button5.PerformClick()), Function(t) t.Contains("Please enter Account Name"))
        Assert.True(frm.Visible)
        frm.txtAccountName.Text = "Rent"
        ' A non-numeric balance does not block the save, and the account is stored with an opening
        ' balance of 0.
        frm.txtBalance.Text = "abc"
        Click(frm.Button5)
        Assert.Equal(DialogResult.OK, frm.DialogResult)
        Assert.Contains("New Account Added.", Toasts())
        Assert.Equal("005 Rent Debitor Expenses 0", String.Join(" ", Table("Select ParentAccountCode, Name, DebitorOrCreditor, AccountType, OpeningBalance From ChartOfAccounts Where AccountCode='005-006'").Rows(0).ItemArray))
    End Sub

    <Fact>
    Public Sub PDCListExportsToExcel()
        AddPDC(True)
        Dim frm = Shown(New ViewPDCs With {.Title = "PDC Payables"})
        ' The export file is written into the database's folder.
        Dim file = Path.Combine(Path.GetDirectoryName(CompactDatabasePath), "pdc.xls")
        SaveAs(frm.Button1, file)
        Assert.Contains("Export Done!", Toasts())
        frm.Close()
        ' The .xls file is read back as text, and it must contain the supplier's name.
        Assert.Contains("Zafar Mills", IO.File.ReadAllText(file))
    End Sub

    <Fact>
    Public Sub EachScreenOpensFromItsRibbonButton()
        ' Each entry is "ribbon page/button", and each must open its screen as a tab.
        AssertEachOpensATab("Accounting/Journal Voucher", "Accounting/Opening Balances", "Accounting/PDC Payables", "Accounting/PDC Receivables", "Inventory/Transfer Stock", "Inventory/Item Attributes", "Employees/Expense Manager", "Employees/Employee Payment", "Options/Options")
    End Sub
End Class
