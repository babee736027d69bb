' Stand-in for DevExpress's progress bar: a WinForms ProgressBar whose Properties hold the range.
Namespace DevExpress.XtraEditors
    Public Class ProgressBarControl
        Inherits ProgressBar
        Public ReadOnly Property Properties As ProgressBarProperties

        Public Sub New()
            Properties = New ProgressBarProperties(Me)
        End Sub

        Public Class ProgressBarProperties
            Private ReadOnly Owner As ProgressBar
            Friend Sub New(owner As ProgressBar)
                Me.Owner = owner
            End Sub

            Public Property Maximum As Integer
                Get
                    Return Owner.Maximum
                End Get
                Set(value As Integer)
                    Owner.Maximum = value
                End Set
            End Property
        End Class
    End Class
End Namespace
