' Typed data set of the voucher report: the voucher's header (Main) and its lines (Accounts). The
' payment fields take Object because a voucher without a payment method reads them as DBNull.
Public Class DSVoucher
    Inherits DataSet

    ''' <summary>
    ''' Both tables are read-only fields created with the data set and registered by the
    ''' constructor.
    ''' </summary>
    Public ReadOnly Main As New MainDataTable
    Public ReadOnly Accounts As New AccountsDataTable

    Public Sub New()
        DataSetName = "DSVoucher"
        ' Main becomes table 0 and Accounts table 1.
        Tables.AddRange(New DataTable() {Main, Accounts})
    End Sub

    Public Class MainDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("Main")
            Columns.Add("VoucherDate", GetType(Date))
            Columns.Add("VoucherID", GetType(String))
            Columns.Add("PreparedBy", GetType(String))
            Columns.Add("CheckedBy", GetType(String))
            Columns.Add("ApprovedBy", GetType(String))
            Columns.Add("PaymentMethod", GetType(String))
            Columns.Add("BankName", GetType(String))
            Columns.Add("BankAccountNo", GetType(String))
            Columns.Add("ChequeNo", GetType(String))
            ' ChequeDate is a Date column, so its Object argument must be a date or DBNull.Value.
            ' Other text that cannot be converted throws when the row is added.
            Columns.Add("ChequeDate", GetType(Date))
            Columns.Add("Title", GetType(String))
        End Sub

        ''' <summary>
        ''' Eleven values reach Rows.Add by position, so parameter order must follow the column
        ''' order above. Title comes last, after ChequeDate.
        ''' </summary>
        Public Function AddMainRow(ByVal VoucherDate As Date, ByVal VoucherID As String, ByVal PreparedBy As String, ByVal CheckedBy As String, ByVal ApprovedBy As String, _
                                   ByVal PaymentMethod As Object, ByVal BankName As Object, ByVal BankAccountNo As Object, ByVal ChequeNo As Object, ByVal ChequeDate As Object, _
                                   ByVal Title As String) As DataRow
            Return Rows.Add(VoucherDate, VoucherID, PreparedBy, CheckedBy, ApprovedBy, PaymentMethod, BankName, BankAccountNo, ChequeNo, ChequeDate, Title)
        End Function
    End Class

    Public Class AccountsDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("Accounts")
            Columns.Add("AccountCode", GetType(String))
            Columns.Add("AccountName", GetType(String))
            Columns.Add("Memo", GetType(String))
            ' Debit and Credit are separate Double columns. Nothing in this table checks that a
            ' voucher's debits equal its credits.
            Columns.Add("Debit", GetType(Double))
            Columns.Add("Credit", GetType(Double))
        End Sub

        Public Function AddAccountsRow(ByVal AccountCode As String, ByVal AccountName As String, ByVal Memo As String, ByVal Debit As Double, ByVal Credit As Double) As DataRow
            Return Rows.Add(AccountCode, AccountName, Memo, Debit, Credit)
        End Function
    End Class
End Class
