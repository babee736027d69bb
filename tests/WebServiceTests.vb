Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore

''' <summary>Through the web service stand-in that tests/run starts (its databases under SIMULADOR_WS_HOME).</summary>
<TestFixture>
Public Class WebServiceTests
    ''' <summary>
    ''' Each test starts on a fresh local system database that holds the library's four books.
    ''' UseConfiguredSettings runs its body only once per process because of its flag, so the
    ''' service URL stays applied across tests.
    ''' </summary>
    <SetUp>
    Public Sub CreateLocalBooks()
        NewSystemDatabase()
        CreateLibraryBooks()
        UseConfiguredSettings()
    End Sub

    ''' <summary>Runs the action on the service's own database, then comes back to the local one.</summary>
    Private Shared Sub OnServer(action As Action)
        ' The configuration object and the data-folder variable are both captured first. The
        ' action swaps both, and the Finally block must put them back even when an assertion
        ' inside the action throws.
        Dim local = [GLOBAL].CONFIG, localData = Environment.GetEnvironmentVariable("LORVAVEX_SQLDATA")
        Dim home = Environment.GetEnvironmentVariable("SIMULADOR_WS_HOME")
        Environment.SetEnvironmentVariable("LORVAVEX_SQLDATA", Path.Combine(home, "sql"))
        [GLOBAL].CONFIG = New BusinessLayer.CLS_Config99("Lorvavex", home)
        [GLOBAL].CONFIG.Read()
        Try
            action()
        Finally
            [GLOBAL].CONFIG = local
            Environment.SetEnvironmentVariable("LORVAVEX_SQLDATA", localData)
        End Try
    End Sub

    Private Shared Function NewRequest() As CLS_Control_DemosInfo
        ' The key is four upper-cased hex characters from a new GUID, so requests from earlier
        ' runs on the service's database don't clash. The licence starts with the same key.
        Dim key = Guid.NewGuid().ToString("N").Substring(0, 4).ToUpperInvariant()
        Return New CLS_Control_DemosInfo With {.NombreProyectoD = "Demo " & key, .ClavedelProyect = key, .Licencia = $"{key}-BBBB-CCCC-DDDD", .UsuarioDemo = "ana",
            .CorreoDemo = "ana@example.com", .NombreProyectoB = "Base", .FechaCreacion = Today, .FechaVencimient = Today.AddDays(30)}
    End Function

    <Test>
    Public Sub RequestIsStoredOnTheServer()
        Dim request = NewRequest()
        ' The returned id is the service-side row id, which the test then reads back inside
        ' OnServer.
        Dim id = New CLS_SimuladorWebService_BAL().SendRequestDemo(request)
        Assert.That(id, [Is].GreaterThan(0))
        OnServer(Sub() Assert.That(New CLS_RequestDemos_BAL().GetRequestById(id).NombreProyectoD, [Is].EqualTo(request.NombreProyectoD)))
    End Sub

    <Test>
    Public Sub BaseProjectsComeFromTheServerOnce()
        ' The six-character suffix lets the test pick its own base projects out of whatever the
        ' service database already holds.
        Dim key = Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim ids As Integer() = Nothing
        OnServer(Sub()
                     Dim dal As New CLS_Proyectos_BaseDAL
                     ' Each name becomes a base project with detail products A and B. ids keeps
                     ' the service ids in insert order, so ids(1) is the "Dos" project.
                     ids = {"Uno", "Dos"}.Select(Function(n) dal.Insert(New CLS_Proyectos_BaseInfo With {.NombreProyectoB = n & key, .Descripcion = "Original", .DB_Server = "SQLBASE",
                         .Detalle = {"A", "B"}.Select(Function(p) New CLS_Proyectos_BaseDETInfo With {.Productos = p}).ToList()})).ToArray()
                 End Sub)
        Dim bal As New CLS_Proyectos_BaseBAL
        Assert.That(bal.UpdateBaseProjects(), [Is].True)
        ' This is a lambda, so each call re-reads the local list after a sync. Only rows whose
        ' name ends in the key count.
        Dim ours = Function() bal.GetBaseProjectsList().Rows.Cast(Of DataRow).Where(Function(r) CStr(r("NombreProyectoB")).EndsWith(key)).ToList()
        ' Productos is expected as the comma-joined detail products, with exactly one row per base
        ' project.
        Assert.That(ours().Select(Function(r) r("NombreProyectoB") & ":" & r("Productos") & ":" & r("Descripcion")), [Is].EquivalentTo({$"Uno{key}:A,B:Original", $"Dos{key}:A,B:Original"}))

        OnServer(Sub()
                     Dim dal As New CLS_Proyectos_BaseDAL
                     Dim changed = dal.GetEntityObject(ids(1))
                     changed.Descripcion = "Cambiado"
                     ' Dropping the first detail leaves only B. After the second sync, "Dos" must
                     ' show "B:Cambiado" while "Uno" stays unchanged. Since EquivalentTo also
                     ' fixes the count at two, the sync must replace the local copy rather than
                     ' add a second one.
                     changed.Detalle.RemoveAt(0)
                     dal.Update(changed)
                 End Sub)
        bal.UpdateBaseProjects()
        Assert.That(ours().Select(Function(r) r("NombreProyectoB") & ":" & r("Productos") & ":" & r("Descripcion")), [Is].EquivalentTo({$"Uno{key}:A,B:Original", $"Dos{key}:B:Cambiado"}))
    End Sub

    <Test>
    Public Sub RequestStateComesBackToTheLocalDemo()
        Dim request = NewRequest()
        ' The service id is stored on the request before the local save, so the local demo carries
        ' the id that links it to the service row.
        request.RequestId = New CLS_SimuladorWebService_BAL().SendRequestDemo(request)
        Dim localId = New CLS_Control_DemosBAL().Save(request)
        OnServer(Sub()
                     Dim requests As New CLS_RequestDemos_BAL
                     Dim stored = requests.GetRequestById(request.RequestId)
                     ' These service-side flags and this link are the values the local demo is
                     ' expected to pick up from the sync.
                     stored.Disponible = True
                     stored.Generado = True
                     stored.AccessLink = "http://demos.example/software/html5.html?user=ana_X"
                     requests.Save(stored)
                 End Sub)
        [GLOBAL].CONFIG.LicenseSerial = request.Licencia
        Assert.That(New CLS_Control_DemosBAL().UpdateRequestDemos(), [Is].True)
        Dim local = New CLS_Control_DemosBAL().GetEntityObject(localId)
        Assert.That({local.Disponible, local.Generado}, [Is].EqualTo({True, True}))
        Assert.That(local.AccessLink, [Is].EqualTo("http://demos.example/software/html5.html?user=ana_X"))
    End Sub
End Class
