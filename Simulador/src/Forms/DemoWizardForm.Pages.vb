' Drives the page logic of a wizard that creates a demo project from a chosen base project. Load
' builds the shared splash, hides the server credential fields for Cliente users, reads the base
' project list and default configuration, and routes background-task responses to CreateDemo. The
' base project page requires a name before it moves forward, and its commit step calls
' NewNameDataBase. The demo page checks its inputs, saves the demo and keeps the returned id in
' m_IdDemo. The shared bEnableEvents flag is cleared while a long operation runs, so the update
' button ignores clicks until it is set again.
Imports DevExpress.XtraWizard
Imports LORVAVEX.PROCNASA.Controls
Imports LORVAVEX.PROCNASA.BackgroundTask
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects

Namespace Forms
Partial Public Class DemoWizardForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    ''' <summary>
    ''' Stored as an Integer in m_TipoUsuario.
    ''' </summary>
    Public Property TipoUsuario() As LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects.CLS_Enum.OriginType
        Get
            ' CType to an enum does not check the stored integer, so a number that matches no
            ' OriginType member is still returned as that number.
            Return CType(m_TipoUsuario, LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects.CLS_Enum.OriginType)
        End Get
        Set(ByVal Value As LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects.CLS_Enum.OriginType)
            m_TipoUsuario = Value
        End Set
    End Property

    ''' <summary>
    ''' The demo page's validation sets the backing field to the id returned by ControlDemoBAL.Save,
    ''' and any value above zero counts as a successful save.
    ''' </summary>
    Public Property IdDemo() As Integer
        Get
            Return m_IdDemo
        End Get
        Set(ByVal Value As Integer)
            m_IdDemo = Value
        End Set
    End Property

    Private Sub DemoWizardForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        FormNameBarStaticItem.Caption = Name
        NavBarGroup1.Expanded = False

        ' One splash instance is created here and reused by CreateDemo and the demo page's error
        ' handler, so it must exist before any background response arrives.
        Splash = New CTRL_LoadingSplash(Me, CTRL_LoadingSplash.eLoadingType.Linear, DevExpress.Utils.HorzAlignment.Center)

        ' For Cliente users, the server, user and password layout items are hidden.
        If m_TipoUsuario = CLS_Enum.OriginType.Cliente Then
            LayoutControlItemServidor.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            LayoutControlItemUsuario.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            LayoutControlItempass.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If

        ' The base project list is read once on load and read again only after the update button
        ' runs.
        DTProjects = ProyectosBaseBAL.GetBaseProjectsList()

        ConfigDefaultInfo = ConfigDefaultBAL.LoadGeneralConfiguracion()
        SetConfig(ConfigDefaultInfo)

        Callback = New CLS_BackgroundCallBack
        ' Every response from the background task comes to CreateDemo, which picks its action from
        ' the response's StepCustom value.
        AddHandler Callback.GralCallBack, AddressOf CreateDemo

    End Sub

#Region "Page Events"

    Private Sub WizardPageDemo_PageValidating(ByVal sender As System.Object, ByVal e As DevExpress.XtraWizard.WizardPageValidatingEventArgs) Handles WizardPageDemo.PageValidating

        ' The checks run only when moving forward, so going back to an earlier page never triggers
        ' validation or a save.
        If e.Direction = Direction.Forward Then
            Try

                ' The local input checks run first, and a failure returns before the project name
                ' and code check or the save.
                If ValidateProjectDemo() = False Then
                    e.Valid = False
                    Return
                End If

                If ControlDemoBAL.ValidateProjectNameAndCode(TextEditNombreProyDemo.Text, TextEditCveProyecto.Text, TextEditLicencia.Text, TextEditCodSeg.Text) = False Then
                    e.Valid = False
                End If

                e.Valid = False

                ' SetProjectDemo fills ControlDemoInfo from the form, so it must run before Save
                ' reads that object.
                SetProjectDemo()
                'Return Values Demo
                m_IdDemo = ControlDemoBAL.Save(ControlDemoInfo)
                ValidateConfiguration()
                ' A returned id of zero or less is treated as a cancelled process and shows the
                ' cancellation message.
                If m_IdDemo > 0 Then

                Else
                    MessageBox.Show("Proceso cancelado", "Creación de proyecto", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                ' SplashScreenManager.Default can be Nothing when no wait form manager is
                ' registered, so it is checked before the wait form is closed.
                If (DevExpress.XtraSplashScreen.SplashScreenManager.Default) IsNot Nothing AndAlso DevExpress.XtraSplashScreen.SplashScreenManager.Default.IsSplashFormVisible Then
                    DevExpress.XtraSplashScreen.SplashScreenManager.Default.CloseWaitForm()
                End If

            Catch ex As Exception

                ' Any exception hides the splash, shows its message and keeps the wizard on this
                ' page.
                Splash.Hide()
                MessageBox.Show($"{ex.Message}", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                e.Valid = False

            End Try
        End If

    End Sub

    Private Sub WizardPageProyectosBase_PageCommit(ByVal sender As Object, ByVal e As System.EventArgs) Handles WizardPageProyectosBase.PageCommit

        ' The commit step runs only after validation passed, and the database name is derived only
        ' when a base project name is present.
        If Not String.IsNullOrEmpty(TextEditNombreProcBase.Text) Then
            NewNameDataBase()
        End If
    End Sub

    Private Sub WizardPageProyectosBase_PageValidating(ByVal sender As System.Object, ByVal e As DevExpress.XtraWizard.WizardPageValidatingEventArgs) Handles WizardPageProyectosBase.PageValidating

        If e.Direction = Direction.Forward Then
            Try
                ' Both Nothing and an empty string block the forward move.
                If String.IsNullOrEmpty(TextEditNombreProcBase.Text) Then
                    MessageBox.Show("No se ha seleccionado proyecto base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    e.Valid = False
                End If

            Catch ex As Exception
                MessageBox.Show($"{ex.Message}", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                e.Valid = False
            End Try
        End If

    End Sub

    Private Sub TextEditNombreProcBase_DoubleClick(sender As Object, e As EventArgs) Handles TextEditNombreProcBase.DoubleClick
        LoadProjectsToControl()
    End Sub

    Private Sub UpdateProjectsSimpleButton_Click(sender As Object, e As EventArgs) Handles UpdateProjectsSimpleButton.Click

        Try

            ' When the flag is already cleared, by this handler or by a SHOWLOADING response, the
            ' click does nothing.
            If (bEnableEvents) Then
                bEnableEvents = False
                Cursor = Cursors.WaitCursor
                Try

                    Dim ProjectsBaseBAL As New LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer.CLS_Proyectos_BaseBAL
                    If ProjectsBaseBAL.UpdateBaseProjects() Then
                        MessageBox.Show("Proceso de actualización terminado correctamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    ' The list is reloaded whether UpdateBaseProjects returned True or False, and
                    ' it is skipped only when an exception is thrown first.
                    DTProjects = ProyectosBaseBAL.GetBaseProjectsList()

                Catch ex As Exception
                    MessageBox.Show($"{ex.Message}{vbCrLf}{ex.StackTrace}")
                Finally
                    ' The Finally block restores the flag and the cursor even when the update
                    ' throws, so the button works again afterwards.
                    SetProgramMessage("")
                    bEnableEvents = True
                    Cursor = Cursors.Default
                End Try
            End If
        Catch ex As Exception
            MessageBox.Show($"UpdateProjectsSimpleButton_Click: {ex.Message}", "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

#End Region

    Private Sub CreateDemo(sender As Object, e As CLS_BackgroundResponse)
        Try

            ' Each step value is handled separately, and any value not listed here is ignored.
            Select Case e.Response.StepCustom
                Case "SHOWLOADING"
                    Splash.Show("Espere un momento", e.Response.StrValue)
                    bEnableEvents = False
                Case "HIDELOADING"
                    bEnableEvents = True
                    Splash.Hide()
                Case "ERROR"
                    MessageBox.Show($"Error: {e.Response.StrValue}", "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Splash.Hide()
                    bEnableEvents = True
                Case "PROGRESS"
                    ' PROGRESS changes only the splash text and leaves bEnableEvents as it is.
                    Splash.SetDescription(e.Response.StrValue)
                Case "COMPLETED"

                    Splash.Hide()
                    bEnableEvents = True
                    ' After a COMPLETED response, the splash is hidden, the flag is restored and
                    ' the wizard moves to its next page.
                    WizardControl1.SetNextPage()
                Case "CANCELLED"
                    MessageBox.Show("Proceso cancelado", "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Select

        Catch ex As Exception
            MessageBox.Show($"CreateDemo: {ex.Message}", "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

End Class
End Namespace
