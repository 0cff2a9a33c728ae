' Saves a purchase bill from the form as one database transaction, converting the source purchase
' order, writing the bill header and detail rows, raising stock, and posting the journal voucher.
' SaveBill first validates the form and grid, then walks the grid rows twice. The first pass
' updates product, ledger, expiry-batch, attribute and location stock. The second pass, run after
' the supplier, freight and discount postings, debits an inventory account per row. Each posting
' reads the account balance before and after DebitOrCreditAccount so InsertJournalEntry can record
' both, and each posted line is added to the shared g_AccountsListForVoucher list.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe

Partial Public Class PurchaseBill
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Save"

    ''' <summary>
    ''' Returns False only when VerifySave or ValidateGrid rejects the form. Once those pass, it
    ''' returns True, whether the transaction committed, was rolled back with a message, or was
    ''' retried under a new bill number.
    ''' </summary>
    Function SaveBill() As Boolean

        ' Both checks run before any text box is parsed or any connection is opened, so a rejected
        ' form changes nothing in the database.
        If VerifySave() = False Then Return False
        If ValidateGrid() = False Then Return False

        Dim strPaymentMode As String = String.Empty
        Dim PaidToday As Double = 0
        ' A PaidToday value that cannot be parsed is swallowed here and left at 0. A negative
        ' value is clamped to 0 and the text box is reset to "0.00" so later reads of the box
        ' agree.
        Try
            PaidToday = CDbl(txtPaidToday.Text)
            If PaidToday < 0 Then PaidToday = 0 : txtPaidToday.Text = "0.00"
        Catch ex As Exception
        End Try
        ' These conversions sit outside the Try, so non-numeric totals throw to the caller before
        ' the connection opens.
        Dim dblSubTotal As Double = CDbl(txtSubTotal.Text)
        Dim dblFreight As Double = CDbl(txtFreight.Text)
        Dim TotalAmount As Double = CDbl(txtTotalAmount.Text)
        Dim dblTotalDiscount As Double = CDbl(txtDiscountRs.Text)
        Dim objDBConn As New DBConn
        Try
            objDBConn.Open()


            ' The voucher ID and the stock transfer number are taken before BeginTransaction. All
            ' journal lines share NewVoucherID, and all transfer lines share TransNo.
            Dim NewVoucherID As Long = GetNewTransactionJournalID(g_SelectedCompanyCode)
            Dim TransNo As ULong = GetNewIDFromTable("StockTransfers", "ID", objDBConn)

            ' Stores the voucher ID in the form-level VoucherID so other members of the form can
            ' reach the voucher just posted.
            VoucherID = NewVoucherID

            Dim SupplierAccountCode As String = GetSupplierPaymentAccount(lkpSuppliers.EditValue, True)
            Dim strFreightAccountCode As String = GetDefaultFreightPaidAccount()
            Dim strDiscountTakenAccountCode As String = GetDefaultDiscountTakenAccount()

            ' Every write from here to CommitTransaction is inside this transaction. Any exception
            ' rolls all of them back together, including the purchase order flag.
            objDBConn.BeginTransaction(IsolationLevel.ReadCommitted)
            objDBConn.ExecuteNonQuery("Update PurchasesOrder Set Converted=1 Where POID=" & PurchaseOrderID)
            ' The bill header is keyed by txtPONo.Text. The catch block relies on a duplicate of
            ' this key surfacing as a primary key violation.
            objDBConn.ExecuteNonQuery(cmd.GetCommand_PurchaseBill_Insert(txtPONo.Text, dtpDate.Value, lkpSuppliers.EditValue, txtSupplierInvNo.Text, dblSubTotal, dblFreight, dblTotalDiscount, CDbl(txtTotalAmount.Text), CDbl(txtPaidToday.Text), g_SelectedCompanyCode, LoginedUserName), True)

            Dim intRow As Integer
            For intRow = 0 To dgvPurchase.Rows.Count - 1

                Dim dgvRow As DataGridViewRow = dgvPurchase.Rows(intRow)
                Dim AttributesValue As String = If(dgvRow.Cells(GridColumns.Attributes).Value Is DBNull.Value Or dgvRow.Cells(GridColumns.Attributes).Value Is Nothing, "", dgvRow.Cells(GridColumns.Attributes).Value)

                ' Detail lines are numbered from 1 (intRow + 1). An empty expiry cell becomes
                ' CDate(Nothing), which is the default Date value.
                objDBConn.ExecuteNonQuery(cmd.GetCommand_PurchaseBillDetail_Insert(txtPONo.Text, intRow + 1, dgvRow.Cells(GridColumns.ProductCode).Value, CDbl(dgvRow.Cells(GridColumns.Quantity).Value), CDbl(dgvRow.Cells(GridColumns.SalePrice).Value), CDbl(dgvRow.Cells(GridColumns.PurchasePrice).Value), CDbl(dgvRow.Cells(GridColumns.Profit).Value), 0, CDbl(dgvRow.Cells(GridColumns.LineTotal).Value), dgvRow.Cells(GridColumns.Type).Value.ToString, dgvRow.Cells(GridColumns.BatchNo).Value, CDate(IIf(dgvRow.Cells(GridColumns.ExpiryDate).Value.ToString = String.Empty, Nothing, dgvRow.Cells(GridColumns.ExpiryDate).Value)), g_SelectedCompanyCode, dgvRow.Cells(GridColumns.Bonus).Value), True)

                Dim PackSeparators As Char() = {"x"c, "X"c}
                ' PackQuantity is read as "AxB" split on x or X, and the two parts are multiplied.
                ' For example, "10x12" gives 120 loose units per pack. A value without a second
                ' part throws, which lands in the rollback path.
                Dim LooseUnitsPerPack As Integer = (CInt(dgvRow.Cells(GridColumns.PackQuantity).Value.ToString.Split(PackSeparators)(0)) * CInt(dgvRow.Cells(GridColumns.PackQuantity).Value.ToString.Split(PackSeparators)(1)))
                ' The five values convert the row into both loose and pack terms. For example,
                ' with Type PACK, purchase price 600, pack "10x12" and quantity 2, the loose price
                ' is 600/120 = 5, the pack price stays 600, and PurchaseQty is 240 loose units.
                ' For a loose row priced 5, the pack price becomes 5*120 = 600 and the quantity is
                ' unchanged.
                Dim PurchasePriceLoose As Double = IIf(dgvRow.Cells(GridColumns.Type).Value.ToString.ToUpper = "PACK", CDbl(dgvRow.Cells(GridColumns.PurchasePrice).Value) / LooseUnitsPerPack, CDbl(dgvRow.Cells(GridColumns.PurchasePrice).Value))
                Dim SalePriceLoose As Double = IIf(dgvRow.Cells(GridColumns.Type).Value.ToString.ToUpper = "PACK", CDbl(dgvRow.Cells(GridColumns.SalePrice).Value) / LooseUnitsPerPack, CDbl(dgvRow.Cells(GridColumns.SalePrice).Value))
                Dim PurchasePricePack As Double = IIf(dgvRow.Cells(GridColumns.Type).Value.ToString.ToUpper = "PACK", CDbl(dgvRow.Cells(GridColumns.PurchasePrice).Value), CDbl(dgvRow.Cells(GridColumns.PurchasePrice).Value) * LooseUnitsPerPack)
                Dim SalePricePack As Double = IIf(dgvRow.Cells(GridColumns.Type).Value.ToString.ToUpper = "PACK", CDbl(dgvRow.Cells(GridColumns.SalePrice).Value), CDbl(dgvRow.Cells(GridColumns.SalePrice).Value) * LooseUnitsPerPack)
                Dim PurchaseQty As Double = IIf(dgvRow.Cells(GridColumns.Type).Value.ToString.ToUpper = "PACK", CDbl(dgvRow.Cells(GridColumns.Quantity).Value) * LooseUnitsPerPack, CDbl(dgvRow.Cells(GridColumns.Quantity).Value))
                ' Current stock, bonus and value are read before the UPDATE below. The inventory
                ' ledger needs the before figures, and reading them after the update would count
                ' this purchase twice.
                Dim StockQty As Double = GetStockForProduct(dgvRow.Cells(GridColumns.ProductCode).Value, objDBConn)
                Dim StockAfter As Double = PurchaseQty + StockQty
                ' A blank bonus cell is written back as "0" so CDbl and the expiry calls further
                ' down receive a number.
                If dgvRow.Cells(GridColumns.Bonus).Value.ToString = "" Then dgvRow.Cells(GridColumns.Bonus).Value = "0"
                Dim BonusQty As Double = CDbl(dgvRow.Cells(GridColumns.Bonus).Value)
                Dim CurrentBonus As Double = GetBonusForProduct(dgvRow.Cells(GridColumns.ProductCode).Value, objDBConn)
                Dim BonusAfter As Double = BonusQty + CurrentBonus
                Dim CurrentValue As Double = GetCurrentValueForProduct(dgvRow.Cells(GridColumns.ProductCode).Value, objDBConn)
                Dim NewValue As Double = CDbl(dgvRow.Cells(GridColumns.LineTotal).Value)
                Dim ValueAfter As Double = CurrentValue + NewValue

                ' Sets the last purchase and sale prices in both units, and adds the line total,
                ' loose quantity and bonus to the running product totals. The product code has its
                ' single quotes doubled before it is embedded.
                Dim strUpdateLastPurchaseAndSaleReg As String = "UPDATE ProductsManager SET LastPurchasePriceLoose=" & PurchasePriceLoose & ", " & _
                                                            "LastSalePriceLoose=" & SalePriceLoose & ", " & _
                                                            "LastPurchasePricePack=" & PurchasePricePack & ", " & _
                                                            "LastSalePricePack=" & SalePricePack & ", " & _
                                                            "CurrentValue = CurrentValue + " & CDbl(dgvRow.Cells(GridColumns.LineTotal).Value) & ", " & _
                                                            "CurrentStockLoose = CurrentStockLoose + " & PurchaseQty & ", " & _
                                                            "Bonus = Bonus + " & BonusQty & " " & _
                                                            "WHERE Code='" & Replace(CStr(dgvRow.Cells(GridColumns.ProductCode).Value), "'", "''") & "'"

                objDBConn.ExecuteNonQuery(strUpdateLastPurchaseAndSaleReg)

                ' The ledger row records stock, value and bonus before and after this line, using
                ' the figures read above.
                objDBConn.ExecuteNonQuery(cmd.GetCommand_InventoryLedger_Insert(dtpDate.Value, dgvRow.Cells(GridColumns.ProductCode).Value, txtPONo.Text, GetSourceName(Sources.Purchase_Bill), StockQty, StockAfter, CurrentValue, ValueAfter, g_SelectedCompanyCode, CurrentBonus, BonusAfter, AttributesValue), True)

                ' Only products for which Expires returns True get per-batch stock. An existing
                ' product/batch row is incremented, and otherwise a new batch row is inserted with
                ' the expiry date.
                If Expires(dgvRow.Cells(GridColumns.ProductCode).Value, objDBConn) Then
                    If objDBConn.ExecuteScalar("Select 1 From ExpiryManager Where ProductCode='" & Replace(CStr(dgvRow.Cells(GridColumns.ProductCode).Value), "'", "''") & "' And BatchNo='" & Replace(CStr(dgvRow.Cells(GridColumns.BatchNo).Value), "'", "''") & "'") Is Nothing = False Then
                        objDBConn.ExecuteNonQuery(cmd.GetCommand_ExpiryManager_Update_IncrementStock(dgvRow.Cells(GridColumns.ProductCode).Value, dgvRow.Cells(GridColumns.BatchNo).Value, PurchaseQty, dgvRow.Cells(GridColumns.Bonus).Value), True)
                    Else
                        objDBConn.ExecuteNonQuery(cmd.GetCommand_ExpiryManager_Insert(dgvRow.Cells(GridColumns.ProductCode).Value, dgvRow.Cells(GridColumns.BatchNo).Value, PurchaseQty, dgvRow.Cells(GridColumns.ExpiryDate).Value, dgvRow.Cells(GridColumns.Bonus).Value, g_SelectedCompanyCode), True)
                    End If
                End If
                ' The attribute stock block runs for every row, whatever the item attributes
                ' option is. An empty AttributesValue is used as an ordinary key.
                If True Then 'product attributes

                    Dim InventoryAccount As String = dgvRow.Cells(GridColumns.InventoryAccountCode).Value
                    Dim IncomeAccount As String = dgvRow.Cells(GridColumns.IncomeAccountCode).Value
                    Dim COGSAccount As String = dgvRow.Cells(GridColumns.COGSAccountCode).Value

                    ' Reads attribute-level stock and value before the increment, matching the
                    ' product-level pattern above. The bonus quantity is not tracked at this
                    ' level.
                    Dim StockQtyAttribute As Double = GetStockForProductAttributes(dgvRow.Cells(GridColumns.ProductCode).Value, AttributesValue, objDBConn)
                    Dim StockAfterAttribute As Double = PurchaseQty + StockQtyAttribute
                    Dim CurrentValueAttribute As Double = GetCurrentValueForProductAttributes(dgvRow.Cells(GridColumns.ProductCode).Value, AttributesValue, objDBConn)
                    Dim NewValueAttribute As Double = CDbl(dgvRow.Cells(GridColumns.LineTotal).Value)
                    Dim ValueAfterAttribute As Double = CurrentValueAttribute + NewValueAttribute

                    Dim BonusQtyAttribute As Double = 0
                    Dim BonusAfterAttribute As Double = 0

                    ' A stock detail row is always written. The current-stock row for the
                    ' product/attribute pair is inserted when it is absent. Otherwise its quantity
                    ' and value are incremented and its three account codes are overwritten with
                    ' the grid values.
                    objDBConn.ExecuteNonQuery(cmd.GetCommand_ItemAttributesStockDetail_Insert(dgvRow.Cells(GridColumns.ProductCode).Value, intRow + 1, AttributesValue, txtPONo.Text, GetSourceName(Sources.Purchase_Bill)), True)
                    If objDBConn.ExecuteScalar("Select 1 From [ItemAttributesCurrentStock] Where ProductCode='" & Replace(CStr(dgvRow.Cells(GridColumns.ProductCode).Value), "'", "''") & "' And Attributes='" & Replace(AttributesValue, "'", "''") & "'") Is Nothing = True Then
                        objDBConn.ExecuteNonQuery(cmd.GetCommand_ItemAttributesCurrentStock_Insert(dgvRow.Cells(GridColumns.ProductCode).Value, AttributesValue, PurchaseQty, NewValueAttribute, InventoryAccount, COGSAccount, IncomeAccount), True)
                    Else
                        objDBConn.ExecuteNonQuery(cmd.GetCommand_ItemAttributesCurrentStock_UpdateIncrementStock(dgvRow.Cells(GridColumns.ProductCode).Value, AttributesValue, PurchaseQty, NewValueAttribute), True)
                        objDBConn.ExecuteNonQuery(cmd.GetCommand_ItemAttributesCurrentStock_UpdateAccounts(dgvRow.Cells(GridColumns.ProductCode).Value, AttributesValue, InventoryAccount, COGSAccount, IncomeAccount), True)
                    End If
                End If

                AttributesValue = If(dgvRow.Cells(GridColumns.Attributes).Value Is DBNull.Value Or dgvRow.Cells(GridColumns.Attributes).Value Is Nothing, "", dgvRow.Cells(GridColumns.Attributes).Value)

                ' All rows share TransNo with line numbers from 1, and all go to location 1, the
                ' only location this save writes.
                objDBConn.ExecuteNonQuery(cmd.GetCommand_StockTransfers_Insert(TransNo, intRow + 1, dtpDate.Value, GetSourceName(Sources.Purchase_Bill), 1, dgvRow.Cells(GridColumns.ProductCode).Value, AttributesValue, PurchaseQty, LoginedUserName), True)


                ' Upserts the location 1 stock for the product/attribute pair. An existing row is
                ' incremented by the loose quantity and line value, and otherwise a new row is
                ' created with them.
                If objDBConn.ExecuteScalar("Select 1 From [StockByLocation] Where LocationCode='" & 1 & "' And ProductCode='" & Replace(CStr(dgvRow.Cells(GridColumns.ProductCode).Value), "'", "''") & "' And Attributes='" & Replace(AttributesValue, "'", "''") & "'") Is Nothing = True Then
                    objDBConn.ExecuteNonQuery(cmd.GetCommand_StockByLocation_Insert(1, dgvRow.Cells(GridColumns.ProductCode).Value, AttributesValue, PurchaseQty, NewValue), True)
                Else
                    objDBConn.ExecuteNonQuery(cmd.GetCommand_StockByLocation_UpdateIncrementStock(1, dgvRow.Cells(GridColumns.ProductCode).Value, AttributesValue, PurchaseQty, NewValue), True)
                End If

            Next

            ' Reduces the supplier balance by the unpaid part only. For example, a total of 1000
            ' with 300 paid today lowers Balance by 700.
            objDBConn.ExecuteNonQuery("Update Suppliers Set Balance = Balance - " & TotalAmount - PaidToday & "Where Code='" & Replace(CStr(lkpSuppliers.EditValue), "'", "''") & "'")

            Dim SupplierBalance As Double
            ' The balance is read only when something was paid today, and it stays 0 otherwise.
            If PaidToday > 0 Then SupplierBalance = CDbl(GetSupplierBalance(lkpSuppliers.EditValue, objDBConn))

            ' The global voucher list is cleared so it holds only the lines of this voucher, in
            ' posting order.
            g_AccountsListForVoucher.Clear()

            Dim AccountCode As String
            Dim strNarration As String
            Dim DebitAmount As Double
            Dim CreditAmount As Double
            Dim AccountType As AccountTypes

            ' -1 marks references that do not apply. ItemID and ItemQuantity stay -1 for the
            ' supplier, freight and discount lines and are set per row only in the inventory loop.
            Dim ItemID As Long = -1
            Dim ItemQuantity As Double = -1
            Dim CustomerPurchaseID As Long = -1

            Dim PDCPayableID As Long = -1
            Dim PDCReceivableID As Long = -1

            Dim strSourceDate As String = CStandardDate(dtpDate.Value)
            Dim strSource As String = GetSourceName(Sources.Purchase_Bill)
            ' The bill number text is converted implicitly to Long. A non-numeric bill number
            ' throws and rolls the transaction back.
            Dim SourceID As Long = txtPONo.Text
            Dim SupplierID As Long = lkpSuppliers.EditValue
            Dim SupplierPurchaseID As Long = txtPONo.Text

            'SAVE VOUCHER NO

            AccountCode = SupplierAccountCode
            ' The supplier account is credited with the subtotal as the bill's main liability.
            strNarration = "Purchase Bill # " & txtPONo.Text
            DebitAmount = 0
            CreditAmount = dblSubTotal
            AccountType = AccountTypes.Creditor

            ' The balance is read, the amount is posted, and the balance is read again, in that
            ' order, so the journal entry stores the opening and closing balances around this
            ' posting. Swapping the steps would record equal balances.
            g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, objDBConn)
            g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, AccountType, g_SelectedCompanyCode, DebitAmount, CreditAmount, objDBConn)
            g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, objDBConn)

            InsertJournalEntry(NewVoucherID, strSourceDate, strSource, SourceID, AccountCode, SupplierID, ItemID, ItemQuantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, strNarration, DebitAmount, CreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, objDBConn)

            g_AccountsListForVoucher.Add(New Utility.AccountInfoForVoucher(AccountCode, GetAccountNameForCode(AccountCode, objDBConn), strNarration, DebitAmount, CreditAmount))

            ' Freight is posted as a pair under the same voucher: the supplier is credited and the
            ' freight account is debited by the same amount, so nothing is posted when freight is
            ' zero.
            If dblFreight > 0 Then

                AccountCode = SupplierAccountCode
                strNarration = "Purchase Bill # " & txtPONo.Text
                DebitAmount = 0
                CreditAmount = dblFreight
                AccountType = AccountTypes.Creditor

                g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, objDBConn)
                g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, AccountType, g_SelectedCompanyCode, DebitAmount, CreditAmount, objDBConn)
                g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, objDBConn)

                InsertJournalEntry(NewVoucherID, strSourceDate, strSource, SourceID, AccountCode, SupplierID, ItemID, ItemQuantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, strNarration, DebitAmount, CreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, objDBConn)

                g_AccountsListForVoucher.Add(New Utility.AccountInfoForVoucher(AccountCode, GetAccountNameForCode(AccountCode, objDBConn), strNarration, DebitAmount, CreditAmount))

                AccountCode = strFreightAccountCode
                strNarration = "Purchase Bill # " & txtPONo.Text
                DebitAmount = dblFreight
                CreditAmount = 0
                AccountType = AccountTypes.Debitor

                g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, objDBConn)
                g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, AccountType, g_SelectedCompanyCode, DebitAmount, CreditAmount, objDBConn)
                g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, objDBConn)

                InsertJournalEntry(NewVoucherID, strSourceDate, strSource, SourceID, AccountCode, SupplierID, ItemID, ItemQuantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, strNarration, DebitAmount, CreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, objDBConn)

                g_AccountsListForVoucher.Add(New Utility.AccountInfoForVoucher(AccountCode, GetAccountNameForCode(AccountCode, objDBConn), strNarration, DebitAmount, CreditAmount))

            End If

            ' A discount is posted as a pair: the supplier account is debited and the
            ' discount-taken account is credited. strNarration is not reassigned here, so it keeps
            ' the "Purchase Bill #" text set above.
            If dblTotalDiscount > 0 Then

                AccountCode = SupplierAccountCode
                DebitAmount = dblTotalDiscount
                CreditAmount = 0
                AccountType = AccountTypes.Creditor

                g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, objDBConn)
                g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, AccountType, g_SelectedCompanyCode, DebitAmount, CreditAmount, objDBConn)
                g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, objDBConn)

                InsertJournalEntry(NewVoucherID, strSourceDate, strSource, SourceID, AccountCode, SupplierID, ItemID, ItemQuantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, strNarration, DebitAmount, CreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, objDBConn)

                g_AccountsListForVoucher.Add(New Utility.AccountInfoForVoucher(AccountCode, GetAccountNameForCode(AccountCode, objDBConn), strNarration, DebitAmount, CreditAmount))

                AccountCode = strDiscountTakenAccountCode
                DebitAmount = 0
                CreditAmount = dblTotalDiscount
                AccountType = AccountTypes.Creditor

                g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, objDBConn)
                g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, AccountType, g_SelectedCompanyCode, DebitAmount, CreditAmount, objDBConn)
                g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, objDBConn)

                InsertJournalEntry(NewVoucherID, strSourceDate, strSource, SourceID, AccountCode, SupplierID, ItemID, ItemQuantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, strNarration, DebitAmount, CreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, objDBConn)

                g_AccountsListForVoucher.Add(New Utility.AccountInfoForVoucher(AccountCode, GetAccountNameForCode(AccountCode, objDBConn), strNarration, DebitAmount, CreditAmount))

            End If

            ' The second row pass debits inventory for each line total. Together with the credits
            ' above, this makes up the rest of the voucher.
            For intRow = 0 To dgvPurchase.Rows.Count - 1

                Dim dgvRow As DataGridViewRow = dgvPurchase.Rows(intRow)

                Dim PackSeparators As Char() = {"x"c, "X"c}
                Dim LooseUnitsPerPack As Integer = (CInt(dgvRow.Cells(GridColumns.PackQuantity).Value.ToString.Split(PackSeparators)(0)) * CInt(dgvRow.Cells(GridColumns.PackQuantity).Value.ToString.Split(PackSeparators)(1)))

                ' With the item attributes option on, the grid's inventory account is used, and
                ' otherwise the product's account is looked up. IIf evaluates both branches, so
                ' the lookup runs in either case.
                AccountCode = IIf(Utility.GlobalOptions.bItemAttributes, dgvRow.Cells(GridColumns.InventoryAccountCode).Value, GetProductInventoryAccount(dgvRow.Cells(GridColumns.ProductCode).Value, True, objDBConn))
                Dim AttributesValue As String = If(dgvRow.Cells(GridColumns.Attributes).Value Is DBNull.Value Or dgvRow.Cells(GridColumns.Attributes).Value Is Nothing, "", dgvRow.Cells(GridColumns.Attributes).Value)
                ItemID = dgvRow.Cells(GridColumns.ProductCode).Value
                ' The quantity is stored in loose units, using the same pack conversion as the
                ' first pass.
                ItemQuantity = IIf(dgvRow.Cells(GridColumns.Type).Value.ToString.ToUpper = "PACK", CDbl(dgvRow.Cells(GridColumns.Quantity).Value) * LooseUnitsPerPack, CDbl(dgvRow.Cells(GridColumns.Quantity).Value))
                DebitAmount = CDbl(dgvRow.Cells(GridColumns.LineTotal).Value)
                CreditAmount = 0
                AccountType = AccountTypes.Debitor

                g_AccountOpeningBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, objDBConn)
                g_DebitOrCreditAmount = DebitOrCreditAccount(AccountCode, AccountType, g_SelectedCompanyCode, DebitAmount, CreditAmount, objDBConn)
                g_AccountClosingBalance = GetAccountClosingBalance(AccountCode, g_SelectedCompanyCode, objDBConn)

                ' Only the inventory lines pass AttributesValue to InsertJournalEntry. The
                ' supplier, freight and discount lines carry none.
                InsertJournalEntry(NewVoucherID, strSourceDate, strSource, SourceID, AccountCode, SupplierID, ItemID, ItemQuantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, strNarration, DebitAmount, CreditAmount, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, objDBConn, AttributesValue)

                g_AccountsListForVoucher.Add(New Utility.AccountInfoForVoucher(AccountCode, GetAccountNameForCode(AccountCode, objDBConn), strNarration, DebitAmount, CreditAmount))

            Next

            ' The toast and control reset happen only after a successful commit, so a failed save
            ' leaves the form contents in place.
            objDBConn.CommitTransaction()
            ShowMessageToast(Me, "Purchase Bill Saved.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            ResetControls()

        Catch ex As Exception

            ' Rolls back every write of this attempt. A primary key violation is taken as a
            ' duplicate bill number: a new number is fetched and SaveBill runs again from the
            ' start with its own connection and transaction. Any other error is shown to the user.
            objDBConn.RollbackTransaction()
            If ex.Message.StartsWith("Violation of PRIMARY KEY") = True Then
                txtPONo.Text = GetNewPOID()
                SaveBill()
            Else
                MsgBox(ex.Message)
            End If

        Finally
            ' Runs after the commit, the rollback, or the nested retry has returned, so each
            ' attempt closes its own connection.
            objDBConn.Close()
        End Try

        Return True

    End Function


#End Region

End Class
