''' <summary>
''' The Expiry report of the Reports ribbon, as the start and the daily alert show it.
''' </summary>
Public Class ExpiryReport
    Inherits DevexGridReport2

    Public Sub New()
        MyBase.New()
        ' The query of MDIMain's Expiry button.
        Dim sExpiryDays As String = CStr(GlobalOptions.ExpiryDays)
        Query = "select ProductCode, Name, Company, BatchNo, Case When Stock <= 0 then 0 else CurrentStockLoose end as [Current Stock], replace(convert(nvarchar(50), ExpiryDate, 106),' ', '-') as ExpiryDate from ExpiryManager X Inner Join ProductsManager P ON P.Code=X.ProductCode Where ExpiryDate < (getdate()+" & sExpiryDays & ") and stock > 0 "
        Query = Query & " order by ExpiryDate, [Current Stock] "
        SummaryColumnsCommaList = ""
        Title = "Expiry Report"
    End Sub
End Class
