' Placeholder until its issue writes it (README, "Not done yet").
Public Class LinkAccounts
    Inherits DevExpress.XtraEditors.XtraForm
End Class
