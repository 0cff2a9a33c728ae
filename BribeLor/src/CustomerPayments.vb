''' <summary>
''' A refund paid to a customer: the Payments voucher with ContactType 'Customer', as the customer
''' payment/receipt history report reads it.
''' </summary>
Public Class CustomerPayments
    Inherits Payments

    Public Sub New()
        MyBase.New()
        ContactType = "Customer"
        VoucherSource = Sources.Customer_Payment_Voucher
        Text = "Customer Payment Voucher"
    End Sub
End Class
