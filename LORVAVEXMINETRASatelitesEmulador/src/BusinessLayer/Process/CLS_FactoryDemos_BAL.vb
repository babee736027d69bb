Imports LORVAVEX.MINETRA.CoreFoundation
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.DataLayer
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects
Imports LORVAVEX.PROCNASA.BackgroundTask
Imports LORVAVEX.PROCNASA.DataAccess
Namespace BusinessLayer.Process
''' <summary>
''' Demo environments are built by CreateDemos as a fixed chain of steps on one
''' CLS_Control_DemosInfo, and DeleteDemo tears them down. The public instance methods are the
''' steps; the Shared methods at the end drive whole demos or batches of demos.
''' </summary>
Public Class CLS_FactoryDemos_BAL
    ''' <summary>
    ''' Only the progress overload of GeneratePaths takes this delegate; the other
    ''' progress-reporting methods take CLS_FuncionesBAL.SendProgress instead.
    ''' </summary>
    Delegate Sub SendProgress(ByVal Message As String)

    ''' <summary>
    ''' RestoreDatabases assigns a fresh instance just before RestoreData runs.
    ''' </summary>
    Public Property Callback As CLS_BackgroundCallBack
    Public Property Num_Doc As Integer
    ''' <summary>
    ''' RestoreData reads this to decide whether to measure the age of the Ebook backup file;
    ''' RestoreDatabases sets it to Administrador.
    ''' </summary>
    Public Property OriginType As CLS_Enum.OriginType

    ''' <summary>
    ''' The naming work is done by CLS_FuncionesBAL.SetNewNamesDatabaseDemo on the same DemoInfo
    ''' instance. True is returned only when that call does not throw, and any exception reaches the
    ''' caller.
    ''' </summary>
    Public Function GeneratePaths(ByRef DemoInfo As CLS_Control_DemosInfo) As Boolean
        Try
            CLS_FuncionesBAL.SetNewNamesDatabaseDemo(DemoInfo)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Message is invoked before any work, so a Nothing delegate raises NullReferenceException
    ''' before the silent overload is reached.
    ''' </summary>
    Public Function GeneratePaths(ByRef DemoInfo As CLS_Control_DemosInfo, ByVal Message As SendProgress) As Boolean
        Try
            Message.Invoke("Generando directorios...")
            Return Me.GeneratePaths(DemoInfo)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Copies from DemoInfo.DirectorioDlls into DemoInfo.RutaMinetra; CreateDemos calls this after
    ''' GeneratePaths has run on the same DemoInfo.
    ''' </summary>
    Public Function CopyFiles(ByRef DemoInfo As CLS_Control_DemosInfo) As Boolean
        Try
            CLS_FuncionesBAL.CopyFiles(DemoInfo.DirectorioDlls, DemoInfo.RutaMinetra)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Message is also handed to CLS_FuncionesBAL.CopyFiles, so the copy routine can report its own
    ''' progress through the same delegate.
    ''' </summary>
    Public Function CopyFiles(ByRef DemoInfo As CLS_Control_DemosInfo, ByVal Message As CLS_FuncionesBAL.SendProgress) As Boolean
        Try
            Message.Invoke("Copiando archivos...")
            CLS_FuncionesBAL.CopyFiles(DemoInfo.DirectorioDlls, DemoInfo.RutaMinetra, Message)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Creates the directory user and the license group, then links them. The user name is
    ''' UsuarioDemo plus the text before the first hyphen of Licencia, e.g. "juan" and
    ''' "AB12-CD34-EF56" give "juan_AB12". A license with no hyphen is used whole. The group name is
    ''' the license with hyphens removed ("AB12CD34EF56"), so every demo under one license shares a
    ''' group. DeleteDemo depends on this sharing when it drops the group only once it is empty.
    ''' </summary>
    Public Function GenerateCredentials(ByRef DemoInfo As CLS_Control_DemosInfo) As Boolean
        Dim UserAD As CLS_ADUser_Info
        Dim GroupAD As CLS_ADGroup_Info
        Dim ConfiguracionInfo As CLS_Config_EmuladorInfo

        Try
            UserAD = New CLS_ADUser_Info() With {
                .Name = $"{DemoInfo.UsuarioDemo}_{DemoInfo.Licencia.Split("-")(0)}",
                .SamAccountName = $"{DemoInfo.UsuarioDemo}_{DemoInfo.Licencia.Split("-")(0)}",
                .Description = "Usuario de demostracion",
                .DisplayName = DemoInfo.UsuarioDemo,
                .Surname = "Surname",
                .GivenName = "GivenName",
                .Email = DemoInfo.CorreoDemo,
                .Enabled = True,
                .Password = GenerateDemoPassword(),
                .PasswordNeverExpires = True
            }

            GroupAD = New CLS_ADGroup_Info() With {
                .Name = DemoInfo.Licencia.Replace("-", ""),
                .Description = $"Grupo para usuarios de la licencia {DemoInfo.Licencia}"
            }

            ' The general configuration supplies the domain and the administrative account used
            ' for all three directory calls below.
            ConfiguracionInfo = New CLS_Config_EmuladorBAL().LoadGeneralConfiguracion()

            ' Order matters: AddUserInGroup refers to both objects by name, so the user and the
            ' group are saved first.
            CLS_ActiveDirectory_BAL.SaveUser(UserAD, ConfiguracionInfo.Domain, ConfiguracionInfo.UserAD, ConfiguracionInfo.PasswordAD)
            CLS_ActiveDirectory_BAL.SaveGroup(GroupAD, ConfiguracionInfo.Domain, ConfiguracionInfo.UserAD, ConfiguracionInfo.PasswordAD)
            CLS_ActiveDirectory_BAL.AddUserInGroup(GroupAD.Name, UserAD.SamAccountName, ConfiguracionInfo.Domain, ConfiguracionInfo.UserAD, ConfiguracionInfo.PasswordAD)

            ' Written back because PublishApplicationTSplus, GenerateUrl and DeleteDemo read the
            ' account from DemoInfo rather than from this method.
            DemoInfo.UserAD = UserAD.SamAccountName
            DemoInfo.PasswordAD = UserAD.Password

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Fills the database server, credentials and security code from the general configuration,
    ''' then runs RestoreData. RestoreData validates against DemoInfo.Licencia and passes DemoInfo
    ''' to CreateProject, so the default license is placed there for that call. The caller's license
    ''' is put back afterwards.
    ''' </summary>
    Public Function RestoreDatabases(ByRef DemoInfo As CLS_Control_DemosInfo, ByVal SendMessage As CLS_FuncionesBAL.SendProgress) As Boolean
        Dim Config As CLS_Config_EmuladorInfo
        Dim LicenciaBackup As String

        Try
            Config = New CLS_Config_EmuladorBAL().LoadGeneralConfiguracion()
            ' Keeps the caller's license so it can be restored once RestoreData returns.
            LicenciaBackup = New String(DemoInfo.Licencia)

            DemoInfo.Demo_DB_Server = Config.Server
            DemoInfo.Demo_DB_User = Config.DBUser
            DemoInfo.Demo_DB_Pass = Config.DBPassword
            DemoInfo.CodigoSeguridad = Config.CodigoSeguridad
            DemoInfo.Licencia = Config.LicenciaDefault
            ' RestoreData refuses to run when Generado is True, so the flag is cleared here to let
            ' creation proceed.
            DemoInfo.Generado = False

            Callback = New CLS_BackgroundCallBack
            ' Administrador makes RestoreData compute the age of the Ebook base file.
            OriginType = CLS_Enum.OriginType.Administrador
            RestoreData(DemoInfo, SendMessage)
            DemoInfo.Licencia = LicenciaBackup

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Publishing happens only while AccessLink is empty or whitespace, so a demo that already has
    ''' a link is not appended to AppControl.ini again. The domain passed is its first label
    ''' ("corp.local" gives "corp"). The group is the license without hyphens, matching the group
    ''' built in GenerateCredentials. The trailing backslash is trimmed because PublishApplication
    ''' adds "\Estuder.exe" itself.
    ''' </summary>
    Public Function PublishApplicationTSplus(ByRef DemoInfo As CLS_Control_DemosInfo, ByVal GeneralConfig As CLS_Config_EmuladorInfo) As Boolean
        Try
            If (String.IsNullOrWhiteSpace(DemoInfo.AccessLink)) Then
                PublishApplication(GeneralConfig.PathTSplus, DemoInfo.RutaMinetra.TrimEnd("\"), DemoInfo.NombreProyectoD, GeneralConfig.Domain.Split(".")(0), DemoInfo.UserAD, DemoInfo.Licencia.Replace("-", ""))
            End If
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' RutaMinetra is expected to end with a backslash, since "Estuder.exe" is appended directly.
    ''' For RutaMinetra "D:\Demos\A\", program becomes "D:\\Demos\\A\\Estuder.exe" and startupdir
    ''' becomes "D:\\Demos\\A". UserAD and PasswordAD must already hold the values written by
    ''' GenerateCredentials.
    ''' </summary>
    Public Function GenerateUrl(ByRef DemoInfo As CLS_Control_DemosInfo, ByVal GeneralConfig As CLS_Config_EmuladorInfo) As Boolean
        Dim Format As String
        Try
            Format = "http://{0}/software/html5.html?user={1}&pwd={2}&program={3}&startupdir={4}&params="

            DemoInfo.AccessLink = String.Format(Format, GeneralConfig.BaseUrl, DemoInfo.UserAD, DemoInfo.PasswordAD,
                                                        DemoInfo.RutaMinetra.Replace("\", "\\") & "Estuder.exe",
                                                        DemoInfo.RutaMinetra.TrimEnd("\").Replace("\", "\\"))
            ' Disponible together with Generado is what makes CreateDemos skip the demo and what
            ' makes DeleteDemo remove its external resources.
            DemoInfo.Disponible = True

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#Region "Metodos Privados"

    ''' <summary>
    ''' First checks that none of the three target databases exists. It then restores the Password,
    ''' Estuder and Ebook backups into them, in that order, and registers the project. Because the
    ''' steps run in sequence, a failure on a later restore leaves the earlier databases in place.
    ''' Every error leaves this method as a new exception whose message is prefixed with
    ''' "CreateDemo: ".
    ''' </summary>
    Private Sub RestoreData(ByRef DemoInfo As CLS_Control_DemosInfo, ByVal SendMessage As CLS_FuncionesBAL.SendProgress)
        Dim DemoDAL As CLS_Control_DemosDAL
        Dim DemoBAL As CLS_RequestDemos_BAL
        Dim SolicitudExpirada As Boolean
        Dim FileEbooks As IO.FileInfo
        Dim FechaCreacionFile As DateTime
        Dim DiasDesdeCreacionFile As Integer
        Dim SqlConnectionString As String
        Dim SqlDataDirectory As String
        Dim TableToRestore As DataTable

        Try
            SendMessage.Invoke("Iniciando restauración...")

            DemoDAL = New CLS_Control_DemosDAL()
            DemoBAL = New CLS_RequestDemos_BAL()
            SolicitudExpirada = False

            FileEbooks = New IO.FileInfo(DemoInfo.DB_Ebook_Base)
            If (OriginType = CLS_Enum.OriginType.Administrador) Then

                ' DateDiff by day counts calendar days from the file's creation to today: a file
                ' made 31 days ago gives 31 and sets the flag, while exactly 30 days does not.
                FechaCreacionFile = FileEbooks.CreationTime
                DiasDesdeCreacionFile = DateDiff(DateInterval.Day, FechaCreacionFile, Now.Date)
                If (DiasDesdeCreacionFile > 30) Then
                    SolicitudExpirada = True
                End If
            End If

            If (DemoInfo IsNot Nothing) Then
                ' Generado guards against building the same demo twice; a generated demo ends in
                ' the "already created" exception below.
                If (Not DemoInfo.Generado) Then

                    SendMessage.Invoke("Validando licencia y clave del proyecto...")
                    ' Project name, key, license and security code are validated before any
                    ' database is touched.
                    DemoDAL.ValidateProjectNameAndCode(DemoInfo.NombreProyectoD, DemoInfo.ClavedelProyect, DemoInfo.Licencia, DemoInfo.CodigoSeguridad)

                    SendMessage.Invoke("Validando existencia de base de datos Password...")
                    Dim ExistDb As Boolean = False

                    ' Any failure to connect counts as "not existing", so only a successful
                    ' connection to the named database blocks the restore.
                    Try
                        ExistDb = SqlHelper.VerifyDatabaseConnection(DemoInfo.Demo_DB_Server, DemoInfo.Demo_DB_User, DemoInfo.Demo_DB_Pass, DemoInfo.DB_Password_Dem)
                    Catch ex As Exception
                        ExistDb = False
                    End Try
                    If (ExistDb) Then
                        Throw New Exception($"La base de datos especificada [{DemoInfo.DB_Password_Dem}] ya existe. Favor de especificar otro nombre de base de datos.")
                    End If

                    SendMessage.Invoke("Validando existencia de base de datos Estuder...")
                    Try
                        ExistDb = SqlHelper.VerifyDatabaseConnection(DemoInfo.Demo_DB_Server, DemoInfo.Demo_DB_User, DemoInfo.Demo_DB_Pass, DemoInfo.DB_Estuder_Demo)
                    Catch ex As Exception
                        ExistDb = False
                    End Try
                    If (ExistDb) Then
                        Throw New Exception($"La base de datos especificada [{DemoInfo.DB_Estuder_Demo}] ya existe. Favor de especificar otro nombre de base de datos.")
                    End If

                    SendMessage.Invoke("Validando existencia de base de datos Ebook...")
                    Try
                        ExistDb = SqlHelper.VerifyDatabaseConnection(DemoInfo.Demo_DB_Server, DemoInfo.Demo_DB_User, DemoInfo.Demo_DB_Pass, DemoInfo.DB_Ebook_Demo)
                    Catch ex As Exception
                        ExistDb = False
                    End Try
                    If (ExistDb) Then
                        Throw New Exception($"La base de datos especificada [{DemoInfo.DB_Ebook_Demo}] ya existe. Favor de especificar otro nombre de base de datos.")
                    End If

                    ' The connection targets master because the demo databases do not exist yet;
                    ' the server's own data directory is where the restored files are placed.
                    SqlConnectionString = SqlHelper.BuildSQLConnectionString(DemoInfo.Demo_DB_Server, DemoInfo.Demo_DB_User, DemoInfo.Demo_DB_Pass, "master")
                    SqlDataDirectory = SqlHelper.GetSQLDataDirectory(SqlConnectionString)

                    SendMessage.Invoke("Restaurando DB Password...")
                    ' Each backup's description table is read with the master connection and
                    ' handed to RestoreDatabase together with the new database name and the data
                    ' directory.
                    TableToRestore = SqlHelper.InfoBackUpToRestore(DemoInfo.DB_Password_Bas, SqlConnectionString)
                    SqlHelper.RestoreDatabase(DemoInfo.DB_Password_Dem, DemoInfo.DB_Password_Bas, SqlDataDirectory, TableToRestore, SqlConnectionString)

                    SendMessage.Invoke("Restaurando DB Estuder...")
                    TableToRestore = SqlHelper.InfoBackUpToRestore(DemoInfo.DB_Estuder_Base, SqlConnectionString)
                    SqlHelper.RestoreDatabase(DemoInfo.DB_Estuder_Demo, DemoInfo.DB_Estuder_Base, SqlDataDirectory, TableToRestore, SqlConnectionString)

                    SendMessage.Invoke("Restaurando DB Ebook...")
                    TableToRestore = SqlHelper.InfoBackUpToRestore(DemoInfo.DB_Ebook_Base, SqlConnectionString)
                    SqlHelper.RestoreDatabase(DemoInfo.DB_Ebook_Demo, DemoInfo.DB_Ebook_Base, SqlDataDirectory, TableToRestore, SqlConnectionString)

                    SendMessage.Invoke("Restauración completa...")
                    ' The dataset is loaded only after all three restores, immediately before
                    ' CreateProject uses DemoInfo.
                    DemoDAL.Loaddataset()

                    SendMessage.Invoke("Creando proyecto de minetra...")
                    DemoDAL.CreateProject(DemoInfo)

                    ' Creation is stamped with today's date, and the expiry falls 30 days later.
                    DemoInfo.Generado = True
                    DemoInfo.FechaCreacion = Now.Date
                    DemoInfo.FechaVencimient = DemoInfo.FechaCreacion.AddDays(30)

                    SendMessage.Invoke("Creación completa...")
                Else
                    Throw New Exception("El proyecto ya ha sido creado.")
                End If
            Else
                Throw New Exception("No se encontro el proyecto demo a crear.")
            End If
        Catch ex As Exception
            Throw New Exception($"CreateDemo: {ex.Message}")
        End Try

    End Sub

    ''' <summary>
    ''' Eight bytes from the cryptographic generator become 16 uppercase hex characters once
    ''' BitConverter's hyphens are removed. The fixed "Demo$" prefix and "." suffix make a
    ''' 22-character password containing letters, digits and symbols.
    ''' </summary>
    Private Shared Function GenerateDemoPassword() As String
        Dim Bytes(7) As Byte
        Using Rng As System.Security.Cryptography.RandomNumberGenerator = System.Security.Cryptography.RandomNumberGenerator.Create()
            Rng.GetBytes(Bytes)
        End Using
        Return $"Demo${System.BitConverter.ToString(Bytes).Replace("-", "")}."
    End Function

    ''' <summary>
    ''' Wraps the message and step name in a CLS_BackgroundResponseInfo and raises it on the
    ''' callback it is given, not on the Callback property.
    ''' </summary>
    Private Shared Sub SendMessage(ByVal Callback As CLS_BackgroundCallBack, ByVal StepCustom As String, ByVal Message As String)
        Callback.FireEvent(New CLS_BackgroundResponseInfo() With {.StrValue = Message, .StepCustom = StepCustom})
    End Sub

    ''' <summary>
    ''' Appends one application section to AppControl.ini in PathTSplus after saving a copy as
    ''' AppControl_bak.ini, which is overwritten on each call. The section number is one more than
    ''' the last header found, so when the last header is "[App7]" the new one is "[App8]". With no
    ''' header, App keeps its default and the section is "[App0]".
    ''' </summary>
    Private Sub PublishApplication(ByVal PathTSplus As String, ByVal PathMinetra As String, ByVal DemoName As String, ByVal Domain As String, ByVal UserAd As String, ByVal GroupAd As String)
        Dim CurrentArray As String() = Nothing
        Dim PathAppControl As String = IO.Path.Combine(PathTSplus, "AppControl.ini")
        Dim PathAppControlBak As String = IO.Path.Combine(PathTSplus, "AppControl_bak.ini")
        Dim CurrentAppArray As String()
        Dim App As Integer


        Try
            ' A missing file stops the method before any backup is written.
            If (Not IO.File.Exists(PathAppControl)) Then
                Throw New Exception("No se encontro el archivo de configuración")
            End If

            CurrentArray = IO.File.ReadAllLines(PathAppControl)
            Try
                IO.File.WriteAllLines(PathAppControlBak, CurrentArray)
            Catch ex As Exception
                Throw New Exception("No se pudo crear el archivo de respaldo.")
            End Try

            CurrentAppArray = IO.File.ReadAllLines(PathAppControl)
            If (CurrentAppArray IsNot Nothing AndAlso CurrentAppArray.Length > 0) Then
                Dim CurrentId As String = ""
                For Each LineInfo As String In CurrentAppArray
                    ' A header is any line containing "[", "App" and "]". If text is left after
                    ' stripping those, as with "[AppControl]", CInt throws and the Catch below
                    ' rewrites the original content.
                    If (LineInfo.Contains("[") AndAlso LineInfo.Contains("App") AndAlso LineInfo.Contains("]")) Then
                        CurrentId = LineInfo
                        CurrentId = CurrentId.Replace("[", "")
                        CurrentId = CurrentId.Replace("App", "")
                        CurrentId = CurrentId.Replace("]", "")
                    End If
                Next
                If CurrentId <> "" Then App = CInt(CurrentId) + 1
            End If

            ' The leading blank line separates the new section from the one before it.
            Dim Sb As New Text.StringBuilder
            Sb.AppendLine()
            Sb.AppendLine($"[App{App}]")
            Sb.AppendLine($"appname={DemoName}")
            Sb.AppendLine($"path={PathMinetra}\Estuder.exe")
            Sb.AppendLine($"startup={PathMinetra}")
            Sb.AppendLine("cmdline=")
            Sb.AppendLine($"groups={Domain}\{GroupAd}")
            Sb.AppendLine($"users={Domain}\{UserAd}")
            Sb.AppendLine("maximized=no")
            Sb.AppendLine("minimized=no")
            Sb.AppendLine("hide=no")
            Sb.AppendLine("all_users=no")
            Sb.AppendLine("folder=")
            ' TrimEnd drops the final line break. The text contains no null character, so the
            ' split yields one element holding the whole section with its embedded line breaks,
            ' and it is written in UTF-16.
            IO.File.AppendAllLines(PathAppControl, Sb.ToString.TrimEnd.Split(vbNullChar), System.Text.Encoding.GetEncoding("UTF-16"))
        Catch ex As Exception
            Try
                IO.File.WriteAllLines(PathAppControl, CurrentArray, System.Text.Encoding.GetEncoding("UTF-16"))
            Catch
            End Try
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Removes the section whose appname equals AppName, ignoring case, and renumbers the headers
    ''' after it. A copy is saved as AppControl_delete_bak.ini first. The lines are rebuilt joined
    ''' with line feeds and written back in UTF-16.
    ''' </summary>
    Private Shared Function DeleteAppTSplus(ByVal PathTSplus As String, ByVal AppName As String) As Boolean

        Dim CurrentArray As String() = Nothing
        Dim PathAppControl As String = IO.Path.Combine(PathTSplus, "AppControl.ini")
        Dim PathAppControlBak As String = IO.Path.Combine(PathTSplus, "AppControl_delete_bak.ini")
        ' Once a match is found, the 11 lines after the appname line are dropped. These are the
        ' ten settings PublishApplication writes plus the blank line before the next header.
        Dim linestoHide As Integer = 12
        Dim linecounter As Integer = 1
        Dim isProcessing As Boolean = False
        Dim listedStrings = New List(Of String)()
        Dim AppNumber As Integer
        Dim AppContainer As Integer = 0


        Try

            If (Not IO.File.Exists(PathAppControl)) Then
                Throw New Exception("No se encontro el archivo de configuración")
            End If

            CurrentArray = IO.File.ReadAllLines(PathAppControl)
            Try
                If (CurrentArray IsNot Nothing) Then
                    IO.File.WriteAllLines(PathAppControlBak, CurrentArray)
                End If
            Catch ex As Exception
                Throw New Exception("No se pudo crear el archivo de respaldo.")
            End Try


            Using reader As New IO.StreamReader(PathAppControl)
                Dim line As String
                Do
                    line = reader.ReadLine()
                    If (line Is Nothing) Then
                        ' Continue Do jumps to the Loop While test, which is False once ReadLine
                        ' returns Nothing, so the loop ends there.
                        Continue Do
                    End If

                    If (line.Contains("[") AndAlso line.Contains("App") AndAlso line.Contains("]")) Then
                        Dim NumberText As System.Text.RegularExpressions.Match
                        ' AppNumber takes the first run of digits in the header, and AppContainer
                        ' counts the headers seen so far.
                        NumberText = System.Text.RegularExpressions.Regex.Match(line, "(\d+)")
                        If (NumberText.Success) Then
                            AppNumber = CInt(NumberText.Value)
                        End If

                        AppContainer += 1
                    End If

                    If (line.Contains("appname") AndAlso line.Contains("=")) Then
                        ' On a match, the header just stored is removed from the output and
                        ' AppContainer is reduced by one, so later headers count as if the removed
                        ' section did not exist.
                        If (String.Equals(line.Split("=")(1), AppName, StringComparison.OrdinalIgnoreCase)) Then
                            isProcessing = True
                            AppContainer -= 1
                            If (linecounter = 1) Then
                                listedStrings.Remove(listedStrings(listedStrings.Count - 1))
                            End If
                        End If
                        listedStrings.Add(line + vbLf)
                    Else
                        If isProcessing AndAlso linecounter < linestoHide Then
                            ' The first skipped step also removes the matching appname line, which
                            ' was added to the output just before.
                            If (linecounter = 1) Then
                                listedStrings.Remove(listedStrings(listedStrings.Count - 1))
                            End If

                            If (linecounter >= linestoHide) Then
                                isProcessing = False
                            End If
                            linecounter += 1
                        Else
                            If (line.Contains("[") AndAlso line.Contains("App") AndAlso line.Contains("]")) Then
                                ' Headers after a removal take the lower number. For example, with
                                ' App1, App2 and App3 and App2 deleted, the header App3 is written
                                ' as App2 because AppContainer (2) is less than AppNumber (3).
                                line = $"[App{If(AppContainer < AppNumber, AppNumber - 1, AppContainer)}]"
                            End If
                            listedStrings.Add(line + vbLf)
                        End If
                    End If
                Loop While line IsNot Nothing
            End Using

            Dim output As String = String.Empty
            For Each Item As String In listedStrings
                output += Item
            Next
            ' The rewrite replaces the whole file; the Catch below restores the lines read at the
            ' start if anything fails.
            IO.File.WriteAllText(PathAppControl, output, System.Text.Encoding.GetEncoding("UTF-16"))
            Return True
        Catch ex As Exception
            Try
                IO.File.WriteAllLines(PathAppControl, CurrentArray, System.Text.Encoding.GetEncoding("UTF-16"))
            Catch
            End Try
            Throw ex
        End Try
    End Function

