Imports DevExpress.XtraGrid.Views.Grid

' Bill of material, barcode labels and the sales dashboard, opened from the main window's ribbon on a
' fresh database and driven as a user drives them: fill the controls, click, read the tables.
<Collection("Database")>
Public Class ProductionLabelsTests
    Implements IDisposable

    Public Sub New()
        UseFreshDatabase()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMain()
    End Sub

    ' A product whose stock and value sit at location 1, as a purchase leaves them.
    Private Shared Sub AddProduct(ByVal code As Long, ByVal name As String, ByVal barcode As String, ByVal sale As Decimal, ByVal stock As Long, ByVal value As Decimal)
        Execute(cmd.GetCommand_ProductsManager_Insert(code, name, "", "", "1x1", stock, value, 0, 0, sale, sale, "", "", 1, Now, 0, 0, barcode, "kg", 1, "001-007", "", "", 0, 0, 0, 0))
        If stock > 0 Then
            Execute(cmd.GetCommand_ItemAttributesCurrentStock_Insert(code, "", stock, value, "001-007", "", ""),
                    cmd.GetCommand_StockByLocation_Insert(1, code, "", stock, value))
        End If
    End Sub

    ' A grid line as a user enters it, the second one in the grid's new row: product, quantity, inventory account.
    Private Shared Sub EnterLine(ByVal view As GridView, ByVal row As Integer, ByVal item As Long, ByVal quantity As Double, ByVal accountColumn As String)
        EnterCell(view, row, "Item", item.ToString())
        EnterCell(view, row, "Quantity", quantity.ToString())
        EnterCell(view, row, accountColumn, "001-007")
    End Sub

    ' A product picked in the lookup, its copies typed, then Add.
    Private Shared Sub AddLabel(ByVal frm As PrintBarcodes, ByVal code As Long, ByVal copies As String)
        frm.lkpProducts.EditValue = code
        frm.txtCopies.Text = copies
        Click(frm.btnAdd)
    End Sub

    Private Shared Function Lines(ByVal query As String) As String()
        Return Table(query).Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray.Select(Function(v) CDbl(v).ToString()))).ToArray()
    End Function

    <Fact>
    Public Sub BillOfMaterialMovesStockFromInputsToOutputsAndPostsBalancedEntries()
        AddProduct(1, "Flour", "", 0, 10, 100)
        AddProduct(2, "Sugar", "", 0, 10, 50)
        AddProduct(3, "Cake", "", 30, 0, 0)
        AddProduct(4, "Bun", "", 20, 0, 0)
        Dim bom = OpenFromRibbon(Of BillOfMaterial)("Inventory", "Bill of Material")
        bom.lkpLocation.EditValue = 1
        EnterLine(bom.GridViewInput, 0, 1, 4, "InventoryCreditAccount")
        EnterLine(bom.GridViewInput, 1, 2, 2, "InventoryCreditAccount")
        EnterLine(bom.GridViewOutput, 0, 3, 3, "InventoryDebitAccount")
        EnterLine(bom.GridViewOutput, 1, 4, 1, "InventoryDebitAccount")
        ' The new row entered and left with Escape adds no line.
        EnterCell(bom.GridViewOutput, 2, "Quantity", "")
        Dim sheet = bom.GridViewOutput.GridControl.Controls.OfType(Of DataGridView)().Single()
        GetType(Control).GetMethod("ProcessDialogKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(sheet, New Object() {Keys.Escape})
        Click(bom.btSave)

        ' Flour 4 at 10 and sugar 2 at 5 leave; their cost of 50 goes 3 : 1 to the cakes and the bun.
        Assert.Equal({"1 6 60 6 60 6 60", "2 8 40 8 40 8 40", "3 3 37.5 3 37.5 3 37.5", "4 1 12.5 1 12.5 1 12.5"},
                     Lines("Select P.Code, P.CurrentStockLoose, P.CurrentValue, L.Stock, L.CurrentValue, A.Stock, A.CurrentValue From ProductsManager P " &
                           "Join StockByLocation L On L.ProductCode = P.Code And L.LocationCode = 1 Join ItemAttributesCurrentStock A On A.ProductCode = P.Code Order By P.Code"))
        Assert.Equal({"1 0 40", "2 0 10", "3 37.5 0", "4 12.5 0"},
                     Lines("Select ItemID, DebitAmount, CreditAmount From Journal Where Source='Bill Of Material' And SourceID=1 Order By EntryID"))
        Assert.Equal(1, CInt(Scalar("Select Count(Distinct TransactionID) From Journal")))
        Assert.Equal({"1 4 10 40", "2 2 5 10"}, Lines("Select ProductCode, Quantity, UnitCost, Amount From BillOfMaterial_Input Where BillID=1 Order By RowID"))
        Assert.Equal({"3 3 37.5 30", "4 1 12.5 20"}, Lines("Select ProductCode, Quantity, Amount, SalePrice From BillOfMaterial_Output Where BillID=1 Order By RowID"))
        Assert.Equal("2", bom.txtBillNo.Text)
    End Sub

    <Fact>
    Public Sub BillOfMaterialRefusesMoreThanTheLocationHoldsAndWritesNothing()
        AddProduct(1, "Flour", "", 0, 3, 30)
        AddProduct(3, "Cake", "", 30, 0, 0)
        Dim bom = OpenFromRibbon(Of BillOfMaterial)("Inventory", "Bill of Material")
        bom.lkpLocation.EditValue = 1
        EnterLine(bom.GridViewInput, 0, 1, 4, "InventoryCreditAccount")
        EnterLine(bom.GridViewOutput, 0, 3, 1, "InventoryDebitAccount")

        Assert.Contains("doesn't have sufficient stock of Flour", Assert.Single(CloseDialogs(Sub() bom.btSave.PerformClick())))
        Assert.Equal({"1 3 30", "3 0 0"}, Lines("Select Code, CurrentStockLoose, CurrentValue From ProductsManager Order By Code"))
        Assert.Equal(0, CInt(Scalar("Select Count(*) From BillOfMaterial_Master")))
        Assert.Equal(0, CInt(Scalar("Select Count(*) From Journal")))
    End Sub

    <Fact>
    Public Sub PrintBarcodesHandsNamePriceBarcodeAndCopiesToTheLabelReport()
        AddProduct(5, "Soap", "12345678901", 25, 0, 0)
        ' The label printer as the options screen stores it; the main window reads it at start.
        ExecuteNonQuery("Update Options Set Value='ThreeStickers' Where Name='StickerSize'")
        Dim frm = OpenFromRibbon(Of PrintBarcodes)("Inventory", "Print Barcode Labels")
        AddLabel(frm, 5, "4")

        ' With no printer the label sheet shows in a print preview.
        Assert.Contains("Print Preview", Assert.Single(CloseDialogs(Sub() frm.btnPrint.PerformClick())))
        Dim page As String = DevExpress.XtraReports.UI.XtraReport.LastPageText
        Assert.StartsWith("BarcodeXtraReport_Stickers", page)
        Assert.Contains("Soap", page)
        Assert.Contains("Rs. 25", page)
        Assert.Contains("12345678901", page)
        Assert.Equal(4S, g_PrintCopies)
    End Sub

    <Fact>
    Public Sub A4StickersPrintEveryLineOnOneSheetARowPerCopy()
        AddProduct(5, "Soap", "12345678901", 25, 0, 0)
        AddProduct(6, "Salt", "", 10, 0, 0)
        ExecuteNonQuery("Update Options Set Value='StickerA4' Where Name='StickerSize'")
        Dim frm = OpenFromRibbon(Of PrintBarcodes)("Inventory", "Print Barcode Labels")
        AddLabel(frm, 5, "2")
        AddLabel(frm, 6, "1")

        Assert.Single(CloseDialogs(Sub() frm.btnPrint.PerformClick()))
        Dim page As String = DevExpress.XtraReports.UI.XtraReport.LastPageText
        ' Salt has no barcode, so only Soap's two rows of six stickers are on the sheet.
        Assert.StartsWith("BarcodeXtraReport_A4_Stickers", page)
        Assert.Equal(2, page.Split({vbCrLf}, StringSplitOptions.None).Count(Function(l) l.Contains("Soap")))
        Assert.DoesNotContain("Salt", page)
    End Sub

    <Fact>
    Public Sub SalesDashboardShowsAPostedSaleInTodayThisMonthAndThisYear()
        Execute(cmd.GetCommand_Sales_Insert(1, 700, 0, 20, 680, 500, Now, 1, 1, "tester", 0),
                cmd.GetCommand_NewSalesDetail_Insert(1, 1, "1", "Loose", 700, 1, 0, 700, 500, 200, "", 1, 0),
                cmd.GetCommand_Sales_Insert(2, 90, 0, 0, 90, 90, Now.AddYears(-1), 1, 1, "tester", 0))

        Dim dash = OpenFromRibbon(Of SalesDashboard)("Sales", "Sales Dashboard")
        Dim view = dash.XtraUserControlDevexGrid1.GridView
        ' Last year's sale is in none of the periods; profit is the lines' 200 less the discount of 20.
        For i As Integer = 0 To 2
            Dim row = view.GetDataRow(i)
            Assert.Equal({"Today", "This Month", "This Year"}(i), row("Period"))
            Assert.Equal("1 680 500 180", String.Join(" ", {"Sales", "TotalAmount", "PaidAmount", "Profit"}.Select(Function(c) CDbl(row(c)).ToString())))
        Next
        Assert.Equal(3, view.RowCount)
    End Sub
End Class
