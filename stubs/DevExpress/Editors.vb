' Stand-in for the DevExpress editors (DevExpress.XtraEditors with its Controls, Repository and Mask
' namespaces): TextEdit, MemoEdit, ButtonEdit and DateEdit are TextBoxes, SimpleButton a Button,
' GroupControl a GroupBox, PanelControl a Panel. An editor's Properties (its repository item) pass
' ReadOnly, PasswordChar and MaxLength to it and its appearance at EndInit; the mask is only held.
Namespace DevExpress.XtraEditors
    ''' <summary>A TextBox; SuperTip becomes its tooltip.</summary>
    Public Class TextEdit
        Inherits TextBox
        Private Shared ReadOnly SuperTipToolTip As New ToolTip
        Private SuperTipValue As SuperToolTip

        Public Sub New()
            Properties = CreateProperties()
        End Sub

        Protected Overridable Function CreateProperties() As RepositoryItemTextEdit
            Return New RepositoryItemTextEdit(Me)
        End Function

        ''' <summary>The editor's settings (serialized as content, which lets "Handles x.Properties.Event" bind).</summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Properties As RepositoryItemTextEdit
        ''' <summary>The ribbon that would give the editor its menu; only held.</summary>
        Public Property MenuManager As Object
        ''' <summary>The layout control whose style the editor follows; only held.</summary>
        Public Property StyleController As Object

        Public Property SuperTip As SuperToolTip
            Get
                Return SuperTipValue
            End Get
            Set(value As SuperToolTip)
                SuperTipValue = value
                SuperTipToolTip.SetToolTip(Me, value?.ToText())
            End Set
        End Property
    End Class

    ''' <summary>A multi-line TextEdit.</summary>
    Public Class MemoEdit
        Inherits TextEdit

        Public Sub New()
            Multiline = True
            AcceptsReturn = True
            ScrollBars = ScrollBars.Vertical
        End Sub
    End Class

    ''' <summary>A TextEdit with a small button (a bordered label) per EditorButton at its right edge; a click
    ''' on one, or F4, raises Properties.ButtonClick (also when the editor is read-only).</summary>
    Public Class ButtonEdit
        Inherits TextEdit

        Protected Overrides Function CreateProperties() As RepositoryItemTextEdit
            Return New RepositoryItemButtonEdit(Me)
        End Function

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemButtonEdit
            Get
                Return CType(MyBase.Properties, RepositoryItemButtonEdit)
            End Get
        End Property

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            For Each editorButton In Properties.Buttons
                Dim buttonLabel As New Label With {.Dock = DockStyle.Right, .Width = 20, .BorderStyle = BorderStyle.FixedSingle, .TextAlign = ContentAlignment.MiddleCenter,
                    .BackColor = SystemColors.Control, .Cursor = Cursors.Default, .Text = If(editorButton.Kind = ButtonPredefines.Combo, "v", "...")}
                AddHandler buttonLabel.Click, Sub() Properties.RaiseButtonClick(Me, editorButton)
                Controls.Add(buttonLabel)
            Next
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.F4 AndAlso Properties.Buttons.Count > 0 Then
                Properties.RaiseButtonClick(Me, Properties.Buttons(0))
                e.Handled = True
            End If
        End Sub
    End Class

    ''' <summary>A TextEdit holding a date: EditValue is the date its text shows, or Nothing.</summary>
    Public Class DateEdit
        Inherits TextEdit

        Protected Overrides Function CreateProperties() As RepositoryItemTextEdit
            Return New RepositoryItemDateEdit(Me)
        End Function

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemDateEdit
            Get
                Return CType(MyBase.Properties, RepositoryItemDateEdit)
            End Get
        End Property

        Public Property EditValue As Object
            Get
                Dim value As Date
                Return If(Date.TryParse(Text, value), CType(value, Object), Nothing)
            End Get
            Set(value As Object)
                Text = If(TypeOf value Is Date, CDate(value).ToShortDateString(), If(value Is Nothing OrElse IsDBNull(value), "", value.ToString()))
            End Set
        End Property
    End Class

    ''' <summary>A Button showing ImageOptions.Image before its text.</summary>
    Public Class SimpleButton
        Inherits Button

        Public Sub New()
            AddHandler ImageOptions.Changed, Sub()
                                                 Image = ImageOptions.Image
                                                 ImageAlign = ContentAlignment.MiddleLeft
                                                 TextImageRelation = TextImageRelation.ImageBeforeText
                                             End Sub
        End Sub

        Public ReadOnly Property ImageOptions As New ImageOptions
        Public Property StyleController As Object
    End Class

    Public Class GroupControl
        Inherits GroupBox
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Controls
    Public Enum ButtonPredefines
        Ellipsis
        Combo
    End Enum

    Public Class EditorButton
        Public Sub New()
            Me.New(ButtonPredefines.Ellipsis)
        End Sub

        Public Sub New(kind As ButtonPredefines)
            Me.Kind = kind
        End Sub

        Public Property Kind As ButtonPredefines
    End Class

    Public Class ButtonPressedEventArgs
        Inherits EventArgs

        Public Sub New(button As EditorButton)
            Me.Button = button
        End Sub

        Public ReadOnly Property Button As EditorButton
    End Class

    Public Delegate Sub ButtonPressedEventHandler(sender As Object, e As ButtonPressedEventArgs)
End Namespace

Namespace DevExpress.XtraEditors.Mask
    Public Enum MaskType
        None
        RegEx
    End Enum

    Public Class MaskProperties
        Public Property EditMask As String
        Public Property MaskType As MaskType
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Repository
    ''' <summary>The settings of an editor: of the editor that owns it, or held apart (a grid column's editor).</summary>
    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize

        Public Property Name As String

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Overridable Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem
        ''' <summary>The editor these settings belong to; Nothing when held apart.</summary>
        Protected ReadOnly Owner As TextBox
        Private ReadOnlyValue As Boolean
        Private PasswordCharValue As Char
        Private MaxLengthValue As Integer

        Public Sub New()
        End Sub

        Friend Sub New(owner As TextBox)
            Me.Owner = owner
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property Mask As New Mask.MaskProperties

        Public Property [ReadOnly] As Boolean
            Get
                Return ReadOnlyValue
            End Get
            Set(value As Boolean)
                ReadOnlyValue = value
                If Owner IsNot Nothing Then Owner.ReadOnly = value
            End Set
        End Property

        Public Property PasswordChar As Char
            Get
                Return PasswordCharValue
            End Get
            Set(value As Char)
                PasswordCharValue = value
                If Owner IsNot Nothing Then Owner.PasswordChar = value
            End Set
        End Property

        ''' <summary>The longest text allowed; 0 for no limit.</summary>
        Public Property MaxLength As Integer
            Get
                Return MaxLengthValue
            End Get
            Set(value As Integer)
                MaxLengthValue = value
                If Owner IsNot Nothing Then Owner.MaxLength = If(value > 0, value, Short.MaxValue)
            End Set
        End Property

        Public Overrides Sub EndInit()
            If Owner IsNot Nothing AndAlso Appearance.Options.UseBackColor Then Owner.BackColor = Appearance.BackColor
        End Sub
    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit

        Public Sub New()
        End Sub

        Friend Sub New(owner As TextBox)
            MyBase.New(owner)
        End Sub

        Public ReadOnly Property Buttons As New List(Of EditorButton)
        Public Event ButtonClick As ButtonPressedEventHandler

        Friend Sub RaiseButtonClick(editor As Object, button As EditorButton)
            RaiseEvent ButtonClick(editor, New ButtonPressedEventArgs(button))
        End Sub
    End Class

    Public Class RepositoryItemDateEdit
        Inherits RepositoryItemButtonEdit

        Friend Sub New(owner As TextBox)
            MyBase.New(owner)
        End Sub

        ''' <summary>The settings of the calendar's time part; only held.</summary>
        Public ReadOnly Property CalendarTimeProperties As New RepositoryItemButtonEdit
    End Class
End Namespace
