Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports DevExpress.XtraSplashScreen

<TestFixture>
Public Class LicenceCheckTests
    Private DAL As CLS_Control_DemosDAL

    ''' <summary>
    ''' Besides the fresh database, each test opens a wait form, because the restore and demo calls
    ''' below take SplashScreenManager.Default. TearDown closes it again.
    ''' </summary>
    <SetUp>
    Public Sub CreateBooks()
        NewSystemDatabase()
        CreateLibraryBooks()
        DAL = New CLS_Control_DemosDAL
        SplashScreenManager.ShowForm(Nothing, GetType(LORVAVEX.MINETRA.CoreFoundation.WaitForm1), True, True, False)
    End Sub

    <TearDown>
    Public Sub CloseSplash()
        SplashScreenManager.Default.CloseWaitForm()
    End Sub

    ''' <summary>
    ''' Saves a minimal demo with the shared license. Demos differ only in whether they are already
    ''' marked generated.
    ''' </summary>
    Private Function SaveDemo(generated As Boolean) As Integer
        Return New CLS_Control_DemosBAL().Save(New CLS_Control_DemosInfo With {.NombreProyectoD = "Demo", .ClavedelProyect = "DK", .Licencia = "AAAA-BBBB-CCCC-DDDD",
            .CodigoSeguridad = "1234", .DB_Ebook_Base = "/backups/ebook.bak", .Generado = generated, .RutaMinetra = "/demos/Demo"})
    End Function

    <Test>
    Public Sub LicenceAndProjectNamesAreChecked()
        ' A serial with only two groups fails with the incomplete-license message. A complete
        ' serial that is not found fails with the not-found message, for both the control and the
        ' request DAL.
        Assert.That(Function() DAL.ValidateLicenceAndSecurityCode("AAAA-BBBB", "1"), Throws.Exception.With.Message.EqualTo("Aun no ha completado la licencia."))
        Assert.That(Function() DAL.ValidateLicenceAndSecurityCode("AAAA-BBBB-CCCC-DDDD", "1"), Throws.Exception.With.Message.EqualTo("La licencia especificada no existe."))
        Assert.That(Function() New CLS_RequestDemos_DAL().ValidateLicenceAndSecurityCode("AAAA-BBBB-CCCC-DDDD", "1"), Throws.Exception.With.Message.EqualTo("La licencia especificada no existe."))
        Dim bal As New CLS_Control_DemosBAL
        ' The project name is checked first, then the key, and only then the license.
        Assert.That(Function() bal.ValidateProjectNameAndCode("", "K", "AAAA-BBBB-CCCC-DDDD", "1"), Throws.Exception.With.Message.EqualTo("No especificó el nombre del proyecto."))
        Assert.That(Function() bal.ValidateProjectNameAndCode("Demo", "", "AAAA-BBBB-CCCC-DDDD", "1"), Throws.Exception.With.Message.EqualTo("No ha especificado la clave del proyecto."))
        Assert.That(Function() bal.ValidateProjectNameAndCode("Demo", "K", "AAAA-BBBB-CCCC-DDDD", "1"), Throws.Exception.With.Message.EqualTo("La licencia especificada no existe."))
    End Sub

    <Test>
    Public Sub RestoreStopsAtTheLicenceServer()
        Dim pending = SaveDemo(False)
        Dim generated = SaveDemo(True)
        ' A pending demo gets as far as the license check, while a generated demo is refused
        ' before it. Both messages start with the method name.
        Assert.That(Function() DAL.RestoreProjectDatabases(pending, SplashScreenManager.Default, CLS_Enum.OriginType.Cliente),
                    Throws.Exception.With.Message.EqualTo("RestoreProjectDatabases: La licencia especificada no existe."))
        Assert.That(Function() DAL.RestoreProjectDatabases(generated, SplashScreenManager.Default, CLS_Enum.OriginType.Cliente),
                    Throws.Exception.With.Message.EqualTo("RestoreProjectDatabases: El proyecto ya ha sido creado."))
        ' The failed restore leaves the pending demo still not generated.
        Assert.That(New CLS_Control_DemosBAL().GetEntityObject(pending).Generado, [Is].False)

        ' DialogWatcher records the message boxes that are shown. NewDemo with Id 0 shows a
        ' cancellation message instead of throwing, and changes nothing.
        Using dialogs As New DialogWatcher
            DAL.NewDemo(SplashScreenManager.Default, 0, CLS_Enum.OriginType.Cliente)
            Assert.That(dialogs.Shown, [Is].EqualTo({"Proceso cancelado"}))
        End Using
        Assert.That(New CLS_Control_DemosBAL().GetEntityObject(pending).Generado, [Is].False)
    End Sub

    <Test>
    Public Sub CreateProjectRunsItsStepsUpToTheLicenceServer()
        Dim project As New CLS_ProjectInfo With {.ConfigurationName = "Demo", .ProjectKey = "DK", .LicenseSerial = "AAAA-BBBB-CCCC-DDDD",
            .EbookServer = "SQLDEMO", .EbookUser = "sa", .EbookPassword = "pw", .EbookDatabase = "Demo_Ebook", .EstuderServer = "SQLDEMO", .EstuderUser = "sa",
            .EstuderPassword = "pw", .EstuderDatabase = "Demo_Estuder", .PasswordServer = "SQLDEMO", .PasswordUser = "sa", .PasswordPassword = "pw", .PasswordDatabase = "Demo_Password"}
        Dim databases As New CLS_Project
        ' Creates the demo server's SQL data folder so the three databases created next can place
        ' their files there.
        Directory.CreateDirectory(SqlHelper.GetSQLDataDirectory(SqlHelper.BuildSQLConnectionString("SQLDEMO", "sa", "pw", "master")))
        databases.CreatePassDatabase(project)
        databases.CreateEstuderDatabase(project)
        databases.CreateEbookDatabase(project)
        Dim folder = Path.Combine(Path.GetTempPath(), "lorvavex-tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        DAL.Loaddataset()

        Dim license As New CLS_LicenseInfo With {.Id = 5, .SerialKey = "AAAA-BBBB-CCCC-DDDD", .SecurityCode = "1234"}
        ' CreateProject stops when the license server refuses registration, and the message starts
        ' with the class and method name.
        Assert.That(Function() DAL.CreateProject(license, project, False, False, False, New CLS_LicenseServiceProxy, False, folder),
                    Throws.Exception.With.Message.EqualTo("CLS_Project.CreateProject: El servidor de licencias rechazó registrar el proyecto."))
        ' Progress had reached 11 before the failure, and the settings file was already written to
        ' the folder. Reading it back shows the project name and the Ebook and Password connection
        ' strings.
        Assert.That(DAL.ProgressRow.Value, [Is].EqualTo(11))
        Dim written As New BusinessLayer.CLS_Config99("Lorvavex", folder)
        written.Read()
        Assert.That({written.ProjectName, written.SystemConnectionString, written.PassConnectionString},
                    [Is].EqualTo({"Demo", SqlHelper.BuildSQLConnectionString("SQLDEMO", "sa", "pw", "Demo_Ebook"), SqlHelper.BuildSQLConnectionString("SQLDEMO", "sa", "pw", "Demo_Password")}))
        ' By this point the global user has been set to the LORVAVEX login.
        Assert.That([GLOBAL].gUsuario.Login, [Is].EqualTo("LORVAVEX"))
    End Sub
End Class
