''' <summary>
''' Declares the fixed sets of named choices for lookups, record attributes, list filters, and
''' numbering, stock and printing options; no member sets a value, so each enum counts up from 0 in
''' declaration order.
''' </summary>
Module mdlEnumerations

    Public Enum LookForEnums
        Code
        Name
    End Enum

    Public Enum AccountAttributes
        Code
        Name
        Balance
        AccountType
        TopParentOfSameType
    End Enum

    Public Enum CardAttributes
        ID
        Name
        Code
        ''' <summary>
        ''' Brackets let the reserved word Type serve as a member name.
        ''' </summary>
        [Type]
    End Enum

    Public Enum CardFilters
        ''' <summary>
        ''' None is 0, so an unassigned CardFilters variable reads as None.
        ''' </summary>
        None
        Customer
        Supplier
        Employee
        Other
    End Enum

    ''' <summary>
    ''' No is 0 and Amount is 3, so inserting a member shifts the value of every member after it.
    ''' </summary>
    Public Enum SaleAttributes
        No
        Customer
        Status
        Amount
    End Enum

    Public Enum SaleFilters
        None
        Order
        Open
        Credit
        Closed
    End Enum

    Public Enum PurchaseAttributes
        No
        Supplier
        Status
        Amount
    End Enum

    ''' <summary>
    ''' None comes first and so is 0, as in CardFilters; Closed is 4.
    ''' </summary>
    Public Enum PurchaseFilters
        None
        Order
        Open
        Debit
        Closed
    End Enum

    Public Enum ItemAttributes
        ID
        Code
        Name
        Group
        QuantityOnHandInBaseUnit
        QuantityOnHandInSaleUnit
    End Enum

    ''' <summary>
    ''' Automatic is 0, so it is what an unassigned NumberSchemes variable holds.
    ''' </summary>
    Public Enum NumberSchemes
        Automatic
        Manual
    End Enum

    Public Enum StockTypes
        General
        SupplierBased
    End Enum

    Public Enum SupplierPrintingOptions
        PrintSupplier
        DontPrintSupplier
    End Enum

    Public Enum PrintingOptions
        PrintOnLetterPad
        PrintOnBlankPaperWithLetterHead
    End Enum

    ''' <summary>
    ''' IncludeDiscount is 0 and DontIncludeDiscount is 1.
    ''' </summary>
    Public Enum BackorderDiscountOptions
        IncludeDiscount
        DontIncludeDiscount
    End Enum

End Module
