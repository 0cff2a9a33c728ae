''' <summary>
''' The Expiry report of the Reports ribbon, as its button, the start and the daily alert show it.
''' </summary>
Public Class ExpiryReport
    Inherits DevexGridReport2

    Public Sub New()
        MyBase.New()

        Dim sQuery As String = ""
        Dim sExpiryDays As String = CStr(GlobalOptions.ExpiryDays)

        ' getdate()+N adds N days, so an ExpiryDays of 30 lists batches that expire before thirty
        ' days from now, including batches already expired. Only rows with stock > 0 are returned.
        ' Style 106 gives "dd mon yyyy", and the spaces become dashes.
        sQuery = sQuery & "select ProductCode, Name, Company, BatchNo, Case When Stock <= 0 then 0 else CurrentStockLoose end as [Current Stock], replace(convert(nvarchar(50), ExpiryDate, 106),' ', '-') as ExpiryDate from ExpiryManager X Inner Join ProductsManager P ON P.Code=X.ProductCode Where ExpiryDate < (getdate()+" & sExpiryDays & ") and stock > 0 "
        sQuery = sQuery & " order by ExpiryDate, [Current Stock] "
        Query = sQuery
        SummaryColumnsCommaList = ""
        Title = "Expiry Report"
    End Sub
End Class
