' Typed data set named by CheckForExpiry, which makes one and fills nothing in it.
Public Class DSRevenue
    Inherits DataSet

    Public Sub New()
        DataSetName = "DSRevenue"
    End Sub
End Class
