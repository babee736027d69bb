' Stand-in for DevExpress's splash screen manager and wait form: a small window with a caption and a
' description, shown on the calling thread.
Namespace DevExpress.XtraWaitForm
    Public Class WaitForm
        Inherits Form
        Private ReadOnly CaptionLabel As New Label With {.Dock = DockStyle.Top, .Height = 24, .Text = "Por favor espere...", .Font = New Font(SystemFonts.DefaultFont, FontStyle.Bold)}
        Private ReadOnly DescriptionLabel As New Label With {.Dock = DockStyle.Fill, .Text = "Cargando..."}

        Public Sub New()
            FormBorderStyle = FormBorderStyle.FixedSingle
            StartPosition = FormStartPosition.CenterScreen
            ShowInTaskbar = False
            ClientSize = New Size(280, 70)
            Controls.Add(DescriptionLabel)
            Controls.Add(CaptionLabel)
        End Sub

        Public Sub SetCaption(caption As String)
            CaptionLabel.Text = caption
        End Sub

        Public Sub SetDescription(description As String)
            DescriptionLabel.Text = description
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraSplashScreen
    Public Class SplashScreenManager
        Public Shared Property [Default] As SplashScreenManager
        Private ReadOnly FormType As Type
        Private Form As Form

        Public Sub New(formType As Type)
            Me.FormType = formType
        End Sub

        ''' <summary>
        ''' This stub ignores parentForm, useFadeIn and useFadeOut, so the form always opens centred
        ''' on the screen with no fading. DevExpress uses the parent form to place the splash form
        ''' and animates the fade-in and fade-out when they are requested.
        ''' </summary>
        Public Shared Sub ShowForm(parentForm As Form, formType As Type, useFadeIn As Boolean, useFadeOut As Boolean, throwExceptionIfAlreadyOpened As Boolean)
            If [Default] IsNot Nothing AndAlso [Default].IsSplashFormVisible Then
                If throwExceptionIfAlreadyOpened Then Throw New InvalidOperationException("Splash Form has already been opened.")
                Return
            End If
            [Default] = New SplashScreenManager(formType)
            [Default].ShowWaitForm()
        End Sub

        Public ReadOnly Property IsSplashFormVisible As Boolean
            Get
                Return Form IsNot Nothing AndAlso Form.Visible
            End Get
        End Property

        Public Sub ShowWaitForm()
            If IsSplashFormVisible Then Return
            Form = CType(Activator.CreateInstance(FormType), Form)
            Form.Show()
            Application.DoEvents()
        End Sub

        Public Sub SetWaitFormDescription(description As String)
            TryCast(Form, XtraWaitForm.WaitForm)?.SetDescription(description)
            Application.DoEvents()
        End Sub

        Public Sub CloseWaitForm()
            Form?.Close()
            Form = Nothing
        End Sub
    End Class
End Namespace
