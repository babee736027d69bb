' Collects, checks and packages the settings for a demo project built from a base project.
' LoadProjectsToControl fills the base-project fields from a chosen row. SetConfig and
' NewNameDataBase fill the demo fields: generated database names, a project key and name, a folder
' path, and values from the global configuration. ValidateProjectDemo checks the fields, then asks
' the license service for existing projects and rejects names or keys already in use.
' SetProjectDemo copies every field into a new ControlDemoInfo, and ValidateConfiguration writes
' the license and security code into the stored default configuration when they are missing.
' Shared state is the form's text fields plus ControlDemoInfo, LicenseInfo, Projects and
' ConfigDefaultInfo.
Imports LORVAVEX.PROCNASA.Funciones
Imports LORVAVEX.PROCNASA.BusinessLayer.CLS_Email
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects

Namespace Forms
Partial Public Class DemoWizardForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

#Region "Metodos"


    ''' <summary>
    ''' Returns True only when every required field is filled, the e-mail is well formed, and the
    ''' license's existing projects have no clashing name or key. It stops at the first failure and
    ''' shows that field's message.
    ''' </summary>
    Private Function ValidateProjectDemo() As Boolean
        ' Any exception, including one from the license service, is caught at the end and shown as
        ' a message. The caller therefore only ever gets True or False.
        Try
            ' Only this first check moves focus to its field; the later checks just show a
            ' message. IsNullOrEmpty lets whitespace-only text pass every check here.
            If (String.IsNullOrEmpty(Me.TextEditNombreProcBase.Text)) Then
                Me.TextEditNombreProcBase.Focus()
                MessageBox.Show("Falta definir el nombre proyecto base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            ' Administrador users must also give the base server, user and password. Other types
            ' skip those three fields, which matches LoadProjectsToControl filling them only for
            ' Administrador.
            If Me.m_TipoUsuario = CLS_Enum.OriginType.Administrador Then
                ' Both branches check the shared fields in the same order, so a user sees the same
                ' sequence of messages. The only difference is the three base credential checks.
                If (String.IsNullOrEmpty(Me.TextEditDirMinetraBase.Text)) Then
                    MessageBox.Show("Falta definir el directorio minetra base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditDirBackupE.Text)) Then
                    MessageBox.Show("Falta definir el directorio backup db eBook base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditDirBackupS.Text)) Then
                    MessageBox.Show("Falta definir el directorio backup db Configuracion base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditDirBackupP.Text)) Then
                    MessageBox.Show("Falta definir el directorio backup db Password base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditServidorBase.Text)) Then
                    MessageBox.Show("Falta definir el servidor base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditUsuarioBase.Text)) Then
                    MessageBox.Show("Falta definir el usuario base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditContraseñaBase.Text)) Then
                    MessageBox.Show("Falta definir el password base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditNombreProyDemo.Text)) Then
                    MessageBox.Show("Falta definir el nombre del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditCveProyecto.Text)) Then
                    MessageBox.Show("Falta definir la clave del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditCorreo.Text)) Then
                    MessageBox.Show("Falta definir el correo proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditNewNeBook.Text)) Then
                    MessageBox.Show("Falta definir el nuevo nombre de la BD de eBook del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditNewNConf.Text)) Then
                    MessageBox.Show("Falta definir el nuevo nombre de la BD de Configuracion del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditNewNPass.Text)) Then
                    MessageBox.Show("Falta definir el nuevo nombre de la BD de Password del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditServidorDemo.Text)) Then
                    MessageBox.Show("Falta definir el servidor del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditUsuario_Demo.Text)) Then
                    MessageBox.Show("Falta definir el usuario del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditPasswordDemo.Text)) Then
                    MessageBox.Show("Falta definir el password del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditLicencia.Text)) Then
                    MessageBox.Show("Falta definir la licencia del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditCodSeg.Text)) Then
                    MessageBox.Show("Falta definir elcodigo de seguridad del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                ' The e-mail format is tested only after all emptiness checks pass. An empty
                ' address therefore gets the "missing" message rather than the "invalid" one.
                If Not IsValidEmailAddress(Me.TextEditCorreo.Text) Then
                    MessageBox.Show("El Email del proyecto demo no es valido.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

            Else

                ' Same checks and messages as the Administrador branch, minus base server, user
                ' and password.
                If (String.IsNullOrEmpty(Me.TextEditDirMinetraBase.Text)) Then
                    MessageBox.Show("Falta definir el directorio minetra base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditDirBackupE.Text)) Then
                    MessageBox.Show("Falta definir el directorio backup db eBook base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditDirBackupS.Text)) Then
                    MessageBox.Show("Falta definir el directorio backup db Configuracion base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditDirBackupP.Text)) Then
                    MessageBox.Show("Falta definir el directorio backup db Password base.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditNombreProyDemo.Text)) Then
                    MessageBox.Show("Falta definir el nombre del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditCveProyecto.Text)) Then
                    MessageBox.Show("Falta definir la clave del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditCorreo.Text)) Then
                    MessageBox.Show("Falta definir el correo proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditNewNeBook.Text)) Then
                    MessageBox.Show("Falta definir el nuevo nombre de la BD de eBook del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditNewNConf.Text)) Then
                    MessageBox.Show("Falta definir el nuevo nombre de la BD de Configuracion del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditNewNPass.Text)) Then
                    MessageBox.Show("Falta definir el nuevo nombre de la BD de Password del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditServidorDemo.Text)) Then
                    MessageBox.Show("Falta definir el servidor del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditUsuario_Demo.Text)) Then
                    MessageBox.Show("Falta definir el usuario del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditPasswordDemo.Text)) Then
                    MessageBox.Show("Falta definir el password del proyecto demo. ", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditLicencia.Text)) Then
                    MessageBox.Show("Falta definir la licencia del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (String.IsNullOrEmpty(Me.TextEditCodSeg.Text)) Then
                    MessageBox.Show("Falta definir elcodigo de seguridad del proyecto demo.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If Not IsValidEmailAddress(Me.TextEditCorreo.Text) Then
                    MessageBox.Show("El Email del proyecto demo no es valido. ", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If


            End If

            'Revisar la licencia
            Me.LicenseServiceProxy.ActiveService = CLS_LicenseServiceProxy. _
                                                 eActiveService.LORVAVEX1_1_0
            ' LicenseInfo and Projects are stored on the form even when validation fails
            ' afterwards. If GetLicense returns Nothing, reading SerialKey on the next line throws
            ' NullReferenceException, which the Catch turns into a False result.
            Me.LicenseInfo = Me.LicenseServiceProxy.GetLicense(Me.TextEditLicencia.Text)


            'Revisar proyectos
            Me.Projects = Me.LicenseServiceProxy.GetProjects(Me.LicenseInfo.SerialKey)
            ' A Nothing or empty project list means there is nothing to collide with, so
            ' validation succeeds.
            If Me.Projects IsNot Nothing AndAlso Me.Projects.Count > 0 Then
                For Each Proyecto As CLS_ProjectInfo In Projects
                    ' The True argument makes the comparison ignore case. For example, an existing
                    ' configuration "MinaNorte_42" rejects a typed "minanorte_42". The name is
                    ' tested before the key in each project, so a name clash is reported first.
                    If String.Compare(Proyecto.ConfigurationName, Me.TextEditNombreProyDemo.Text, True) = 0 Then
                        MessageBox.Show("El nombre de la configuración especificada ya existe.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                    If String.Compare(Proyecto.ProjectKey, Me.TextEditCveProyecto.Text, True) = 0 Then
                        MessageBox.Show("La clave de proyecto especificada ya existe.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                Next Proyecto

            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a fresh ControlDemoInfo on each call and replaces any earlier one, including a
    ''' RutaMinetra set by NewNameDataBase. RutaMinetra is copied again from the text field below.
    ''' </summary>
    Private Sub SetProjectDemo()

        'Crear nuevo proyecto Demo (Emulador)
        Me.ControlDemoInfo = New CLS_Control_DemosInfo
        ' The base-project values are copied as they stand in the text fields.
        Me.ControlDemoInfo.NombreProyectoB = Me.TextEditNombreProcBase.Text
        Me.ControlDemoInfo.DirectorioDlls = Me.TextEditDirMinetraBase.Text
        ' Splitting on backslash and taking the last piece keeps only the file name:
        ' "D:\x\base.bak" gives "base.bak". Text with no backslash is used whole, and text ending
        ' in a backslash yields an empty file name.
        Dim PartesEbook As String() = Me.TextEditDirBackupE.Text.Trim().Split("\"c)
        ' The file is placed under a Backups folder beside the demo folder. For example,
        ' RutaMinetra "C:\App\Minetra Demos\Minetra_ABC4" with "D:\x\base.bak" gives
        ' "C:\App\Minetra Demos\Backups\base.bak".
        Me.ControlDemoInfo.DB_Ebook_Base = System.IO.Path.GetDirectoryName(Me.TextEditRutaMinetra.Text) & "\Backups\" & PartesEbook(PartesEbook.Length - 1)
        Dim PartesEstuder As String() = Me.TextEditDirBackupS.Text.Trim().Split("\"c)
        Me.ControlDemoInfo.DB_Estuder_Base = System.IO.Path.GetDirectoryName(Me.TextEditRutaMinetra.Text) & "\Backups\" & PartesEstuder(PartesEstuder.Length - 1)
        Dim PartesPassword As String() = Me.TextEditDirBackupP.Text.Trim().Split("\"c)
        Me.ControlDemoInfo.DB_Password_Bas = System.IO.Path.GetDirectoryName(Me.TextEditRutaMinetra.Text) & "\Backups\" & PartesPassword(PartesPassword.Length - 1)
        ' These come from the base credential fields. For non-Administrador users they may still
        ' be blank, because validation does not require them.
        Me.ControlDemoInfo.DB_Server = Me.TextEditServidorBase.Text
        Me.ControlDemoInfo.DB_User = Me.TextEditUsuarioBase.Text
        Me.ControlDemoInfo.DB_Pass = Me.TextEditContraseñaBase.Text
        Me.ControlDemoInfo.NombreProyectoD = Me.TextEditNombreProyDemo.Text
        Me.ControlDemoInfo.ClavedelProyect = Me.TextEditCveProyecto.Text
        Me.ControlDemoInfo.Correo = Me.TextEditCorreo.Text
        Me.ControlDemoInfo.DB_Ebook_Demo = Me.TextEditNewNeBook.Text
        Me.ControlDemoInfo.DB_Estuder_Demo = Me.TextEditNewNConf.Text
        Me.ControlDemoInfo.DB_Password_Dem = Me.TextEditNewNPass.Text
        Me.ControlDemoInfo.Demo_DB_Server = Me.TextEditServidorDemo.Text
        Me.ControlDemoInfo.Demo_DB_User = Me.TextEditUsuario_Demo.Text
        Me.ControlDemoInfo.Demo_DB_Pass = Me.TextEditPasswordDemo.Text
        Me.ControlDemoInfo.Licencia = Me.TextEditLicencia.Text
        Me.ControlDemoInfo.CodigoSeguridad = Me.TextEditCodSeg.Text
        ' CInt throws on empty or non-numeric text. There is no Try here, so the exception reaches
        ' the caller and the new ControlDemoInfo is left partly filled.
        Me.ControlDemoInfo.IdProject = CInt(Me.TextEditIdProject.Text)
        Me.ControlDemoInfo.RutaMinetra = Me.TextEditRutaMinetra.Text
    End Sub

    Private Sub LoadProjectsToControl()
        ' ayudaF4x_ is given DTProjects and the column names and captions to show. The row it
        ' returns supplies the column values read below.
        Dim FilaSeleccionada As DataRow = ayudaF4x_(Me.DTProjects, "", "Proyectos Base",
                                                                  "NombreProyectoB",
                                                                  "Proyecto Base",
                                                                  "Descripcion",
                                                                  "Descripcion",
                                                                  "Productos",
                                                                  "Productos", "", "")

        ' A Nothing result leaves every field as it was, so earlier entries survive.
        If FilaSeleccionada IsNot Nothing Then
            ' CType to String throws InvalidCastException if a column holds DBNull. Nothing here
            ' catches it.
            Me.TextEditNombreProcBase.Text = CType(FilaSeleccionada("NombreProyectoB"), String)
            Me.TextEditDirMinetraBase.Text = CType(FilaSeleccionada("DirectorioDlls"), String)
            Me.TextEditDirBackupE.Text = CType(FilaSeleccionada("DB_Ebook"), String)
            Me.TextEditDirBackupS.Text = CType(FilaSeleccionada("DB_Estuder"), String)
            Me.TextEditDirBackupP.Text = CType(FilaSeleccionada("DB_Password"), String)
            ' IdProject is kept as text. SetProjectDemo and NewNameDataBase read it back with
            ' CInt.
            Me.TextEditIdProject.Text = CType(FilaSeleccionada("IdProject"), String)
            Me.MemoEditDescripcion.Text = CType(FilaSeleccionada("Descripcion"), String)
            Me.TextEditproductos.Text = CType(FilaSeleccionada("Productos"), String)
            ' Base database credentials are copied only for Administrador, the only type whose
            ' validation requires them.
            If Me.m_TipoUsuario = CLS_Enum.OriginType.Administrador Then
                Me.TextEditServidorBase.Text = CType(FilaSeleccionada("DB_Server"), String)
                Me.TextEditUsuarioBase.Text = CType(FilaSeleccionada("DB_User"), String)
                Me.TextEditContraseñaBase.Text = CType(FilaSeleccionada("DB_Pass"), String)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the demo server, credentials, license and security code from a configuration object
    ''' into the demo fields.
    ''' </summary>
    Private Sub SetConfig(SimuladorConfig As CLS_Config_EmuladorInfo)
        ' A Nothing configuration leaves the demo fields unchanged.
        If SimuladorConfig IsNot Nothing Then
            Me.TextEditServidorDemo.Text = SimuladorConfig.Server
            Me.TextEditUsuario_Demo.Text = SimuladorConfig.DBUser
            Me.TextEditPasswordDemo.Text = SimuladorConfig.DBPassword
            Me.TextEditLicencia.Text = SimuladorConfig.LicenciaDefault
            Me.TextEditCodSeg.Text = SimuladorConfig.CodigoSeguridad
        End If
    End Sub

    ''' <summary>
    ''' Generates a fresh demo identity from the selected base project and fills the demo fields
    ''' from the global configuration. Any failure is rethrown with the method name as a prefix.
    ''' </summary>
    Private Sub NewNameDataBase()
        Try
            Dim idProject As Integer = 0

            ' Hour, minute and second go into the database names without zero padding. For
            ' example, 14:05:09 gives the suffix "1459".
            Dim Aux_Hora As Integer = DateAndTime.Now.Hour
            Dim Aux_Minutos As Integer = DateAndTime.Now.Minute
            Dim Aux_Segundos As Integer = DateAndTime.Now.Second

            Dim Cveproject As String = "", NameProy_Demo As String = ""

            ' Empty text leaves idProject at 0, which makes the check below throw. A non-numeric
            ' value throws here from CInt.
            If Not String.IsNullOrEmpty(Me.TextEditIdProject.Text) Then
                idProject = CInt(Me.TextEditIdProject.Text)
            End If
            Dim DataProject As CLS_ProjectInfo = New _
                  CLS_FuncionesBAL().ProjectPrincipal(idProject)
            ' The caller sees this as "NewNameDataBase: No se encontro…", because the Catch below
            ' wraps it.
            If idProject = 0 Then
                Throw New Exception("No se encontro proyecto de con el IdProject usado.")
            End If

            ' Spaces are removed from the base name. For example, base "Mina Norte" at 14:05:09
            ' gives "dbE_MinaNorte_1459", and the dbS_ and dbP_ names differ only in their prefix.
            Me.TextEditNewNeBook.Text = $"dbE_{Me.TextEditNombreProcBase.Text.Replace(" ", "")}_{Aux_Hora}{Aux_Minutos}{Aux_Segundos}"
            Me.TextEditNewNConf.Text = $"dbS_{Me.TextEditNombreProcBase.Text.Replace(" ", "")}_{Aux_Hora}{Aux_Minutos}{Aux_Segundos}"
            Me.TextEditNewNPass.Text = $"dbP_{Me.TextEditNombreProcBase.Text.Replace(" ", "")}_{Aux_Hora}{Aux_Minutos}{Aux_Segundos}"

            'Generamos el codigo de proyecto
            Randomize()

            ' Rnd returns a value in [0,1), so Int(9 * Rnd()) is a digit from 0 to 8. A project
            ' key "ABCD" therefore yields keys "ABC0" to "ABC8". Mid returns the whole key when it
            ' is shorter than three characters.
            Cveproject = $"{Mid(DataProject.ProjectKey, 1, 3)}{CInt(Int(9 * Rnd() + 0))}"
            ' The suffix runs from 0 to 99, for example "Mina Norte_37". Spaces are kept in this
            ' name, unlike in the database names.
            NameProy_Demo = $"{Me.TextEditNombreProcBase.Text}_{CInt(Int(100 * Rnd() + 0))}"

            Dim Settings_Minetra As CLS_Config_EmuladorInfo
            Dim Settings_MinetraBAL = New CLS_Config_EmuladorBAL

            Settings_Minetra = Settings_MinetraBAL.LoadGeneralConfiguracion

            ' The stored general configuration is used only when it exists and has a positive Id;
            ' otherwise the default configuration is loaded.
            If Settings_Minetra Is Nothing OrElse
           Not Settings_Minetra.Id > 0 Then
                ' Cargamos la configuracion por Default
                Settings_Minetra = Settings_MinetraBAL.LoadConfigurationDefault
            End If

            Dim DirMinetra As String
            ' The demos folder sits beside the startup folder. For example, startup "C:\App\bin"
            ' gives "C:\App\Minetra Demos".
            Dim Path As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(Application.StartupPath), "Minetra Demos")
            ' This only builds the path string; no directory is created.
            DirMinetra = Me.CreateNewDirDemo(Application.StartupPath, Path, Cveproject)

            ' This needs ControlDemoInfo to exist already. If it is Nothing, the
            ' NullReferenceException is wrapped by the Catch below.
            Me.ControlDemoInfo.RutaMinetra = DirMinetra

            ' These assignments overwrite anything the user typed in the key, name, path and
            ' e-mail fields.
            Me.TextEditCveProyecto.Text = Cveproject
            Me.TextEditNombreProyDemo.Text = NameProy_Demo
            Me.TextEditRutaMinetra.Text = DirMinetra
            Me.TextEditCorreo.Text = LORVAVEX.PROCNASA.[GLOBAL].gUsuario.Correo

            Me.TextEditLicencia.Text = LORVAVEX.PROCNASA.[GLOBAL].CONFIG.LicenseSerial
            Me.TextEditUsuario_Demo.Text = LORVAVEX.PROCNASA.[GLOBAL].CONFIG.Username
            Me.TextEditPasswordDemo.Text = LORVAVEX.PROCNASA.[GLOBAL].CONFIG.Password
            Me.TextEditServidorDemo.Text = LORVAVEX.PROCNASA.[GLOBAL].CONFIG.Server
            ' The security code is filled only when the license matches this fixed serial,
            ' ignoring case; otherwise it is set empty. ValidateProjectDemo then rejects the form
            ' until a code is typed.
            Me.TextEditCodSeg.Text = If(Me.TextEditLicencia.Text.Equals("LICENSE-SERIAL-PLACEHOLDER", StringComparison.OrdinalIgnoreCase), "SECURITY-CODE-PLACEHOLDER", "")

        Catch ex As Exception
            ' Only the message text is kept, prefixed with the method name. The original exception
            ' type and stack are not passed on.
            Throw New Exception($"NewNameDataBase: {ex.Message}")
        End Try

    End Sub

    ''' <summary>
    ''' Returns DirDest plus "Minetra_" plus DirName with spaces removed, adding a backslash if
    ''' DirDest lacks one. For example, "C:\App\Minetra Demos" and "ABC4" give "C:\App\Minetra
    ''' Demos\Minetra_ABC4".
    ''' </summary>
    Public Function CreateNewDirDemo(DirOrigin As String, DirDest As String, DirName As String) As String
        Try

            ' An empty DirDest makes Mid's start 0, which throws ArgumentException. The Catch
            ' below reports it as "CreateNewDirDemo: …".
            Dim LastChar As String = Mid(DirDest, DirDest.Length, 1)
            If LastChar <> "\" Then
                DirDest = DirDest & "\"
            End If

            ' Trim and Replace remove every space, so " A B " becomes "Minetra_AB".
            Dim NewDirDemo As String = $"{DirDest}Minetra_{DirName.Trim().Replace(" ", "")}"

            Return NewDirDemo
        Catch ex As Exception
            Throw New Exception("CreateNewDirDemo: " & ex.Message)
        End Try
    End Function

    Private Sub ValidateConfiguration()
        ' An empty stored license means no defaults were saved yet. The current license and
        ' security code are then saved together in one step.
        If String.IsNullOrEmpty(Me.ConfigDefaultInfo.LicenciaDefault) Then
            'Se realiza cuando no se ha obtenido aun la configuracion
            Me.ConfigDefaultInfo.LicenciaDefault = Me.TextEditLicencia.Text
            Me.ConfigDefaultInfo.CodigoSeguridad = Me.TextEditCodSeg.Text
            Me.ConfigDefaultBAL.Save(Me.ConfigDefaultInfo)
        End If

        ' The security code is refilled only while the field holds the saved default license. A
        ' different license typed in the form never changes the stored defaults.
        If Me.TextEditLicencia.Text = Me.ConfigDefaultInfo.LicenciaDefault Then
            'Por si ya se guardo la licencia con el campo de codigo de seguridad en blanco
            If String.IsNullOrEmpty(Me.ConfigDefaultInfo.CodigoSeguridad) Then
                Me.ConfigDefaultInfo.CodigoSeguridad = Me.TextEditCodSeg.Text
                Me.ConfigDefaultBAL.Save(Me.ConfigDefaultInfo)
            End If
        End If

    End Sub

#End Region

End Class
End Namespace
