' Placeholder until its issue writes it (README, "Not done yet").
Public Class DSVoucher
    Inherits DataSet
    Public Main As Object
    Public Accounts As Object
End Class
