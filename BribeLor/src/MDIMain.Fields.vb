' Declares the controls of a DevExpress ribbon form as WithEvents fields: the ribbon, its
' application menu, page groups, buttons, a status item and two image stores. Methods of the class
' can then handle their events through Handles clauses.
Imports System.Resources
Imports DevExpress.XtraTabbedMdi
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraNavBar
Imports DevExpress.Utils
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Drawing
Imports DevExpress.XtraGrid
Imports System.Windows.Forms

Partial Public Class MDIMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Assigning a new instance to a WithEvents field moves Handles-bound handlers from the old
    ''' object to the new one.
    ''' </summary>
    Private WithEvents ribbonControl As RibbonControl
    Private WithEvents siStatus As BarStaticItem
    Private WithEvents iClose As BarButtonItem
    Private WithEvents alignButtonGroup As BarButtonGroup
    Private WithEvents skinsRibbonPageGroup As RibbonPageGroup

    Private WithEvents iExit As BarButtonItem
    Private WithEvents appMenu As ApplicationMenu
    Private WithEvents ribbonImageCollection As ImageCollection
    Private WithEvents navbarImageList As ImageList
    Private WithEvents fileRibbonPageGroup As RibbonPageGroup
    Private WithEvents exitRibbonPageGroup As RibbonPageGroup

End Class
