' Placeholder until its issue writes it (README, "Not done yet").
Public Class Companies
    Inherits DevExpress.XtraEditors.XtraForm
End Class
