' Stand-in for DevExpress.XtraWizard: a WizardControl shows one page at a time under a header (the
' page's Text and its DescriptionText or IntroductionText) with Back, Next (Finish on the last page)
' and Cancel buttons. Next raises PageValidating on the page (Valid False stays), then PageCommit, then
' PageInit on the next page; Back raises PageValidating (Direction Backward) and PageInit; Finish
' raises PageValidating and PageCommit and closes the form, Cancel closes it. A page whose Visible is
' False is left out of the wizard.
Namespace DevExpress.XtraWizard
    Public Enum Direction
        Forward
        Backward
    End Enum

    Public Class WizardPageValidatingEventArgs
        Inherits EventArgs

        Public Sub New(direction As Direction)
            Me.Direction = direction
        End Sub

        Public ReadOnly Property Direction As Direction
        Public Property Valid As Boolean = True
    End Class

    Public Delegate Sub WizardPageValidatingEventHandler(sender As Object, e As WizardPageValidatingEventArgs)

    Public MustInherit Class BaseWizardPage
        Inherits Panel
        Private VisibleValue As Boolean = True

        Public Event PageValidating As WizardPageValidatingEventHandler
        Public Event PageCommit As EventHandler
        Public Event PageInit As EventHandler

        Public Sub New()
            MyBase.Visible = False
        End Sub

        ''' <summary>Whether the page is part of the wizard (the wizard itself shows and hides its pages).</summary>
        Public Shadows Property Visible As Boolean
            Get
                Return VisibleValue
            End Get
            Set(value As Boolean)
                VisibleValue = value
            End Set
        End Property

        ''' <summary>The text under the page's title in the wizard's header.</summary>
        Friend MustOverride ReadOnly Property HeaderDescription As String

        Friend Function RaisePageValidating(direction As Direction) As Boolean
            Dim e As New WizardPageValidatingEventArgs(direction)
            RaiseEvent PageValidating(Me, e)
            Return e.Valid
        End Function

        Friend Sub RaisePageCommit()
            RaiseEvent PageCommit(Me, EventArgs.Empty)
        End Sub

        Friend Sub RaisePageInit()
            RaiseEvent PageInit(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class WizardPage
        Inherits BaseWizardPage
        Public Property DescriptionText As String = ""

        Friend Overrides ReadOnly Property HeaderDescription As String
            Get
                Return DescriptionText
            End Get
        End Property
    End Class

    Public Class WelcomeWizardPage
        Inherits BaseWizardPage
        Public Property IntroductionText As String = ""

        Friend Overrides ReadOnly Property HeaderDescription As String
            Get
                Return IntroductionText
            End Get
        End Property
    End Class

    Public Class CompletionWizardPage
        Inherits BaseWizardPage

        Friend Overrides ReadOnly Property HeaderDescription As String
            Get
                Return ""
            End Get
        End Property
    End Class

    Public Class WizardControl
        Inherits Panel
        Implements ISupportInitialize
        Private ReadOnly Header As New Panel With {.Dock = DockStyle.Top, .Height = 56, .BackColor = Color.White}
        Private ReadOnly TitleLabel As New Label With {.Location = New Point(12, 8), .AutoSize = True}
        Private ReadOnly DescriptionLabel As New Label With {.Location = New Point(24, 30), .AutoSize = True}
        Private ReadOnly ButtonBar As New Panel With {.Dock = DockStyle.Bottom, .Height = 44}
        Private ReadOnly BackButton As New Button With {.Text = "< Back", .Size = New Size(80, 26)}
        Private ReadOnly NextButton As New Button With {.Text = "Next >", .Size = New Size(80, 26)}
        Private ReadOnly FinishButton As New Button With {.Text = "Finish", .Size = New Size(80, 26)}
        Private ReadOnly CancelButton As New Button With {.Text = "Cancel", .Size = New Size(80, 26)}

        Public Sub New()
            TitleLabel.Font = New Font(Font, FontStyle.Bold)
            Header.Controls.AddRange({TitleLabel, DescriptionLabel})
            ButtonBar.Controls.AddRange({BackButton, NextButton, FinishButton, CancelButton})
            Controls.AddRange({Header, ButtonBar})
            AddHandler BackButton.Click, Sub() MoveBack()
            AddHandler NextButton.Click, Sub() MoveNext(validate:=True)
            AddHandler FinishButton.Click, Sub() Finish()
            AddHandler CancelButton.Click, Sub() FindForm()?.Close()
        End Sub

        Public ReadOnly Property Pages As New List(Of BaseWizardPage)
        ''' <summary>
        ''' Here SelectedPage is only a stored value. Assigning it does not display that page,
        ''' update the header or buttons, or raise page events. Only ShowPage does those things. In
        ''' DevExpress, setting SelectedPage switches the wizard to that page.
        ''' </summary>
        Public Property SelectedPage As BaseWizardPage

        Public Property NextText As String
            Get
                Return NextButton.Text
            End Get
            Set(value As String)
                NextButton.Text = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ShowPage(WizardPages.FirstOrDefault())
        End Sub

        ''' <summary>Moves to the next page as Next does, without raising PageValidating (the caller has validated).</summary>
        Public Sub SetNextPage()
            MoveNext(validate:=False)
        End Sub

        Private ReadOnly Property WizardPages As List(Of BaseWizardPage)
            Get
                Return Pages.Where(Function(page) page.Visible).ToList()
            End Get
        End Property

        Private Sub MoveNext(validate As Boolean)
            Dim index = WizardPages.IndexOf(SelectedPage)
            If SelectedPage Is Nothing OrElse index + 1 >= WizardPages.Count Then Return
            If validate AndAlso Not SelectedPage.RaisePageValidating(Direction.Forward) Then Return
            SelectedPage.RaisePageCommit()
            ShowPage(WizardPages(index + 1))
            SelectedPage.RaisePageInit()
        End Sub

        Private Sub MoveBack()
            Dim index = WizardPages.IndexOf(SelectedPage)
            If index <= 0 OrElse Not SelectedPage.RaisePageValidating(Direction.Backward) Then Return
            ShowPage(WizardPages(index - 1))
            SelectedPage.RaisePageInit()
        End Sub

        Private Sub Finish()
            If Not SelectedPage.RaisePageValidating(Direction.Forward) Then Return
            SelectedPage.RaisePageCommit()
            FindForm()?.Close()
        End Sub

        Private Sub ShowPage(page As BaseWizardPage)
            If page Is Nothing Then Return
            If page.Parent IsNot Me Then Controls.Add(page)
            For Each other In Pages
                DirectCast(other, Control).Visible = other Is page
            Next
            SelectedPage = page
            TitleLabel.Text = page.Text
            DescriptionLabel.Text = page.HeaderDescription
            Dim index = WizardPages.IndexOf(page)
            Dim isLast = index = WizardPages.Count - 1
            BackButton.Enabled = index > 0
            NextButton.Visible = Not isLast
            FinishButton.Visible = isLast
            PerformLayout()
        End Sub

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            If SelectedPage IsNot Nothing Then SelectedPage.Bounds = Rectangle.FromLTRB(0, Header.Bottom, ClientSize.Width, ButtonBar.Top)
            CancelButton.Location = New Point(ButtonBar.Width - 92, 9)
            NextButton.Location = New Point(ButtonBar.Width - 180, 9)
            FinishButton.Location = NextButton.Location
            BackButton.Location = New Point(ButtonBar.Width - 264, 9)
        End Sub
    End Class
End Namespace
