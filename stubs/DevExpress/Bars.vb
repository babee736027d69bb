' Stand-in for the DevExpress bars and ribbon (DevExpress.XtraBars, DevExpress.XtraBars.Ribbon): a
' RibbonControl is a ToolStrip docked at the top; at EndInit it shows, for each visible page, the page's
' Text and the items of its visible groups: a BarButtonItem as a button (Caption, LargeImage or
' LargeImageIndex into LargeImages) raising ItemClick, a BarStaticItem as a label. A RibbonForm is a
' Form with Appearance and IconOptions. Everything else (Id, MaxItemId, Toolbar, SearchEditItem,
' ApplicationMenu ...) is only held.
Namespace DevExpress.XtraBars
    Public Enum BarItemLinkAlignment
        [Default]
        Far
    End Enum

    Public Class BarItem
        Inherits Component
        Private CaptionValue As String = ""
        ''' <summary>The tool strip item showing this item, once a ribbon shows it.</summary>
        Friend Link As ToolStripItem

        Public Property Id As Integer
        Public Property Name As String
        Public ReadOnly Property ImageOptions As New BarItemImageOptions
        Public Event ItemClick As ItemClickEventHandler

        Public Property Caption As String
            Get
                Return CaptionValue
            End Get
            Set(value As String)
                CaptionValue = value
                If Link IsNot Nothing Then Link.Text = value
            End Set
        End Property

        Public Sub PerformClick()
            RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me))
        End Sub

        ''' <summary>Makes the tool strip item that shows this item; largeImages is the ribbon's.</summary>
        Friend Overridable Function CreateLink(largeImages As ImageCollection) As ToolStripItem
            Link = New ToolStripLabel(Caption)
            Return Link
        End Function
    End Class

    Public Class BarItemImageOptions
        Inherits ImageOptions
        Public Property LargeImage As Image
        Public Property LargeImageIndex As Integer = -1
        Public Property AllowGlyphSkinning As DefaultBoolean
    End Class

    Public Class BarButtonItem
        Inherits BarItem

        Friend Overrides Function CreateLink(largeImages As ImageCollection) As ToolStripItem
            Dim image = If(ImageOptions.LargeImage, ImageOptions.Image)
            If image Is Nothing AndAlso largeImages IsNot Nothing AndAlso ImageOptions.LargeImageIndex >= 0 AndAlso ImageOptions.LargeImageIndex < largeImages.Images.Count Then
                image = largeImages.Images(ImageOptions.LargeImageIndex)
            End If
            Link = New ToolStripButton(Caption, image, Sub() PerformClick()) With {.ImageScaling = ToolStripItemImageScaling.None, .TextImageRelation = TextImageRelation.ImageAboveText}
            Return Link
        End Function
    End Class

    ''' <summary>A caption shown as a label.</summary>
    Public Class BarStaticItem
        Inherits BarItem
    End Class

    Public Class ItemClickEventArgs
        Inherits EventArgs

        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub

        Public ReadOnly Property Item As BarItem
    End Class

    Public Delegate Sub ItemClickEventHandler(sender As Object, e As ItemClickEventArgs)
End Namespace

Namespace DevExpress.XtraBars.Ribbon
    Public Class RibbonControl
        Inherits ToolStrip
        Implements ISupportInitialize

        Public Sub New()
            MyBase.New()
            Dock = DockStyle.Top
            GripStyle = ToolStripGripStyle.Hidden
        End Sub

        ''' <summary>The items of the ribbon (the tool strip's own items are MyBase.Items).</summary>
        Public Shadows ReadOnly Property Items As New List(Of BarItem)
        Public ReadOnly Property Pages As New List(Of RibbonPage)
        Public Property LargeImages As ImageCollection
        Public Property MaxItemId As Integer
        Public ReadOnly Property ExpandCollapseItem As New BarButtonItem
        Public ReadOnly Property ApplicationButtonImageOptions As New ImageOptions
        Public ReadOnly Property SearchEditItem As New RibbonSearchEditItem
        Public ReadOnly Property Toolbar As New RibbonQuickAccessToolbar

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>Shows the visible pages with the items of their visible groups.</summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            MyBase.Items.Clear()
            For Each page In Pages.Where(Function(candidate) candidate.Visible)
                If MyBase.Items.Count > 0 Then MyBase.Items.Add(New ToolStripSeparator)
                If page.Text <> "" Then MyBase.Items.Add(New ToolStripLabel(page.Text) With {.Font = New Font(Font, FontStyle.Bold)})
                For Each group In page.Groups.Where(Function(candidate) candidate.Visible)
                    For Each item In group.ItemLinks
                        MyBase.Items.Add(item.CreateLink(LargeImages))
                    Next
                Next
            Next
        End Sub
    End Class

    Public Class RibbonPage
        Inherits Component
        Public Property Name As String
        Public Property Text As String = ""
        Public Property Visible As Boolean = True
        Public ReadOnly Property Groups As New List(Of RibbonPageGroup)
    End Class

    Public Class RibbonPageGroup
        Inherits Component
        Public Property Name As String
        Public Property Text As String = ""
        Public Property Visible As Boolean = True
        Public ReadOnly Property ItemLinks As New List(Of BarItem)
    End Class

    Public Class RibbonSearchEditItem
        Inherits BarItem
        Public Property Alignment As BarItemLinkAlignment
        Public Property EditWidth As Integer
    End Class

    Public Class RibbonQuickAccessToolbar
        Public Property ShowCustomizeItem As Boolean = True
    End Class

    ''' <summary>The menu of the ribbon's application button; only held.</summary>
    Public Class ApplicationMenu
        Inherits Component
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A Form; Appearance is held, IconOptions.Icon becomes the form's icon.</summary>
    Public Class RibbonForm
        Inherits Form

        Public Sub New()
            IconOptions = New FormIconOptions(Me)
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property IconOptions As FormIconOptions
    End Class

    Public Class FormIconOptions
        Private ReadOnly Owner As Form

        Friend Sub New(owner As Form)
            Me.Owner = owner
        End Sub

        Public Property Icon As Icon
            Get
                Return Owner.Icon
            End Get
            Set(value As Icon)
                If value IsNot Nothing Then Owner.Icon = value
            End Set
        End Property
    End Class
End Namespace
