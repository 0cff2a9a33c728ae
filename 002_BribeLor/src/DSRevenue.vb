' Placeholder until its issue writes it (README, "Not done yet").
Public Class DSRevenue
    Inherits DataSet
End Class
