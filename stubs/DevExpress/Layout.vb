' Stand-in for DevExpress.XtraLayout: a LayoutControl is a Panel that, at EndInit, places each
' LayoutControlItem's control at the item's Location and Size inside its groups, with the item's Text
' as a Label beside it (or above it, TextLocation Top); a group with borders is a GroupBox behind its
' items. Visibility Never hides the item's control and caption. Sizes and constraints are only held.
Namespace DevExpress.XtraLayout
    Public Enum SizeConstraintsType
        [Default]
        Custom
    End Enum

    Public Enum TextAlignModeItem
        UseParentOptions
        AutoSize
        CustomSize
    End Enum

    Public Class LayoutControl
        Inherits Panel
        Implements ISupportInitialize

        Public Sub New()
            AutoScroll = True
        End Sub

        Public Property Root As LayoutControlGroup
        Public ReadOnly Property OptionsCustomizationForm As New LayoutCustomizationFormOptions
        Public ReadOnly Property OptionsView As New LayoutViewOptions

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>
        ''' Items are placed only here, once, at the Location and Size each one holds. DevExpress
        ''' computes the item bounds itself and lays them out again when the control is resized,
        ''' which this stub never does.
        ''' </summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Root?.Arrange(Me, Point.Empty)
        End Sub
    End Class

    Public Class LayoutCustomizationFormOptions
        Public Property DesignTimeCustomizationFormPositionAndSize As Rectangle?
    End Class

    Public Class LayoutViewOptions
        Public Property UseDefaultDragAndDropRendering As Boolean = True
    End Class

    Public MustInherit Class BaseLayoutItem
        Inherits Component
        Implements ISupportInitialize

        Public Property Name As String
        Public Property Text As String = ""
        Public Property CustomizationFormText As String
        Public Property Location As Point
        Public Property Size As Size
        Public Property TextSize As Size
        Public Property TextVisible As Boolean = True

        ''' <summary>Places what the item shows in the layout control; origin is where its group's content starts.</summary>
        Friend MustOverride Sub Arrange(layoutControl As LayoutControl, origin As Point)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>Items placed at their Locations; with borders, a GroupBox with the group's Text around them.</summary>
    Public Class LayoutControlGroup
        Inherits BaseLayoutItem
        Private Frame As GroupBox

        Public ReadOnly Property Items As New List(Of BaseLayoutItem)
        Public Property GroupBordersVisible As Boolean = True
        Public Property GroupStyle As GroupStyle
        Public Property EnableIndentsWithoutBorders As DefaultBoolean
        ''' <summary>The indent of the items when the group has no borders.</summary>
        Public Property Padding As New Utils.Padding(10, 10, 10, 10)
        Public Property Spacing As Utils.Padding

        Friend Overrides Sub Arrange(layoutControl As LayoutControl, origin As Point)
            Dim bounds As New Rectangle(origin + CType(Location, Size), Size)
            ' A bordered group's content starts at a fixed offset of 12 by 33 pixels here, rather
            ' than one measured from the skin and caption font as in DevExpress.
            Dim contentOrigin = bounds.Location + If(GroupBordersVisible, New Size(12, 33), New Size(Padding.Left, Padding.Top))
            For Each item In Items
                item.Arrange(layoutControl, contentOrigin)
            Next
            If GroupBordersVisible Then
                Frame = If(Frame, New GroupBox)
                Frame.Text = If(TextVisible, Text, "")
                Frame.Bounds = bounds
                layoutControl.Controls.Add(Frame)
                Frame.SendToBack()
            End If
        End Sub
    End Class

    ''' <summary>A control with its caption.</summary>
    Public Class LayoutControlItem
        Inherits BaseLayoutItem
        Private CaptionLabel As Label
        Private VisibilityValue As Utils.LayoutVisibility

        Public Property Control As Control
        Public ReadOnly Property AppearanceItemCaption As New AppearanceObject
        Public Property TextLocation As Locations
        Public Property TextAlignMode As TextAlignModeItem
        Public Property TextToControlDistance As Integer = 3
        Public Property MinSize As Size
        Public Property MaxSize As Size
        Public Property SizeConstraintsType As SizeConstraintsType

        Public Property Visibility As Utils.LayoutVisibility
            Get
                Return VisibilityValue
            End Get
            Set(value As Utils.LayoutVisibility)
                VisibilityValue = value
                If Control IsNot Nothing Then Control.Visible = value <> Utils.LayoutVisibility.Never
                If CaptionLabel IsNot Nothing Then CaptionLabel.Visible = value <> Utils.LayoutVisibility.Never
            End Set
        End Property

        Friend Overrides Sub Arrange(layoutControl As LayoutControl, origin As Point)
            If Control Is Nothing Then Return
            Dim bounds As New Rectangle(origin + CType(Location, Size), Size)
            bounds.Inflate(-2, -2)
            If TextVisible AndAlso Text <> "" Then
                CaptionLabel = If(CaptionLabel, New Label With {.AutoSize = False, .TextAlign = ContentAlignment.MiddleLeft})
                CaptionLabel.Text = Text
                CaptionLabel.Font = AppearanceItemCaption.GetFont(layoutControl.Font)
                If AppearanceItemCaption.Options.UseForeColor Then CaptionLabel.ForeColor = AppearanceItemCaption.ForeColor
                Dim textWidth = If(TextAlignMode = TextAlignModeItem.AutoSize OrElse TextSize.Width = 0, TextRenderer.MeasureText(Text, CaptionLabel.Font).Width, TextSize.Width)
                Dim textHeight = Math.Max(TextSize.Height, CaptionLabel.Font.Height)
                If TextLocation = Locations.Top Then
                    CaptionLabel.Bounds = New Rectangle(bounds.X, bounds.Y, bounds.Width, textHeight)
                    bounds = Rectangle.FromLTRB(bounds.Left, bounds.Top + textHeight + TextToControlDistance, bounds.Right, bounds.Bottom)
                Else
                    CaptionLabel.Bounds = New Rectangle(bounds.X, bounds.Y, textWidth, Math.Min(bounds.Height, 20))
                    bounds = Rectangle.FromLTRB(bounds.Left + textWidth + TextToControlDistance, bounds.Top, bounds.Right, bounds.Bottom)
                End If
                layoutControl.Controls.Add(CaptionLabel)
            End If
            Control.Bounds = bounds
            Visibility = VisibilityValue
        End Sub
    End Class

    ''' <summary>Room left empty.</summary>
    Public Class EmptySpaceItem
        Inherits LayoutControlItem
        Public Property AllowHotTrack As Boolean = True
    End Class
End Namespace

Namespace DevExpress.XtraLayout.Utils
    ''' <summary>
    ''' There are only two values here. DevExpress also has OnlyInCustomization and OnlyInRuntime.
    ''' </summary>
    Public Enum LayoutVisibility
        Always
        Never
    End Enum

    Public Structure Padding
        Public Sub New(left As Integer, top As Integer, right As Integer, bottom As Integer)
            Me.Left = left
            Me.Top = top
            Me.Right = right
            Me.Bottom = bottom
        End Sub

        Public Property Left As Integer
        Public Property Top As Integer
        Public Property Right As Integer
        Public Property Bottom As Integer
    End Structure
End Namespace
