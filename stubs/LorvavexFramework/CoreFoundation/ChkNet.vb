' Stand-in for the framework's project and licence layer (CHK_NET) and the licence web service. The
' licence server is not to be had: its stand-in always refuses. Projects registered locally are records
' of dbProjects in the system database; the databases of a project live on the SQLite stand-in.
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects

Namespace LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
    Public Class CLS_ProjectInfo
        Public Property Id As Integer
        Public Property ClientId As Integer
        Public Property ConfigurationName As String
        Public Property ProjectKey As String
        Public Property CreationDate As Date
        Public Property Exe_Version As String
        Public Property IdSerial As Integer
        Public Property LicenseObjectId As String
        Public Property LicenseSerial As String
        Public Property EbookServer As String
        Public Property EbookUser As String
        Public Property EbookPassword As String
        Public Property EbookDatabase As String
        Public Property EstuderServer As String
        Public Property EstuderUser As String
        Public Property EstuderPassword As String
        Public Property EstuderDatabase As String
        Public Property PasswordServer As String
        Public Property PasswordUser As String
        Public Property PasswordPassword As String
        Public Property PasswordDatabase As String
    End Class

    Public Class CLS_LicenseInfo
        Public Property Id As Integer
        Public Property ClientId As Integer
        Public Property LicenseKey As String
        Public Property SerialKey As String
        Public Property SecurityCode As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
    ''' <summary>Proxy of the licence server; the stand-in always refuses.</summary>
    Public Class CLS_LicenseServiceProxy
        Public Enum eActiveService
            SOAP
            WebService
            Secondary
            VisualStudio
            LORVAVEX1_1_0
        End Enum

        Public Property ActiveService As eActiveService

        Public Function GetLicense(serial As String) As CLS_LicenseInfo
            Return Nothing
        End Function

        Public Function ValidateLicense(license As CLS_LicenseInfo) As Boolean
            Return False
        End Function

        Public Function GetProjects(serialKey As String) As List(Of CLS_ProjectInfo)
            Return Nothing
        End Function

        Public Function CreateProject(project As CLS_ProjectInfo) As Integer
            Throw New Exception("El servidor de licencias rechazó registrar el proyecto.")
        End Function

        Public Sub DeleteProject(project As CLS_ProjectInfo)
            Throw New Exception("El servidor de licencias rechazó eliminar el proyecto.")
        End Sub
    End Class

    ''' <summary>A project's databases and its local registration.</summary>
    Public Class CLS_Project
        Public Const ProjectsTable As String = "dbProjects"

        Private Shared Function EbookConnection(p As CLS_ProjectInfo) As String
            Return SqlHelper.BuildSQLConnectionString(p.EbookServer, p.EbookUser, p.EbookPassword, p.EbookDatabase)
        End Function

        Private Shared Function EstuderConnection(p As CLS_ProjectInfo) As String
            Return SqlHelper.BuildSQLConnectionString(If(p.EstuderServer, p.EbookServer), If(p.EstuderUser, p.EbookUser), p.EstuderPassword, p.EstuderDatabase)
        End Function

        Private Shared Function PassConnection(p As CLS_ProjectInfo) As String
            Return SqlHelper.BuildSQLConnectionString(p.PasswordServer, p.PasswordUser, p.PasswordPassword, p.PasswordDatabase)
        End Function

        Private Shared Function CreateDatabase(connectionString As String) As Boolean
            Dim file = SqlHelper.DatabasePath(connectionString)
            If IO.File.Exists(file) Then Throw New Exception($"La base de datos {IO.Path.GetFileNameWithoutExtension(file)} ya existe.")
            IO.File.WriteAllBytes(file, New Byte() {})
            Return True
        End Function

        Private Shared Sub Verify(connectionString As String)
            SqlHelper.OpenConnection(connectionString).Dispose()
        End Sub

        Public Function BackupCanBeDone(server As String, user As String, password As String, ebookDb As String, passwordDb As String, estuderDb As String) As Boolean
            Return {ebookDb, passwordDb, estuderDb}.All(Function(db) SqlHelper.VerifyDatabaseConnection(server, user, password, db))
        End Function

        Public Function ConfigurationIsValid(p As CLS_ProjectInfo, windowsAuth As Boolean) As Boolean
            Dim required = {p.ConfigurationName, p.EbookServer, p.EbookDatabase, p.EstuderDatabase, p.PasswordServer, p.PasswordDatabase}
            Return required.All(Function(v) Not String.IsNullOrWhiteSpace(v)) AndAlso (windowsAuth OrElse Not String.IsNullOrWhiteSpace(p.EbookUser))
        End Function

        Public Function CreatePassDatabase(p As CLS_ProjectInfo) As Boolean
            CreateDatabase(PassConnection(p))
            VerifyPasswordsDatabaseSchema(p)
            RecordStore.Save(PassConnection(p), Classes.CLS_USUARIO.TableName, New Classes.CLS_ELEMENTO With {.Login = "LORVAVEX", .Iniciales = "LRV"})
            Return True
        End Function

        Public Function CreateEstuderDatabase(p As CLS_ProjectInfo) As Boolean
            Return CreateDatabase(EstuderConnection(p))
        End Function

        Public Function CreateEbookDatabase(p As CLS_ProjectInfo) As Boolean
            CreateDatabase(EbookConnection(p))
            EbookDatabaseVerification(EbookConnection(p))
            Return True
        End Function

        ''' <summary>Opens the database (it must exist) and adds the users table when it lacks it.</summary>
        Public Sub VerifyPasswordsDatabaseSchema(p As CLS_ProjectInfo)
            PassDatabaseVerification(PassConnection(p))
        End Sub

        Public Sub VerifyEstuderDatabaseSchema(p As CLS_ProjectInfo)
            Verify(EstuderConnection(p))
        End Sub

        Public Sub VerifyEbookDatabaseSchema(p As CLS_ProjectInfo)
            EbookDatabaseVerification(EbookConnection(p))
        End Sub

        Public Function GetConnectionStringsObject(p As CLS_ProjectInfo) As PROCNASA.BusinessLayer.CLS_Config99
            Return New PROCNASA.BusinessLayer.CLS_Config99 With {.ProjectCode = p.Id, .ProjectName = p.ConfigurationName, .LicenseSerial = p.LicenseSerial,
                .Server = p.EbookServer, .Username = p.EbookUser, .Password = p.EbookPassword,
                .SystemConnectionString = EbookConnection(p), .EstuderConnectionString = EstuderConnection(p), .PassConnectionString = PassConnection(p)}
        End Function

        Public Sub EbookDatabaseVerification(connectionString As String)
            eBOOK.DataLayer.BookStore.Open(connectionString).Dispose()
        End Sub

        Public Sub EstuderDatabaseVerification(connectionString As String)
            Verify(connectionString)
        End Sub

        Public Sub PassDatabaseVerification(connectionString As String)
            RecordStore.Open(connectionString, Classes.CLS_USUARIO.TableName, GetType(Classes.CLS_ELEMENTO)).Dispose()
        End Sub

        Public Sub FinaleBookVerificationStruct(connectionString As String)
            EbookDatabaseVerification(connectionString)
        End Sub

        Public Sub SaveLicenseToLocalServer(p As CLS_ProjectInfo, license As CLS_LicenseInfo)
            RecordStore.Save(PROCNASA.[GLOBAL].CONFIG.SystemConnectionString, ProjectsTable, p)
            RecordStore.Save(PROCNASA.[GLOBAL].CONFIG.SystemConnectionString, "dbLicenses", license)
        End Sub

        ''' <summary>The project registered locally under this Id, or Nothing.</summary>
        Public Function GetProjectFromSys(id As Integer) As CLS_ProjectInfo
            If id <= 0 Then Return Nothing
            Return RecordStore.FindBy(PROCNASA.[GLOBAL].CONFIG.SystemConnectionString, ProjectsTable, New CLS_ProjectInfo With {.Id = id}).FirstOrDefault()
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.MinetraLicenseService
    Public Class AuthSoapHd
        Public Property UserName As String
        Public Property Password As String
    End Class

    Public Class CLS_ProjectInfo
        Public Property Id As Integer
        Public Property ConfigurationName As String
        Public Property LicenseObjectId As String
        Public Property EbookDatabase As String
        Public Property EbookPassword As String
        Public Property EstuderDatabsase As String
        Public Property EstuderPassword As String
        Public Property PasswordServer As String
        Public Property PasswordUser As String
        Public Property PasswordDatabase As String
        Public Property PasswordPassword As String
    End Class

    ''' <summary>The licence web service; its stand-in knows no project.</summary>
    Public Class Service
        Public Property AuthSoapHdValue As AuthSoapHd

        Public Function GetProject(id As Integer) As CLS_ProjectInfo
            Return Nothing
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
    Public Class CLS_ProductInfo
        Public Property Id As Integer
        Public Property EstuderVersion As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.Estuder.BusinessLayer
    ''' <summary>The product record of the Estuder (configuration) database.</summary>
    Public Class CLS_ProductInfo
        Public Function Save(product As EntityObjects.CLS_ProductInfo) As Integer
            Return RecordStore.Save(PROCNASA.[GLOBAL].CONFIG.EstuderConnectionString, "dbProduct", product)
        End Function
    End Class
End Namespace
