''' <summary>
''' A refund received from a supplier: the Payments form as a receipt, which writes Recovery and
''' RecoveryDetail with ContactType 'Supplier', as the supplier payment/receipt history report reads them.
''' </summary>
Public Class SupplierReceipts
    Inherits Payments

    Public Sub New()
        MyBase.New()
        bReceipt = True
        VoucherSource = Sources.Supplier_Receipt_Voucher
        Text = "Supplier Receipt Voucher"
    End Sub
End Class
