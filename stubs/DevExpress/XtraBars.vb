' Stand-in for DevExpress DevExpress.XtraBars (+ .Ribbon, .Ribbon.Gallery, .Helpers): the ribbon, its pages, groups and bar items.
Imports DevExpress.XtraBars.Ribbon

Namespace DevExpress.XtraBars

    Public Enum BarItemVisibility
        Always
        Never
        OnlyInCustomizing
        OnlyInRuntime
    End Enum

    Public Class ItemClickEventArgs
        Inherits EventArgs

        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub

        Public ReadOnly Property Item As BarItem
    End Class

    Public Delegate Sub ItemClickEventHandler(sender As Object, e As ItemClickEventArgs)

    Public Class BarItem
        Inherits Component

        Public Property Caption As String = ""
        Public Property Enabled As Boolean = True
        Public Property Name As String = ""
        Public Property Visibility As BarItemVisibility

        Public Event ItemClick As ItemClickEventHandler

        Protected Overridable Sub OnItemClick(e As ItemClickEventArgs)
            RaiseEvent ItemClick(Me, e)
        End Sub
    End Class

    Public Class BarButtonItem
        Inherits BarItem
    End Class

    Public Class BarButtonGroup
        Inherits BarItem
    End Class

    Public Class BarDockingMenuItem
        Inherits BarItem
    End Class

    Public Class BarListItem
        Inherits BarItem
    End Class

    Public Class BarStaticItem
        Inherits BarItem
    End Class

    Public Class BarSubItem
        Inherits BarItem
    End Class

    Public Class RibbonGalleryBarItem
        Inherits BarItem
    End Class

    Public Class BarEditItem
        Inherits BarItem

        Public Property EditValue As Object

        Public Event EditValueChanged As EventHandler

        Protected Overridable Sub OnEditValueChanged(e As EventArgs)
            RaiseEvent EditValueChanged(Me, e)
        End Sub
    End Class

    Public Class PopupMenu
        Inherits Component
    End Class

End Namespace

Namespace DevExpress.XtraBars.Ribbon

    Public Enum RibbonQuickAccessToolbarLocation
        [Default]
        Above
        Below
        Hidden
    End Enum

    Public Class RibbonForm
        Inherits DevExpress.XtraEditors.XtraForm
    End Class

    Public Class RibbonControl
        Inherits Control

        Public Property ToolbarLocation As RibbonQuickAccessToolbarLocation
    End Class

    Public Class RibbonStatusBar
        Inherits Control
    End Class

    Public Class RibbonPage
        Inherits Component

        Public Property Text As String = ""
        Public Property Visible As Boolean = True
    End Class

    Public Class RibbonPageGroup
        Inherits Component

        Public Property Text As String = ""
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True
    End Class

    Public Class RibbonMiniToolbar
        Inherits Component
    End Class

    Public Class ApplicationMenu
        Inherits DevExpress.XtraBars.PopupMenu
    End Class

    Public Class GalleryDropDown
        Inherits DevExpress.XtraBars.PopupMenu
    End Class

End Namespace

Namespace DevExpress.XtraBars.Ribbon.Gallery

    Public Class GalleryControlGallery
    End Class

End Namespace

Namespace DevExpress.XtraBars.Helpers

    Public Class SkinHelper
        Public Shared Sub InitSkinGallery(galleryItem As DevExpress.XtraBars.RibbonGalleryBarItem, useDefaultCustomization As Boolean)
        End Sub
    End Class

End Namespace
