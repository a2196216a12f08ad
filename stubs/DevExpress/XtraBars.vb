' Stand-in for the commercial UI library's ribbon and bar items, built on Windows Forms controls.
Namespace DevExpress.XtraBars

    Public Enum BarItemLinkAlignment
        [Default]
        Left
        Right
    End Enum

    Public Enum BarItemPaintStyle
        Standard
        Caption
        CaptionInMenu
        CaptionGlyph
    End Enum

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

    ''' <summary>An item of the ribbon, a menu or the status bar; Links are the controls that show it.</summary>
    Public Class BarItem
        Inherits Component
        Private _caption As String = ""
        Friend ReadOnly Links As New List(Of Object)
        Public Event ItemClick(sender As Object, e As ItemClickEventArgs)
        Public Property Id As Integer
        Public Property Name As String
        Public Property Glyph As Image
        ''' <summary>
        ''' LargeGlyph is only stored in this stub, and ribbon buttons show Glyph; the library shows
        ''' LargeGlyph for large ribbon items.
        ''' </summary>
        Public Property LargeGlyph As Image
        Public Property Description As String
        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = value
                For Each link In Links
                    link.Text = value
                Next
            End Set
        End Property
        Friend Sub PerformClick()
            RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me))
        End Sub
    End Class

    Public Class BarButtonItem
        Inherits BarItem
        ''' <summary>
        ''' PaintStyle and RibbonStyle are only stored here; in the library they choose between
        ''' caption, glyph and large or small ribbon looks.
        ''' </summary>
        Public Property PaintStyle As BarItemPaintStyle
        Public Property RibbonStyle As Ribbon.RibbonItemStyles
    End Class

    Public Class BarStaticItem
        Inherits BarItem
        Private _visibility As BarItemVisibility
        Public Property Alignment As BarItemLinkAlignment
        Public Property TextAlignment As StringAlignment
        Public Property Visibility As BarItemVisibility
            Get
                Return _visibility
            End Get
            Set(value As BarItemVisibility)
                _visibility = value
                For Each link In Links
                    ' OnlyInCustomizing and OnlyInRuntime both leave the link visible in this
                    ' stub; in the library OnlyInCustomizing hides the item at run time.
                    link.Visible = value <> BarItemVisibility.Never
                Next
            End Set
        End Property
    End Class

    Public Class LinkPersistInfo
        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub
        Public ReadOnly Property Item As BarItem
    End Class

    Public Class BarSubItem
        Inherits BarItem
        Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)
    End Class

    Public Class BarToggleSwitchItem
        Inherits BarItem
        Private _checked As Boolean
        Public Event CheckedChanged(sender As Object, e As ItemClickEventArgs)
        ''' <summary>
        ''' BindableChecked is a separate stored value here and does not follow Checked, unlike the
        ''' library, where it mirrors Checked for data binding.
        ''' </summary>
        Public Property BindableChecked As Boolean
        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                _checked = value
                For Each link In Links
                    link.Checked = value
                Next
            End Set
        End Property
        ''' <summary>The user flipped the switch.</summary>
        Friend Sub Flip(value As Boolean)
            If value = _checked Then Return
            Checked = value
            RaiseEvent CheckedChanged(Me, New ItemClickEventArgs(Me))
        End Sub
    End Class

    Public Class RibbonGalleryBarItem
        Inherits BarItem
        Public ReadOnly Property Gallery As New Ribbon.RibbonGallery
    End Class

    ''' <summary>Lists the skins; picking one sets UserLookAndFeel.Default.SkinName.</summary>
    Public Class SkinRibbonGalleryBarItem
        Inherits RibbonGalleryBarItem
        Public Event ItemPress(sender As Object, e As ItemClickEventArgs)
        Friend Sub Pick(skinName As String)
            LookAndFeel.UserLookAndFeel.Default.SkinName = skinName
            RaiseEvent ItemPress(Me, New ItemClickEventArgs(Me))
        End Sub
        Friend Sub ShowSkins()
            For Each link As ComboBox In Links
                link.Items.Clear()
                For Each group In Gallery.Groups
                    link.Items.AddRange(group.Items.ToArray())
                Next
            Next
        End Sub
    End Class

    ''' <summary>The links of a group, menu, toolbar or status bar; Added shows a new link at once.</summary>
    Public Class BarItemLinkCollection
        Implements IEnumerable(Of BarItem)
        Friend ReadOnly Items As New List(Of BarItem)
        Friend Added As Action(Of BarItem)
        ''' <summary>
        ''' beginGroup is ignored in this stub, so no separator appears before the item as it does
        ''' in the library.
        ''' </summary>
        Public Sub Add(item As BarItem, Optional beginGroup As Boolean = False)
            Items.Add(item)
            If Added IsNot Nothing Then Added(item)
        End Sub
        Public Function GetEnumerator() As IEnumerator(Of BarItem) Implements IEnumerable(Of BarItem).GetEnumerator
            Return Items.GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraBars.Helpers
    Public Class SkinHelper
        Public Shared Sub InitSkinGallery(gallery As RibbonGalleryBarItem, useDefaultCustomization As Boolean)
            Dim group As New Ribbon.GalleryItemGroup With {.Caption = "Skins"}
            group.Items.AddRange(LookAndFeel.UserLookAndFeel.Skins.Keys)
            gallery.Gallery.Groups.Clear()
            gallery.Gallery.Groups.Add(group)
            Dim skins = TryCast(gallery, SkinRibbonGalleryBarItem)
            If skins IsNot Nothing Then skins.ShowSkins()
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraBars.Ribbon

    <Flags>
    Public Enum RibbonItemStyles
        [Default] = 0
        Large = 1
        SmallWithText = 2
        SmallWithoutText = 4
        All = 7
    End Enum

    Public Enum RibbonControlStyle
        [Default]
        Office2007
        Office2010
        Office2013
    End Enum

    Public Enum RibbonQuickAccessToolbarLocation
        [Default]
        Above
        Below
        Hidden
    End Enum

    Public Class GalleryItemGroup
        Public Property Caption As String
        Friend ReadOnly Items As New List(Of String)
    End Class

    Public Class RibbonGallery
        Public ReadOnly Property Groups As New List(Of GalleryItemGroup)
    End Class

    Public Class RibbonForm
        Inherits Form
        Public Property Ribbon As RibbonControl
        Public Property StatusBar As RibbonStatusBar
    End Class

    Public Class RibbonPage
        Inherits Component
        Public Property Name As String
        Public Property Text As String
        Public ReadOnly Property Groups As New List(Of RibbonPageGroup)
    End Class

    ''' <summary>A captioned group of items; its Enabled enables the items.</summary>
    Public Class RibbonPageGroup
        Inherits Component
        Private _enabled As Boolean = True
        Friend Box As GroupBox
        Public Property Name As String
        Public Property Text As String
        Public Property Glyph As Image
        Public Property AllowTextClipping As Boolean
        Public Property ShowCaptionButton As Boolean
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection
        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                If Box IsNot Nothing Then Box.Enabled = value
            End Set
        End Property
    End Class

    Public Class RibbonToolbar
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection
    End Class

    Public Class ApplicationMenu
        Inherits Component
        Implements ISupportInitialize
        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub
        Public Property Name As String
        Public Property Ribbon As RibbonControl
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' The ribbon: an application button that opens the application menu, and a tab page for each
    ''' ribbon page holding its groups. The pages are laid out at EndInit, when the designer is done.
    ''' </summary>
    Public Class RibbonControl
        Inherits Panel
        Implements ISupportInitialize
        Friend ReadOnly AppButton As New Button With {.Text = "File", .Dock = DockStyle.Left, .Width = 60}
        Friend ReadOnly Tabs As New TabControl With {.Dock = DockStyle.Fill}

        Public Sub New()
            Dock = DockStyle.Top
            Controls.Add(Tabs)
            Controls.Add(AppButton)
            AddHandler AppButton.Click, Sub() If AppButton.ContextMenuStrip IsNot Nothing Then AppButton.ContextMenuStrip.Show(AppButton, 0, AppButton.Height)
        End Sub

        Public ReadOnly Property Items As New List(Of BarItem)
        Public ReadOnly Property Pages As New List(Of RibbonPage)
        Public ReadOnly Property RepositoryItems As New List(Of XtraEditors.Repository.RepositoryItem)
        Public ReadOnly Property ExpandCollapseItem As New BarButtonItem
        ''' <summary>
        ''' Toolbar's links are never shown in this stub, so the quick access toolbar that the
        ''' library draws above or below the ribbon does not appear.
        ''' </summary>
        Public ReadOnly Property Toolbar As New RibbonToolbar
        Public Property ApplicationButtonDropDownControl As ApplicationMenu
        Public Property MaxItemId As Integer
        ''' <summary>
        ''' RibbonStyle and ToolbarLocation are only stored in this stub; the library restyles the
        ''' ribbon and moves the quick access toolbar with them.
        ''' </summary>
        Public Property RibbonStyle As RibbonControlStyle
        Public Property StatusBar As RibbonStatusBar
        Public Property ToolbarLocation As RibbonQuickAccessToolbarLocation

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>
        ''' Controls are made only here, so pages, groups or items added after EndInit stay hidden,
        ''' unlike the library's ribbon, which shows them at once.
        ''' </summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If ApplicationButtonDropDownControl IsNot Nothing Then
                Dim menu As New ContextMenuStrip
                For Each item In ApplicationButtonDropDownControl.ItemLinks
                    menu.Items.Add(MenuItem(item))
                Next
                AppButton.ContextMenuStrip = menu
            End If
            Tabs.TabPages.Clear()
            For Each page In Pages
                Dim tab As New TabPage(page.Text)
                Dim groups As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .WrapContents = False, .AutoScroll = True}
                For Each group In page.Groups
                    group.Box = New GroupBox With {.Text = group.Text, .Enabled = group.Enabled}
                    ' The items stand in columns of up to three.
                    Dim x = 6, y = 16, columnWidth = 0
                    For Each item In group.ItemLinks
                        Dim shown = ItemControl(item)
                        shown.Size = shown.PreferredSize
                        If y + shown.Height > 100 Then
                            x += columnWidth + 4
                            y = 16
                            columnWidth = 0
                        End If
                        shown.Location = New Point(x, y)
                        group.Box.Controls.Add(shown)
                        y += shown.Height + 2
                        columnWidth = Math.Max(columnWidth, shown.Width)
                    Next
                    group.Box.Size = New Size(x + columnWidth + 6, 102)
                    groups.Controls.Add(group.Box)
                Next
                tab.Controls.Add(groups)
                Tabs.TabPages.Add(tab)
            Next
        End Sub

        Private Shared Function MenuItem(item As BarItem) As ToolStripMenuItem
            Dim entry As New ToolStripMenuItem(item.Caption, item.Glyph) With {.ToolTipText = item.Description}
            Dim sub1 = TryCast(item, BarSubItem)
            If sub1 IsNot Nothing Then
                For Each info In sub1.LinksPersistInfo
                    entry.DropDownItems.Add(MenuItem(info.Item))
                Next
            Else
                AddHandler entry.Click, Sub() item.PerformClick()
            End If
            item.Links.Add(entry)
            Return entry
        End Function

        Private Shared Function ItemControl(item As BarItem) As Control
            Dim result As Control
            If TypeOf item Is SkinRibbonGalleryBarItem Then
                Dim skins As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 180}
                AddHandler skins.SelectionChangeCommitted, Sub() CType(item, SkinRibbonGalleryBarItem).Pick(CStr(skins.SelectedItem))
                item.Links.Add(skins)
                Return skins
            ElseIf TypeOf item Is BarToggleSwitchItem Then
                Dim toggle = CType(item, BarToggleSwitchItem)
                Dim box As New CheckBox With {.Text = item.Caption, .AutoSize = True, .Checked = toggle.Checked}
                AddHandler box.CheckedChanged, Sub() toggle.Flip(box.Checked)
                result = box
            Else
                Dim button As New Button With {.Text = item.Caption, .AutoSize = True, .Image = item.Glyph, .TextImageRelation = TextImageRelation.ImageBeforeText}
                AddHandler button.Click, Sub() item.PerformClick()
                result = button
            End If
            item.Links.Add(result)
            Return result
        End Function
    End Class

    ''' <summary>The status bar: one label per static item, Right-aligned items at the right end.</summary>
    Public Class RibbonStatusBar
        Inherits StatusStrip
        Public Sub New()
            ItemLinks.Added = AddressOf ShowLink
        End Sub
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection
        Public Property Ribbon As RibbonControl
        Private Sub ShowLink(item As BarItem)
            Dim right = TryCast(item, BarStaticItem)?.Alignment = BarItemLinkAlignment.Right
            If right Then Items.Add(New ToolStripStatusLabel With {.Spring = True})
            ' Every status bar item becomes a plain label in this stub, with no click handler, so
            ' a button's ItemClick never fires from there as it does in the library.
            Dim label As New ToolStripStatusLabel(item.Caption) With {.Visible = TryCast(item, BarStaticItem)?.Visibility <> BarItemVisibility.Never}
            item.Links.Add(label)
            Items.Add(label)
        End Sub
    End Class

End Namespace
