Partial Class NewSaleOrderPharma
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Specifies the columns of the grid.
    ''' </summary>
    Private Enum GridColumns As Integer
        SrNo = 0
        Barcode = 1
        ProductCode = 2
        Name = 3
        PackQuantity = 4
        Type = 5
        RetailPrice = 6
        Quantity = 7
        Bonus = 8
        StockOnHand = 9
        Discount_Percentage = 10
        Discount = 11
        LineTotal = 12
        BatchNo = 13
        Original_Quantity = 14
        ExpiryDate = 15
        Company = 16
        Attributes = 17
        InventoryAccountCode = 18
        IncomeAccountCode = 19
        COGSAccountCode = 20
    End Enum
End Class
