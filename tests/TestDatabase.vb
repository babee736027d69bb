Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer

''' <summary>Each test gets its own empty system database (a folder of SQLite files) and a logged-in user.</summary>
Public Module TestDatabase
    Public Const Server As String = "TESTSRV"

    Public Function NewSystemDatabase() As String
        Dim root = Path.Combine(Path.GetTempPath(), "lorvavex-tests", Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("LORVAVEX_SQLDATA", root)
        Dim connectionString = SqlHelper.BuildSQLConnectionString(Server, "sa", "secret", "SISTEMA")
        Directory.CreateDirectory(SqlHelper.GetSQLDataDirectory(connectionString))
        File.WriteAllBytes(SqlHelper.DatabasePath(connectionString), New Byte() {})
        Dim estuder = SqlHelper.BuildSQLConnectionString(Server, "sa", "secret", "ESTUDER")
        Dim passwords = SqlHelper.BuildSQLConnectionString(Server, "sa", "secret", "PASSWORDS")
        File.WriteAllBytes(SqlHelper.DatabasePath(estuder), New Byte() {})
        File.WriteAllBytes(SqlHelper.DatabasePath(passwords), New Byte() {})
        [GLOBAL].CONFIG = New BusinessLayer.CLS_Config99 With {.SystemConnectionString = connectionString, .EstuderConnectionString = estuder,
            .PassConnectionString = passwords, .Server = Server, .Username = "sa", .Password = "secret"}
        [GLOBAL].gUsuario = New Classes.CLS_ELEMENTO With {.Login = "ADMIN", .Password = "admin", .Iniciales = "ADM", .Correo = "admin@example.com"}
        Return connectionString
    End Function

    ''' <summary>The host's part: runs the book set-up for the given structures, as a plug-in does.</summary>
    Public Sub CreateBooks(ParamArray structures As CLS_BookStructure())
        Dim plugIn As New BookPlugIn With {.Structures = structures.ToList()}
        Assert.That(plugIn.ExecuteAssemblyBookStructure(), [Is].EqualTo(1))
    End Sub

    Private Class BookPlugIn
        Inherits CLS_AssemblyStructure
        Public Structures As List(Of CLS_BookStructure)
        Public Overrides Function GetDefaultBookStruct() As List(Of CLS_BookStructure)
            Return Structures
        End Function
    End Class

    ''' <summary>The library's four books, as its plug-ins set them up.</summary>
    Public Sub CreateLibraryBooks()
        CreateBooks(New CLS_Config_EmuladorBAL().GetBookStructure("EmuladorLORVAVEXCore"), New CLS_Control_DemosBAL().GetBookStructure("EmuladorLORVAVEXCore"),
                    New CLS_RequestDemos_BAL().GetBookStructure("EmuladorLORVAVEXCore"), New CLS_Proyectos_BaseBAL().GetBookStructure("EmuladorLORVAVEXCore"))
    End Sub

    ''' <summary>
    ''' Applies the library's settings of Tests.dll.config (the web service stand-in's URL): Mono's settings
    ''' provider reads only the entry program's config file, which a test run does not have.
    ''' </summary>
    Private SettingsApplied As Boolean

    Public Sub UseConfiguredSettings()
        If SettingsApplied Then Return
        SettingsApplied = True
        Dim section = CType(Configuration.ConfigurationManager.GetSection("applicationSettings/LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.My.MySettings"), Configuration.ClientSettingsSection)
        Dim settingsType = GetType(CLS_SimuladorWebService_BAL).Assembly.GetType("LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.My.MySettings")
        Dim settings = CType(settingsType.GetProperty("Default").GetValue(Nothing), Configuration.ApplicationSettingsBase)
        For Each setting As Configuration.SettingElement In section.Settings
            settings(setting.Name) = setting.Value.ValueXml.InnerText
        Next
    End Sub

    Public Function Query(sql As String) As DataTable
        Return SqlHelper.ExecuteDatatable(sql, [GLOBAL].CONFIG.SystemConnectionString)
    End Function
End Module
