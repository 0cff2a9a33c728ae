' Placeholder until its issue writes it (README, "Not done yet").
Public Class BillOfMaterial
    Inherits DevExpress.XtraEditors.XtraForm
End Class
