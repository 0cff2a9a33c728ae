' Stand-in for DevExpress DevExpress.XtraNavBar: a navigation bar of groups and items.
Imports System.Collections.ObjectModel

Namespace DevExpress.XtraNavBar

    Public Class NavBarItem
        Inherits Component

        Public Sub New(caption As String)
        End Sub

        Public Property Enabled As Boolean = True
        Public Property SmallImageIndex As Integer = -1
    End Class

    Public Class NavBarGroup
        Inherits Component

        Public Sub New(caption As String)
        End Sub

        Public Property Expanded As Boolean
        Public ReadOnly Property ItemLinks As New Collection(Of NavBarItem)()
        Public Property SmallImage As Image
    End Class

    Public Class NavBarControl
        Inherits Panel

        Public ReadOnly Property Groups As New Collection(Of NavBarGroup)()
        Public Property SmallImages As ImageList

        Public Sub BeginUpdate()
        End Sub

        Public Sub EndUpdate()
        End Sub
    End Class

End Namespace
