''' <summary>
''' The Low Stock window that the start and the daily alert open: the products CheckForLowStock counts.
''' </summary>
Public Class LowStockReport
    Inherits DevexGridReport2

    Public Sub New()
        MyBase.New()

        Dim sQuery As String = ""

        ' CheckForLowStock's condition: packs (loose stock over the pack size, 0 when stock is 0 or
        ' less) at or under MinimumStockLevelPack, bought or not; a minimum of -1 is never listed.
        ' [Current Stock] is the loose stock, as in the ribbon's Low Stock report.
        sQuery = "Select Code as [Product Code], Name as [Product Name], Company, Stock AS [Current Stock] from (select *, Case When CurrentStockLoose <= 0 then 0 else CurrentStockLoose end as Stock, Case When CurrentStockLoose <= 0 then 0 else (CurrentStockLoose/(cast(substring(packquantity,1,charindex('x',packquantity)-1) as int) * cast(substring(packquantity,charindex('x',packquantity)+1, len(packquantity)-charindex('x',packquantity)) as int))) end as Packs from ProductsManager ) P Where IsActive=1 And Packs <= MinimumStockLevelPack and MinimumStockLevelPack <> -1"

        ' Sorts on the raw value, so products with negative stock come before those at zero.
        sQuery = sQuery & " Order By CurrentStockLoose asc "
        Query = sQuery
        SummaryColumnsCommaList = ""
        Title = "Low Stock Report"
    End Sub
End Class
