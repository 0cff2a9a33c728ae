''' <summary>
''' The Low Stock report of the Reports ribbon, as its button, the start and the daily alert show it.
''' </summary>
Public Class LowStockReport
    Inherits DevexGridReport2

    Public Sub New()
        MyBase.New()

        Dim sQuery As String = ""

        ' Negative loose stock is clamped to 0 before the comparison, so CurrentStockLoose -3 with
        ' a minimum of 10 gives Stock 0 and the product is listed. Only products found in at least
        ' one purchase bill are included, and distinct keeps one row per product. Rows whose
        ' MinimumStockLevelPack is -1 are excluded.
        sQuery = "Select Code as [Product Code], Name as [Product Name], Company, Stock AS [Current Stock] from (select *, Case When CurrentStockLoose <= 0 then 0 else CurrentStockLoose end as Stock from ProductsManager ) P Inner Join (Select distinct ProductCode From PurchaseBillDetail) PB on PB.ProductCode=P.Code Where IsActive=1 And Stock < MinimumStockLevelPack and MinimumStockLevelPack <> -1"

        ' Sorts on the raw value, so products with negative stock come before those at zero.
        sQuery = sQuery & " Order By CurrentStockLoose asc "
        Query = sQuery
        SummaryColumnsCommaList = ""
        Title = "Low Stock Report"
    End Sub
End Class
