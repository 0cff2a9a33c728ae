' Placeholder until its issue writes it (README, "Not done yet").
Public Class ChartOfAccounts
    Inherits DevExpress.XtraEditors.XtraForm
End Class
