' Placeholder until its issue writes it (README, "Not done yet").
Public Class DSDistribution1
    Inherits DataSet
    Public Master As Object
End Class
