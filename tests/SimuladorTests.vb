Imports System.IO.Pipes
Imports System.Windows.Forms
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess
Imports LORVAVEX.MINETRA.WinForms.eBOOK
Imports LORVAVEX.MINETRA.WinForms.eBOOK.Forms
Imports Simulador.Classes

''' <summary>Simulador's options, through CLS_MenuOption as the program runs them, and the windows they open.</summary>
<TestFixture>
Public Class SimuladorTests
    ''' <summary>
    ''' Answers message boxes and records them. It is created fresh for each test and disposed in
    ''' TearDown.
    ''' </summary>
    Private Dialogs As DialogWatcher

    <SetUp>
    Public Sub CreateBooksAndUser()
        ' Applies the configured settings, builds Simulador's books, checks the password database
        ' and adds one user, whose email SaveDemo reuses.
        NewSystemDatabase()
        UseConfiguredSettings()
        Call New LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer.Simulador.CHK_Simulador().ExecuteAssemblyBookStructure()
        Call New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project().PassDatabaseVerification([GLOBAL].CONFIG.PassConnectionString)
        SqlHelper.ExecuteNonQuery("INSERT INTO dbUsers (Login, Password, Iniciales, Correo) VALUES ('ana', 'pw', 'ANA', 'ana@example.com')", [GLOBAL].CONFIG.PassConnectionString)
        Dialogs = New DialogWatcher
    End Sub

    <TearDown>
    Public Sub StopAnswering()
        Dialogs.Dispose()
    End Sub

    ''' <summary>
    ''' Runs an option from its key string, the same way the program does.
    ''' </summary>
    Private Shared Sub Run(keys As String)
        Call New CLS_MenuOption(keys).PerformOption()
    End Sub

    ''' <summary>
    ''' A demo counts as available exactly when a link is given. It expires 30 days after today.
    ''' </summary>
    Private Shared Function SaveDemo(name As String, Optional link As String = Nothing) As Integer
        Return New CLS_Control_DemosBAL().Save(New CLS_Control_DemosInfo With {.NombreProyectoD = name, .NombreProyectoB = "Base", .Licencia = "AAAA-BBBB-CCCC-DDDD",
            .Disponible = link IsNot Nothing, .AccessLink = link, .FechaCreacion = Today, .FechaVencimient = Today.AddDays(30), .Correo = "ana@example.com", .ClavedelProyect = name & "K"})
    End Function

    ''' <summary>
    ''' Collects controls of type T depth-first: each control comes before its own children, then
    ''' its siblings follow.
    ''' </summary>
    Friend Shared Function Find(Of T As Control)(parent As Control) As List(Of T)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) If(TypeOf c Is T, {CType(c, T)}, New T() {}).Concat(Find(Of T)(c))).ToList()
    End Function

    Friend Shared Function Named(parent As Control, name As String) As Control
        ' Searches the whole control tree and throws unless exactly one control has that name.
        Return parent.Controls.Find(name, True).Single()
    End Function

    <Test>
    Public Sub MainMenuRunsItsOptions()
        Using menu As New Global.Simulador.MainMenuForm
            menu.Show()
            Dim buttons = menu.RibbonControl.Items.OfType(Of DevExpress.XtraBars.BarButtonItem)().ToList()
            ' The ribbon has four buttons. Answering No stops verification after its confirmation,
            ' so only that one message is shown.
            Assert.That(buttons.Count, [Is].EqualTo(4))
            Dialogs.Answer = DialogResult.No
            buttons.Single(Function(b) b.Name = "ChkBarButtonItem").PerformClick()
            Assert.That(Dialogs.Shown, [Is].EqualTo({"¿Confirma que desea ejecutar el proceso de verificación de tablas?"}))
        End Using
    End Sub

    <Test>
    Public Sub TableVerificationAsksAndReports()
        Dialogs.Answer = DialogResult.Yes
        Run("CHK")
        ' Answering Yes shows the confirmation and then the success message, and afterwards the
        ' Bitacora_Demo book exists.
        Assert.That(Dialogs.Shown, [Is].EqualTo({"¿Confirma que desea ejecutar el proceso de verificación de tablas?", "Proceso de verificación terminado correctamente."}))
        Assert.That(New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_Book().GetId("Bitacora_Demo"), [Is].GreaterThan(0))
    End Sub

    <Test>
    Public Sub UnattendedVerificationReportsThroughThePipe()
        Dim folder = Path.GetDirectoryName(GetType(CLS_MenuOption).Assembly.Location)
        Dim sys As BusinessLayer.CLS_Config99 = [GLOBAL].CONFIG
        ' Saves the settings file next to the program assembly so the separate process reads them.
        ' The second pass points the system connection at a database that does not exist.
        sys.ConfigFileName = Path.Combine(folder, "Lorvavex.sys")
        For Each broken In {False, True}
            If broken Then sys.SystemConnectionString = SqlHelper.BuildSQLConnectionString(Server, "sa", "secret", "NOEXISTE")
            sys.Save()
            ' The pipe server is created before the process starts, so the child has something to
            ' connect to. The connection wait is limited to 60 seconds.
            Using pipe As New NamedPipeServerStream(CLS_MenuOption.Server, PipeDirection.In)
                Dim simulador = Process.Start(New ProcessStartInfo("mono", $"""{Path.Combine(folder, "Simulador.exe")}"" ana pw CHKAUTO") With {.UseShellExecute = False})
                Dim connected = pipe.BeginWaitForConnection(Nothing, Nothing)
                Assert.That(connected.AsyncWaitHandle.WaitOne(60000), [Is].True)
                pipe.EndWaitForConnection(connected)
                ' ReadToEnd returns once the child closes its end of the pipe. In both passes the
                ' process must exit with code 0. The broken pass reports an error first, and the
                ' working pass ends with full progress.
                Dim messages = New StreamReader(pipe).ReadToEnd()
                Assert.That(simulador.WaitForExit(60000), [Is].True)
                Assert.That(simulador.ExitCode, [Is].EqualTo(0))
                If broken Then
                    Assert.That(messages, Does.StartWith("[ERROR]:Cannot open database ""NOEXISTE"""))
                Else
                    Assert.That(messages, Does.EndWith("[PROGRESS]100"))
                End If
            End Using
        Next
    End Sub

    <Test>
    Public Sub DemosWindowShowsRowsAndButtons()
        SaveDemo("Uno")
        SaveDemo("Dos")
        Dim windows As New List(Of String())
        ' Each time the demo window opens, records its button captions followed by the grid's row
        ' count, then closes the window.
        Dialogs.Handle(Of xEBC560013)(Sub(window)
                                          windows.Add(Find(Of Button)(window).Select(Function(b) b.Text).Concat({Find(Of DataGridView)(window).Single().RowCount.ToString()}).ToArray())
                                          window.Close()
                                      End Sub)
        Run("SNA")
        Run("SNF")
        ' SNA shows the two saved demos. The SNF window has a single button and zero rows, because
        ' no base project exists.
        Assert.That(windows(0), [Is].EqualTo({"Solicitar demo.", "Iniciar demo.", "Eliminar demo.", "Extender vencimiento.", "Detalles del demo.", "Actualizar demos.", "2"}))
        Assert.That(windows(1), [Is].EqualTo({"Actualizar proyectos base.", "0"}))
    End Sub

    <Test>
    Public Sub RequestFormSendsThePickedProject()
        Dim dal As New CLS_Proyectos_BaseDAL
        dal.Insert(New CLS_Proyectos_BaseInfo With {.NombreProyectoB = "Planta", .Descripcion = "Base de planta", .DirectorioDlls = "C:\Base", .Detalle = {"A", "B"}.Select(Function(p) New CLS_Proyectos_BaseDETInfo With {.Productos = p}).ToList()})
        ' The web service is queried below with this serial.
        [GLOBAL].CONFIG.LicenseSerial = "QQQQ-BBBB-CCCC-DDDD"
        Using form As New Global.Simulador.Forms.SendDemoRequestForm
            form.Show()
            ' With no project picked, the request is refused with a prompt to select one.
            Assert.That(form.SendRequest(), [Is].False)
            Assert.That(Dialogs.Shown.Last(), [Is].EqualTo("Seleccione un proyecto para continuar."))
            ' Confirms the picker titled Proyectos Base with OK, which fills in the only base
            ' project's name, products, user and email.
            Dialogs.Handle(Of Form)(Sub(picker) If picker.Text = "Proyectos Base" Then picker.DialogResult = DialogResult.OK)
            form.HelpProjects()
            Assert.That({"NameBaseProjectTextEdit", "ProductsTextEdit", "UserTextEdit", "EmailTextEdit"}.Select(Function(n) Named(form, n).Text), [Is].EqualTo({"Planta", "A,B", "ADM", "admin@example.com"}))
            Assert.That(form.SendRequest(), [Is].True)
            Dim local = New CLS_Control_DemosBAL().GetEntityObject(form.IdDemo)
            Assert.That(local.RequestId, [Is].GreaterThan(0))
            Assert.That(local.NombreProyectoB, [Is].EqualTo("Planta"))
            ' The request saved locally must also appear on the web service under the form's
            ' license serial.
            Using service = New LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.SimuladorWS.Service With {.AuthHeaderValue = New LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.SimuladorWS.AuthHeader With {.Username = "simulador", .Password = ""}}
                Assert.That(service.GetDemos("QQQQ-BBBB-CCCC-DDDD").Select(Function(d) d.Id), Has.Member(local.RequestId))
            End Using
            Dialogs.Answer = DialogResult.No
            CType(Named(form, "CancelSimpleButton"), Button).PerformClick()
            Assert.That(Dialogs.Shown.Last(), [Is].EqualTo("¿Desea cerrar el formulario?"))
            ' Answering No to the close question keeps the form visible.
            Assert.That(form.Visible, [Is].True)
        End Using
    End Sub

    <Test>
    Public Sub DemoOptionsWorkOnTheGivenDemo()
        Dim id = SaveDemo("Tres")
        Run($"SNC {id}")
        ' A demo saved without a link is not available yet.
        Assert.That(Dialogs.Shown.Last(), [Is].EqualTo("El demo [Tres] aún no está disponible."))
        ' An available demo: its link goes to xdg-open, which hands it to the program that $BROWSER names.
        Dim browser = Path.GetTempFileName()
        ' The script writes the link to a temporary file and then renames it, so the polling below
        ' never reads a half-written file.
        File.WriteAllText(browser, $"#!/bin/sh{vbLf}echo ""$1"" > ""{browser}.tmp"" && mv ""{browser}.tmp"" ""{browser}.link""{vbLf}")
        Process.Start("chmod", $"+x ""{browser}""").WaitForExit()
        Environment.SetEnvironmentVariable("BROWSER", browser)
        Run($"SNC {SaveDemo("Cuatro", "http://demos.example/software/html5.html?user=ana&lang=es")}")
        Dim waited = Stopwatch.StartNew()
        ' Polls every 100 ms for up to 30 seconds, because the browser runs in another process.
        While Not File.Exists(browser & ".link") AndAlso waited.Elapsed.TotalSeconds < 30
            Threading.Thread.Sleep(100)
        End While
        Assert.That(File.ReadAllText(browser & ".link").Trim(), [Is].EqualTo("http://demos.example/software/html5.html?user=ana&lang=es"))
        Run($"SNE {id}")
        ' Extending adds 30 days to the saved 30-day expiry, giving Today + 60.
        Assert.That(New CLS_Control_DemosBAL().GetEntityObject(id).FechaVencimient, [Is].EqualTo(Today.AddDays(60)))
        Run("SNH X1")
        ' An Id that is not a number is rejected before any lookup.
        Assert.That(Dialogs.Shown.Last(), [Is].EqualTo("Id no valido"))
        Dim shown As New Dictionary(Of String, String)
        ' Records the four fields shown in the details window, then closes it.
        Dialogs.Handle(Of Global.Simulador.EmuladorLORVAVEX.Forms.DemoDetailsForm)(Sub(details)
                                                                              For Each name In {"TextEditNombreProyDemo", "TextEditLicencia", "TextEditCorreo", "TextEditCveProyecto"}
                                                                                  shown(name) = Named(details, name).Text
                                                                              Next
                                                                              details.Close()
                                                                          End Sub)
        Run($"SNH {id}")
        Assert.That(shown.Values, [Is].EqualTo({"Tres", "AAAA-BBBB-CCCC-DDDD", "ana@example.com", "TresK"}))
        Dialogs.Answer = DialogResult.Yes
        Run($"SND {id}")
        Assert.That(Dialogs.Shown.Last(), [Is].EqualTo("Demo [Tres] eliminado correctamente."))
        ' After deletion the demo reads back as an empty record with Id 0.
        Assert.That(New CLS_Control_DemosBAL().GetEntityObject(id).Id, [Is].EqualTo(0))
        Run("XYZ")
        ' An unknown key shows a message naming the option.
        Assert.That(Dialogs.Shown.Last(), [Is].EqualTo("No existe la opción: XYZ"))
    End Sub

    <Test>
    Public Sub UpdatesFromTheWebService()
        Run("SNG")
        Assert.That(Dialogs.Shown.Last(), [Is].EqualTo("Proceso de actualización terminado correctamente."))
        [GLOBAL].CONFIG.LicenseSerial = "AAAA-BBBB-CCCC-DDDD"
        ' SNJ runs after the license serial is set. Both updates must report success.
        Run("SNJ")
        Assert.That(Dialogs.Shown.Last(), [Is].EqualTo("Proceso de actualización terminado correctamente."))
    End Sub

    <Test>
    Public Sub GeneralConfigurationDocumentIsSaved()
        ' Seeds a configuration so the document opens with existing values.
        Call New CLS_Config_EmuladorBAL().Save(New CLS_Config_EmuladorInfo With {.Server = "SQLDEMO", .DBUser = "sa", .DiasNotificacion = 5})
        Dialogs.Handle(Of xEBC110014)(Sub(document)
                                          Named(document, "Server").Text = "SQLNUEVO"
                                          ' Queues the save and close on the window's message
                                          ' loop, instead of running them inside the handler,
                                          ' after the Server field has been edited.
                                          document.BeginInvoke(Sub()
                                                                   document.SaveDocument()
                                                                   document.Close()
                                                               End Sub)
                                      End Sub)
        Run("SNI")
        Assert.That(Dialogs.Shown.Last(), [Is].EqualTo("Documento guardado."))
        ' The value edited in the window is what gets loaded back.
        Assert.That(New CLS_Config_EmuladorBAL().LoadGeneralConfiguracion().Server, [Is].EqualTo("SQLNUEVO"))
    End Sub
End Class
