' Typed data set of the sale invoice reports (thermal and A4): the totals, the products and the
' shop's options of one invoice.
Public Class DSSalesInvoice
    Inherits DataSet

    ''' <summary>
    ''' The tables are read-only fields created with the data set, so the instances filled through
    ''' these fields are the ones registered in Tables.
    ''' </summary>
    Public ReadOnly Totals As New TotalsDataTable
    Public ReadOnly Products As New ProductsDataTable
    Public ReadOnly Options As New OptionsDataTable

    Public Sub New()
        DataSetName = "DSSalesInvoice"
        ' The array order makes Totals table 0, Products table 1 and Options table 2.
        Tables.AddRange(New DataTable() {Totals, Products, Options})
    End Sub

    Public Class TotalsDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("Totals")
            Columns.Add("InvoiceID", GetType(String))
            Columns.Add("SubTotal", GetType(Double))
            Columns.Add("Discount", GetType(Double))
            Columns.Add("Total", GetType(Double))
            Columns.Add("Paid", GetType(Double))
            Columns.Add("CustomerName", GetType(String))
            Columns.Add("Balance", GetType(Double))
            Columns.Add("CustomerAddress", GetType(String))
            Columns.Add("InvoiceDate", GetType(Date))
            ' PrevBalance and NetBalance are plain columns with no expression tying them to
            ' Balance, so the caller works out NetBalance before adding the row.
            Columns.Add("PrevBalance", GetType(Double))
            Columns.Add("NetBalance", GetType(Double))
        End Sub

        ''' <summary>
        ''' Every parameter is strongly typed, unlike the distribution invoice, so no column here
        ''' can be given DBNull through this method. InvoiceDate is ninth, matching its column
        ''' position.
        ''' </summary>
        Public Function AddTotalsRow(ByVal InvoiceID As String, ByVal SubTotal As Double, ByVal Discount As Double, ByVal Total As Double, ByVal Paid As Double, ByVal CustomerName As String, _
                                     ByVal Balance As Double, ByVal CustomerAddress As String, ByVal InvoiceDate As Date, ByVal PrevBalance As Double, ByVal NetBalance As Double) As DataRow
            Return Rows.Add(InvoiceID, SubTotal, Discount, Total, Paid, CustomerName, Balance, CustomerAddress, InvoiceDate, PrevBalance, NetBalance)
        End Function
    End Class

    Public Class ProductsDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("Products")
            Columns.Add("Name", GetType(String))
            ' This table has no Bonus, Gross, batch, expiry or company columns; Qty is Integer and
            ' the money columns are Double.
            Columns.Add("Qty", GetType(Integer))
            Columns.Add("Price", GetType(Double))
            Columns.Add("Discount", GetType(Double))
            Columns.Add("LineTotal", GetType(Double))
        End Sub

        Public Function AddProductsRow(ByVal Name As String, ByVal Qty As Integer, ByVal Price As Double, ByVal Discount As Double, ByVal LineTotal As Double) As DataRow
            Return Rows.Add(Name, Qty, Price, Discount, LineTotal)
        End Function
    End Class

    Public Class OptionsDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("Options")
            Columns.Add("Title", GetType(String))
            Columns.Add("Address1", GetType(String))
            Columns.Add("Address2", GetType(String))
            Columns.Add("LicenseNo", GetType(String))
            Columns.Add("Terms", GetType(String))
        End Sub

        ''' <summary>
        ''' Five values go to Rows.Add by position, in the same order as the columns above.
        ''' </summary>
        Public Function AddOptionsRow(ByVal Title As String, ByVal Address1 As String, ByVal Address2 As String, ByVal LicenseNo As String, ByVal Terms As String) As DataRow
            Return Rows.Add(Title, Address1, Address2, LicenseNo, Terms)
        End Function
    End Class
End Class
