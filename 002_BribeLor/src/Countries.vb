' Placeholder until its issue writes it (README, "Not done yet").
Public Class Countries
    Inherits DevExpress.XtraEditors.XtraForm
End Class
