Partial Public Class DSBarCode
End Class
