' Ribbon click handlers on the main form open screens as tabs through AddFormToTabbedView. Most
' pass a project default instance from My.Forms, with that form's Text as the tab caption. The
' report handlers instead build a new DevexGridReport2, fill its Query, summary column list,
' attributes flag and Title, and only then hand it over, using Title as the caption. Several
' queries are limited to the current company by appending g_SelectedCompanyCode to the SQL text.
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports tabs = DevExpress.XtraTab
Imports DevExpress.XtraBars.Ribbon

Partial Public Class MDIMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' My.Forms returns the same default instance on each click while that instance is not
    ''' disposed, so this button reopens one shared form rather than creating a copy.
    ''' </summary>
    Private Sub BarButtonItem53_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem53.ItemClick
        AddFormToTabbedView(My.Forms.IncomeStatement, My.Forms.IncomeStatement.Text, False, False)
    End Sub

    Private Sub BarButtonItem54_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem54.ItemClick
        AddFormToTabbedView(My.Forms.BalanceSheet, My.Forms.BalanceSheet.Text, False, False)
    End Sub

    ''' <summary>
    ''' The Handles clause binds this to BarButtonItemAccountLedger despite the method name;
    ''' BarButtonItem63 itself is handled by the next method.
    ''' </summary>
    Private Sub BarButtonItem63_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemAccountLedger.ItemClick
        AddFormToTabbedView(My.Forms.AccountStatement, My.Forms.AccountStatement.Text, False, False)
    End Sub

    Private Sub BarButtonItem63_ItemClick_2(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem63.ItemClick
        AddFormToTabbedView(My.Forms.BillOfMaterial, My.Forms.BillOfMaterial.Text, False, False)
    End Sub

    Private Sub BarButtonItem70_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem70.ItemClick
        ' A new report form is made per click, so opening the report twice gives two independent
        ' tabs, each with its own query.
        Dim f As New DevexGridReport2
        Dim strSQL As String = ""
        ' The inner join drops stock rows whose ProductCode has no ProductsManager row; ordering
        ' by code then Attributes keeps each product's attribute variants next to each other.
        strSQL = "Select I.ProductCode, P.Name as Product, Attributes, Stock as CurrentStock, I.CurrentValue from [ItemAttributesCurrentStock] I Inner Join ProductsManager P on I.ProductCode=P.Code Order By I.ProductCode, Attributes "
        f.Query = strSQL
        f.bHasAttributesColumn = True
        ' These names are the query's column aliases (Stock is renamed CurrentStock), so changing
        ' an alias in the SELECT means changing it here too.
        f.SummaryColumnsCommaList = "CurrentStock, CurrentValue"
        f.Title = "Inventory by Attributes"
        AddFormToTabbedView(f, f.Title, False, False)
    End Sub

    Private Sub BarButtonItem71_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem71.ItemClick
        AddFormToTabbedView(My.Forms.TransferStock, My.Forms.TransferStock.Text, False, False)
    End Sub

    Private Sub BarButtonItem73_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem73.ItemClick
        Dim f As New DevexGridReport2
        Dim strSQL As String = ""
        ' Both joins are inner, so a stock row appears only if its product and its location both
        ' exist; rows are grouped by product name, then by location name.
        strSQL = "Select S.ProductCode, P.Name as Product, Attributes, L.Name as Location, S.Stock as CurrentStock, S.CurrentValue from [StockByLocation] S Inner Join ProductsManager P on S.ProductCode=P.Code Inner Join LocationsManager L on L.Code=S.LocationCode Order By P.Name, L.Name "
        f.Query = strSQL
        f.bHasAttributesColumn = True
        f.SummaryColumnsCommaList = "CurrentStock, CurrentValue"
        f.Title = "Inventory by Location"
        AddFormToTabbedView(f, f.Title, False, False)
    End Sub

    Private Sub BarButtonItem74_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem74.ItemClick
        Dim f As New DevexGridReport2
        Dim strSQL As String = ""
        ' Left joins keep every transfer line even when a lookup misses: coalesce then shows the
        ' raw FromLocationCode or ToLocationCode instead of a name, and Product comes out NULL.
        ' Location codes are cast to nvarchar so they compare as text with the stored codes.
        ' Ordering by ID then RowID lists each transfer's lines together, in line order.
        strSQL = "select ID as [Transfer No], TranDate, coalesce(L1.Name, FromLocationCode) [From Location], coalesce(L2.Name, ToLocationCode) [To Location], P.Name as Product, Attributes, QuantityTransferred, S.UserName from [StockTransfers] S Left Join LocationsManager L1 on cast(L1.Code as nvarchar)=S.FromLocationCode Left Join LocationsManager L2 on cast(L2.Code as nvarchar)=S.ToLocationCode Left Join ProductsManager P on P.Code=S.ProductCode Order By ID, RowID "
        f.Query = strSQL
        f.bHasAttributesColumn = True
        f.SummaryColumnsCommaList = ""
        f.Title = "Stock Transfer History"
        AddFormToTabbedView(f, f.Title, False, False)
    End Sub

    Private Sub BarButtonItem75_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem75.ItemClick
        AddFormToTabbedView(My.Forms.EmployeeManager, My.Forms.EmployeeManager.Text, False, False)
    End Sub

    Private Sub BarButtonItem76_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem76.ItemClick
        AddFormToTabbedView(My.Forms.EmployeePayment, My.Forms.EmployeePayment.Text, False, False)
    End Sub

    Private Sub BarButtonItem77_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem77.ItemClick
        Dim f As New DevexGridReport2
        ' Payment Date is built as text: style 106 gives day, month abbreviation and year
        ' separated by spaces, Replace turns those spaces into hyphens, and style 108 appends
        ' hh:mi:ss. Because that column is text, true date order comes from the Order By on the
        ' raw PaymentDate. Only payments of the selected company are returned.
        Dim strSQL As String = " Select Name as Employee, Replace(convert(nvarchar(20), PaymentDate, 106), ' ', '-')+' '+convert(nvarchar, cast(PaymentDate as datetime), 108) As [Payment Date], PaymentType, PaymentAmount, Remarks, UserName from EmployeePayments P Inner Join EmployeeManager E on E.EmployeeCode=P.EmployeeCode Where P.CompanyCode=" & g_SelectedCompanyCode & " Order By PaymentDate"
        f.Query = strSQL
        f.SummaryColumnsCommaList = "PaymentAmount"
        f.Title = "Employee Payment History Report"
        AddFormToTabbedView(f, f.Title, False, False)
    End Sub

    Private Sub BarButtonItem78_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem78.ItemClick
        AddFormToTabbedView(My.Forms.SupplierReceipts, My.Forms.SupplierReceipts.Text, False, False)
    End Sub


    Private Sub BarButtonItem79_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem79.ItemClick
        AddFormToTabbedView(My.Forms.CustomerPayments, My.Forms.CustomerPayments.Text, False, False)
    End Sub

    Private Sub BarButtonItem80_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem80.ItemClick
        AddFormToTabbedView(My.Forms.NewSaleOrderPharma, My.Forms.NewSaleOrderPharma.Text, False, False)
    End Sub

 
    Private Sub BarButtonItem81_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem81.ItemClick
        AddFormToTabbedView(My.Forms.PurchaseOrder, My.Forms.PurchaseOrder.Text, False, False)
    End Sub

    Private Sub BarButtonItem82_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem82.ItemClick

    End Sub

    Private Sub BarButtonItem83_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem83.ItemClick

    End Sub

    Private Sub BarButtonItem84_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem84.ItemClick
        Dim f As New DevexGridReport2
        ' Returns one row per purchase return for the selected company. AppliedAmount is aliased
        ' PaidAmount, which is the name the summary list below must use. There is no Order By, so
        ' row order is left to the server.
        Dim strSQL As String = "select PRID, ReturnDate, S.Name as Supplier, SupplierInvoiceNo,TotalAmount, AppliedAmount as PaidAmount, C.Name as Company, UserName from purchaseReturn P Inner Join Suppliers S on P.SupplierCode=S.Code Inner Join CompaniesManager C on C.Code=P.CompanyCode Where P.CompanyCode=" & g_SelectedCompanyCode
        f.Query = strSQL
        f.SummaryColumnsCommaList = "TotalAmount, PaidAmount"
        f.Title = "Purchase Return Master Report"
        AddFormToTabbedView(f, f.Title, False, False)
    End Sub

    Private Sub BarButtonItem85_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem85.ItemClick
        Dim f As New DevexGridReport2
        ' Joins each return header to its detail lines, product and supplier. Attributes come from
        ' a left join on ItemAttributesStockDetail, restricted to the purchase-return source name
        ' and matched on RowID, ProductCode and the return ID as SourceID. A line without
        ' attribute rows therefore still appears with NULL Attributes, and a line with several
        ' matching attribute rows appears once per match.
        Dim strSQL As String = "select PR.PRID, ReturnDate, S.Name as Supplier, PM.Name as ItemName,PM.Company Brand,PM.Category, Attributes, Quantity, ReturnPrice as [Purchase Return Price], Amount, C.Name as Company, UserName from purchaseReturn PR Inner Join purchaseReturndetail PRD on PR.PRID=PRD.PRID Inner Join Suppliers S on PR.SupplierCode=S.Code Inner Join CompaniesManager C on C.Code=PR.CompanyCode Inner Join ProductsManager PM on PM.Code=PRD.ProductCode Left Join (Select * From ItemAttributesStockDetail Where Source='" + GetSourceName(Sources.Purchase_Return) + "') Att on Att.RowID=PRD.RowID And Att.ProductCode=PRD.ProductCode And PRD.PRID=SourceID Where PR.CompanyCode=" & g_SelectedCompanyCode
        f.Query = strSQL
        f.bHasAttributesColumn = True
        f.SummaryColumnsCommaList = "Quantity, Amount"
        f.Title = "Purchase Return Detail Report"
        AddFormToTabbedView(f, f.Title, False, False)
    End Sub

End Class
