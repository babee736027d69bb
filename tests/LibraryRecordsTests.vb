Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer

<TestFixture>
Public Class LibraryRecordsTests
    ''' <summary>
    ''' Each test starts from a new system database with the library's books created, so the Ids and
    ''' counts asserted below start from empty tables.
    ''' </summary>
    <SetUp>
    Public Sub CreateBooks()
        NewSystemDatabase()
        CreateLibraryBooks()
    End Sub

    ''' <summary>
    ''' Builds a demo with every field filled. The database names, project key, folder and link come
    ''' from name, so "Uno" gives "Uno_Ebook", "Uno_Estuder" and "UnoK". userAD lets callers make
    ''' two demos share the same user.
    ''' </summary>
    Private Shared Function NewDemo(name As String, Optional userAD As String = "demo_user") As CLS_Control_DemosInfo
        Return New CLS_Control_DemosInfo With {.NombreProyectoD = name, .NombreProyectoB = "Base", .DirectorioDlls = "C:\Base\", .DB_Server = "SQLBASE", .DB_User = "sa",
            .DB_Pass = "pw", .Demo_DB_Server = "SQLDEMO", .Demo_DB_User = "sa", .Demo_DB_Pass = "pwd", .FechaCreacion = Today, .FechaVencimient = Today.AddDays(30),
            .DB_Ebook_Base = "/backups/ebook.bak", .DB_Estuder_Base = "/backups/estuder.bak", .DB_Password_Bas = "/backups/password.bak",
            .DB_Ebook_Demo = name & "_Ebook", .DB_Estuder_Demo = name & "_Estuder", .DB_Password_Dem = name & "_Password", .Licencia = "AAAA-BBBB-CCCC-DDDD",
            .CodigoSeguridad = "1234", .ClavedelProyect = name & "K", .RutaMinetra = "C:\Demos\" & name, .Correo = "a@example.com", .IdProject = 3,
            .UsuarioDemo = "juan", .PasswordDemo = "secreto", .CorreoDemo = "juan@example.com", .RequestId = 12, .AccessLink = "https://demo/" & name,
            .UserAD = userAD, .PasswordAD = "adpw"}
    End Function

    <Test>
    Public Sub ConfigurationIsBuiltFromTheMainProjectOnce()
        Dim bal As New CLS_Config_EmuladorBAL
        ' Before any project is registered, loading the general configuration gives an empty
        ' record with Id 0.
        Assert.That(bal.LoadGeneralConfiguracion().Id, [Is].EqualTo(0))
        Dim main As New CLS_ProjectInfo With {.Id = 40, .ConfigurationName = "Principal", .EbookServer = "SQLMAIN", .EbookUser = "admin", .EbookPassword = "pw", .LicenseSerial = "AAAA-BBBB-CCCC-DDDD"}
        ' Registers the main project's license locally and sets the global project code to its Id,
        ' 40. The default configuration below is then built from that project.
        Call New CLS_Project().SaveLicenseToLocalServer(main, New CLS_LicenseInfo With {.SerialKey = main.LicenseSerial})
        [GLOBAL].CONFIG.ProjectCode = 40

        Dim config = bal.LoadConfigurationDefault()
        Assert.That(config.Id, [Is].GreaterThan(0))
        Dim saved = bal.LoadGeneralConfiguracion()
        ' Expects the defaults copied from the main project: 5 notification days, its license,
        ' server, user and password, and the application startup folder ending in a backslash.
        Assert.That({saved.Id, saved.DiasNotificacion, saved.LicenciaDefault, saved.Server, saved.DBUser, saved.DBPassword, saved.RutaDefaultDlls},
                    [Is].EqualTo({config.Id, 5, "AAAA-BBBB-CCCC-DDDD", "SQLMAIN", "admin", "pw", Windows.Forms.Application.StartupPath & "\"}))
        ' A second default load returns the same Id instead of building again, and the count below
        ' shows the edit still leaves a single configuration row.
        Assert.That(bal.LoadConfigurationDefault().Id, [Is].EqualTo(config.Id))
        saved.DiasNotificacion = 9
        bal.Save(saved)
        Assert.That(bal.LoadGeneralConfiguracion().DiasNotificacion, [Is].EqualTo(9))
        Assert.That(Query("SELECT COUNT(*) FROM BK_Config_Emulador").Rows(0)(0), [Is].EqualTo(1))

        Dim help = bal.GetorCreateHelpEmulador()
        Dim servers = bal.GetorCreateHelpEmuladorServidores()
        ' Repeated calls return the same help values, and the two help entries differ from each
        ' other.
        Assert.That({bal.GetorCreateHelpEmulador(), bal.GetorCreateHelpEmuladorServidores()}, [Is].EqualTo({help, servers}))
        Assert.That(help, [Is].Not.EqualTo(servers))
    End Sub

    <Test>
    Public Sub ControlDemoIsSavedReadUpdatedAndDeleted()
        Dim bal As New CLS_Control_DemosBAL
        Dim demo = NewDemo("Uno")
        demo.Generado = True
        Dim id = bal.Save(demo)
        Assert.That(id, [Is].GreaterThan(0))
        Dim read = bal.GetEntityObject(id)
        ' Compares every public property by reflection, so a field that the save or read loses
        ' fails with that property's name.
        For Each p In GetType(CLS_Control_DemosInfo).GetProperties()
            Assert.That(p.GetValue(read), [Is].EqualTo(p.GetValue(demo)), p.Name)
        Next

        read.Disponible = True
        read.AccessLink = "https://demo/otro"
        ' Saving a record that already has an Id updates it in place and returns the same Id.
        Assert.That(bal.Save(read), [Is].EqualTo(id))
        Assert.That(bal.GetEntityObject(id).Disponible, [Is].True)
        Assert.That(bal.GetEntityObject(id).AccessLink, [Is].EqualTo("https://demo/otro"))
        Assert.That(bal.Delete(id), [Is].EqualTo(1))
        ' After Delete reports one row, reading that Id gives an empty record with Id 0, not
        ' Nothing.
        Assert.That(bal.GetEntityObject(id).Id, [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub RequestDemosAreStoredAndQueried()
        Dim bal As New CLS_RequestDemos_BAL
        Dim first = NewDemo("Primera", "ana")
        Dim second = NewDemo("Segunda", "ana")
        second.Licencia = "ZZZZ-BBBB-CCCC-DDDD"
        second.FechaVencimient = Today
        Dim third = NewDemo("Tercera", "luis")
        third.Disponible = True
        ' Saves three demos. The first two share a user, the second has another license and
        ' expires today, and only the third is available.
        Dim ids = {first, second, third}.Select(Function(d) bal.Save(d)).ToArray()
        first.Id = ids(0)
        first.Correo = "otro@example.com"
        Assert.That(bal.Save(first), [Is].EqualTo(ids(0)))
        Assert.That(bal.GetRequestById(ids(0)).Correo, [Is].EqualTo("otro@example.com"))

        ' Only demos with the queried license come back, in save order, so the second demo is left
        ' out.
        Assert.That(bal.GetDemos("AAAA-BBBB-CCCC-DDDD").Select(Function(d) d.NombreProyectoD), [Is].EqualTo({"Primera", "Tercera"}))
        Assert.That(bal.GetRequestById(ids(1)).NombreProyectoD, [Is].EqualTo("Segunda"))
        ' Writes RequestId straight into the header table, keyed by NUM_DOC, to check that
        ' GetRequestById reads the column back.
        Query($"UPDATE {New CLS_RequestDemos_DAL().HeaderTableName} SET RequestId = 77 WHERE NUM_DOC = {ids(1)}")
        Assert.That(bal.GetRequestById(ids(1)).RequestId, [Is].EqualTo(77))
        Assert.That(bal.UserIsUsedInOtherDemos("ana"), [Is].True)
        Assert.That(bal.UserIsUsedInOtherDemos("luis"), [Is].False)
        Assert.That(bal.GetAllDemos().Rows.Count, [Is].EqualTo(3))
        ' Pending means not yet available, which covers the first two demos. Only the second,
        ' whose expiry is today, counts as expired.
        Assert.That(bal.DemosPendientes().Select(Function(d) d.Id), [Is].EqualTo({ids(0), ids(1)}))
        Assert.That(bal.GetDemosExpired().Select(Function(d) d.Id), [Is].EqualTo({ids(1)}))

        Assert.That(New CLS_RequestDemos_DAL().Delete(ids(1)), [Is].EqualTo(1))
        ' Here a deleted request reads back as Nothing, unlike the control demo above. The
        ' remaining demo is then the only one using the shared user, so it no longer counts as
        ' used elsewhere.
        Assert.That(bal.GetRequestById(ids(1)), [Is].Null)
        Assert.That(bal.UserIsUsedInOtherDemos("ana"), [Is].False)

        Dim subset = bal.GetOrCreateSubsetRequestsDemos()
        Assert.That(bal.GetOrCreateSubsetRequestsDemos().Id, [Is].EqualTo(subset.Id))
        bal.AddBotonesVisualesToSubsetRequestsDemos(subset.Id)
        ' Adding the buttons twice still leaves exactly these two button rows, in Id order.
        bal.AddBotonesVisualesToSubsetRequestsDemos(subset.Id)
        Assert.That(Query("SELECT Prompt, ExeParameters FROM dbButtons ORDER BY Id").Rows.Cast(Of DataRow).Select(Function(r) r(0) & "|" & r(1)),
                    [Is].EqualTo({"Generar demo.|&USR &PASS ENM &NUM_DOC", "Eliminar demo.|&USR &PASS ENC &NUM_DOC"}))
    End Sub
End Class
