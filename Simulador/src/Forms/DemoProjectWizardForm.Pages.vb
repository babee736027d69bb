' Drives a wizard form that requests a demo project built from a chosen base project. On load it
' hides the base-connection and path fields for Cliente users, fetches the base project list and
' applies the default configuration. When the user moves forward from the base-projects page, a
' demo request goes to a web service; a positive request id is stored on ControlDemoInfo, the
' record is saved, and the saved id ends up in m_IdDemo, which IdDemo exposes. ValidateProjectDemo
' checks the form fields in a fixed order and then asks the license service whether the demo's
' configuration name or project key already exists. The m_TipoUsuario value set through
' TipoUsuario decides both which fields are hidden and which checks run.
Imports System.Xml.Serialization
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports LORVAVEX.MINETRA.PROCNASA

Imports LORVAVEX.MINETRA.Presentation
Imports LORVAVEX.MINETRA.WinForms
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.Controls
Imports LORVAVEX.PROCNASA.BusinessLayer
Imports DevExpress.XtraBars

Imports LORVAVEX.MINETRA.CoreFoundation
Imports LORVAVEX.MINETRA.Satelites
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects
Imports DevExpress.Data.Helpers
Imports DevExpress.Utils.Extensions
Imports DevExpress.XtraBars.Alerter

Namespace Forms
Partial Public Class DemoProjectWizardForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

