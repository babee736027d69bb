' Stand-in for DevExpress.Utils (appearances, image options, image collections, super tooltips and the
' shared enums), DevExpress.Utils.Drawing and DevExpress.Data: holders of the values the designers set,
' read by the controls that show them.
Namespace DevExpress.Utils
    Public Enum DefaultBoolean
        [Default]
        [True]
        [False]
    End Enum

    Public Enum GroupStyle
        [Default]
        Title
        Light
    End Enum

    Public Enum Locations
        [Default]
        Top
    End Enum

    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum

    ''' <summary>Colours, font and image of a part of a control; Options say which of them apply.</summary>
    Public Class AppearanceObject
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property Font As Font
        Public Property FontStyleDelta As FontStyle
        Public Property Image As Image
        Public ReadOnly Property Options As New AppearanceOptions

        ''' <summary>The font to draw with: Font when UseFont (else the given one), plus FontStyleDelta.</summary>
        Friend Function GetFont(defaultFont As Font) As Font
            Dim result = If(Options.UseFont AndAlso Font IsNot Nothing, Font, defaultFont)
            Return If(FontStyleDelta = FontStyle.Regular, result, New Font(result, result.Style Or FontStyleDelta))
        End Function
    End Class

    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseFont As Boolean
        Public Property UseImage As Boolean
    End Class

    ''' <summary>The image of a button or bar item; the control showing it listens to Changed.</summary>
    Public Class ImageOptions
        Private ImageValue As Image
        Friend Event Changed As EventHandler

        Public Property Image As Image
            Get
                Return ImageValue
            End Get
            Set(value As Image)
                ImageValue = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
    End Class

    ''' <summary>A list of images (filled by code or by Images.Add; the designer's ImageStream is only held).</summary>
    Public Class ImageCollection
        Inherits Component
        Implements ISupportInitialize

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub

        Public Property ImageSize As New Size(16, 16)
        Public Property ImageStream As ImageCollectionStreamer
        Public ReadOnly Property Images As New ImageCollectionImages

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The images of an ImageCollection, with a key name for each position.</summary>
    Public Class ImageCollectionImages
        Inherits List(Of Image)
        Private ReadOnly KeyNames As New List(Of String)

        Public Sub SetKeyName(index As Integer, name As String)
            While KeyNames.Count <= index
                KeyNames.Add(Nothing)
            End While
            KeyNames(index) = name
        End Sub
    End Class

    ''' <summary>The serialized images of an ImageCollection in a form's resources; nothing is read from it.</summary>
    Public Class ImageCollectionStreamer
    End Class

    ''' <summary>A tooltip made of titles, texts and separators; editors show its text as their tooltip.</summary>
    Public Class SuperToolTip
        Public ReadOnly Property Items As New List(Of BaseToolTipItem)

        Friend Function ToText() As String
            Return String.Join(Environment.NewLine, Items.Select(Function(item) If(TryCast(item, ToolTipItem)?.Text, "")))
        End Function
    End Class

    Public MustInherit Class BaseToolTipItem
    End Class

    Public Class ToolTipItem
        Inherits BaseToolTipItem
        Public Property Text As String
        Public Property LeftIndent As Integer
    End Class

    Public Class ToolTipTitleItem
        Inherits ToolTipItem
    End Class

    Public Class ToolTipSeparatorItem
        Inherits BaseToolTipItem
    End Class
End Namespace

Namespace DevExpress.Utils.Drawing
    Public Enum TextOrientation
        [Default]
        Horizontal
    End Enum
End Namespace

Namespace DevExpress.Data
    Public Enum UnboundColumnType
        Bound
        [Integer]
    End Enum
End Namespace