#End Region

#Region "Operaciones Estaticas"
    ''' <summary>
    ''' Loads the request by Id and removes its external pieces only when it is both Disponible and
    ''' Generado. Those pieces are the license-server project, the demo folder, the directory user
    ''' and group, and the application section. The catalog record is deleted in every case. Errors
    ''' are rethrown with a "DeleteDemo: " prefix after the global configuration is restored.
    ''' </summary>
    Public Shared Function DeleteDemo(ByVal IdDemo As Integer, ByVal SendProgress As CLS_FuncionesBAL.SendProgress) As Boolean
        Dim RequestDemoInfo As CLS_Control_DemosInfo
        Dim RequestDemo As CLS_RequestDemos_BAL
        Dim CuentaEmuladorInfo As CLS_Config_EmuladorInfo
        Dim ConfigEmuladorBAL As CLS_Config_EmuladorBAL
        Dim RequestDemoDAL As CLS_RequestDemos_DAL
        Dim ConfigBackup As PROCNASA.BusinessLayer.CLS_Config99

        Try
            RequestDemoInfo = New CLS_Control_DemosInfo
            RequestDemo = New CLS_RequestDemos_BAL
            ConfigEmuladorBAL = New CLS_Config_EmuladorBAL
            CuentaEmuladorInfo = ConfigEmuladorBAL.LoadGeneralConfiguracion()

            RequestDemoDAL = New CLS_RequestDemos_DAL()

            RequestDemoInfo = RequestDemo.GetRequestById(IdDemo)
            If (RequestDemoInfo Is Nothing) Then
                Throw New Exception("No se cargo el demo")
            End If

            SendProgress.Invoke("Verificando proyecto demo a eliminar...")
            If (RequestDemoInfo.Disponible AndAlso RequestDemoInfo.Generado) Then
                ConfigBackup = PROCNASA.GLOBAL.CONFIG

                Dim LastCharacter As String
                ' Mid with the length as the start picks the last character; a trailing backslash
                ' is added so the folder path is complete for CLS_Config99.
                LastCharacter = Mid(RequestDemoInfo.RutaMinetra, RequestDemoInfo.RutaMinetra.Length, 1)
                If (Not LastCharacter = "\") Then RequestDemoInfo.RutaMinetra += "\"

                ' The global configuration is swapped for the one read from the demo folder so its
                ' project name and code can be checked; the saved copy is put back before the
                ' folder is deleted and also in the Catch.
                PROCNASA.GLOBAL.CONFIG = New PROCNASA.BusinessLayer.CLS_Config99("Lorvavex", RequestDemoInfo.RutaMinetra)
                PROCNASA.GLOBAL.CONFIG.Read()
                ' A name mismatch stops the deletion before anything is removed from the license
                ' server.
                If (Not RequestDemoInfo.NombreProyectoD = PROCNASA.GLOBAL.CONFIG.ProjectName) Then
                    Throw New Exception("Lorvavex.sys no conincide con el nombre del proyecto demo.")
                End If
                Dim CodigoProyectoDemo As Integer
                CodigoProyectoDemo = PROCNASA.GLOBAL.CONFIG.ProjectCode

                SendProgress.Invoke($"Obteniendo datos de proyecto {vbNewLine}demo a eliminar...")
                RequestDemoDAL.ValidateLicenceAndSecurityCode(CuentaEmuladorInfo.LicenciaDefault, CuentaEmuladorInfo.CodigoSeguridad)

                Dim ProjectDemoCH As New CHK_NET.EntityObjects.CLS_ProjectInfo
                Dim ProjectDemoCHBAL As New Chk_Net.BusinessLayer.CLS_Project
                ' The project is looked up by code first. Only when that returns Nothing is the
                ' license web service queried, with encrypted header credentials. Its result is
                ' then copied into a CLS_ProjectInfo with IdSerial 0 and an empty LicenseSerial.
                ProjectDemoCH = ProjectDemoCHBAL.GetProjectFromSys(Convert.ToInt32(CodigoProyectoDemo))


                Dim project_net As New MinetraLicenseService.CLS_ProjectInfo
                If ProjectDemoCH Is Nothing Then
                    Dim Service As New MinetraLicenseService.Service
                    Service.AuthSoapHdValue = New MinetraLicenseService.AuthSoapHd()
                    Service.AuthSoapHdValue.UserName() = PROCNASA.BusinessLayer.CLS_Encryption.Encrypt("SERVICE_USER_PLACEHOLDER")
                    Service.AuthSoapHdValue.Password() = PROCNASA.BusinessLayer.CLS_Encryption.Encrypt("SERVICE_PASSWORD_PLACEHOLDER")
                    project_net = Service.GetProject(CodigoProyectoDemo)
                    If Not project_net Is Nothing Then
                        ProjectDemoCH = New CHK_NET.EntityObjects.CLS_ProjectInfo()
                        With ProjectDemoCH
                            .EstuderDatabase = project_net.EstuderDatabsase
                            .EstuderPassword = project_net.EstuderPassword
                            .PasswordDatabase = project_net.PasswordDatabase
                            .PasswordPassword = project_net.PasswordPassword
                            .EbookDatabase = project_net.EbookDatabase
                            .EbookPassword = project_net.EbookPassword
                            .ConfigurationName = project_net.ConfigurationName
                            .PasswordServer = project_net.PasswordServer
                            .PasswordUser = project_net.PasswordUser
                            .IdSerial = 0
                            .Id = project_net.Id
                            .LicenseObjectId = project_net.LicenseObjectId
                            .LicenseSerial = String.Empty
                        End With
                    End If
                End If


                If (ProjectDemoCH Is Nothing) Then
                    Throw New Exception("Proyecto no encontrado.")
                End If

                SendProgress.Invoke($"Eliminando proyecto demo {vbNewLine}de servidor de licencias...")
                Dim CHK As New Chk_Net.BusinessLayer.CLS_LicenseServiceProxy()
                CHK.ActiveService = Chk_Net.BusinessLayer.CLS_LicenseServiceProxy.eActiveService.VisualStudio
                CHK.DeleteProject(ProjectDemoCH)

                SendProgress.Invoke("Eliminando area de minetra...")
                PROCNASA.GLOBAL.CONFIG = ConfigBackup
                ' Errors while deleting the folder are ignored so that directory and catalog
                ' cleanup still run.
                Try
                    If (IO.Directory.Exists(RequestDemoInfo.RutaMinetra)) Then
                        My.Computer.FileSystem.DeleteDirectory(RequestDemoInfo.RutaMinetra, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    End If
                Catch ex As Exception
                End Try

                SendProgress.Invoke("Eliminado datos de active directory...")
                ' A user shared with other demos is kept.
                If (Not RequestDemoDAL.UserIsUsedInOtherDemos(RequestDemoInfo.UserAD)) Then
                    CLS_ActiveDirectory_BAL.DeleteUser(RequestDemoInfo.UserAD, CuentaEmuladorInfo.Domain, CuentaEmuladorInfo.UserAD, CuentaEmuladorInfo.PasswordAD)
                End If

                ' The group is shared by every demo of the license (see GenerateCredentials), so
                ' it is removed only when no users remain in it; this check runs after the user
                ' deletion so that deletion is counted.
                If (CLS_ActiveDirectory_BAL.CountUsersInGroup(RequestDemoInfo.Licencia.Replace("-", ""), CuentaEmuladorInfo.Domain, CuentaEmuladorInfo.UserAD, CuentaEmuladorInfo.PasswordAD) = 0) Then
                    CLS_ActiveDirectory_BAL.DeleteGroup(RequestDemoInfo.Licencia.Replace("-", ""), CuentaEmuladorInfo.Domain, CuentaEmuladorInfo.UserAD, CuentaEmuladorInfo.PasswordAD)
                End If

                ' The section is matched by NombreProyectoD, the same value PublishApplication
                ' wrote as appname.
                DeleteAppTSplus(CuentaEmuladorInfo.PathTSplus, RequestDemoInfo.NombreProyectoD)
            End If

            SendProgress.Invoke($"Eliminando registro de {vbNewLine}catalogo de areas demo...")
            RequestDemoDAL.Delete(RequestDemoInfo.Id)

            Return True
        Catch ex As Exception
            If ConfigBackup IsNot Nothing Then PROCNASA.GLOBAL.CONFIG = ConfigBackup
            Throw New Exception($"DeleteDemo: {ex.Message}")
        End Try
    End Function

    ''' <summary>
    ''' Runs the creation steps in a fixed order on a new instance, so Callback and OriginType are
    ''' set on that instance, not on this one. Each step depends on the ones before it.
    ''' GeneratePaths sets the names and paths that CopyFiles uses. GenerateCredentials fills UserAD
    ''' and PasswordAD, which the publish and URL steps need. RestoreDatabases marks the demo as
    ''' generated. GenerateUrl sets AccessLink and Disponible. A failure stops the sequence, leaves
    ''' completed steps as they are, restores the global configuration and skips the save.
    ''' </summary>
    Public Function CreateDemos(ByVal Demoinfo As CLS_Control_DemosInfo, ByVal MessageProgress As CLS_FuncionesBAL.SendProgress) As Boolean
        Dim ConfigBackup As PROCNASA.BusinessLayer.CLS_Config99
        Dim DemoBAL As CLS_RequestDemos_BAL
        Dim FactoryDemosBAL As CLS_FactoryDemos_BAL
        Dim ConfigEmuladorBAL As CLS_Config_EmuladorBAL
        Dim ConfigEmuladorInfo As CLS_Config_EmuladorInfo


        Try

            ConfigBackup = PROCNASA.GLOBAL.CONFIG
            DemoBAL = New CLS_RequestDemos_BAL()
            FactoryDemosBAL = New CLS_FactoryDemos_BAL()
            ConfigEmuladorBAL = New CLS_Config_EmuladorBAL()
            ConfigEmuladorInfo = ConfigEmuladorBAL.LoadGeneralConfiguracion()

            MessageProgress.Invoke("Obteniendo información...")

            If (Demoinfo Is Nothing) Then
                Throw New Exception("No existe la solicitud enviada")
            End If

            ' A demo that is already generated and available is reported as success without any
            ' work.
            If (Demoinfo.Generado And Demoinfo.Disponible) Then Return True

            MessageProgress.Invoke("Generando nuevos directorios...")
            FactoryDemosBAL.GeneratePaths(Demoinfo)

            MessageProgress.Invoke("Copiando archivos...")
            FactoryDemosBAL.CopyFiles(Demoinfo, MessageProgress)

            MessageProgress.Invoke("Generando credenciales...")
            FactoryDemosBAL.GenerateCredentials(Demoinfo)

            MessageProgress.Invoke("Restaurando base de datos...")
            FactoryDemosBAL.RestoreDatabases(Demoinfo, MessageProgress)

            MessageProgress.Invoke("Publicando aplicación...")
            FactoryDemosBAL.PublishApplicationTSplus(Demoinfo, ConfigEmuladorInfo)

            MessageProgress.Invoke("Generando url de acceso...")
            FactoryDemosBAL.GenerateUrl(Demoinfo, ConfigEmuladorInfo)

            ' The global configuration is restored before saving so Save runs under the
            ' configuration that was active on entry.
            PROCNASA.GLOBAL.CONFIG = ConfigBackup
            DemoBAL.Save(Demoinfo)

            Return True
        Catch ex As Exception
            PROCNASA.GLOBAL.CONFIG = ConfigBackup
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Pending requests are built one at a time through CreateDemos; the first failure ends the
    ''' loop, and the remaining requests are not attempted.
    ''' </summary>
    Public Function CreateDemosAuto(ByVal MessageProgress As CLS_FuncionesBAL.SendProgress) As Boolean

        Dim WebRequestDemosInfo As List(Of CLS_Control_DemosInfo)
        Dim WebRequestDemosBAL As CLS_RequestDemos_BAL

        Try
            WebRequestDemosBAL = New CLS_RequestDemos_BAL()

            WebRequestDemosInfo = WebRequestDemosBAL.DemosPendientes()

            For Each Demo As CLS_Control_DemosInfo In WebRequestDemosInfo
                CreateDemos(Demo, MessageProgress)
            Next

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Each expired demo is deleted through DeleteDemo by Id, which reloads the request itself; the
    ''' first failure stops the loop and propagates.
    ''' </summary>
    Public Function DeleteDemosExpired(ByVal MessageProgress As CLS_FuncionesBAL.SendProgress)

        Dim DemoBAL As CLS_RequestDemos_BAL
        Dim CatalogoDemos As List(Of CLS_Control_DemosInfo)

        Try
            DemoBAL = New CLS_RequestDemos_BAL()
            CatalogoDemos = DemoBAL.GetDemosExpired

            For Each DemoInfo As CLS_Control_DemosInfo In CatalogoDemos
                DeleteDemo(DemoInfo.Id, MessageProgress)
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

End Class
End Namespace
