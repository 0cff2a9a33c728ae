' Placeholder until its issue writes it (README, "Not done yet").
Public Class Payments
    Inherits DevExpress.XtraEditors.XtraForm
    Public bFromPurchaseBill As Boolean
    Public SupplierCode As Integer
End Class
