' Placeholder until its issue writes it (README, "Not done yet").
Public Class ViewAccounts
    Inherits DevExpress.XtraEditors.XtraForm
End Class
