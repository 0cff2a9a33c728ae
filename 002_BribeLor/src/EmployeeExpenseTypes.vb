' Placeholder until its issue writes it (README, "Not done yet").
Public Class EmployeeExpenseTypes
    Inherits DevExpress.XtraEditors.XtraForm
End Class
