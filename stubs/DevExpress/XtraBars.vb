' Stand-in for DevExpress DevExpress.XtraBars (+ .Ribbon, .Ribbon.Gallery, .Helpers): the ribbon, its pages, groups and bar items.
' The ribbon is a strip of tabs (one per visible page); a page shows its groups, a group its item links as buttons.
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraBars

    Public Enum BarItemVisibility
        Always
        Never
    End Enum

    Public Class ItemClickEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub ItemClickEventHandler(sender As Object, e As ItemClickEventArgs)

    Public Class BarItem
        Inherits Component

        Private mCaption As String = ""
        Private mEnabled As Boolean = True
        Private mVisibility As BarItemVisibility
        ' The controls that show this item (one per ItemLinks.Add).
        Protected ReadOnly Links As New List(Of Control)

        Public Property Name As String = ""

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(value As String)
                mCaption = value
                For Each c In Links
                    ShowCaption(c)
                    If c.Parent IsNot Nothing Then c.Parent.PerformLayout()
                Next
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return mEnabled
            End Get
            Set(value As Boolean)
                mEnabled = value
                For Each c In Links
                    c.Enabled = value
                Next
            End Set
        End Property

        Public Property Visibility As BarItemVisibility
            Get
                Return mVisibility
            End Get
            Set(value As BarItemVisibility)
                mVisibility = value
                For Each c In Links
                    c.Visible = value <> BarItemVisibility.Never
                    If c.Parent IsNot Nothing Then c.Parent.PerformLayout()
                Next
            End Set
        End Property

        Public Event ItemClick As ItemClickEventHandler

        Protected Overridable Sub OnItemClick(e As ItemClickEventArgs)
            RaiseEvent ItemClick(Me, e)
        End Sub

        Protected Overridable Function CreateControl() As Control
            Dim b As New Button With {.FlatStyle = FlatStyle.Flat, .Margin = New Padding(1)}
            AddHandler b.Click, Sub() OnItemClick(New ItemClickEventArgs())
            Return b
        End Function

        Protected Overridable Sub ShowCaption(c As Control)
            c.Text = mCaption
            c.Size = TextRenderer.MeasureText(mCaption, c.Font) + New Size(14, 8)
        End Sub

        Friend Function CreateLink() As Control
            Dim c = CreateControl()
            ShowCaption(c)
            c.Tag = Me
            c.Enabled = mEnabled
            c.Visible = mVisibility <> BarItemVisibility.Never
            Links.Add(c)
            Return c
        End Function
    End Class

    ''' <summary>The links of a page group or a status bar: each added item shows as a control in the host panel.</summary>
    Public Class BarItemLinkCollection
        Private ReadOnly mHost As Control

        Friend Sub New(host As Control)
            mHost = host
        End Sub

        Public Sub Add(item As BarItem)
            mHost.Controls.Add(item.CreateLink())
        End Sub

        Public Sub AddRange(items As BarItem())
            For Each i In items
                Add(i)
            Next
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

        Protected Overrides Function CreateControl() As Control
            Return New Label With {.AutoSize = True, .Margin = New Padding(4)}
        End Function
    End Class

    ''' <summary>
    ''' Shows as a plain button with no links of its own in this stub; in DevExpress it opens a
    ''' submenu of its item links.
    ''' </summary>
    Public Class BarSubItem
        Inherits BarItem
    End Class

    ''' <summary>
    ''' Shows as a plain button in this stub rather than a gallery of items.
    ''' </summary>
    Public Class RibbonGalleryBarItem
        Inherits BarItem
    End Class

    ''' <summary>Shows its repository editor (a combo box of Edit's Items) after its caption.</summary>
    Public Class BarEditItem
        Inherits BarItem

        Private mEditValue As Object
        Private mSetting As Boolean

        Public Property Edit As RepositoryItem

        Public Property EditValue As Object
            Get
                Return mEditValue
            End Get
            Set(value As Object)
                If Object.Equals(mEditValue, value) Then Return
                mEditValue = value
                For Each c In Links
                    ShowValue(Combo(c))
                Next
                OnEditValueChanged(EventArgs.Empty)
            End Set
        End Property

        Public Event EditValueChanged As EventHandler

        Protected Overridable Sub OnEditValueChanged(e As EventArgs)
            RaiseEvent EditValueChanged(Me, e)
        End Sub

        ''' <summary>
        ''' Whatever Edit holds, this stub shows a drop-down list combo, filled only when Edit is a
        ''' RepositoryItemComboBox. DevExpress shows the editor that Edit describes.
        ''' </summary>
        Protected Overrides Function CreateControl() As Control
            Dim p As New Panel With {.Margin = New Padding(1)}
            Dim cb As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 160}
            p.Controls.Add(New Label With {.Top = 4})
            p.Controls.Add(cb)
            ShowValue(cb)
            AddHandler cb.DropDown, Sub() ShowValue(cb)
            AddHandler cb.SelectionChangeCommitted, Sub() EditValue = cb.SelectedItem
            Return p
        End Function

        Protected Overrides Sub ShowCaption(c As Control)
            Dim label = c.Controls(0)
            label.Text = Caption
            label.Size = TextRenderer.MeasureText(Caption, label.Font) + New Size(4, 2)
            c.Controls(1).Left = label.Right + 4
            c.Size = New Size(c.Controls(1).Right, c.Controls(1).Height)
        End Sub

        Private Shared Function Combo(c As Control) As ComboBox
            Return DirectCast(c.Controls(1), ComboBox)
        End Function

        ' Fills the combo from the editor's current items and selects EditValue.
        Private Sub ShowValue(cb As ComboBox)
            If mSetting Then Return
            mSetting = True
            cb.Items.Clear()
            Dim comboItem = TryCast(Edit, RepositoryItemComboBox)
            If comboItem IsNot Nothing Then
                For Each o In comboItem.Items
                    cb.Items.Add(o)
                Next
            End If
            If mEditValue IsNot Nothing AndAlso Not cb.Items.Contains(mEditValue) Then cb.Items.Add(mEditValue)
            cb.SelectedItem = mEditValue
            mSetting = False
        End Sub
    End Class

    ''' <summary>
    ''' Has no items and no way to show itself in this stub, unlike the DevExpress popup menu.
    ''' </summary>
    Public Class PopupMenu
        Inherits Component
    End Class

