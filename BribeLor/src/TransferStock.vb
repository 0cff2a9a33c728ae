' A form that moves item quantities from one stock location to another and posts balancing journal
' lines for their value. On load it fills the transfer number and the two location lookups, and
' builds an editable grid with Item, optional attribute columns, Quantity and two inventory
' account columns. On save it validates the header and grid, then runs every grid row inside one
' database transaction. For each row it checks stock at the source location, records the transfer,
' moves stock and value between locations, and posts one credit line and one debit line at average
' cost. After a commit, or on New or Clear All, ResetControls rebuilds the grid and fetches a
' fresh transfer number.
Imports DevExpress.XtraEditors.Repository
Imports System.Math
Public Class TransferStock
    ''' <summary>
    ''' Holds the journal ID of the latest save that got as far as starting the transaction; it
    ''' stays -1 until then.
    ''' </summary>
    Dim VoucherID As Long = -1
    Private Sub TransferStock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The transfer number is later converted with CLng for the journal DocNo, so it must stay
        ' numeric.
        Me.txtTransferNo.Text = GetNewIDFromTable("StockTransfers", "ID", Nothing)
        ' When a button captioned Refresh is pressed on either lookup, lkpLocations_ButtonClick
        ' reloads both location lists.
        XtraSuiteFunctions.LookupEdit_AddRefreshButton(lkpFromLocation)
        XtraSuiteFunctions.LookupEdit_AddRefreshButton(lkpToLocation)
        PopulateLocations()
        PopulateGrid()
    End Sub
    ''' <summary>
    ''' Backing table of the grid, replaced on every PopulateGrid call and read by btSave_Click for
    ''' AcceptChanges and the row count check.
    ''' </summary>
    Dim DTGrid As DataTable
    ''' <summary>
    ''' Columns are added in this order: Item, then one per attribute name when attributes are
    ''' enabled, then Quantity and the two account columns; each column's DataTable index is passed
    ''' to GridView_Column_Setup as its position.
    ''' </summary>
    Sub PopulateGrid()
        DTGrid = New DataTable()
        DTGrid.Columns.Add("Item")
        Dim DTAttrib As New DataTable
        If GlobalOptions.bItemAttributes = True Then
            DTAttrib = ExecuteDataTable("Select distinct Name, ListBox from ItemAttributes Order By ListBox", Nothing)
            For Each r As DataRow In DTAttrib.Rows
                DTGrid.Columns.Add(r("Name"))
            Next
        End If
        DTGrid.Columns.Add("Quantity")
        DTGrid.Columns.Add("InventoryCreditAccount")
        DTGrid.Columns.Add("InventoryDebitAccount")
        ' One empty row is added so the user can start entering a line straight away;
        ' PopulateColumns then creates one grid column for each table column.
        DTGrid.Rows.Add(DTGrid.NewRow())
        GridInventory.DataSource = DTGrid
        GridInventory.MainView.PopulateColumns()

        Dim DT_Item As DataTable
        DT_Item = ExecuteDataTable("Select Code, Name as Item, Unit, CurrentStockLoose as CurrentStock From ProductsManager Order By Name", Nothing)
        ' The Item editor stores the product Code and shows the name, with unit and loose current
        ' stock displayed alongside for reference.
        GridViewInventory.Columns("Item").ColumnEdit = GridView_SearchLookupEdit(DT_Item, 8, 150, "Code", "Item", "Code,Item,Unit,CurrentStock", "80,150,60,60", "Item Code,Item Name, Unit, Current Stock", "Item", "")
        ' The standard "c" format string shows Quantity in currency format.
        GridViewInventory.Columns("Quantity").DisplayFormat.FormatString = "c"
        GridViewInventory.Columns("Quantity").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        GridViewInventory.Columns("Quantity").ColumnEdit = RepositoryItemSpinEdit1

        If GlobalOptions.bItemAttributes = True Then
            For Each r As DataRow In DTAttrib.Rows
                Dim Attributename As String = CStr(r("Name"))
                GridView_Column_Setup(GridViewInventory, Attributename, -1, True, True, True, True, DTGrid.Columns.IndexOf(Attributename))
                Dim DTAttribVal As DataTable
                ' Single quotes are doubled so a name such as O'Neil becomes O''Neil and stays a
                ' valid SQL literal.
                DTAttribVal = ExecuteDataTable("Select Value as Value from ItemAttributes Where Name='" + Replace(Attributename, "'", "''") + "' Order By Value", Nothing)
                GridViewInventory.Columns(r("Name")).ColumnEdit = GridView_LookupEdit(DTAttribVal, 8, 100, "Value", "Value", "Value", "100", "Value")
                ' The Tag marks these columns as attribute columns, setting them apart from Item,
                ' Quantity and the account columns.
                GridViewInventory.Columns(r("Name")).Tag = "Attribute"
            Next
        End If

        Dim AccountColumnName As String = "InventoryCreditAccount"
        GridView_Column_Setup(GridViewInventory, AccountColumnName, -1, True, True, True, True, DTGrid.Columns.IndexOf(AccountColumnName))
        ' Both account columns offer the same list: leaf accounts under the Assets header for the
        ' selected company, with AccountCode as the stored value.
        GridViewInventory.Columns(AccountColumnName).ColumnEdit = GridView_LookupEdit(GetLeafNodeAccountsList(g_SelectedCompanyCode, AccountHeaders.Assets), 8, 100, "AccountCode", "AccountCodeName", "AccountCode,AccountName,AccountType", "150,150,150", "AccountCode,AccountName,AccountType")

        AccountColumnName = "InventoryDebitAccount"
        GridView_Column_Setup(GridViewInventory, AccountColumnName, -1, True, True, True, True, DTGrid.Columns.IndexOf(AccountColumnName))
        GridViewInventory.Columns(AccountColumnName).ColumnEdit = GridView_LookupEdit(GetLeafNodeAccountsList(g_SelectedCompanyCode, AccountHeaders.Assets), 8, 100, "AccountCode", "AccountCodeName", "AccountCode,AccountName,AccountType", "150,150,150", "AccountCode,AccountName,AccountType")

        GridView_Detail_Custom(GridViewInventory)


    End Sub
    Sub PopulateLocations()
        ' Both lookups load the same active locations, each from its own query result.
        LookupEdit_Load(lkpFromLocation, ExecuteDataTable("Select Code, Name From LocationsManager Where IsActive=1 Order By Code", Nothing), "Code", "Name", "Code,Name", "Code,Name", "100,130", 230, 10, "Code", "")
        LookupEdit_Load(lkpToLocation, ExecuteDataTable("Select Code, Name From LocationsManager Where IsActive=1 Order By Code", Nothing), "Code", "Name", "Code,Name", "Code,Name", "100,130", 230, 10, "Code", "")
    End Sub

    Private Sub lkpLocations_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles lkpToLocation.ButtonClick, lkpFromLocation.ButtonClick
        ' Either lookup's Refresh reloads both lists.
        If e.Button.Caption = "Refresh" Then PopulateLocations()
    End Sub
    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure with a toast. Only when all of
    ''' them pass does the transactional save of every row begin.
    ''' </summary>
    Private Sub btSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSave.Click
        ' AcceptChanges marks rows Unchanged and drops rows in Deleted state, so the count below
        ' sees only the remaining rows.
        DTGrid.AcceptChanges()

        Dim dbCon As DBConn
        If Me.txtTransferNo.Text = String.Empty Then
            ShowMessageToast(Me, "Transfer No can't be empty.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtTransferNo.Focus()
        ElseIf lkpFromLocation.EditValue Is Nothing = True Then
            ShowMessageToast(Me, "Please select From Location.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            lkpFromLocation.Focus()
        ElseIf lkpToLocation.EditValue Is Nothing = True Then
            ShowMessageToast(Me, "Please select To Location.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            lkpToLocation.Focus()
        ElseIf lkpToLocation.EditValue = lkpFromLocation.EditValue Then
            ShowMessageToast(Me, "Stock within the same Location can't be transferred.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            lkpToLocation.Focus()
        ElseIf DTGrid.Rows.Count = 0 Then
            ShowMessageToast(Me, "Please provide Stock Transfer Details.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
        ElseIf ValidateGridForNonItemAttributes(GridViewInventory) = False Then
            ShowMessageToast(Me, "Please provide all required values for the selected product", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
        ElseIf (GlobalOptions.bItemAttributes = True AndAlso ValidateGridForAttributes(GridViewInventory) = False) Then
            ShowMessageToast(Me, "Please provide all values or no values for attributes", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
        Else
            dbCon = New DBConn()
            Try
                dbCon.Open()
                ' Every row of this save shares this one journal ID.
                Dim journalID As Long = GetNewTransactionJournalID(g_SelectedCompanyCode)
                VoucherID = journalID
                dbCon.BeginTransaction(IsolationLevel.ReadCommitted)
                For LoopI As Integer = 0 To GridViewInventory.RowCount - 1
                    If Not GridViewInventory.GetRowCellValue(LoopI, "Item") Is Nothing Then
                        Dim Itemnumber As String = CStr(GridViewInventory.GetRowCellValue(LoopI, "Item"))
                        ' A DBNull quantity becomes 0 and so fails the greater-than-zero check
                        ' below.
                        Dim QuantityTransfer As Double = If(IsDBNull(GridViewInventory.GetRowCellValue(LoopI, "Quantity")), 0, GridViewInventory.GetRowCellValue(LoopI, "Quantity"))
                        If QuantityTransfer <= 0 Then
                            ShowMessageToast(Me, "Please enter Quantity greater than 0 ", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                            Exit Sub
                        End If
                        Dim AttributesSelected As String = GetSelectedAttributesFromGrid(GridViewInventory, LoopI)
                        ' Stock is checked for this exact item and attribute combination at the
                        ' From location; for example, 5 available and 8 requested stops the save.
                        If GetStockForProductAttributesLocationWise(lkpFromLocation.EditValue, Itemnumber, AttributesSelected, dbCon) < QuantityTransfer Then
                            ShowMessageToast(Me, "The selected from location doesn't have sufficient stock to be transferred.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                            Exit Sub
                        End If
                        dbCon.ExecuteNonQuery(cmd.GetCommand_StockTransfers_Insert(Me.txtTransferNo.Text, (LoopI + 1), dtpDate.Value, lkpFromLocation.EditValue, lkpToLocation.EditValue, Itemnumber, AttributesSelected, QuantityTransfer, LoginedUserName), True)

                        Dim AverageCost As Double
                        ' The unit cost is the attribute-level average when attributes are
                        ' enabled, otherwise the loose average for the item.
                        If GlobalOptions.bItemAttributes = True Then
                            AverageCost = GetAverageCostForProductAttributes(Itemnumber, AttributesSelected, dbCon)
                        Else
                            AverageCost = GetAverageCostForLoose(Itemnumber, dbCon)
                        End If

                        ' For example, an average cost of 12.5 and a quantity of 4 give 50, used
                        ' both as the stock value moved and as the journal amount.
                        Dim totalAmount As Double = AverageCost * QuantityTransfer
                        ' The destination stock row is keyed by location, product and attribute
                        ' string: it is updated if it exists and inserted otherwise.
                        If RowExists("StockByLocation", "LocationCode='" & lkpToLocation.EditValue & "' And ProductCode='" + Replace(Itemnumber, "'", "''") + "' And Attributes='" + Replace(AttributesSelected, "'", "''") + "'", dbCon) = True Then
                            dbCon.ExecuteNonQuery(cmd.GetCommand_StockByLocation_UpdateIncrementStock(CLng(lkpToLocation.EditValue), Itemnumber, AttributesSelected, QuantityTransfer, totalAmount), True)
                        Else
                            dbCon.ExecuteNonQuery(cmd.GetCommand_StockByLocation_Insert(CLng(lkpToLocation.EditValue), Itemnumber, AttributesSelected, QuantityTransfer, totalAmount), True)
                        End If

                        ' The source is decremented by the same quantity and value without an
                        ' existence check, after the sufficiency check above.
                        dbCon.ExecuteNonQuery(cmd.GetCommand_StockByLocation_UpdateDecrementStock(CLng(lkpFromLocation.EditValue), Itemnumber, AttributesSelected, QuantityTransfer, totalAmount), True)
                        dbCon.ExecuteNonQuery(cmd.GetCommand_ItemAttributesStockDetail_Insert(Itemnumber, (LoopI + 1), AttributesSelected, Me.txtTransferNo.Text, GetSourceName(Sources.Stock_Transfer)), True)


                        ' Insert Journal Entries
                        g_AccountsListForVoucher.Clear()
                        Dim Account As String
                        ' The customer, supplier, PDC and card fields do not apply to a transfer
                        ' and are passed to InsertJournalEntry as -1.
                        Dim Product As Long = -1
                        Dim Quantity As Double = -1
                        Dim CustomerPurchaseID As Long = -1
                        Dim PDCPayableID As Long = -1
                        Dim PDCReceivableID As Long = -1
                        Dim TransactionDate As String = CStandardDate(dtpDate.Value)
                        Dim AccountType As AccountTypes
                        Dim Debit As Double
                        Dim Credit As Double
                        Dim SourceName As String = GetSourceName(Sources.Stock_Transfer)
                        ' CLng throws for a non-numeric transfer number; the Catch below then
                        ' rolls back every row written so far.
                        Dim DocNo As Long = CLng(txtTransferNo.Text)
                        Dim CardID As Long = -1
                        Dim SupplierPurchaseID As Long = -1
                        Dim Narration As String = "Stock Transfer # " + txtTransferNo.Text

                        ' First line: the account chosen in InventoryCreditAccount is credited the
                        ' full value.
                        Account = GridViewInventory.GetRowCellValue(LoopI, "InventoryCreditAccount")
                        Product = Itemnumber
                        Quantity = QuantityTransfer
                        Debit = 0
                        Credit = totalAmount
                        ' Both lines use the Debitor type; the direction comes only from which of
                        ' Debit or Credit is non-zero.
                        AccountType = AccountTypes.Debitor
                        ' The balance is read before and after DebitOrCreditAccount to give the
                        ' opening and closing balances stored with the journal line. These globals
                        ' are overwritten for the second line.
                        g_AccountOpeningBalance = GetAccountClosingBalance(Account, g_SelectedCompanyCode, dbCon)
                        g_DebitOrCreditAmount = DebitOrCreditAccount(Account, AccountType, g_SelectedCompanyCode, Debit, Credit, dbCon)
                        g_AccountClosingBalance = GetAccountClosingBalance(Account, g_SelectedCompanyCode, dbCon)
                        InsertJournalEntry(journalID, TransactionDate, SourceName, DocNo, Account, CardID, Product, Quantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, Narration, Debit, Credit, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, dbCon, AttributesSelected)
                        g_AccountsListForVoucher.Add(New AccountInfoForVoucher(Account, GetAccountNameForCode(Account, dbCon), Narration, Debit, Credit))

                        ' Second line: the InventoryDebitAccount account is debited the same
                        ' amount, so the two lines balance.
                        Account = GridViewInventory.GetRowCellValue(LoopI, "InventoryDebitAccount")
                        Product = Itemnumber
                        Quantity = QuantityTransfer
                        Debit = totalAmount
                        Credit = 0
                        AccountType = AccountTypes.Debitor
                        g_AccountOpeningBalance = GetAccountClosingBalance(Account, g_SelectedCompanyCode, dbCon)
                        g_DebitOrCreditAmount = DebitOrCreditAccount(Account, AccountType, g_SelectedCompanyCode, Debit, Credit, dbCon)
                        g_AccountClosingBalance = GetAccountClosingBalance(Account, g_SelectedCompanyCode, dbCon)
                        InsertJournalEntry(journalID, TransactionDate, SourceName, DocNo, Account, CardID, Product, Quantity, SupplierPurchaseID, CustomerPurchaseID, PDCPayableID, PDCReceivableID, Narration, Debit, Credit, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, dbCon, AttributesSelected)
                        g_AccountsListForVoucher.Add(New AccountInfoForVoucher(Account, GetAccountNameForCode(Account, dbCon), Narration, Debit, Credit))


                    End If
                Next
                ' The commit happens only after every row succeeds; any exception rolls back all
                ' rows.
                dbCon.CommitTransaction()
                ShowMessageToast(Me, "Stock Transferred.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                ResetControls()
            Catch ex As Exception
                dbCon.RollbackTransaction()
                MsgBox(ex.Message)
            Finally
                ' Finally runs on every path out of the Try, including Exit Sub, so the connection
                ' is always closed.
                dbCon.Close()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' The grid is rebuilt with new editors and the locations are cleared; the date picker keeps
    ''' its value.
    ''' </summary>
    Sub ResetControls()
        PopulateGrid()
        Me.lkpToLocation.EditValue = Nothing
        Me.lkpFromLocation.EditValue = Nothing
        Me.txtTransferNo.Text = GetNewIDFromTable("StockTransfers", "ID", Nothing)
    End Sub
    Private Sub btNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNew.Click
        ResetControls()
    End Sub
    Private Sub btClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClearAll.Click
        ResetControls()
    End Sub

    ''' <summary>
    ''' Closes the form without saving.
    ''' </summary>
    Private Sub SimpleButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton1.Click
        Me.Close()
    End Sub
End Class
