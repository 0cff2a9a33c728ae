' Placeholder until its issue writes it (README, "Not done yet").
Public Class EmployeeManager
    Inherits DevExpress.XtraEditors.XtraForm
End Class
