Imports System.Windows.Forms
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess
Imports Simulador.Forms

''' <summary>The two wizard dialogs, driven through their Next button as a user drives them.</summary>
<TestFixture>
Public Class WizardTests
    ''' <summary>
    ''' The watcher records the text of shown dialogs and answers chosen forms. It is created in
    ''' setup and disposed in teardown, so its handlers don't outlive a test.
    ''' </summary>
    Private Dialogs As DialogWatcher

    <SetUp>
    Public Sub CreateBooks()
        NewSystemDatabase()
        UseConfiguredSettings()
        CreateLibraryBooks()
        ' The emulator configuration gives the wizards their default server, credentials, paths,
        ' licence and security code.
        Call New CLS_Config_EmuladorBAL().Save(New CLS_Config_EmuladorInfo With {.Server = "SQLDEMO", .DBUser = "sa", .DBPassword = "pw", .RutaDefaultDemo = "/demos/",
            .RutaDefaultDlls = "/base/", .LicenciaDefault = "AAAA-BBBB-CCCC-DDDD", .CodigoSeguridad = "1234", .DiasNotificacion = 5})
        ' "Planta" is the only base project, with IdProject 4 and directory /base/planta. The
        ' tests expect both values to appear after the picker closes.
        Call New CLS_Proyectos_BaseDAL().Insert(New CLS_Proyectos_BaseInfo With {.NombreProyectoB = "Planta", .Descripcion = "Base", .DirectorioDlls = "/base/planta",
            .DB_Server = "SQLBASE", .DB_User = "sa", .DB_Pass = "pw", .DB_Ebook = "/b/e.bak", .DB_Estuder = "/b/s.bak", .DB_Password = "/b/p.bak", .IdProject = 4,
            .Detalle = {"A"}.Select(Function(p) New CLS_Proyectos_BaseDETInfo With {.Productos = p}).ToList()})
        ' Project 4 and the default serial go into the local licence store, matching the base
        ' project's IdProject and the configuration's LicenciaDefault.
        Call New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project().SaveLicenseToLocalServer(
            New LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo With {.Id = 4, .ProjectKey = "PLA", .ConfigurationName = "Planta"},
            New LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_LicenseInfo With {.SerialKey = "AAAA-BBBB-CCCC-DDDD"})
        Dialogs = New DialogWatcher
        ' Any form titled "Proyectos Base" gets OK as its DialogResult, which closes a modal form.
        ' The picker therefore returns at once, with Planta as the only choice.
        Dialogs.Handle(Of Form)(Sub(picker) If picker.Text = "Proyectos Base" Then picker.DialogResult = DialogResult.OK)
    End Sub

    <TearDown>
    Public Sub StopAnswering()
        Dialogs.Dispose()
    End Sub

    Private Shared Sub ClickNext(form As Form)
        ' The first visible button labelled either "Next >" or "Solicitar" is clicked, so hidden
        ' buttons are skipped.
        SimuladorTests.Find(Of Button)(form).First(Function(b) b.Visible AndAlso (b.Text = "Next >" OrElse b.Text = "Solicitar")).PerformClick()
    End Sub

    Private Shared Function Edit(form As Form, name As String) As Control
        Return SimuladorTests.Named(form, name)
    End Function

    <Test>
    Public Sub DemoWizardValidatesEachFieldUpToTheLicenceServer()
        ' The same walk runs for both user types, each in a new wizard.
        For Each userType In {CLS_Enum.OriginType.Administrador, CLS_Enum.OriginType.Cliente}
            Using wizard As New DemoWizardForm With {.TipoUsuario = userType}
                wizard.Show()
                ' The first click leaves the opening page. The second reaches the base-project
                ' check with nothing picked.
                ClickNext(wizard)
                ClickNext(wizard)
                Assert.That(Dialogs.Shown.Last(), [Is].EqualTo("No se ha seleccionado proyecto base."))
                ' OnDoubleClick is protected, so reflection raises it to open the picker as a
                ' double click would, and the watcher answers it.
                GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Edit(wizard, "TextEditNombreProcBase"), {EventArgs.Empty})
                Assert.That(Edit(wizard, "TextEditNombreProcBase").Text, [Is].EqualTo("Planta"))
                ClickNext(wizard)
                Assert.That(Edit(wizard, "TextEditDirMinetraBase").Text, [Is].EqualTo("/base/planta"))
                ' Clearing the directory and the demo name makes the next click stop on the
                ' directory check first.
                For Each name In {"TextEditDirMinetraBase", "TextEditNombreProyDemo"}
                    Edit(wizard, name).Text = ""
                Next
                ClickNext(wizard)
                Assert.That(Dialogs.Shown.Last(), [Is].EqualTo("Falta definir el directorio minetra base."))
                ' A field gets a placeholder only when it is still empty, so values filled in from
                ' the base project are kept.
                For Each name In {"TextEditDirMinetraBase", "TextEditDirBackupE", "TextEditDirBackupS", "TextEditDirBackupP", "TextEditServidorBase", "TextEditUsuarioBase",
                                  "TextEditContraseñaBase", "TextEditNombreProyDemo", "TextEditCveProyecto", "TextEditNewNeBook", "TextEditNewNConf", "TextEditNewNPass",
                                  "TextEditServidorDemo", "TextEditUsuario_Demo", "TextEditPasswordDemo", "TextEditCodSeg"}
                    If Edit(wizard, name).Text = "" Then Edit(wizard, name).Text = "x"
                Next
                Edit(wizard, "TextEditLicencia").Text = "AAAA-BBBB-CCCC-DDDD"
                Edit(wizard, "TextEditCorreo").Text = "no-es-correo"
                ClickNext(wizard)
                ' The invalid-email message is checked only for the administrator type. For
                ' clients, the last message at this step is not asserted.
                If userType = CLS_Enum.OriginType.Administrador Then Assert.That(Dialogs.Shown.Last(), [Is].EqualTo("El Email del proyecto demo no es valido."))
                Edit(wizard, "TextEditCorreo").Text = "ana@example.com"
                ClickNext(wizard)
                ' The licence server gives no licence: reading it is the error the page shows, and nothing is saved.
                Assert.That(Dialogs.Shown.Last(), Does.StartWith("Object reference not set to an instance of an object"))
                ' IdDemo staying 0 shows that no local demo row was written.
                Assert.That(wizard.IdDemo, [Is].EqualTo(0))
            End Using
        Next
    End Sub

    <Test>
    Public Sub ProjectWizardSendsThePickedProject()
        Using wizard As New DemoProjectWizardForm With {.TipoUsuario = CLS_Enum.OriginType.Cliente}
            wizard.Show()
            ' BaseServerLayoutControlItem is non-public, so it is read by reflection. For a client
            ' it must never be shown.
            Dim serverItem = GetType(DemoProjectWizardForm).GetProperty("BaseServerLayoutControlItem", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(wizard)
            Assert.That(serverItem.Visibility, [Is].EqualTo(DevExpress.XtraLayout.Utils.LayoutVisibility.Never))
            ClickNext(wizard)
            ' The account page is prefilled from the logged-in user that NewSystemDatabase sets.
            Assert.That({"UserTextEdit", "PasswordTextEdit", "EmailTextEdit"}.Select(Function(n) Edit(wizard, n).Text), [Is].EqualTo({"ADMIN", "admin", "admin@example.com"}))
            ClickNext(wizard)
            Assert.That(Dialogs.Shown.Last(), [Is].EqualTo("No se ha seleccionado proyecto base."))
            ' In this wizard the picker opens on a single click, raised through the protected
            ' OnClick.
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Edit(wizard, "TextEditNombreProcBase"), {EventArgs.Empty})
            Assert.That(Edit(wizard, "TextEditNombreProcBase").Text, [Is].EqualTo("Planta"))
            ClickNext(wizard)
            ' The last click sends the request and saves a local demo. A positive RequestId shows
            ' that the service's id was stored locally.
            Dim local = New CLS_Control_DemosBAL().GetEntityObject(wizard.IdDemo)
            Assert.That(local.RequestId, [Is].GreaterThan(0))
            Assert.That(local.NombreProyectoB, [Is].EqualTo("Planta"))
        End Using
    End Sub
End Class
