' Stand-in for DevExpress.XtraNavBar: a NavBarControl is a Panel showing each group as a header button
' (its Caption; a click expands or collapses it) followed, while the group is Expanded, by the group's
' ControlContainer, GroupClientHeight high. Items and item links are only held.
Namespace DevExpress.XtraNavBar
    ''' <summary>
    ''' There are only two values here. DevExpress lists its icon and list group styles before
    ''' ControlContainer, so the numbers differ.
    ''' </summary>
    Public Enum NavBarGroupStyle
        [Default]
        ControlContainer
    End Enum

    Public Class NavBarControl
        Inherits Panel
        Implements ISupportInitialize

        Public Property ActiveGroup As NavBarGroup
        Public ReadOnly Property Groups As New List(Of NavBarGroup)
        Public ReadOnly Property Items As New List(Of NavBarItem)
        Public ReadOnly Property OptionsNavPane As New NavPaneOptions

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>Makes the group headers and shows the expanded groups' containers.</summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            For Each group In Groups
                group.Owner = Me
                If group.Header Is Nothing Then
                    group.Header = New Button With {.FlatStyle = FlatStyle.Flat, .TextAlign = ContentAlignment.MiddleLeft, .Font = New Font(Font, FontStyle.Bold)}
                    AddHandler group.Header.Click, Sub() group.Expanded = Not group.Expanded
                    Controls.Add(group.Header)
                End If
                group.Header.Text = group.Caption
                Dim container = group.ControlContainer
                If container IsNot Nothing AndAlso container.Appearance.Options.UseBackColor Then container.BackColor = container.Appearance.BackColor
            Next
            PerformLayout()
        End Sub

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim top = 0
            For Each group In Groups.Where(Function(candidate) candidate.Header IsNot Nothing)
                group.Header.Bounds = New Rectangle(0, top, ClientSize.Width, 24)
                top += 24
                ' Here every group's container is shown and sized, whatever its GroupStyle, under
                ' a fixed 24-pixel header. DevExpress uses the container only for ControlContainer
                ' groups.
                If group.ControlContainer IsNot Nothing Then
                    group.ControlContainer.Visible = group.Expanded
                    group.ControlContainer.Bounds = New Rectangle(0, top, ClientSize.Width, group.GroupClientHeight)
                    If group.Expanded Then top += group.GroupClientHeight
                End If
            Next
        End Sub
    End Class

    Public Class NavPaneOptions
        Public Property ExpandedWidth As Integer
    End Class

    Public Class NavBarGroup
        Inherits Component
        Private ExpandedValue As Boolean
        Friend Owner As NavBarControl
        Friend Header As Button

        Public Property Name As String
        Public Property Caption As String = ""
        Public Property ControlContainer As NavBarGroupControlContainer
        Public Property GroupClientHeight As Integer = 100
        Public Property GroupStyle As NavBarGroupStyle
        Public ReadOnly Property ItemLinks As New List(Of NavBarItemLink)

        Public Property Expanded As Boolean
            Get
                Return ExpandedValue
            End Get
            Set(value As Boolean)
                ExpandedValue = value
                Owner?.PerformLayout()
            End Set
        End Property
    End Class

    ''' <summary>The panel holding a group's controls.</summary>
    Public Class NavBarGroupControlContainer
        Inherits Panel
        Public ReadOnly Property Appearance As New AppearanceObject
    End Class

    Public Class NavBarItem
        Inherits Component
        Public Property Name As String
        Public Property Caption As String
    End Class

    Public Class NavBarItemLink
        Public Sub New(item As NavBarItem)
            Me.Item = item
        End Sub

        Public ReadOnly Property Item As NavBarItem
    End Class
End Namespace
