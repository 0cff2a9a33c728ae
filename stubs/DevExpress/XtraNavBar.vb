' Stand-in for DevExpress DevExpress.XtraNavBar: a navigation bar of groups and items.
Imports System.Collections.ObjectModel

Namespace DevExpress.XtraNavBar

    Public Class NavBarItem
        Inherits Component

        Public Sub New(caption As String)
            Me.Caption = caption
        End Sub

        Public Property Caption As String
        Public Property Enabled As Boolean = True
        Public Property SmallImageIndex As Integer = -1
    End Class

    Public Class NavBarItemLinkCollection
        Inherits Collection(Of NavBarItem)
    End Class

    Public Class NavBarGroup
        Inherits Component

        Public Sub New(caption As String)
            Me.Caption = caption
        End Sub

        Public Property Caption As String
        Public Property Expanded As Boolean
        Public ReadOnly Property ItemLinks As New NavBarItemLinkCollection()
        Public Property SmallImage As Image
    End Class

    Public Class NavBarGroupCollection
        Inherits Collection(Of NavBarGroup)
    End Class

    Public Class NavBarControl
        Inherits Panel

        Public ReadOnly Property Groups As New NavBarGroupCollection()
        Public Property SmallImages As ImageList

        Public Sub BeginUpdate()
        End Sub

        Public Sub EndUpdate()
        End Sub
    End Class

End Namespace
