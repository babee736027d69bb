Imports System.DirectoryServices.AccountManagement
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer.Process

''' <summary>
''' Each test starts from the setup below, which builds its own temporary folder and saves the
''' emulator configuration; the Active Directory assertions need a domain corp.local reachable with
''' these admin credentials, since PrincipalContext validates against it.
''' </summary>
<TestFixture>
Public Class FactoryTests
    Private Folder As String
    Private Config As CLS_Config_EmuladorInfo

    <SetUp>
    Public Sub CreateBooksAndFolders()
        NewSystemDatabase()
        CreateLibraryBooks()
        ' A new GUID folder for each test keeps files of other tests and runs apart;
        ' LORVAVEX_ADDATA is set for this process to a subfolder of it.
        Folder = Path.Combine(Path.GetTempPath(), "lorvavex-tests", Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("LORVAVEX_ADDATA", Path.Combine(Folder, "ad"))
        ' The base project holds one .exe at its root and one .dll under bin, which CopyFiles is
        ' expected to copy and report; tsplus starts without AppControl.ini so that the
        ' missing-file error can be checked.
        Directory.CreateDirectory(Path.Combine(Folder, "base", "bin"))
        File.WriteAllText(Path.Combine(Folder, "base", "Estuder.exe"), "exe")
        File.WriteAllText(Path.Combine(Folder, "base", "bin", "lib.dll"), "dll")
        Directory.CreateDirectory(Path.Combine(Folder, "tsplus"))
        ' RutaDefaultDemo ends in a backslash because Minetra_<name>\ is expected to be appended
        ' directly to it; Domain corp.local gives the corp\ prefix expected in the published ini.
        Config = New CLS_Config_EmuladorInfo With {.Server = "SQLDEMO", .DBUser = "sa", .DBPassword = "pw", .RutaDefaultDemo = Path.Combine(Folder, "demos") & "\",
            .LicenciaDefault = "AAAA-BBBB-CCCC-DDDD", .CodigoSeguridad = "1234", .DiasNotificacion = 5, .Domain = "corp.local", .UserAD = "admin", .PasswordAD = "adpw",
            .PathTSplus = Path.Combine(Folder, "tsplus"), .BaseUrl = "demos.example"}
        ' GeneratePaths takes no configuration argument yet its result uses RutaDefaultDemo, so
        ' this saved record is what it reads.
        Call New CLS_Config_EmuladorBAL().Save(Config)
    End Sub

    ''' <summary>
    ''' From UsuarioDemo juan and Licencia LLLL-MMMM-NNNN-OOOO the tests expect the user juan_LLLL
    ''' (user, underscore, first licence block) and the group LLLLMMMMNNNNOOOO (the licence without
    ''' dashes).
    ''' </summary>
    Private Function NewRequest(name As String) As CLS_Control_DemosInfo
        Return New CLS_Control_DemosInfo With {.NombreProyectoD = name, .ClavedelProyect = name & "K", .NombreProyectoB = "Base", .DirectorioDlls = Path.Combine(Folder, "base"),
            .Licencia = "LLLL-MMMM-NNNN-OOOO", .UsuarioDemo = "juan", .CorreoDemo = "juan@example.com", .DB_Ebook_Base = Path.Combine(Folder, "ebook.bak"),
            .DB_Estuder_Base = Path.Combine(Folder, "estuder.bak"), .DB_Password_Bas = Path.Combine(Folder, "password.bak"), .FechaVencimient = Today.AddDays(30)}
    End Function

    <Test>
    Public Sub ActiveDirectoryUsersAndGroups()
        Dim user As New CLS_ADUser_Info With {.Name = "juan_LLLL", .SamAccountName = "juan_LLLL", .DisplayName = "juan", .Enabled = True, .Password = "Uno.1"}
        Assert.That(CLS_ActiveDirectory_BAL.SaveUser(user, "corp.local", "admin", "adpw"), [Is].True)
        ' Saving the same SamAccountName again is expected to update the user, not add one: the
        ' old password stops working, the new one works and GetAllUsers lists a single
        ' description.
        user.Password = "Dos.2"
        user.Description = "Cambiado"
        CLS_ActiveDirectory_BAL.SaveUser(user, "corp.local", "admin", "adpw")
        Using context As New PrincipalContext(ContextType.Domain, "corp.local", "admin", "adpw")
            Assert.That({context.ValidateCredentials("juan_LLLL", "Uno.1"), context.ValidateCredentials("juan_LLLL", "Dos.2")}, [Is].EqualTo({False, True}))
        End Using
        Assert.That(CLS_ActiveDirectory_BAL.GetAllUsers("corp.local:389", "admin", "adpw").Select(Function(p) p.Description), [Is].EqualTo({"Cambiado"}))

        CLS_ActiveDirectory_BAL.SaveGroup(New CLS_ADGroup_Info With {.Name = "LLLLMMMMNNNNOOOO", .Description = "Grupo"}, "corp.local", "admin", "adpw")
        ' The same membership is added twice, once with host:port and once with the bare host, and
        ' still counts 1; an unknown group counts 0 rather than throwing.
        CLS_ActiveDirectory_BAL.AddUserInGroup("LLLLMMMMNNNNOOOO", "juan_LLLL", "corp.local:389", "admin", "adpw")
        CLS_ActiveDirectory_BAL.AddUserInGroup("LLLLMMMMNNNNOOOO", "juan_LLLL", "corp.local", "admin", "adpw")
        Assert.That(CLS_ActiveDirectory_BAL.CountUsersInGroup("LLLLMMMMNNNNOOOO", "corp.local", "admin", "adpw"), [Is].EqualTo(1))
        Assert.That(CLS_ActiveDirectory_BAL.CountUsersInGroup("NoExiste", "corp.local", "admin", "adpw"), [Is].EqualTo(0))

        ' Deleting the user also removes it from the group; deleting either a second time is
        ' expected to throw with the method name prefixed to the message.
        Assert.That(CLS_ActiveDirectory_BAL.DeleteUser("juan_LLLL", "corp.local", "admin", "adpw"), [Is].True)
        Assert.That(CLS_ActiveDirectory_BAL.CountUsersInGroup("LLLLMMMMNNNNOOOO", "corp.local", "admin", "adpw"), [Is].EqualTo(0))
        Assert.That(CLS_ActiveDirectory_BAL.DeleteGroup("LLLLMMMMNNNNOOOO", "corp.local", "admin", "adpw"), [Is].True)
        Assert.That(Function() CLS_ActiveDirectory_BAL.DeleteGroup("LLLLMMMMNNNNOOOO", "corp.local", "admin", "adpw"), Throws.Exception.With.Message.StartsWith("DeleteGroup: "))
        Assert.That(Function() CLS_ActiveDirectory_BAL.DeleteUser("juan_LLLL", "corp.local", "admin", "adpw"), Throws.Exception.With.Message.StartsWith("DeleteUser: "))
    End Sub

    <Test>
    Public Sub FactoryStepsPrepareTheDemo()
        Dim factory As New CLS_FactoryDemos_BAL
        Dim demo = NewRequest("Mi Demo")
        ' Spaces are dropped from the name: Mi Demo gives MiDemo_Ebook, MiDemo_Estuder,
        ' MiDemo_Password and RutaDefaultDemo plus Minetra_MiDemo\.
        Assert.That(factory.GeneratePaths(demo), [Is].True)
        Assert.That({demo.DB_Ebook_Demo, demo.DB_Estuder_Demo, demo.DB_Password_Dem, demo.RutaMinetra},
                    [Is].EqualTo({"MiDemo_Ebook", "MiDemo_Estuder", "MiDemo_Password", Config.RutaDefaultDemo & "Minetra_MiDemo\"}))

        Dim messages As New List(Of String)
        factory.CopyFiles(demo, Sub(m) messages.Add(m))
        Assert.That(File.ReadAllText(Path.Combine(Folder, "demos", "Minetra_MiDemo", "bin", "lib.dll")), [Is].EqualTo("dll"))
        ' AndAlso binds tighter than OrElse, so a message counts when it starts with Copiando and
        ' ends in .exe..., or when it ends in .dll...; the setup's two files make 2.
        Assert.That(messages.Where(Function(m) m.StartsWith("Copiando ") AndAlso m.EndsWith(".exe...") OrElse m.EndsWith(".dll...")).Count, [Is].EqualTo(2))

        Assert.That(factory.GenerateCredentials(demo), [Is].True)
        Assert.That(demo.UserAD, [Is].EqualTo("juan_LLLL"))
        Dim firstPassword = demo.PasswordAD
        Using context As New PrincipalContext(ContextType.Domain, "corp.local", "admin", "adpw")
            Assert.That(context.ValidateCredentials("juan_LLLL", firstPassword), [Is].True)
            Assert.That(GroupPrincipal.FindByIdentity(context, "LLLLMMMMNNNNOOOO").Members.Count, [Is].EqualTo(1))
        End Using
        ' Generating credentials again for the same request is expected to give a new password.
        factory.GenerateCredentials(demo)
        Assert.That(demo.PasswordAD, [Is].Not.EqualTo(firstPassword))

        Dim ini = Path.Combine(Config.PathTSplus, "AppControl.ini")
        ' Without AppControl.ini publishing throws; with one existing section [App1] the demo is
        ' expected as [App2], with users and groups qualified by corp\, and the previous file kept
        ' as AppControl_bak.ini.
        Assert.That(Function() factory.PublishApplicationTSplus(demo, Config), Throws.Exception.With.Message.EqualTo("No se encontro el archivo de configuración"))
        File.WriteAllLines(ini, {"[App1]", "appname=Otro"}, Text.Encoding.Unicode)
        Assert.That(factory.PublishApplicationTSplus(demo, Config), [Is].True)
        Dim lines = File.ReadAllLines(ini)
        Assert.That(lines, Has.Member("[App2]").And.Member("appname=Mi Demo").And.Member("users=corp\juan_LLLL").And.Member("groups=corp\LLLLMMMMNNNNOOOO"))
        Assert.That(File.ReadAllLines(Path.Combine(Config.PathTSplus, "AppControl_bak.ini")), [Is].EqualTo({"[App1]", "appname=Otro"}))

        Assert.That(factory.GenerateUrl(demo, Config), [Is].True)
        ' The link is built from BaseUrl, the user and the current password; afterwards publishing
        ' again must leave the ini unchanged, so a published demo is not added twice.
        Assert.That(demo.AccessLink, Does.StartWith("http://demos.example/software/html5.html?user=juan_LLLL&pwd=" & demo.PasswordAD & "&program="))
        Assert.That(demo.Disponible, [Is].True)
        factory.PublishApplicationTSplus(demo, Config)
        Assert.That(File.ReadAllLines(ini), [Is].EqualTo(lines))
    End Sub

    <Test>
    Public Sub CreateDemosStopsAtTheLicenceServer()
        Dim requests As New CLS_RequestDemos_BAL
        Dim factory As New CLS_FactoryDemos_BAL
        Dim ready = NewRequest("Lista")
        ready.Generado = True
        ready.Disponible = True
        Dim messages As New List(Of String)
        ' A request already Generado and Disponible is expected to return True after only the
        ' first progress message.
        Assert.That(factory.CreateDemos(ready, Sub(m) messages.Add(m)), [Is].True)
        Assert.That(messages, [Is].EqualTo({"Obteniendo información..."}))

        Dim pending = NewRequest("Nueva")
        ' Stored first so that it has an Id; it passes credential generation to the licence check,
        ' which fails with the message below, and it stays not generated.
        pending.Id = requests.Save(pending)
        Assert.That(Function() factory.CreateDemos(pending, Sub(m) messages.Add(m)), Throws.Exception.With.Message.EqualTo("CreateDemo: La licencia especificada no existe."))
        Assert.That(messages, Has.Member("Generando credenciales...").And.Member("Validando licencia y clave del proyecto..."))
        Assert.That(requests.GetRequestById(pending.Id).Generado, [Is].False)
        ' CreateDemosAuto is expected to stop at the same licence error while the pending request
        ' is stored.
        Assert.That(Function() factory.CreateDemosAuto(Sub(m) messages.Add(m)), Throws.Exception.With.Message.EqualTo("CreateDemo: La licencia especificada no existe."))
    End Sub

    <Test>
    Public Sub DeleteDemoSoftDeletesOrStopsAtTheLicenceServer()
        Dim requests As New CLS_RequestDemos_BAL
        Dim never = NewRequest("Nunca")
        ' Expiring today, this request is the one DeleteDemosExpired is expected to remove, after
        ' which DeleteDemo can no longer load it.
        never.FechaVencimient = Today
        Dim neverId = requests.Save(never)
        Dim generated = NewRequest("Generado")
        generated.Generado = True
        generated.Disponible = True
        generated.RutaMinetra = Path.Combine(Folder, "demos", "Minetra_Generado")
        Directory.CreateDirectory(generated.RutaMinetra)
        ' The generated demo's folder gets its own CLS_Config99, with ProjectName Generado and
        ' ProjectCode 9.
        Dim sys As New BusinessLayer.CLS_Config99("Lorvavex", generated.RutaMinetra) With {.ProjectName = "Generado", .ProjectCode = 9}
        sys.Save()
        Dim generatedId = requests.Save(generated)

        Dim messages As New List(Of String)
        ' The global configuration is kept so the test can check that a failing DeleteDemo puts
        ' the same object back and leaves no splash form visible; it is reassigned after
        ' DeleteAreaDemo, which is not checked for restoring it.
        Dim system = [GLOBAL].CONFIG
        Assert.That(Function() CLS_FactoryDemos_BAL.DeleteDemo(generatedId, Sub(m) messages.Add(m)), Throws.Exception.With.Message.EqualTo("DeleteDemo: La licencia especificada no existe."))
        Assert.That([GLOBAL].CONFIG, [Is].SameAs(system))
        Assert.That(Function() New CLS_RequestDemos_DAL().DeleteAreaDemo(generatedId), Throws.Exception.With.Message.EqualTo("La licencia especificada no existe."))
        Assert.That(DevExpress.XtraSplashScreen.SplashScreenManager.Default.IsSplashFormVisible, [Is].False)
        [GLOBAL].CONFIG = system
        ' A failed delete is expected to leave the request record in place.
        Assert.That(requests.GetRequestById(generatedId), [Is].Not.Null)
        Call New CLS_FactoryDemos_BAL().DeleteDemosExpired(Sub(m) messages.Add(m))
        Assert.That(requests.GetRequestById(neverId), [Is].Null)
        Assert.That(Function() CLS_FactoryDemos_BAL.DeleteDemo(neverId, Sub(m) messages.Add(m)), Throws.Exception.With.Message.EqualTo("DeleteDemo: No se cargo el demo"))
    End Sub
End Class
