' Stand-in for DevExpress DevExpress.Data: enums shared by the grid and its summaries.
Namespace DevExpress.Data

    Public Enum ColumnSortOrder
        None
        Ascending
        Descending
    End Enum

    Public Enum SummaryItemType
        Sum
        Min
        Max
        Count
        Average
        None
    End Enum

End Namespace
