' Collects the settings for a demo project built from a chosen base project, keeping them in the
' form's text boxes and in the shared ControlDemoInfo object. A row picked from DTProjects fills
' the base-project boxes. Generated database names, a project key, a demo name and a folder path
' are then added, along with values from the global configuration. Finally ControlDemoInfo is
' rebuilt from the boxes. Separately, the license and security code can be saved into the default
' configuration when it has none.
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer
Imports System.IO

Namespace Forms
Partial Public Class DemoProjectWizardForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    Private Sub SetProjectDemo()

        ' A new object replaces any earlier one, so fields not assigned below, such as CorreoDemo,
        ' Disponible and AccessLink, are not carried over from LoadProjectsToControl.
        ControlDemoInfo = New CLS_Control_DemosInfo

        ControlDemoInfo.NombreProyectoB = TextEditNombreProcBase.Text
        ControlDemoInfo.DirectorioDlls = TextEditDirMinetraBase.Text
        ControlDemoInfo.DB_Ebook_Base = TextEditDirBackupE.Text
        ControlDemoInfo.DB_Estuder_Base = TextEditDirBackupS.Text
        ControlDemoInfo.DB_Password_Bas = TextEditDirBackupP.Text
        ControlDemoInfo.DB_Server = TextEditServidorBase.Text
        ControlDemoInfo.DB_User = TextEditUsuarioBase.Text
        ControlDemoInfo.DB_Pass = TextEditContraseñaBase.Text

        ' Demo-specific values get a placeholder here. Correo is set again from EmailTextEdit
        ' further down.
        ControlDemoInfo.NombreProyectoD = "No disponible"
        ControlDemoInfo.ClavedelProyect = "No disponible"
        ControlDemoInfo.Correo = "No disponible"


        ControlDemoInfo.DB_Ebook_Demo = "No disponible"
        ControlDemoInfo.DB_Estuder_Demo = "No disponible"
        ControlDemoInfo.DB_Password_Dem = "No disponible"
        ControlDemoInfo.Demo_DB_Server = "No disponible"
        ControlDemoInfo.Demo_DB_User = "No disponible"
        ControlDemoInfo.Demo_DB_Pass = "No disponible"

        ControlDemoInfo.Licencia = TextEditLicencia.Text
        ControlDemoInfo.CodigoSeguridad = TextEditCodSeg.Text
        ' TextEditIdProject must hold an integer, because CInt throws on empty or non-numeric
        ' text.
        ControlDemoInfo.IdProject = CInt(TextEditIdProject.Text)
        ControlDemoInfo.RutaMinetra = "No disponible"
        ControlDemoInfo.UsuarioDemo = UserTextEdit.Text
        ControlDemoInfo.PasswordDemo = PasswordTextEdit.Text
        ControlDemoInfo.Correo = EmailTextEdit.Text


    End Sub
    Private Sub LoadProjectsToControl()

        ' Returns the chosen row, or Nothing, in which case neither the boxes nor ControlDemoInfo
        ' change.
        Dim dr As DataRow = LORVAVEX.PROCNASA.Funciones.ayudaF4x_(DTProjects, "", "Proyectos Base", "NombreProyectoB", "Proyecto Base",
                                                       "Descripcion", "Descripcion", "Productos", "Productos", "", "")

        If Not dr Is Nothing Then

            ' Only Descripcion is guarded against DBNull. Every other column read here must hold a
            ' value that converts to text.
            TextEditNombreProcBase.Text = dr("NombreProyectoB")
            TextEditDirMinetraBase.Text = dr("DirectorioDlls")
            TextEditDirBackupE.Text = dr("DB_Ebook")
            TextEditDirBackupS.Text = dr("DB_Estuder")
            TextEditDirBackupP.Text = dr("DB_Password")
            TextEditIdProject.Text = dr("IdProject")
            MemoEditDescripcion.Text = If(IsDBNull(dr("Descripcion")), "", dr("Descripcion"))
            TextEditproductos.Text = dr("Productos")

            TextEditServidorBase.Text = dr("DB_Server")
            TextEditUsuarioBase.Text = dr("DB_User")
            TextEditContraseñaBase.Text = dr("DB_Pass")

            ' ControlDemoInfo is filled in place, not created, so it must already exist before
            ' this method runs.
            ControlDemoInfo.NombreProyectoB = dr("NombreProyectoB")
            ControlDemoInfo.DirectorioDlls = dr("DirectorioDlls")
            ControlDemoInfo.RutaMinetra = "NO DISPONIBLE"
            ControlDemoInfo.DB_Ebook_Base = dr("DB_Ebook")
            ControlDemoInfo.DB_Estuder_Base = dr("DB_Estuder")
            ControlDemoInfo.DB_Password_Bas = dr("DB_Password")
            ControlDemoInfo.DB_Server = dr("DB_Server")
            ControlDemoInfo.DB_User = dr("DB_User")
            ControlDemoInfo.DB_Pass = dr("DB_Pass")
            ControlDemoInfo.NombreProyectoD = "NO DISPONIBLE"
            ControlDemoInfo.ClavedelProyect = "NO DISPONIBLE"
            ControlDemoInfo.Correo = "NO DISPONIBLE"

            ControlDemoInfo.DB_Ebook_Demo = "NO DISPONIBLE"
            ControlDemoInfo.DB_Estuder_Demo = "NO DISPONIBLE"
            ControlDemoInfo.DB_Password_Dem = "NO DISPONIBLE"
            ControlDemoInfo.Demo_DB_Server = "NO DISPONIBLE"
            ControlDemoInfo.Demo_DB_User = "NO DISPONIBLE"
            ControlDemoInfo.Demo_DB_Pass = "NO DISPONIBLE"

            ' The license comes from the global configuration, not from TextEditLicencia.
            ControlDemoInfo.Licencia = LORVAVEX.PROCNASA.[GLOBAL].CONFIG.LicenseSerial
            ' Reads back the id just copied from the row, so IdProject must be numeric.
            ControlDemoInfo.IdProject = CType(TextEditIdProject.Text, Integer)
            ControlDemoInfo.UsuarioDemo = UserTextEdit.Text
            ControlDemoInfo.CorreoDemo = EmailTextEdit.Text

            ControlDemoInfo.Disponible = False

            ControlDemoInfo.AccessLink = "NO DISPONIBLE"
            ControlDemoInfo.UserAD = "NO DISPONIBLE"
            ControlDemoInfo.PasswordAD = "NO DISPONIBLE"

        End If

    End Sub
    ''' <summary>
    ''' A Nothing configuration leaves every box unchanged.
    ''' </summary>
    Private Sub SetConfig(SimuladorConfig As CLS_Config_EmuladorInfo)

        If Not SimuladorConfig Is Nothing Then

            TextEditServidorDemo.Text = SimuladorConfig.Server
            TextEditUsuario_Demo.Text = SimuladorConfig.DBUser
            TextEditPasswordDemo.Text = SimuladorConfig.DBPassword
            TextEditLicencia.Text = SimuladorConfig.LicenciaDefault
            TextEditCodSeg.Text = SimuladorConfig.CodigoSeguridad

        End If

    End Sub
    Private Sub NewNameDataBase()

        Try

            Dim IdProject As Integer = 0
            Dim HH As Integer = Now.Hour
            Dim MM As Integer = Now.Minute
            Dim SS As Integer = Now.Second
            Dim CveProyecto As String = ""
            Dim NombreProyecto As String = ""

            ' An empty box keeps IdProject at 0. Non-numeric text makes CInt throw, and the Catch
            ' below rewraps the error.
            If Not String.IsNullOrEmpty(TextEditIdProject.Text) Then IdProject = CInt(TextEditIdProject.Text)

            ' An empty id stays 0 and is stopped by the IdProject check below.
            Dim ProyectPrin As LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo = New CLS_FuncionesBAL().ProjectPrincipal(IdProject)

            If IdProject = 0 Then Throw New Exception("No se encontro proyecto de con el IdProject usado.")

            ' The time parts are not zero-padded. For example, base name "Mi Proyecto" at 9:05:07
            ' gives "dbE_MiProyecto_957".
            TextEditNewNeBook.Text = String.Format("dbE_{0}_{1}{2}{3}", TextEditNombreProcBase.Text.Replace(" ", ""), HH, MM, SS)
            TextEditNewNConf.Text = String.Format("dbS_{0}_{1}{2}{3}", TextEditNombreProcBase.Text.Replace(" ", ""), HH, MM, SS)
            TextEditNewNPass.Text = String.Format("dbP_{0}_{1}{2}{3}", TextEditNombreProcBase.Text.Replace(" ", ""), HH, MM, SS)
            ' Seeds Rnd from the system timer so each run draws different values.
            Randomize()
            ' Int(9 * Rnd()) is 0 to 8. For example, key "ABCDEF" with Rnd 0.5 gives 4.5, then 4,
            ' so the key becomes "ABC4". A key shorter than 3 characters is used whole.
            CveProyecto = String.Format("{0}{1}", Mid(ProyectPrin.ProjectKey, 1, 3), CInt(Int((9 * Rnd()) + 0)))
            ' The suffix is 0 to 99. For example, "Mi Proyecto" with Rnd 0.42 gives "Mi
            ' Proyecto_42".
            NombreProyecto = String.Format("{0}_{1}", TextEditNombreProcBase.Text, CInt(Int((100 * Rnd()) + 0)))

            Dim ConfigDBInfo As CLS_Config_EmuladorInfo
            Dim ConfigDBBAL As New CLS_Config_EmuladorBAL

            ConfigDBInfo = ConfigDBBAL.LoadGeneralConfiguracion

            ' Falls back to the default configuration when no general one exists or its Id is not
            ' positive.
            If ConfigDBInfo Is Nothing OrElse ConfigDBInfo.Id <= 0 Then ConfigDBInfo = ConfigDBBAL.LoadConfigurationDefault

            ' Demos go in a sibling of the startup folder. For example, "C:\App\bin" gives
            ' "C:\App\Minetra Demos".
            Dim DirDestino As String = Path.Combine(Path.GetDirectoryName(Application.StartupPath), "Minetra Demos")
            Dim NewDirDemo As String

            ' With StartupPath "C:\App\bin" and key "ABC4" this gives "C:\App\Minetra
            ' Demos\Minetra_ABC4". No folder is created here.
            NewDirDemo = CreateNewDirDemo(Application.StartupPath, DirDestino, CveProyecto)
            ControlDemoInfo.RutaMinetra = NewDirDemo

            TextEditCveProyecto.Text = CveProyecto
            TextEditNombreProyDemo.Text = NombreProyecto
            TextEditRutaMinetra.Text = NewDirDemo
            TextEditCorreo.Text = LORVAVEX.PROCNASA.[GLOBAL].gUsuario.Correo
            TextEditLicencia.Text = LORVAVEX.PROCNASA.[GLOBAL].CONFIG.LicenseSerial
            TextEditUsuario_Demo.Text = LORVAVEX.PROCNASA.[GLOBAL].CONFIG.Username
            TextEditPasswordDemo.Text = LORVAVEX.PROCNASA.[GLOBAL].CONFIG.Password
            TextEditServidorDemo.Text = LORVAVEX.PROCNASA.[GLOBAL].CONFIG.Server
            ' Only one specific license value fills in a matching security code. Any other license
            ' clears the box.
            TextEditCodSeg.Text = If(TextEditLicencia.Text.Equals("<LICENSE_SERIAL>", StringComparison.OrdinalIgnoreCase), "<SECURITY_CODE>", "")

        Catch ex As Exception

            ' Only the message is carried into the new exception, prefixed with the method name.
            Throw New Exception(String.Format("NewNameDataBase: {0}", ex.Message))

        End Try

    End Sub
    ''' <summary>
    ''' Builds the demo folder path under DirDest without touching the file system. For example,
    ''' "C:\App\Minetra Demos" with "ABC7" gives "C:\App\Minetra Demos\Minetra_ABC7".
    ''' </summary>
    Public Function CreateNewDirDemo(DirOrigin As String, DirDest As String, DirName As String) As String

        Try

            ' An empty DirDest makes Mid throw, because the start position becomes 0. That error
            ' is rewrapped below.
            Dim LastChar As String = Mid(DirDest, DirDest.Length, 1)

            ' Ensures exactly one separator. "C:\X" and "C:\X\" both become "C:\X\".
            If LastChar <> "\" Then DirDest = DirDest & "\"

            ' Spaces inside and around DirName are removed. A DirName of Nothing throws.
            Dim NewPathDemo As String = String.Format("{0}Minetra_{1}", DirDest, DirName.Trim.Replace(" ", ""))

            Return NewPathDemo

        Catch ex As Exception

            Throw New Exception("CreateNewDirDemo: " & ex.Message)

        End Try

    End Function
    Private Sub ValidateConfiguration()

        ' When no default license is stored, the form's license and code are saved as the
        ' defaults.
        If String.IsNullOrEmpty(ConfigDefaultInfo.LicenciaDefault) Then

            ConfigDefaultInfo.LicenciaDefault = TextEditLicencia.Text
            ConfigDefaultInfo.CodigoSeguridad = TextEditCodSeg.Text

            ConfigDefaultBAL.Save(ConfigDefaultInfo)

        End If


        ' After the first block has run, this comparison holds. The second save then happens only
        ' if the stored code is still empty, for example when TextEditCodSeg was blank.
        If TextEditLicencia.Text = ConfigDefaultInfo.LicenciaDefault Then
            ' Fills a missing code for the default license without overwriting one already stored.
            If String.IsNullOrEmpty(ConfigDefaultInfo.CodigoSeguridad) Then

                ConfigDefaultInfo.CodigoSeguridad = TextEditCodSeg.Text
                ConfigDefaultBAL.Save(ConfigDefaultInfo)

            End If
        End If

    End Sub

End Class
End Namespace
