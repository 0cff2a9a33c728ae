' Typed data set of the company-wise sale report: the heading (Master) and the products sold
' (Detail, filled from the query BribeLor.Distribution_Company_wise_sale_query.sql).
Public Class DSDistribution1
    Inherits DataSet

    ''' <summary>
    ''' Both tables are created with the data set and held in read-only fields, so the constructor
    ''' registers these exact instances and callers reach the same rows by field or by table name.
    ''' </summary>
    Public ReadOnly Master As New MasterDataTable
    Public ReadOnly Detail As New DetailDataTable

    Public Sub New()
        DataSetName = "DSDistribution1"
        ' AddRange puts Master at index 0 and Detail at index 1 under their own names; adding
        ' another table with either name would throw a duplicate-name error.
        Tables.AddRange(New DataTable() {Master, Detail})
    End Sub

    Public Class MasterDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("Master")
            Columns.Add("BusinessTitle", GetType(String))
            Columns.Add("Address1", GetType(String))
            Columns.Add("Address2", GetType(String))
            Columns.Add("CompanyName", GetType(String))
            Columns.Add("StartDate", GetType(Date))
            Columns.Add("EndDate", GetType(Date))
        End Sub

        ''' <summary>
        ''' Rows.Add fills columns by position, so the parameters must stay in the constructor's
        ''' column order.
        ''' </summary>
        Public Function AddMasterRow(ByVal BusinessTitle As String, ByVal Address1 As String, ByVal Address2 As String, ByVal CompanyName As String, ByVal StartDate As Date, ByVal EndDate As Date) As DataRow
            Return Rows.Add(BusinessTitle, Address1, Address2, CompanyName, StartDate, EndDate)
        End Function
    End Class

    Public Class DetailDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("Detail")
            Columns.Add("ProductCode", GetType(String))
            Columns.Add("Product", GetType(String))
            ' PackQuantity is held as text, while Quantity, Bonus and Amount are Double.
            Columns.Add("PackQuantity", GetType(String))
            Columns.Add("Company", GetType(String))
            Columns.Add("Product_Group", GetType(String))
            Columns.Add("Quantity", GetType(Double))
            Columns.Add("Bonus", GetType(Double))
            Columns.Add("Amount", GetType(Double))
        End Sub
    End Class
End Class
