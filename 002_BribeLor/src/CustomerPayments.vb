' Placeholder until its issue writes it (README, "Not done yet").
Public Class CustomerPayments
    Inherits DevExpress.XtraEditors.XtraForm
End Class
