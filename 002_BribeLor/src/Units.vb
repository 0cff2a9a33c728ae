' Placeholder until its issue writes it (README, "Not done yet").
Public Class Units
    Inherits DevExpress.XtraEditors.XtraForm
End Class
