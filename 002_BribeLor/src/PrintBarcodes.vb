' Placeholder until its issue writes it (README, "Not done yet").
Public Class PrintBarcodes
    Inherits DevExpress.XtraEditors.XtraForm
End Class
