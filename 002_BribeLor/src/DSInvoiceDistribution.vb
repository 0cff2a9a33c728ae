' Placeholder until its issue writes it (README, "Not done yet").
Public Class DSInvoiceDistribution
    Inherits DataSet
    Public Totals As Object
    Public Products As Object
    Public Options As Object
End Class
