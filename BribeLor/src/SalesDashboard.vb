''' <summary>
''' The sales of today, this month and this year: how many, their totals, and their profit counted as
''' the Sales Master Report counts it (the lines' profit less the sale's discount).
''' </summary>
Public Class SalesDashboard

    Private Sub SalesDashboard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        XtraUserControlDevexGrid1.Query = PeriodQuery("Today", " And DatePart(dayofyear, S.SaleDate) = DatePart(dayofyear, GetDate())") & " Union All " & _
                                          PeriodQuery("This Month", " And DatePart(month, S.SaleDate) = DatePart(month, GetDate())") & " Union All " & _
                                          PeriodQuery("This Year", "")
        XtraUserControlDevexGrid1.Title = Me.Text
        XtraUserControlDevexGrid1.CriteriaString = "As of: " & CStandardDatePrinting(Now)
        XtraUserControlDevexGrid1.LoadData()
    End Sub

    Function PeriodQuery(ByVal Period As String, ByVal Condition As String) As String
        Return "Select '" & Period & "' As Period, Count(S.SaleID) As Sales, IsNull(Sum(S.SubTotal), 0) As SubTotal, IsNull(Sum(S.Discount), 0) As Discount, " & _
               "IsNull(Sum(S.TotalAmount), 0) As TotalAmount, IsNull(Sum(S.PaidAmount), 0) As PaidAmount, IsNull(Sum(IsNull(P.Profit, 0) - S.Discount), 0) As Profit " & _
               "From Sales S Left Join (Select SaleID, Sum(Profit) As Profit From SalesDetail Group By SaleID) P On S.SaleID = P.SaleID " & _
               "Where DatePart(year, S.SaleDate) = DatePart(year, GetDate())" & Condition
    End Function
End Class