End Namespace

Namespace DevExpress.XtraBars.Ribbon

    Public Enum RibbonQuickAccessToolbarLocation
        [Default]
        Hidden
    End Enum

    Public Class RibbonForm
        Inherits DevExpress.XtraEditors.XtraForm
    End Class

    Public Class RibbonPageCollection
        Inherits System.Collections.ObjectModel.Collection(Of RibbonPage)

        Private ReadOnly mRibbon As RibbonControl

        Friend Sub New(ribbon As RibbonControl)
            mRibbon = ribbon
        End Sub

        Public Sub AddRange(pages As RibbonPage())
            For Each p In pages
                Add(p)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As RibbonPage)
            MyBase.InsertItem(index, item)
            item.Ribbon = mRibbon
            mRibbon.ShowPages()
        End Sub
    End Class

    ''' <summary>A strip of tabs, one per visible page, docked at the top of its form.</summary>
    Public Class RibbonControl
        Inherits Control

        Private ReadOnly mTabs As New TabControl With {.Dock = DockStyle.Fill}

        Public Sub New()
            Pages = New RibbonPageCollection(Me)
            Dock = DockStyle.Top
            Height = 162
            Controls.Add(mTabs)
        End Sub

        Public ReadOnly Property Pages As RibbonPageCollection
        ''' <summary>
        ''' ToolbarLocation is stored but has no effect in this stub; DevExpress places or hides the
        ''' quick access toolbar by it.
        ''' </summary>
        Public Property ToolbarLocation As RibbonQuickAccessToolbarLocation

        Friend Sub ShowPages()
            Dim selected = mTabs.SelectedTab
            mTabs.TabPages.Clear()
            For Each p In Pages
                If p.Visible Then mTabs.TabPages.Add(p.Tab)
            Next
            If selected IsNot Nothing AndAlso mTabs.TabPages.Contains(selected) Then mTabs.SelectedTab = selected
        End Sub
    End Class

    ''' <summary>A bar at the bottom of its form showing its item links.</summary>
    Public Class RibbonStatusBar
        Inherits Control

        Private ReadOnly mPanel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .WrapContents = False}

        Public Sub New()
            Dock = DockStyle.Bottom
            Height = 26
            Controls.Add(mPanel)
            ItemLinks = New BarItemLinkCollection(mPanel)
        End Sub

        Public ReadOnly Property ItemLinks As BarItemLinkCollection
    End Class

    Public Class RibbonPageGroupCollection
        Inherits System.Collections.ObjectModel.Collection(Of RibbonPageGroup)

        Private ReadOnly mHost As Control

        Friend Sub New(host As Control)
            mHost = host
        End Sub

        Public Sub AddRange(groups As RibbonPageGroup())
            For Each g In groups
                Add(g)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As RibbonPageGroup)
            MyBase.InsertItem(index, item)
            mHost.Controls.Add(item.Box)
        End Sub
    End Class

    Public Class RibbonPage
        Inherits Component

        Private mVisible As Boolean = True
        Private ReadOnly mPanel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .WrapContents = False, .AutoScroll = True}
        Friend ReadOnly Tab As New TabPage()
        Friend Ribbon As RibbonControl

        Public Sub New()
            Tab.Controls.Add(mPanel)
            Groups = New RibbonPageGroupCollection(mPanel)
        End Sub

        Public ReadOnly Property Groups As RibbonPageGroupCollection

        Public Property Text As String
            Get
                Return Tab.Text
            End Get
            Set(value As String)
                Tab.Text = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                If Ribbon IsNot Nothing Then Ribbon.ShowPages()
            End Set
        End Property
    End Class

    ''' <summary>A captioned box whose item links stand in columns of three.</summary>
    Public Class RibbonPageGroup
        Inherits Component

        Private mVisible As Boolean = True
        Private mArranging As Boolean
        Friend ReadOnly Box As New GroupBox With {.Size = New Size(80, 110)}

        Public Sub New()
            ItemLinks = New BarItemLinkCollection(Box)
            AddHandler Box.Layout, AddressOf Arrange
        End Sub

        ' Places the shown links in columns of three and fits the box around them.
        Private Sub Arrange(sender As Object, e As LayoutEventArgs)
            If mArranging Then Return
            mArranging = True
            Dim x = 6, row = 0, widest = 0
            For Each c As Control In Box.Controls
                If DirectCast(c.Tag, BarItem).Visibility = BarItemVisibility.Never Then Continue For
                c.Location = New Point(x, 18 + row * 28)
                widest = Math.Max(widest, c.Width)
                row += 1
                If row = 3 Then
                    x += widest + 4
                    row = 0
                    widest = 0
                End If
            Next
            Box.Size = New Size(Math.Max(x + widest + 6, 60), 110)
            mArranging = False
        End Sub

        Public ReadOnly Property ItemLinks As BarItemLinkCollection

        Public Property Text As String
            Get
                Return Box.Text
            End Get
            Set(value As String)
                Box.Text = value
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return Box.Enabled
            End Get
            Set(value As Boolean)
                Box.Enabled = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                Box.Visible = value
            End Set
        End Property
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
        ''' <summary>
        ''' Leaves the gallery empty in this stub; DevExpress fills it with the available skins.
        ''' </summary>
        Public Shared Sub InitSkinGallery(galleryItem As DevExpress.XtraBars.RibbonGalleryBarItem, useDefaultCustomization As Boolean)
        End Sub
    End Class

End Namespace