#Region "Properties"
    ''' <summary>
    ''' Reads and writes m_TipoUsuario, converting on read to the OriginType enum. The load handler
    ''' and ValidateProjectDemo read the field directly, so it must be set before the form is shown
    ''' for the Cliente layout to take effect.
    ''' </summary>
    Public Property TipoUsuario As EmuladorLORVAVEXCore.EntityObjects.CLS_Enum.OriginType
        Get
            Return CType(m_TipoUsuario, EmuladorLORVAVEXCore.EntityObjects.CLS_Enum.OriginType)
        End Get
        Set(value As EmuladorLORVAVEXCore.EntityObjects.CLS_Enum.OriginType)
            m_TipoUsuario = value
        End Set
    End Property

    ''' <summary>
    ''' Exposes m_IdDemo. Besides this setter, the field is written only after a successful demo
    ''' request, when ControlDemoBAL.Save returns the stored record's id.
    ''' </summary>
    Public Property IdDemo() As Integer
        Get
            Return m_IdDemo
        End Get
        Set(value As Integer)
            m_IdDemo = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Prepares the form once it loads: sets the caption and layout, creates the splash, loads the
    ''' base projects and applies the default configuration. It reads m_TipoUsuario, so TipoUsuario
    ''' must be set before then.
    ''' </summary>
    Private Sub DemoProjectWizardForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Shows the form's own Name in the status bar item, not its title text.
        FormNameBarStaticItem.Caption = Me.Name

        Me.NavBarGroup1.Expanded = False

        ' Creates the loading splash tied to this form, using the standard style and centered
        ' horizontally.
        Splash = New CTRL_LoadingSplash(Me, CTRL_LoadingSplash.eLoadingType.Estandar, HorzAlignment.Center)

        ' For Cliente users, the base server, user and password fields are hidden, along with the
        ' path fields and the project id.
        If m_TipoUsuario = CLS_Enum.OriginType.Cliente Then
            BaseServerLayoutControlItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            BaseUserLayoutControlItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            BasePasswordLayoutControlItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            PathMinetraLayoutControlItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            PathConfigLayoutControlItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            PathEbookLayoutControlItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            PathPassLayoutControlItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            ProjectIdLayoutControlItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If

        ' Keeps the base project list in DTProjects. The update button reloads it into the same
        ' field after refreshing the projects.
        DTProjects = ProyectosBaseBAL.GetBaseProjectsList()
        ConfigDefaultInfo = ConfigDefaultBAL.LoadGeneralConfiguracion()
        ' Pushes the configuration loaded just above into the form. It must follow
        ' LoadGeneralConfiguracion, or there would be nothing yet to apply.
        SetConfig(ConfigDefaultInfo)

    End Sub

    ''' <summary>
    ''' A double-click on the base project name field and a single click both call
    ''' LoadProjectsToControl, so either gesture opens the project choice.
    ''' </summary>
    Private Sub TextEditNombreProcBase_DoubleClick(sender As Object, e As EventArgs) Handles TextEditNombreProcBase.DoubleClick
        LoadProjectsToControl()
    End Sub

    Private Sub WizardPageProyectosBase_PageCommit(sender As Object, e As EventArgs) Handles WizardPageProyectosBase.PageCommit
        If Not String.IsNullOrEmpty(TextEditNombreProcBase.Text) Then

        End If
    End Sub
    ''' <summary>
    ''' Runs when the wizard tries to leave the base-projects page. Moving forward sends the demo
    ''' request; moving back skips this block, so no request is sent and no check is made.
    ''' </summary>
    Private Sub WizardPageProyectosBase_PageValidating(sender As Object, e As DevExpress.XtraWizard.WizardPageValidatingEventArgs) Handles WizardPageProyectosBase.PageValidating

        If (e.Direction = DevExpress.XtraWizard.Direction.Forward) Then
            Try
                ' An empty base project name stops the wizard here, before any request goes out.
                If String.IsNullOrEmpty(TextEditNombreProcBase.Text) Then
                    MessageBox.Show("No se ha seleccionado proyecto base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    e.Valid = False
                    Exit Sub
                End If

                Dim iSimuladorWebService_BAL As New CLS_SimuladorWebService_BAL
                ' Sends ControlDemoInfo to the web service. Only a positive return counts as a
                ' request id. For example, 57 is stored as RequestId and the record is saved. Zero
                ' or a negative value saves nothing and leaves m_IdDemo as it was, yet the page
                ' still counts as valid.
                Dim iRequestId As Integer = iSimuladorWebService_BAL.SendRequestDemo(ControlDemoInfo)

                If iRequestId > 0 Then
                    ControlDemoInfo.RequestId = iRequestId

                    ' Save runs only after RequestId is set, so the stored record carries the id
                    ' the service returned.
                    m_IdDemo = ControlDemoBAL.Save(ControlDemoInfo)

                End If

            Catch ex As Exception
                ' Any exception from the request or the save is shown as a message and keeps the
                ' wizard on this page.
                MessageBox.Show(String.Format("{0}", ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                e.Valid = False
            End Try


        End If

    End Sub
    ''' <summary>
    ''' Refreshes the base projects and reloads DTProjects. bEnableEvents works as a re-entry guard:
    ''' while an update runs it is False, so a second click does nothing, and the inner Finally
    ''' restores it whether or not the update fails.
    ''' </summary>
    Private Sub UpdateProjectsSimpleButton_Click(sender As Object, e As EventArgs) Handles UpdateProjectsSimpleButton.Click

        Try
            If Me.bEnableEvents Then
                Me.bEnableEvents = False
                ' The wait cursor is set after the guard is taken; the Finally block puts back the
                ' default cursor and clears the program message.
                Me.Cursor = Cursors.WaitCursor

                Try
                    Dim iProyectosBase_BAL As New CLS_Proyectos_BaseBAL

                    ' The success message appears only when UpdateBaseProjects returns True. The
                    ' list is reloaded either way, so DTProjects still reflects whatever the
                    ' update left behind.
                    If iProyectosBase_BAL.UpdateBaseProjects Then
                        MessageBox.Show("Proceso de actualización terminado correctamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    DTProjects = ProyectosBaseBAL.GetBaseProjectsList

                Catch ex As Exception
                    ' Failures inside the update show the message and the stack trace. The outer
                    ' Catch handles only exceptions raised outside this inner Try.
                    MessageBox.Show(String.Format("{0}{1}{2}", ex.Message, vbNewLine, ex.StackTrace))
                Finally
                    MyBase.SetProgramMessage("")
                    Me.bEnableEvents = True
                    Me.Cursor = Cursors.Default
                End Try

            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("UpdateProjectsSimpleButton_Click: {0}", ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try


    End Sub

    Private Sub TextEditNombreProcBase_Click(sender As Object, e As EventArgs) Handles TextEditNombreProcBase.Click
        LoadProjectsToControl()
    End Sub


    ''' <summary>
    ''' Fills user, password and email from gUsuario each time the page initializes, replacing
    ''' whatever those boxes held before.
    ''' </summary>
    Private Sub WizardPageProyectosBase_PageInit(sender As Object, e As EventArgs) Handles WizardPageProyectosBase.PageInit
        UserTextEdit.Text = gUsuario.Login
        PasswordTextEdit.Text = gUsuario.Password
        EmailTextEdit.Text = gUsuario.Correo


    End Sub


    ''' <summary>
    ''' When the welcome page is committed, the wizard's Next button caption changes to "Solicitar".
    ''' It stays that way on later pages, where moving forward sends the demo request.
    ''' </summary>
    Private Sub WelcomeWizardPage1_PageCommit(sender As Object, e As EventArgs) Handles WelcomeWizardPage1.PageCommit
        Try
            WizardControl1.NextText = "Solicitar"

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    ''' <summary>
    ''' Tells the user the request was sent and that its status is followed through the "Actualizar
    ''' demos" option. Nothing else happens when the completion page is committed.
    ''' </summary>
    Private Sub CompletionWizardPage1_PageCommit(sender As Object, e As EventArgs) Handles CompletionWizardPage1.PageCommit
        Try

            MessageBox.Show("Solicitud enviada para actualizar el estado de su solicitud utilice la opción ""Actualizar demos""")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub
    ''' <summary>
    ''' Returns False at the first check that fails, after showing a message for it, so the order of
    ''' checks decides which message the user sees. Emptiness of the email is checked before its
    ''' format, so an empty email reports a missing field rather than an invalid address. Only the
    ''' base project name check moves focus to its box.
    ''' </summary>
    Private Function ValidateProjectDemo() As Boolean
        Try

            If String.IsNullOrEmpty(TextEditNombreProcBase.Text) Then
                TextEditNombreProcBase.Focus()
                MessageBox.Show("Falta definir el nombre proyecto base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            ' Only Administrador users must supply the base server, user and password. Every other
            ' type, including Cliente, goes through the Else branch, which skips those three checks
            ' but otherwise asks for the same fields.
            If m_TipoUsuario = CLS_Enum.OriginType.Administrador Then
                If String.IsNullOrEmpty(TextEditDirMinetraBase.Text) Then
                    MessageBox.Show("Falta definir el directorio minetra base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditDirBackupE.Text) Then
                    MessageBox.Show("Falta definir el directorio backup db eBook base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditDirBackupS.Text) Then
                    MessageBox.Show("Falta definir el directorio backup db Configuracion base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditDirBackupP.Text) Then
                    MessageBox.Show("Falta definir el directorio backup db Password base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditServidorBase.Text) Then
                    MessageBox.Show("Falta definir el servidor base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditUsuarioBase.Text) Then
                    MessageBox.Show("Falta definir el usuario base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditContraseñaBase.Text) Then
                    MessageBox.Show("Falta definir el password base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditNombreProyDemo.Text) Then
                    MessageBox.Show("Falta definir el nombre del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditCveProyecto.Text) Then
                    MessageBox.Show("Falta definir la clave del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditCorreo.Text) Then
                    MessageBox.Show("Falta definir el correo proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditNewNeBook.Text) Then
                    MessageBox.Show("Falta definir el nuevo nombre de la BD de eBook del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditNewNConf.Text) Then
                    MessageBox.Show("Falta definir el nuevo nombre de la BD de Configuracion del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditNewNPass.Text) Then
                    MessageBox.Show("Falta definir el nuevo nombre de la BD de Password del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditServidorDemo.Text) Then
                    MessageBox.Show("Falta definir el servidor del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditUsuario_Demo.Text) Then
                    MessageBox.Show("Falta definir el usuario del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditPasswordDemo.Text) Then
                    MessageBox.Show("Falta definir el password del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditLicencia.Text) Then
                    MessageBox.Show("Falta definir la licencia del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditCodSeg.Text) Then
                    MessageBox.Show("Falta definir elcodigo de seguridad del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                ' The format check runs only after every field has passed its emptiness check.
                If Not CLS_Email.IsValidEmailAddress(TextEditCorreo.Text) Then
                    MessageBox.Show("El Email del proyecto demo no es valido.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

            Else
                If String.IsNullOrEmpty(TextEditDirMinetraBase.Text) Then
                    MessageBox.Show("Falta definir el directorio minetra base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditDirBackupE.Text) Then
                    MessageBox.Show("Falta definir el directorio backup db eBook base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditDirBackupS.Text) Then
                    MessageBox.Show("Falta definir el directorio backup db Configuracion base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditDirBackupP.Text) Then
                    MessageBox.Show("Falta definir el directorio backup db Password base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditNombreProyDemo.Text) Then
                    MessageBox.Show("Falta definir el nombre del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditCveProyecto.Text) Then
                    MessageBox.Show("Falta definir la clave del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditCorreo.Text) Then
                    MessageBox.Show("Falta definir el correo proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditNewNeBook.Text) Then
                    MessageBox.Show("Falta definir el nuevo nombre de la BD de eBook del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditNewNConf.Text) Then
                    MessageBox.Show("Falta definir el nuevo nombre de la BD de Configuracion del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditNewNPass.Text) Then
                    MessageBox.Show("Falta definir el nuevo nombre de la BD de Password del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditServidorDemo.Text) Then
                    MessageBox.Show("Falta definir el servidor del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditUsuario_Demo.Text) Then
                    MessageBox.Show("Falta definir el usuario del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditPasswordDemo.Text) Then
                    MessageBox.Show("Falta definir el password del proyecto demo. ", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditLicencia.Text) Then
                    MessageBox.Show("Falta definir la licencia del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If String.IsNullOrEmpty(TextEditCodSeg.Text) Then
                    MessageBox.Show("Falta definir elcodigo de seguridad del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                ' Repeats the format check for the non-Administrador branch, again after all its
                ' emptiness checks.
                If Not CLS_Email.IsValidEmailAddress(TextEditCorreo.Text) Then
                    MessageBox.Show("El Email del proyecto demo no es valido. ", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            End If

            ' Forces the license proxy onto its web-service mode before the lookup. The license is
            ' then fetched by the text typed in the license box, and the projects are fetched by
            ' that license's SerialKey.
            LicenseServiceProxy.ActiveService = LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy.eActiveService.WebService
            LicenseInfo = LicenseServiceProxy.GetLicense(TextEditLicencia.Text)
            Projects = LicenseServiceProxy.GetProjects(LicenseInfo.SerialKey)

            ' A Nothing or empty project list means there is nothing to clash with, so validation
            ' passes.
            If Not Projects Is Nothing AndAlso Projects.Count > 0 Then
                For Each item As LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo In Projects
                    ' Both comparisons ignore case. An existing configuration "DemoNorte" rejects
                    ' an entered "demonorte". Within each project the configuration name is
                    ' checked before the project key, so that message wins when both match.
                    If String.Compare(item.ConfigurationName, TextEditNombreProyDemo.Text, True) = 0 Then
                        MessageBox.Show("El nombre de la configuración especificada ya existe.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                    If String.Compare(item.ProjectKey, TextEditCveProyecto.Text, True) = 0 Then
                        MessageBox.Show("La clave de proyecto especificada ya existe.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                Next
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try

    End Function


End Class
End Namespace
