' Posts a finished sale from the form's grid and totals to the database as a single transaction.
' SaveSale first writes the sale header and one detail row per grid row, and lowers product,
' batch, attribute and location stock. It then raises the customer's balance and writes the
' balanced journal entries. Each journal entry is also appended to the shared
' g_AccountsListForVoucher list, and the voucher ID is stored in VoucherID. bLastSaveSucceeded
' records whether the last attempt committed, and a primary-key clash retries the save with a
' fresh sale ID.
Imports BribeLor.frmNewSale
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.Tutorials
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Partial Public Class NewSalePharma
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Reset to False at the start of every SaveSale call and set to True only after
    ''' CommitTransaction, so callers can read it after SaveSale returns to tell a committed sale
    ''' from a rolled-back or failed one.
    ''' </summary>
    Private bLastSaveSucceeded As Boolean = False

    ''' <summary>
    ''' Runs in three phases on one connection: a header plus a stock loop over the grid rows, then
    ''' header journal entries for the customer, freight and discount, then a second loop that posts
    ''' inventory, income and cost of goods per row. All of this sits in one transaction, so any
    ''' exception rolls it all back. Its text-box and grid conversions assume numeric text.
    ''' </summary>
    Sub SaveSale()
        bLastSaveSucceeded = False

        ' Holds the smaller of paid and total, which is stored as the amount paid. For example,
        ' total 500 with paid 600 gives 500, and paid 300 gives 300.
        Dim in_smallestAmount As Double = 0

        ' These conversions run before the Try block, so non-numeric text in these boxes throws
        ' out of SaveSale before any connection is opened and before the catch handler can react.
        If CDbl(txtPaidAmount.Text) > CDbl(txtTotalAmount.Text) Then
            in_smallestAmount = CDbl(txtTotalAmount.Text)
        Else
            in_smallestAmount = CDbl(txtPaidAmount.Text)
        End If

        Dim dbl_SubTotal As Double = CDbl(txtSubTotal.Text)

        Dim dbl_FreightAmount As Double = CDbl(txtFreight.Text)

        ' An empty discount box counts as 0. Any other text must convert to a number.
        Dim dbl_DiscountAmount As Double = If(txtDiscountRs.Text = String.Empty, 0, CDbl(txtDiscountRs.Text))

        Dim attributes As String

        Dim dbl_TotalSaleAmount As Double = CDbl(txtTotalAmount.Text)

        Dim DiscountAccount As String

        Dim FreightAccount As String

        Dim CustAccount As String

        ' Created outside the Try so the Finally block can close it however the save ends.
        Dim localDBConn As New DBConn

        Try

            localDBConn.Open()

            ' One journal ID is shared by every journal entry this sale posts, both the header
            ' entries and the per-row entries. It is also copied to VoucherID.
            Dim journalID As Long = GetNewTransactionJournalID(g_SelectedCompanyCode)


            ' One stock-transfer ID covers the whole sale. Each grid row is written under it with
            ' line number i + 1.
            Dim newTransferID As Long = GetNewIDFromTable("StockTransfers", "ID", localDBConn)

            VoucherID = journalID

            ' With no customer selected, the sale is treated as a cash sale and posted to the
            ' default petty cash account instead of a customer receivable.
            CustAccount = If(lkpCustomers.EditValue Is Nothing, GetDefaultPettyCashAccount(), GetCustomerReceivableAccount(lkpCustomers.EditValue, True))
            FreightAccount = GetDefaultFreightCollectedAccount()
            DiscountAccount = GetDefaultDiscountsGivenAccount()
            Dim ID As Long
            ID = GetNewIDFromTable("Recovery", "RVID", Nothing)

            Dim RVLOneID As Long
            RVLOneID = GetNewIDFromTable("PaymentMethodDetail", "ID", Nothing)

            ' Everything from here to CommitTransaction is part of the transaction. The IDs above
            ' are fetched before it begins.
            localDBConn.BeginTransaction(Data.IsolationLevel.ReadCommitted)

            Dim transactionID As Long
            transactionID = GetNewTransactionID(localDBConn)

            'converting it into sale
            localDBConn.ExecuteNonQuery("Update SalesOrder Set Converted=1 Where SaleID=" & InvoiceID)

            ' Read before the Customers balance is raised further down, so this is the customer's
            ' balance before this sale. A missing customer is looked up as -1.
            Dim CustomerBalance As Double = GetCustomerBalance(If(lkpCustomers.EditValue Is Nothing, -1, lkpCustomers.EditValue), localDBConn)

            ' The header stores the smaller of paid and total as the paid amount, and "-1" as the
            ' customer code when none is selected. The discount gets the same empty-means-0 rule
            ' as dbl_DiscountAmount.
            localDBConn.ExecuteNonQuery(cmd.GetCommand_Sales_Insert( _
                                   Me.txtSaleID.Text, CDbl(txtSubTotal.Text), _
                                   CDbl(txtFreight.Text), CDec(IIf(txtDiscountRs.Text = String.Empty, 0, CDbl(txtDiscountRs.Text))), _
                                   CDbl(txtTotalAmount.Text), _
                                   CDec(in_smallestAmount), _
                                   Now, IIf(lkpCustomers.EditValue Is Nothing, "-1", lkpCustomers.EditValue), _
                                   g_SelectedCompanyCode, LoginedUserName, _
                                   CDec(CustomerBalance)), True)

            'Saving the Detail Information
            For i As Integer = 0 To dgvNewSale.Rows.Count - 1

                ' The three account codes are filled from the row's grid cells further down. They
                ' are written onto the attribute stock record.
                Dim inventoryAccount As String
                Dim incomeAccount As String
                Dim salesCostAccount As String

                Dim currentRow As DataGridViewRow
                currentRow = dgvNewSale.Rows(i)
                attributes = currentRow.Cells(GridColumns.Attributes).Value.ToString()
                Dim averageCostPerUnit As Double = 0
                ' The upper-case comparison makes "Pack", "pack" and "PACK" all take the pack
                ' cost. Any other type takes the loose cost.
                If currentRow.Cells(GridColumns.Type).Value.ToString().ToUpper() = "PACK" Then
                    averageCostPerUnit = GetAverageCostForPack(currentRow.Cells(GridColumns.ProductCode).Value.ToString(), localDBConn)
                Else
                    averageCostPerUnit = GetAverageCostForLoose(currentRow.Cells(GridColumns.ProductCode).Value.ToString(), localDBConn)
                End If

                'Inventory Ledger Calculations
                Dim AverageCostTotal As Double = averageCostPerUnit * CDbl(currentRow.Cells(GridColumns.Quantity).Value.ToString())
                'Inventory Ledger Calculations

                Dim QuantityForStockInfo As Double = ConvertPackQuantityToLooseIfAny(currentRow.Cells(GridColumns.Type).Value.ToString(), _
                                                                                     currentRow.Cells(GridColumns.PackQuantity).Value.ToString(), _
                                                                                     CDbl(currentRow.Cells(GridColumns.Quantity).Value.ToString()))

                'Inventory Ledger Calculations
                Dim CurrentStock As Double = GetStockForProduct(currentRow.Cells(GridColumns.ProductCode).Value.ToString(), localDBConn)
                ' Stock before and after the sale, both written to the inventory ledger. For
                ' example, 50 loose units in stock and 20 sold gives a balance of 30.
                Dim Balance As Double = CurrentStock - QuantityForStockInfo


                ' An empty bonus cell counts as 0. Any other text is converted to Double
                ' implicitly.
                Dim productBonus As Double = If(currentRow.Cells(GridColumns.Bonus).Value.ToString() = "", 0, currentRow.Cells(GridColumns.Bonus).Value.ToString())
                'Inventory Ledger Calculations
                Dim CurrentBonus As Double = GetBonusForProduct(currentRow.Cells(GridColumns.ProductCode).Value.ToString(), localDBConn)
                ' The remaining bonus is written to ProductsManager.Bonus as an absolute value,
                ' not as a decrement like the stock and value columns.
                Dim BonusBalance As Double = CurrentBonus - productBonus

                'Inventory Ledger Calculations
                Dim CurrentValue As Double = GetCurrentValueForProduct(currentRow.Cells(GridColumns.ProductCode).Value.ToString(), localDBConn)
                ' Product value after the sale. For example, a current value of 1000 less a cost
                ' of 240 gives 760, and the ledger records both figures.
                Dim CurrentValueBalance As Double = CurrentValue - AverageCostTotal

                'Profit margin amount
                Dim ProfitAmount As Double = CDbl(currentRow.Cells(GridColumns.LineTotal).Value.ToString) - AverageCostTotal

                'We are saving the product information everytime regardless we maintain product stock information or not
                localDBConn.ExecuteNonQuery(cmd.GetCommand_NewSalesDetail_Insert( _
                            txtSaleID.Text, _
                            i + 1, _
                            currentRow.Cells(GridColumns.ProductCode).Value.ToString(), _
                            currentRow.Cells(GridColumns.Type).Value.ToString(), _
                            CDbl(currentRow.Cells(GridColumns.RetailPrice).Value.ToString()), _
                            currentRow.Cells(GridColumns.Quantity).Value, _
                            IIf(currentRow.Cells(GridColumns.Discount_Percentage).Value.ToString() = String.Empty, 0, currentRow.Cells(GridColumns.Discount_Percentage).Value.ToString()), _
                            CDbl(currentRow.Cells(GridColumns.LineTotal).Value.ToString()), _
                            AverageCostTotal, ProfitAmount, _
                            currentRow.Cells(GridColumns.BatchNo).Value.ToString(), g_SelectedCompanyCode, productBonus), True)

                ' CurrentStockLoose and CurrentValue are lowered relative to their stored values,
                ' while Bonus is overwritten. Single quotes in the product code are doubled so the
                ' code stays inside its SQL string literal.
                localDBConn.ExecuteNonQuery("Update ProductsManager Set CurrentStockLoose=(CurrentStockLoose-" & _
                                            QuantityForStockInfo.ToString() & _
                                            "), CurrentValue = CurrentValue - " & AverageCostTotal & _
                                            ", Bonus =" & BonusBalance & _
                                            " Where Code='" & currentRow.Cells(GridColumns.ProductCode).Value.ToString().Replace("'", "''") & "'")

                'We are saving the transaction information
                localDBConn.ExecuteNonQuery(cmd.GetCommand_InventoryLedger_Insert( _
                                         dtpSaleDateTime.Value, _
                                         currentRow.Cells(GridColumns.ProductCode).Value, txtSaleID.Text, GetSourceName(Sources.Sale_Invoice), _
                                         CurrentStock, Balance, CurrentValue, CurrentValueBalance, g_SelectedCompanyCode, CurrentBonus, BonusBalance, _
                                         attributes), True)

                ' Batch stock is lowered only for products that Expires reports as tracked,
                ' matching the row's batch number by the loose quantity and the bonus.
                If Expires(currentRow.Cells(GridColumns.ProductCode).Value, localDBConn) Then
                    Dim rowsUpdated As Integer = localDBConn.ExecuteNonQuery(cmd.GetCommand_ExpiryManager_Update_DecrementStock( _
                                            currentRow.Cells(GridColumns.ProductCode).Value.ToString(), currentRow.Cells(GridColumns.BatchNo).Value.ToString(), _
                                            QuantityForStockInfo, productBonus), True)

                    ' Exactly one batch row must match. Any other count only shows a toast, and
                    ' the loop carries on, so the sale can still be committed.
                    If Not rowsUpdated = 1 Then
                        ShowMessageToast(Me, "Rows Updated:(" & rowsUpdated.ToString() & ") Expiry Information was not updated properly. Invalid Sale", _
                                         JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                    End If
                End If


                'Working on Product Information
                Dim vProductCode As String

                vProductCode = currentRow.Cells(GridColumns.ProductCode).Value.ToString()

                ' The account codes come from hidden grid columns and are assigned to String
                ' variables through implicit conversion.
                inventoryAccount = currentRow.Cells(GridColumns.InventoryAccountCode).Value
                incomeAccount = currentRow.Cells(GridColumns.IncomeAccountCode).Value
                salesCostAccount = currentRow.Cells(GridColumns.COGSAccountCode).Value

                'Item with Attributes
                'We are saving the transaction information
                CurrentStock = GetStockForProductAttributes(currentRow.Cells(GridColumns.ProductCode).Value.ToString(), attributes, localDBConn)
                ' The stock and value are read again at the level of the product plus its
                ' attribute combination. These attribute-level reads replace the product-level
                ' figures used above.
                Balance = CurrentStock - QuantityForStockInfo

                CurrentValue = GetCurrentValueForProductAttributes(currentRow.Cells(GridColumns.ProductCode).Value.ToString(), attributes, localDBConn)
                ' From here on, AverageCostTotal is the attribute-level unit cost times the loose
                ' quantity. For example, 12 × 20 gives 240. This figure, not the product-level
                ' one, feeds the attribute and location stock decrements below.
                AverageCostTotal = GetAverageCostForProductAttributes(vProductCode, attributes, localDBConn) * QuantityForStockInfo
                CurrentValueBalance = CurrentValue - AverageCostTotal


                CurrentBonus = 0
                BonusBalance = 0

                ' Logs the attribute stock movement for this row under the sale ID, with line
                ' number i + 1.
                localDBConn.ExecuteNonQuery(cmd.GetCommand_ItemAttributesStockDetail_Insert( _
                        currentRow.Cells(GridColumns.ProductCode).Value.ToString(), i + 1, attributes, txtSaleID.Text, GetSourceName(Sources.Sale_Invoice)), True)

                ' Lowers the attribute-level stock by the loose quantity and its value by the
                ' attribute-level cost.
                localDBConn.ExecuteNonQuery(cmd.GetCommand_ItemAttributesCurrentStock_UpdateDecrementStock( _
                        currentRow.Cells(GridColumns.ProductCode).Value, attributes, QuantityForStockInfo, AverageCostTotal), True)

                ' Stores the row's inventory, cost-of-sales and income account codes on the
                ' attribute stock record. The second loop reads the same codes from the grid when
                ' attributes are enabled.
                localDBConn.ExecuteNonQuery(cmd.GetCommand_ItemAttributesCurrentStock_UpdateAccounts( _
                        currentRow.Cells(GridColumns.ProductCode).Value, attributes, inventoryAccount, salesCostAccount, incomeAccount), True)

                'End Item with Attributes

                attributes = If(currentRow.Cells(GridColumns.Attributes).Value Is DBNull.Value Or currentRow.Cells(GridColumns.Attributes).Value Is Nothing, "", currentRow.Cells(GridColumns.Attributes).Value)

                ' Uses the attributes string as normalized on the line above, where DBNull or
                ' Nothing becomes "". It is written as line i + 1 of the shared transfer ID.
                localDBConn.ExecuteNonQuery(cmd.GetCommand_StockTransfers_Insert(newTransferID, i + 1, _
                                                                                 dtpSaleDateTime.Value, 1, _
                                                                                 GetSourceName(Sources.Sale_Invoice), _
                                                                                 currentRow.Cells(GridColumns.ProductCode).Value, attributes, QuantityForStockInfo, _
                                                                                 LoginedUserName), True)


                ' Gets the same literal 1 as the transfer insert above and lowers location stock
                ' by the loose quantity and the attribute-level cost.
                localDBConn.ExecuteNonQuery(cmd.GetCommand_StockByLocation_UpdateDecrementStock(1, _
                                                                                                currentRow.Cells(GridColumns.ProductCode).Value, attributes, _
                                                                                                QuantityForStockInfo, CDec(AverageCostTotal)), True)

            Next

            ' Only a selected customer has a Customers row to update. Cash sales skip it, and the
            ' total amount is added to the balance read earlier.
            If Not lkpCustomers.EditValue Is Nothing Then
                localDBConn.ExecuteNonQuery("Update Customers Set Balance = Balance + " & CDbl(txtTotalAmount.Text) & _
                                            " Where Code='" & lkpCustomers.EditValue.ToString().Replace("'", "''") & "'")
            End If

            ' Cleared so the voucher list holds only this sale's entries. Every posting below
            ' appends its line here right after its journal insert.
            g_AccountsListForVoucher.Clear()

            Dim accountCode As String

            ' -1 marks the header entries as having no item, item quantity, supplier purchase or PDC.
            ' The item code and quantity are overwritten per row in the second loop.
            Dim rowItemCode As Long = -1
            Dim rowItemQuantity As Double = -1
            Dim rowSupplierPurchaseID As Long = -1

            Dim rowPDCPayableID As Long = -1
            Dim rowPDCReceivableID As Long = -1

            ' The card, source and customer-purchase values stay fixed for every entry of this
            ' sale. Only the account, amounts, item code and quantity change between entries.
            Dim rowCustomerPurchaseID As Long
            Dim rowCardID As Long
            Dim rowNarration As String

            Dim rowCreditAmount As Double
            Dim rowDebitAmount As Double
            Dim rowAccountType As mdlGeneral.AccountTypes
            ' The sale date from the picker, converted once to the standard date text, is used for
            ' every journal entry.
            Dim voucherDate As String = CStandardDate(dtpSaleDateTime.Value)
            Dim rowSource As String
            Dim rowSourceID As Long
            rowSource = GetSourceName(Sources.Sale_Invoice)
            ' The sale ID text converts implicitly to Long, so it must be numeric here.
            rowSourceID = txtSaleID.Text
            ' -1 stands for no customer, the same convention used for the balance lookup above.
            rowCardID = If(lkpCustomers.EditValue Is Nothing, -1, lkpCustomers.EditValue)

            rowCustomerPurchaseID = txtSaleID.Text
            accountCode = CustAccount

            ' The same narration is used for every entry of this sale, both in the journal and in
            ' the voucher list.
            rowNarration = "Sale Invoice # " & txtSaleID.Text
            ' The customer side is debited with the subtotal. Freight and discount are posted to
            ' it as separate entries below.
            rowDebitAmount = dbl_SubTotal

            rowCreditAmount = 0
            rowAccountType = AccountTypes.Debitor 'CustAccount is an Asset Account. So Debit will increase that and Credit will decrease it.

            ' Every posting follows this order: read the closing balance as the opening balance,
            ' post the debit or credit, then read the new closing balance. Both readings go to
            ' InsertJournalEntry, so they must bracket the DebitOrCreditAccount call.
            g_AccountOpeningBalance = GetAccountClosingBalance(accountCode, g_SelectedCompanyCode, localDBConn)
            g_DebitOrCreditAmount = DebitOrCreditAccount(accountCode, rowAccountType, g_SelectedCompanyCode, rowDebitAmount, rowCreditAmount, localDBConn)
            g_AccountClosingBalance = GetAccountClosingBalance(accountCode, g_SelectedCompanyCode, localDBConn)

            InsertJournalEntry(journalID, voucherDate, rowSource, _
                               rowSourceID, accountCode, rowCardID, _
                               rowItemCode, rowItemQuantity, rowSupplierPurchaseID, rowCustomerPurchaseID, _
                               rowPDCPayableID, rowPDCReceivableID, rowNarration, rowDebitAmount, _
                               rowCreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, localDBConn, "")

            ' Keeps a readable copy of the entry, with the account name looked up on the same
            ' connection, for the voucher list.
            g_AccountsListForVoucher.Add(New Utility.AccountInfoForVoucher( _
                                          accountCode, _
                                                     GetAccountNameForCode(accountCode, localDBConn), _
                                                     rowNarration, rowDebitAmount, rowCreditAmount))


            ' Freight is posted only when positive, as a balanced pair. For freight 50, the
            ' customer is debited 50 and the freight-collected account is credited 50.
            If dbl_FreightAmount > 0 Then

                accountCode = CustAccount


                rowDebitAmount = dbl_FreightAmount
                rowCreditAmount = 0
                rowAccountType = AccountTypes.Debitor


                g_AccountOpeningBalance = GetAccountClosingBalance(accountCode, g_SelectedCompanyCode, localDBConn)
                g_DebitOrCreditAmount = DebitOrCreditAccount(accountCode, rowAccountType, g_SelectedCompanyCode, rowDebitAmount, rowCreditAmount, localDBConn)
                g_AccountClosingBalance = GetAccountClosingBalance(accountCode, g_SelectedCompanyCode, localDBConn)

                InsertJournalEntry(journalID, voucherDate, rowSource, _
                               rowSourceID, accountCode, rowCardID, _
                               rowItemCode, rowItemQuantity, rowSupplierPurchaseID, rowCustomerPurchaseID, _
                               rowPDCPayableID, rowPDCReceivableID, rowNarration, rowDebitAmount, _
                               rowCreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, localDBConn, "")
                g_AccountsListForVoucher.Add(New Utility.AccountInfoForVoucher( _
                                        accountCode, _
                                                   GetAccountNameForCode(accountCode, localDBConn), _
                                                   rowNarration, rowDebitAmount, rowCreditAmount))

                ' The credit side of the freight pair, against the default freight-collected
                ' account chosen before the transaction began.
                accountCode = FreightAccount
                rowDebitAmount = 0
                rowCreditAmount = dbl_FreightAmount
                rowAccountType = AccountTypes.Creditor


                g_AccountOpeningBalance = GetAccountClosingBalance(accountCode, g_SelectedCompanyCode, localDBConn)
                g_DebitOrCreditAmount = DebitOrCreditAccount(accountCode, rowAccountType, g_SelectedCompanyCode, rowDebitAmount, rowCreditAmount, localDBConn)
                g_AccountClosingBalance = GetAccountClosingBalance(accountCode, g_SelectedCompanyCode, localDBConn)

                InsertJournalEntry(journalID, voucherDate, rowSource, _
                               rowSourceID, accountCode, rowCardID, _
                               rowItemCode, rowItemQuantity, rowSupplierPurchaseID, rowCustomerPurchaseID, _
                               rowPDCPayableID, rowPDCReceivableID, rowNarration, rowDebitAmount, _
                               rowCreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, localDBConn, "")
                g_AccountsListForVoucher.Add(New Utility.AccountInfoForVoucher( _
                                        accountCode, _
                                                   GetAccountNameForCode(accountCode, localDBConn), _
                                                   rowNarration, rowDebitAmount, rowCreditAmount))

            End If

            ' Discount is posted only when positive, as the reverse pair: credit the customer and
            ' debit the discounts-given account. For subtotal 1000, freight 50 and discount 100,
            ' the customer nets 1000 + 50 - 100 = 950.
            If dbl_DiscountAmount > 0 Then

                'record Discount Account
                accountCode = CustAccount

                rowDebitAmount = 0
                rowCreditAmount = dbl_DiscountAmount
                ' The account type stays Debitor even though this entry is a credit. The type
                ' follows the customer account, while the side comes from the debit and credit
                ' amounts.
                rowAccountType = AccountTypes.Debitor

                g_AccountOpeningBalance = GetAccountClosingBalance(accountCode, g_SelectedCompanyCode, localDBConn)
                g_DebitOrCreditAmount = DebitOrCreditAccount(accountCode, rowAccountType, g_SelectedCompanyCode, rowDebitAmount, rowCreditAmount, localDBConn)
                g_AccountClosingBalance = GetAccountClosingBalance(accountCode, g_SelectedCompanyCode, localDBConn)

                InsertJournalEntry(journalID, voucherDate, rowSource, _
                               rowSourceID, accountCode, rowCardID, _
                               rowItemCode, rowItemQuantity, rowSupplierPurchaseID, rowCustomerPurchaseID, _
                               rowPDCPayableID, rowPDCReceivableID, rowNarration, rowDebitAmount, _
                               rowCreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, localDBConn, "")
                g_AccountsListForVoucher.Add(New Utility.AccountInfoForVoucher( _
                                        accountCode, _
                                                   GetAccountNameForCode(accountCode, localDBConn), _
                                                   rowNarration, rowDebitAmount, rowCreditAmount))


                ' The debit side of the discount pair, against the default discounts-given
                ' account.
                accountCode = DiscountAccount
                rowDebitAmount = dbl_DiscountAmount
                rowCreditAmount = 0
                rowAccountType = AccountTypes.Debitor

                g_AccountOpeningBalance = GetAccountClosingBalance(accountCode, g_SelectedCompanyCode, localDBConn)
                g_DebitOrCreditAmount = DebitOrCreditAccount(accountCode, rowAccountType, g_SelectedCompanyCode, rowDebitAmount, rowCreditAmount, localDBConn)
                g_AccountClosingBalance = GetAccountClosingBalance(accountCode, g_SelectedCompanyCode, localDBConn)

                InsertJournalEntry(journalID, voucherDate, rowSource, _
                               rowSourceID, accountCode, rowCardID, _
                               rowItemCode, rowItemQuantity, rowSupplierPurchaseID, rowCustomerPurchaseID, _
                               rowPDCPayableID, rowPDCReceivableID, rowNarration, rowDebitAmount, _
                               rowCreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, localDBConn, "")
                g_AccountsListForVoucher.Add(New Utility.AccountInfoForVoucher( _
                                        accountCode, _
                                                   GetAccountNameForCode(accountCode, localDBConn), _
                                                   rowNarration, rowDebitAmount, rowCreditAmount))

            End If


            'For each item, increasing inventory Account, increasing cost (Purchases) and decreasing Income
            Dim averageCost As Double
            ' The second pass walks the same grid rows as the first and posts three entries per
            ' row: credit inventory, credit income, and debit cost of goods.
            For i As Integer = 0 To dgvNewSale.Rows.Count - 1
                Dim currentRow As DataGridViewRow
                currentRow = dgvNewSale.Rows(i)
                ' Reset for each row so a lookup for one row can't leak into the next.
                averageCost = 0
                If currentRow.Cells(GridColumns.Type).Value.ToString().ToUpper() = "PACK" Then
                    averageCost = GetAverageCostForPack(currentRow.Cells(GridColumns.ProductCode).Value.ToString(), localDBConn)
                Else
                    averageCost = GetAverageCostForLoose(currentRow.Cells(GridColumns.ProductCode).Value.ToString(), localDBConn)
                End If


                'For Inventory Acccount
                Dim rowAmount2 As Double = averageCost * currentRow.Cells(GridColumns.Quantity).Value
                ' The same pack-to-loose conversion as the first loop. It is recorded as the
                ' entry's item quantity.
                Dim quantity As Double = ConvertPackQuantityToLooseIfAny(currentRow.Cells(GridColumns.Type).Value.ToString(), _
                                                                                     currentRow.Cells(GridColumns.PackQuantity).Value.ToString(), _
                                                                                     CDbl(currentRow.Cells(GridColumns.Quantity).Value.ToString()))
                ' With item attributes on, the posted cost is the attribute-level unit cost times
                ' the loose quantity, matching the stock decrements in the first loop. Otherwise
                ' it stays as the product-level unit cost times the grid quantity.
                If Utility.GlobalOptions.bItemAttributes = True Then
                    rowAmount2 = GetAverageCostForProductAttributes(currentRow.Cells(GridColumns.ProductCode).Value, currentRow.Cells(GridColumns.Attributes).Value, localDBConn) * quantity
                End If

                ' IIf evaluates both branches, so GetProductInventoryAccount runs even when the
                ' grid's account code is the one chosen.
                accountCode = IIf(Utility.GlobalOptions.bItemAttributes = True, currentRow.Cells(GridColumns.InventoryAccountCode).Value, GetProductInventoryAccount(currentRow.Cells(GridColumns.ProductCode).Value, True, localDBConn))

                Dim rowAttributes As String
                ' Normalized the same way as in the first loop. It is passed to InsertJournalEntry
                ' for item entries, while the header entries above pass "".
                rowAttributes = If(currentRow.Cells(GridColumns.Attributes).Value Is DBNull.Value Or currentRow.Cells(GridColumns.Attributes).Value Is Nothing, "", currentRow.Cells(GridColumns.Attributes).Value)

                ' Replaces the -1 header value with the row's product code, converted to Long. The
                ' header entries are already written by this point.
                rowItemCode = currentRow.Cells(GridColumns.ProductCode).Value
                rowItemQuantity = quantity
                rowDebitAmount = 0
                ' Inventory is credited with the row's cost. The cost-of-goods entry below debits
                ' the same amount, so the pair balances.
                rowCreditAmount = rowAmount2
                rowAccountType = AccountTypes.Debitor
                g_AccountOpeningBalance = GetAccountClosingBalance(accountCode, g_SelectedCompanyCode, localDBConn)
                g_DebitOrCreditAmount = DebitOrCreditAccount(accountCode, rowAccountType, g_SelectedCompanyCode, rowDebitAmount, rowCreditAmount, localDBConn)
                g_AccountClosingBalance = GetAccountClosingBalance(accountCode, g_SelectedCompanyCode, localDBConn)

                InsertJournalEntry(journalID, voucherDate, rowSource, _
                                   rowSourceID, accountCode, rowCardID, _
                                   rowItemCode, rowItemQuantity, rowSupplierPurchaseID, _
                                   rowCustomerPurchaseID, _
                                 rowPDCPayableID, rowPDCReceivableID, rowNarration, rowDebitAmount, _
                                   rowCreditAmount, _
                                   g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, localDBConn, rowAttributes)


                g_AccountsListForVoucher.Add(New Utility.AccountInfoForVoucher( _
                                         accountCode, _
                                                    GetAccountNameForCode(accountCode, localDBConn), _
                                                    rowNarration, rowDebitAmount, rowCreditAmount))

                'INCOME
                accountCode = IIf(Utility.GlobalOptions.bItemAttributes = True, currentRow.Cells(GridColumns.IncomeAccountCode).Value, GetProductIncomeAccount(currentRow.Cells(GridColumns.ProductCode).Value, True, localDBConn))

                rowItemCode = currentRow.Cells(GridColumns.ProductCode).Value
                rowItemQuantity = quantity
                rowDebitAmount = 0
                ' Income is credited with the row's line total, not the cost. For a line total of
                ' 300 at a cost of 240, income gets 300 while inventory and cost of goods each get
                ' 240.
                rowCreditAmount = currentRow.Cells(GridColumns.LineTotal).Value()
                rowAccountType = AccountTypes.Creditor
                g_AccountOpeningBalance = GetAccountClosingBalance(accountCode, g_SelectedCompanyCode, localDBConn)
                g_DebitOrCreditAmount = DebitOrCreditAccount(accountCode, rowAccountType, g_SelectedCompanyCode, rowDebitAmount, rowCreditAmount, localDBConn)
                g_AccountClosingBalance = GetAccountClosingBalance(accountCode, g_SelectedCompanyCode, localDBConn)

                InsertJournalEntry(journalID, voucherDate, rowSource, _
                                  rowSourceID, accountCode, rowCardID, _
                                  rowItemCode, rowItemQuantity, rowSupplierPurchaseID, rowCustomerPurchaseID, _
                                rowPDCPayableID, rowPDCReceivableID, rowNarration, rowDebitAmount, _
                                  rowCreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, localDBConn, rowAttributes)
                g_AccountsListForVoucher.Add(New Utility.AccountInfoForVoucher( _
                                         accountCode, _
                                                    GetAccountNameForCode(accountCode, localDBConn), _
                                                    rowNarration, rowDebitAmount, rowCreditAmount))


                'COGS
                'CODE TO RECORD COGS
                accountCode = IIf(Utility.GlobalOptions.bItemAttributes = True, currentRow.Cells(GridColumns.COGSAccountCode).Value, GetProductCOGSAccount(currentRow.Cells(GridColumns.ProductCode).Value, True, localDBConn))

                rowItemCode = currentRow.Cells(GridColumns.ProductCode).Value
                rowItemQuantity = quantity
                ' The debit mirrors the inventory credit above, using the same rowAmount2 value.
                rowDebitAmount = rowAmount2
                rowCreditAmount = 0
                rowAccountType = AccountTypes.Debitor

                g_AccountOpeningBalance = GetAccountClosingBalance(accountCode, g_SelectedCompanyCode, localDBConn)
                g_DebitOrCreditAmount = DebitOrCreditAccount(accountCode, rowAccountType, g_SelectedCompanyCode, rowDebitAmount, rowCreditAmount, localDBConn)
                g_AccountClosingBalance = GetAccountClosingBalance(accountCode, g_SelectedCompanyCode, localDBConn)

                InsertJournalEntry(journalID, voucherDate, rowSource, _
                               rowSourceID, accountCode, rowCardID, _
                               rowItemCode, rowItemQuantity, rowSupplierPurchaseID, rowCustomerPurchaseID, _
                             rowPDCPayableID, rowPDCReceivableID, rowNarration, rowDebitAmount, _
                               rowCreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, localDBConn, rowAttributes)
                g_AccountsListForVoucher.Add(New Utility.AccountInfoForVoucher( _
                                        accountCode, _
                                                   GetAccountNameForCode(accountCode, localDBConn), _
                                                   rowNarration, rowDebitAmount, rowCreditAmount))

            Next



            ' Commits every statement since BeginTransaction together. The flag is set only after
            ' this call returns.
            localDBConn.CommitTransaction()
            bLastSaveSucceeded = True
            ShowMessageToast(Me, "Sale Saved", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)

            ' Reloads the product search list so the stock it shows reflects this sale.
            PopulateProductsSearchLookupEdit()

        Catch ex As Exception
            ' Undoes every insert and update made in the transaction, including the stock, balance
            ' and journal changes.
            localDBConn.RollbackTransaction()

            ' When the message starts with a primary-key violation, the sale ID is replaced with a
            ' fresh one and the whole save runs again on a new connection. bLastSaveSucceeded then
            ' reflects that inner attempt.
            If ex.Message.StartsWith("Violation of PRIMARY KEY") Then
                Me.txtSaleID.Text = GetNewSaleID.ToString()
                SaveSale()
            Else
                ' Any other error is only shown to the user, so bLastSaveSucceeded stays False.
                MsgBox(ex.Message)
            End If
        Finally
            ' Runs on every path, including after a retried SaveSale has returned, so each attempt
            ' closes its own connection.
            localDBConn.Close()
        End Try

    End Sub


End Class
