''' <summary>
''' Declares a public class with no members, so it has only the default constructor inherited
''' behavior from Object.
''' </summary>
Public Class BarcodeXtraReport_A4_Stickers

End Class
