''' <summary>
''' The Low Stock report of the Reports ribbon, as the start and the daily alert show it.
''' </summary>
Public Class LowStockReport
    Inherits DevexGridReport2

    Public Sub New()
        MyBase.New()
        ' The query of MDIMain's Low Stock button.
        Query = "Select Code as [Product Code], Name as [Product Name], Company, Stock AS [Current Stock] from (select *, Case When CurrentStockLoose <= 0 then 0 else CurrentStockLoose end as Stock from ProductsManager ) P Inner Join (Select distinct ProductCode From PurchaseBillDetail) PB on PB.ProductCode=P.Code Where IsActive=1 And Stock < MinimumStockLevelPack and MinimumStockLevelPack <> -1"
        Query = Query & " Order By CurrentStockLoose asc "
        SummaryColumnsCommaList = ""
        Title = "Low Stock Report"
    End Sub
End Class
