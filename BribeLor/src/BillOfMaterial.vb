''' <summary>
''' Production bill. One save consumes the input lines' stock at the chosen location and produces the
''' output lines' stock there, valued at the inputs' cost, with the journal entries of every line in a
''' single database transaction.
''' </summary>
Public Class BillOfMaterial
    ''' <summary>
    ''' DTInput and DTOutput are the tables bound to the input and output grids, rebuilt by
    ''' ResetControls on every reset. DT_Item is the product list that feeds the item lookups and
    ''' that ItemRow searches for unit and sale price.
    ''' </summary>
    Dim DTInput, DTOutput, DT_Item As DataTable

    Private Sub BillOfMaterial_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only active locations are offered. The stored value is the location Code, which
        ' SaveBill, PostLine and StockRows convert with CLng.
        LookupEdit_Load(lkpLocation, ExecuteDataTable("Select Code, Name From LocationsManager Where IsActive=1 Order By Code", Nothing), "Code", "Name", "Code,Name", "Code,Name", "100,130", 230, 10, "Code", "")
        ' ResetControls loads DT_Item before building the grids, so the item editor attached in
        ' PopulateGrid has its list.
        ResetControls()
    End Sub

    ''' <summary>
    ''' A grid table as TransferStock builds it: Item, one column per attribute name (when attributes
    ''' are on), Quantity and the line's inventory account, starting with one empty row.
    ''' </summary>
    Function PopulateGrid(ByRef Grid As DevExpress.XtraGrid.GridControl, ByRef View As DevExpress.XtraGrid.Views.Grid.GridView, ByVal AccountColumn As String) As DataTable
        Dim DTGrid As New DataTable()
        DTGrid.Columns.Add("Item")
        Dim DTAttrib As New DataTable
        If GlobalOptions.bItemAttributes = True Then
            DTAttrib = ExecuteDataTable("Select distinct Name, ListBox from ItemAttributes Order By ListBox", Nothing)
            For Each r As DataRow In DTAttrib.Rows
                DTGrid.Columns.Add(r("Name"))
            Next
        End If
        DTGrid.Columns.Add("Quantity")
        DTGrid.Columns.Add(AccountColumn)
        ' The single blank row lets the user start typing a line at once.
        DTGrid.Rows.Add(DTGrid.NewRow())
        Grid.DataSource = DTGrid
        ' PopulateColumns creates the view's columns from DTGrid, so every ColumnEdit and column
        ' setup below must come after it.
        View.PopulateColumns()

        ' The item editor stores the product Code in the Item cell. SaveBill, ItemRow and PostLine
        ' read that code back and convert it with CLng.
        View.Columns("Item").ColumnEdit = GridView_SearchLookupEdit(DT_Item, 8, 150, "Code", "Item", "Code,Item,Unit,CurrentStock", "80,150,60,60", "Item Code,Item Name, Unit, Current Stock", "Item", "")
        View.Columns("Quantity").ColumnEdit = RepositoryItemSpinEdit1

        If GlobalOptions.bItemAttributes = True Then
            For Each r As DataRow In DTAttrib.Rows
                Dim Attributename As String = CStr(r("Name"))
                ' The position is the column's index in DTGrid, so attribute columns keep their
                ' place between Item and Quantity.
                GridView_Column_Setup(View, Attributename, -1, True, True, True, True, DTGrid.Columns.IndexOf(Attributename))
                Dim DTAttribVal As DataTable
                Dim dbCon As New DBConn()
                dbCon.AddParameter("@Name", Attributename)
                ' Each attribute gets its own query for its dropdown, which lists the values
                ' stored under that name.
                DTAttribVal = dbCon.ExecuteDataTable("Select Value as Value from ItemAttributes Where Name = @Name Order By Value")
                View.Columns(Attributename).ColumnEdit = GridView_LookupEdit(DTAttribVal, 8, 100, "Value", "Value", "Value", "100", "Value")
                View.Columns(Attributename).Tag = "Attribute"
            Next
        End If

        GridView_Column_Setup(View, AccountColumn, -1, True, True, True, True, DTGrid.Columns.IndexOf(AccountColumn))
        ' The account dropdown lists the selected company's leaf accounts under Assets and stores
        ' AccountCode.
        View.Columns(AccountColumn).ColumnEdit = GridView_LookupEdit(GetLeafNodeAccountsList(g_SelectedCompanyCode, AccountHeaders.Assets), 8, 100, "AccountCode", "AccountCodeName", "AccountCode,AccountName,AccountType", "150,150,150", "AccountCode,AccountName,AccountType")

        GridView_Detail_Custom(View)
        Return DTGrid
    End Function

    Private Sub btSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSave.Click
        ' Both tables are marked unchanged here; the save reads every value through the grid views
        ' with GetRowCellValue, not from these row states.
        DTInput.AcceptChanges()
        DTOutput.AcceptChanges()

        ' The checks run in order and only the first failure is shown. SaveBill runs only when all
        ' of them pass.
        If lkpLocation.EditValue Is Nothing Then
            ShowMessageToast(Me, "Please select Location.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            lkpLocation.Focus()
        ElseIf ValidateGridForNonItemAttributes(GridViewInput) = False OrElse ValidateGridForNonItemAttributes(GridViewOutput) = False Then
            ShowMessageToast(Me, "Please provide all required values for the input and output products", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
        ElseIf GlobalOptions.bItemAttributes = True AndAlso (ValidateGridForAttributes(GridViewInput) = False OrElse ValidateGridForAttributes(GridViewOutput) = False) Then
            ShowMessageToast(Me, "Please provide all values or no values for attributes", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
        Else
            SaveBill()
        End If
    End Sub

    Sub SaveBill()
        Dim dbCon As New DBConn()
        Try
            dbCon.Open()
            ' One journal transaction ID is shared by every entry PostLine writes for this bill,
            ' inputs and outputs alike.
            Dim TransactionID As Long = GetNewTransactionJournalID(g_SelectedCompanyCode)
            ' txtBillNo holds the number ResetControls filled in. CLng raises on text that is not
            ' a number, and the Catch below shows that message.
            Dim BillID As Long = CLng(txtBillNo.Text)
            dbCon.BeginTransaction(IsolationLevel.ReadCommitted)
            ' The master row is written first inside the transaction, so the line rows for BillID
            ' follow it and all of them roll back together.
            dbCon.ExecuteNonQuery(cmd.GetCommand_BillOfMaterial_Master_Insert(BillID, dtpDate.Value, CLng(lkpLocation.EditValue), txtRemarks.Text, g_SelectedCompanyCode, LoginedUserName), True)

            ' The inputs leave at their average cost, as TransferStock values a line.
            Dim TotalCost As Double = 0
            ' Each input line is checked against the location's stock, costed, written as a line
            ' row, then taken out by PostLine. For example, 3 units at an average cost of 12.5 add
            ' 37.50 to TotalCost.
            For LoopI As Integer = 0 To GridViewInput.RowCount - 1
                Dim Item As String = CStr(GridViewInput.GetRowCellValue(LoopI, "Item"))
                ' LineQuantity throws on a zero, blank or negative quantity, which aborts the
                ' whole save through the Catch.
                Dim Quantity As Double = LineQuantity(GridViewInput, LoopI)
                Dim Attributes As String = GetSelectedAttributesFromGrid(GridViewInput, LoopI)
                ' Stock is compared per line for this item, attribute set and location. A
                ' shortfall throws and undoes the master row and any lines already written.
                If GetStockForProductAttributesLocationWise(lkpLocation.EditValue, Item, Attributes, dbCon) < Quantity Then
                    Throw New Exception("The selected location doesn't have sufficient stock of " & ItemRow(Item)("Item") & ".")
                End If
                Dim UnitCost As Double
                If GlobalOptions.bItemAttributes = True Then
                    UnitCost = GetAverageCostForProductAttributes(Item, Attributes, dbCon)
                Else
                    UnitCost = GetAverageCostForLoose(Item, dbCon)
                End If
                Dim Amount As Double = Math.Round(UnitCost * Quantity, 2)
                TotalCost += Amount
                Dim Account As String = GridViewInput.GetRowCellValue(LoopI, "InventoryCreditAccount")
                ' Lines are numbered from 1 by LoopI + 1. Appending "" turns a DBNull unit into an
                ' empty string.
                dbCon.ExecuteNonQuery(cmd.GetCommand_BillOfMaterial_Input_Insert(BillID, LoopI + 1, Item, Attributes, Quantity, ItemRow(Item)("Unit") & "", UnitCost, Amount, Account), True)
                ' The negated quantity and amount make PostLine move the stock out and post a
                ' credit to the line's account.
                PostLine(dbCon, TransactionID, BillID, LoopI + 1, Item, Attributes, -Quantity, -Amount, Account)
            Next

            ' All output quantities are summed first because each share needs the total. Since
            ' LineQuantity rejects anything not above zero, the total is positive whenever there
            ' is an output row.
            Dim TotalQuantity As Double = 0
            For LoopI As Integer = 0 To GridViewOutput.RowCount - 1
                TotalQuantity += LineQuantity(GridViewOutput, LoopI)
            Next
            ' Each output takes the inputs' cost in proportion to its quantity, and the last one what is
            ' left, so the debits equal the credits: a cost of 50 over 3 and 1 units gives 37.50 and 12.50.
            Dim Remaining As Double = TotalCost
            For LoopI As Integer = 0 To GridViewOutput.RowCount - 1
                Dim Item As String = CStr(GridViewOutput.GetRowCellValue(LoopI, "Item"))
                Dim Quantity As Double = LineQuantity(GridViewOutput, LoopI)
                Dim Attributes As String = GetSelectedAttributesFromGrid(GridViewOutput, LoopI)
                ' With a cost of 10 over three outputs of 1 unit each, the first two get 3.33 each
                ' and the last gets the remaining 3.34.
                Dim Amount As Double = If(LoopI = GridViewOutput.RowCount - 1, Math.Round(Remaining, 2), Math.Round(TotalCost * Quantity / TotalQuantity, 2))
                Remaining -= Amount
                Dim Account As String = GridViewOutput.GetRowCellValue(LoopI, "InventoryDebitAccount")
                ' Output lines also record DT_Item's last sale price through Val, which gives 0
                ' when the price is empty.
                dbCon.ExecuteNonQuery(cmd.GetCommand_BillOfMaterial_Output_Insert(BillID, LoopI + 1, Item, Attributes, Quantity, ItemRow(Item)("Unit") & "", Val(ItemRow(Item)("SalePrice") & ""), Amount, Account, dtpDate.Value, 0), True)
                ' The positive quantity and amount make PostLine bring the stock in and post a
                ' debit.
                PostLine(dbCon, TransactionID, BillID, LoopI + 1, Item, Attributes, Quantity, Amount, Account)
            Next

            ' The commit comes only after every line has been written. The reset after it shows a
            ' fresh bill number and refreshed stock.
            dbCon.CommitTransaction()
            ShowMessageToast(Me, "Bill of Material saved.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            ResetControls()
        Catch ex As Exception
            ' Any exception, including those from LineQuantity and the stock check, reverses every
            ' write made on this connection before its message is shown.
            dbCon.RollbackTransaction()
            MsgBox(ex.Message)
        Finally
            dbCon.Close()
        End Try
    End Sub

    Function LineQuantity(ByVal View As DevExpress.XtraGrid.Views.Grid.GridView, ByVal RowHandle As Integer) As Double
        ' Appending "" turns DBNull into text, and Val reads the leading number. For example,
        ' "2.5kg" gives 2.5, while "" or "abc" gives 0 and raises the exception.
        LineQuantity = Val(View.GetRowCellValue(RowHandle, "Quantity") & "")
        If LineQuantity <= 0 Then Throw New Exception("Please enter Quantity greater than 0")
    End Function

    Function ItemRow(ByVal Item As String) As DataRow
        ' The first row whose Code matches is returned. A code absent from DT_Item yields an empty
        ' array, and indexing it raises.
        Return DT_Item.Select("Code = " & CLng(Item))(0)
    End Function

    ''' <summary>
    ''' Moves a line's stock into the location (a positive quantity) or out of it (a negative one) with
    ''' its value, and posts that value to the line's inventory account: a debit for an output, a credit
    ''' for an input.
    ''' </summary>
    Sub PostLine(ByRef dbCon As DBConn, ByVal TransactionID As Long, ByVal BillID As Long, ByVal RowID As Integer, ByVal Item As String, ByVal Attributes As String, ByVal Quantity As Double, ByVal Amount As Double, ByVal Account As String)
        Dim SourceName As String = GetSourceName(Sources.Bill_Of_Material)
        Dim Location As Long = CLng(lkpLocation.EditValue)
        ' Stock and value are read before the update so the ledger row can hold before and after
        ' figures. For example, stock 10 and value 50 with -4 and -20 give 10 to 6 and 50 to 30.
        Dim StockQty As Double = GetStockForProduct(Item, dbCon)
        Dim CurrentValue As Double = GetCurrentValueForProduct(Item, dbCon)
        dbCon.AddParameter("@Quantity", Quantity)
        dbCon.AddParameter("@Amount", Amount)
        dbCon.AddParameter("@Code", CLng(Item))
        ' The signed quantity and amount let this one statement serve both stock going out and
        ' stock coming in.
        dbCon.ExecuteNonQuery("Update ProductsManager Set CurrentStockLoose = CurrentStockLoose + @Quantity, CurrentValue = CurrentValue + @Amount Where Code = @Code")
        ' The parameters are cleared once the update has run, before StockRows adds its own @Code
        ' on the same connection.
        dbCon.ClearParameters()
        dbCon.ExecuteNonQuery(cmd.GetCommand_InventoryLedger_Insert(dtpDate.Value, Item, BillID, SourceName, StockQty, StockQty + Quantity, CurrentValue, CurrentValue + Amount, g_SelectedCompanyCode, 0, 0, Attributes), True)
        dbCon.ExecuteNonQuery(cmd.GetCommand_ItemAttributesStockDetail_Insert(Item, RowID, Attributes, BillID, SourceName), True)

        ' Stock going out decrements the existing attribute and location rows by the positive
        ' quantity and amount.
        If Quantity < 0 Then
            dbCon.ExecuteNonQuery(cmd.GetCommand_ItemAttributesCurrentStock_UpdateDecrementStock(Item, Attributes, -Quantity, -Amount), True)
            dbCon.ExecuteNonQuery(cmd.GetCommand_StockByLocation_UpdateDecrementStock(Location, Item, Attributes, -Quantity, -Amount), True)
        Else
            ' Stock coming in inserts a row when none exists for this product and attribute set
            ' (and, for StockByLocation, this location), and increments the row otherwise.
            If StockRows(dbCon, "ItemAttributesCurrentStock", Item, Attributes, "") = 0 Then
                dbCon.ExecuteNonQuery(cmd.GetCommand_ItemAttributesCurrentStock_Insert(Item, Attributes, Quantity, Amount, Account, "", ""), True)
            Else
                dbCon.ExecuteNonQuery(cmd.GetCommand_ItemAttributesCurrentStock_UpdateIncrementStock(Item, Attributes, Quantity, Amount), True)
            End If
            If StockRows(dbCon, "StockByLocation", Item, Attributes, " And LocationCode = @Location") = 0 Then
                dbCon.ExecuteNonQuery(cmd.GetCommand_StockByLocation_Insert(Location, Item, Attributes, Quantity, Amount), True)
            Else
                dbCon.ExecuteNonQuery(cmd.GetCommand_StockByLocation_UpdateIncrementStock(Location, Item, Attributes, Quantity, Amount), True)
            End If
        End If

        ' A positive quantity gives a debit of Amount. A negative one gives a credit of -Amount,
        ' so -20 becomes a credit of 20.
        Dim Debit As Double = If(Quantity > 0, Amount, 0)
        Dim Credit As Double = If(Quantity < 0, -Amount, 0)
        ' The account balance is read before and after DebitOrCreditAccount, and the journal entry
        ' records both as its opening and closing balance.
        g_AccountOpeningBalance = GetAccountClosingBalance(Account, g_SelectedCompanyCode, dbCon)
        g_DebitOrCreditAmount = DebitOrCreditAccount(Account, AccountTypes.Debitor, g_SelectedCompanyCode, Debit, Credit, dbCon)
        g_AccountClosingBalance = GetAccountClosingBalance(Account, g_SelectedCompanyCode, dbCon)
        ' The quantity is logged as its absolute value; the debit or credit carries the direction.
        InsertJournalEntry(TransactionID, CStandardDate(dtpDate.Value), SourceName, BillID, Account, -1, Item, Math.Abs(Quantity), -1, -1, -1, -1, "Bill of Material # " & BillID, Debit, Credit, g_AccountOpeningBalance, g_AccountClosingBalance, g_SelectedCompanyCode, dbCon, Attributes)
    End Sub

    ''' <summary>
    ''' The product's rows with these attributes in a stock table; Criteria may add the bill's location.
    ''' </summary>
    Function StockRows(ByRef dbCon As DBConn, ByVal Table As String, ByVal Item As String, ByVal Attributes As String, ByVal Criteria As String) As Integer
        dbCon.AddParameter("@Code", CLng(Item))
        dbCon.AddParameter("@Attributes", Attributes)
        ' @Location is added on every call, but only a Criteria that names it uses it. The table
        ' name is joined into the SQL as given.
        dbCon.AddParameter("@Location", CLng(lkpLocation.EditValue))
        StockRows = dbCon.ExecuteScalar("Select Count(*) From " & Table & " Where ProductCode = @Code And Attributes = @Attributes" & Criteria)
        dbCon.ClearParameters()
    End Function

    Sub ResetControls()
        ' DT_Item is reloaded first so the current stock shown in the item lookup reflects the
        ' last save.
        DT_Item = ExecuteDataTable("Select Code, Name as Item, Unit, CurrentStockLoose as CurrentStock, LastSalePriceLoose as SalePrice From ProductsManager Order By Name", Nothing)
        ' These account column names are the ones SaveBill reads back from each grid.
        DTInput = PopulateGrid(GridInput, GridViewInput, "InventoryCreditAccount")
        DTOutput = PopulateGrid(GridOutput, GridViewOutput, "InventoryDebitAccount")
        txtRemarks.Text = ""
        ' The next BillID comes from BillOfMaterial_Master, and SaveBill converts it back with
        ' CLng.
        Me.txtBillNo.Text = GetNewIDFromTable("BillOfMaterial_Master", "BillID", Nothing)
    End Sub

    Private Sub btNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNew.Click
        ResetControls()
    End Sub

    Private Sub btClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClose.Click
        Me.Close()
    End Sub
End Class
