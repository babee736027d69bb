Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects

Namespace BusinessLayer
    ''' <summary>
    ''' Helpers of the demo processes: the main project, backups, the Estuder launcher and icon files.
    ''' </summary>
    Public Class CLS_FuncionesBAL
        ''' <summary>
        ''' Reports one progress message of a long process.
        ''' </summary>
        Public Delegate Sub SendProgress(ByVal Message As String)

        ''' <summary>
        ''' The project registered under this Id (the base or main project), or Nothing.
        ''' </summary>
        Public Function ProjectPrincipal(ByVal IdProject As Integer) As CLS_ProjectInfo
            Return New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project().GetProjectFromSys(IdProject)
        End Function

        ''' <summary>
        ''' The icon file Resources\&lt;name&gt;.png beside the program, or an empty string when it is missing.
        ''' </summary>
        Public Function GetResourceIcon_Path(ByVal IconName As String) As String
            Dim IconPath As String = IO.Path.Combine(Application.StartupPath, "Resources", IconName & ".png")
            Return If(IO.File.Exists(IconPath), IconPath, String.Empty)
        End Function

        ''' <summary>
        ''' Backs up the project's three databases into TargetDir and points the demo's base backups at them.
        ''' </summary>
        Public Sub BackUpProject(ByVal Server As String, ByVal User As String, ByVal Password As String, ByVal EbookDatabase As String,
                                 ByVal PasswordDatabase As String, ByVal EstuderDatabase As String, ByVal TargetDir As String, ByVal Demo As CLS_Control_DemosInfo)
            Dim Stamp As String = Now.ToString("yyyyMMddHHmmss")
            Dim BackUp = Function(Database As String) As String
                             Dim File As String = IO.Path.Combine(TargetDir, $"{Database}_{Stamp}.bak")
                             Dim ConnectionString As String = LORVAVEX.PROCNASA.DataAccess.SqlHelper.BuildSQLConnectionString(Server, User, Password, Database)
                             LORVAVEX.PROCNASA.DataAccess.SqlHelper.ExecuteNonQuery($"BACKUP DATABASE [{Database}] TO DISK = N'{File.Replace("'", "''")}' WITH INIT", ConnectionString)
                             Return File
                         End Function
            Demo.DB_Ebook_Base = BackUp(EbookDatabase)
            Demo.DB_Password_Bas = BackUp(PasswordDatabase)
            Demo.DB_Estuder_Base = BackUp(EstuderDatabase)
        End Sub

        ''' <summary>
        ''' Writes Estuder.bat, which starts Estuder.exe from its own folder, into the demo folder.
        ''' </summary>
        Public Sub CreateBatEstuder(ByVal Folder As String)
            IO.File.WriteAllText(IO.Path.Combine(Folder, "Estuder.bat"), "@echo off" & vbCrLf & "cd /d ""%~dp0""" & vbCrLf & "start """" ""Estuder.exe""" & vbCrLf)
        End Sub
        ''' <summary>
        ''' Names the demo's three databases after the demo and its folder under the demos folder of the configuration.
        ''' </summary>
        Public Shared Sub SetNewNamesDatabaseDemo(ByRef Demo As CLS_Control_DemosInfo)
            Dim Config As CLS_Config_EmuladorInfo = New CLS_Config_EmuladorBAL().LoadGeneralConfiguracion()
            Dim Name As String = Demo.NombreProyectoD.Trim.Replace(" ", "")
            Demo.DB_Ebook_Demo = $"{Name}_Ebook"
            Demo.DB_Estuder_Demo = $"{Name}_Estuder"
            Demo.DB_Password_Dem = $"{Name}_Password"
            Dim DemosFolder As String = If(Config.RutaDefaultDemo, String.Empty)
            If Not DemosFolder.EndsWith("\") Then DemosFolder &= "\"
            Demo.RutaMinetra = $"{DemosFolder}Minetra_{Name}\"
        End Sub

        ''' <summary>
        ''' Copies the Source folder with all it holds into Target.
        ''' </summary>
        Public Shared Sub CopyFiles(ByVal Source As String, ByVal Target As String)
            CopyFiles(Source, Target, Nothing)
        End Sub

        ''' <summary>
        ''' Copies the Source folder with all it holds into Target, reporting each file copied.
        ''' </summary>
        Public Shared Sub CopyFiles(ByVal Source As String, ByVal Target As String, ByVal Progress As SendProgress)
            IO.Directory.CreateDirectory(Target)
            For Each Folder As String In IO.Directory.GetDirectories(Source, "*", IO.SearchOption.AllDirectories)
                IO.Directory.CreateDirectory(IO.Path.Combine(Target, Folder.Substring(Source.Length).TrimStart(IO.Path.DirectorySeparatorChar, "\"c)))
            Next
            For Each File As String In IO.Directory.GetFiles(Source, "*", IO.SearchOption.AllDirectories)
                Dim Relative As String = File.Substring(Source.Length).TrimStart(IO.Path.DirectorySeparatorChar, "\"c)
                IO.File.Copy(File, IO.Path.Combine(Target, Relative), True)
                If Progress IsNot Nothing Then Progress.Invoke($"Copiando {Relative}...")
            Next
        End Sub
    End Class
End Namespace
