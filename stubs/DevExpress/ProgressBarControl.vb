' Stand-in for DevExpress's progress bar: a WinForms ProgressBar whose Properties (a RepositoryItemProgressBar,
' which a grid column may also hold apart) pass the range to it.
Namespace DevExpress.XtraEditors
    Public Class ProgressBarControl
        Inherits ProgressBar
        Public ReadOnly Property Properties As RepositoryItemProgressBar

        Public Sub New()
            Properties = New RepositoryItemProgressBar(Me)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Repository
    Public Class RepositoryItemProgressBar
        Inherits RepositoryItem
        ''' <summary>The bar these settings belong to; Nothing when held apart.</summary>
        Private ReadOnly Owner As ProgressBar
        Private MaximumValue As Integer = 100

        Public Sub New()
        End Sub

        Friend Sub New(owner As ProgressBar)
            Me.Owner = owner
        End Sub

        Public Property ShowTitle As Boolean
        Public Property TextOrientation As Utils.Drawing.TextOrientation

        Public Property Maximum As Integer
            Get
                Return MaximumValue
            End Get
            Set(value As Integer)
                MaximumValue = value
                If Owner IsNot Nothing Then Owner.Maximum = value
            End Set
        End Property
    End Class
End Namespace
