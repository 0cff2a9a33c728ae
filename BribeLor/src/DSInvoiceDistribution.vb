' Typed data set of the distribution sale invoice: the totals, the products (with bonus, batch,
' expiry and company) and the shop's options of one invoice.
Public Class DSInvoiceDistribution
    Inherits DataSet

    ''' <summary>
    ''' The three tables are created with the data set and kept in read-only fields, so rows added
    ''' through a field are the same rows found by table name after the constructor registers them.
    ''' </summary>
    Public ReadOnly Totals As New TotalsDataTable
    Public ReadOnly Products As New ProductsDataTable
    Public ReadOnly Options As New OptionsDataTable

    Public Sub New()
        DataSetName = "DSInvoiceDistribution"
        ' The array order fixes the table indexes: Totals is 0, Products is 1 and Options is 2.
        Tables.AddRange(New DataTable() {Totals, Products, Options})
    End Sub

    Public Class TotalsDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("Totals")
            Columns.Add("InvoiceID", GetType(String))
            Columns.Add("InvoiceDate", GetType(Date))
            Columns.Add("SubTotal", GetType(Double))
            Columns.Add("Discount", GetType(Double))
            Columns.Add("Total", GetType(Double))
            Columns.Add("Paid", GetType(Double))
            Columns.Add("CustomerName", GetType(String))
            Columns.Add("Balance", GetType(Double))
            Columns.Add("PreparedBy", GetType(String))
            Columns.Add("CheckedBy", GetType(String))
            Columns.Add("ApprovedBy", GetType(String))
            ' The CustomerCode column is String, but AddTotalsRow takes it as Object, so
            ' DBNull.Value can be passed to leave the cell empty.
            Columns.Add("CustomerCode", GetType(String))
            Columns.Add("Address", GetType(String))
        End Sub

        ''' <summary>
        ''' Values reach Rows.Add by position, so this parameter order must match the column order
        ''' above. Moving a column in the constructor means reordering this call too.
        ''' </summary>
        Public Function AddTotalsRow(ByVal InvoiceID As String, ByVal InvoiceDate As Date, ByVal SubTotal As Double, ByVal Discount As Double, ByVal Total As Double, ByVal Paid As Double, _
                                     ByVal CustomerName As String, ByVal Balance As Double, ByVal PreparedBy As String, ByVal CheckedBy As String, ByVal ApprovedBy As String, _
                                     ByVal CustomerCode As Object, ByVal Address As String) As DataRow
            Return Rows.Add(InvoiceID, InvoiceDate, SubTotal, Discount, Total, Paid, CustomerName, Balance, PreparedBy, CheckedBy, ApprovedBy, CustomerCode, Address)
        End Function
    End Class

    Public Class ProductsDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("Products")
            Columns.Add("Name", GetType(String))
            ' Qty and Bonus are Integer here, while the company-wise sale table keeps Quantity and
            ' Bonus as Double.
            Columns.Add("Qty", GetType(Integer))
            Columns.Add("Bonus", GetType(Integer))
            Columns.Add("Price", GetType(Double))
            Columns.Add("Discount", GetType(Double))
            Columns.Add("Gross", GetType(Double))
            Columns.Add("LineTotal", GetType(Double))
            ' Discount, DiscountPercent, Gross and LineTotal are all stored as given. Nothing in
            ' this table derives one from another, so the caller supplies consistent values.
            Columns.Add("DiscountPercent", GetType(Double))
            Columns.Add("BatchNo", GetType(String))
            ' The column is Date but AddProductsRow takes ExpiryDate as Object. A product without
            ' an expiry can pass DBNull.Value, and a value that cannot be converted to a date
            ' throws when the row is added.
            Columns.Add("ExpiryDate", GetType(Date))
            Columns.Add("Company", GetType(String))
        End Sub

        ''' <summary>
        ''' Eleven values go to Rows.Add in column order, so the parameter list and the constructor
        ''' must change together.
        ''' </summary>
        Public Function AddProductsRow(ByVal Name As String, ByVal Qty As Integer, ByVal Bonus As Integer, ByVal Price As Double, ByVal Discount As Double, ByVal Gross As Double, _
                                       ByVal LineTotal As Double, ByVal DiscountPercent As Double, ByVal BatchNo As String, ByVal ExpiryDate As Object, ByVal Company As String) As DataRow
            Return Rows.Add(Name, Qty, Bonus, Price, Discount, Gross, LineTotal, DiscountPercent, BatchNo, ExpiryDate, Company)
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
            ' Terms2 is a second terms field that the sale invoice's Options table does not have,
            ' so AddOptionsRow here takes six values.
            Columns.Add("Terms2", GetType(String))
        End Sub

        Public Function AddOptionsRow(ByVal Title As String, ByVal Address1 As String, ByVal Address2 As String, ByVal LicenseNo As String, ByVal Terms As String, ByVal Terms2 As String) As DataRow
            Return Rows.Add(Title, Address1, Address2, LicenseNo, Terms, Terms2)
        End Function
    End Class
End Class
