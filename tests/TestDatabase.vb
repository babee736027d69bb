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
        [GLOBAL].CONFIG = New BusinessLayer.CLS_Config99 With {.SystemConnectionString = connectionString, .Server = Server, .Username = "sa", .Password = "secret"}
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

    Public Function Query(sql As String) As DataTable
        Return SqlHelper.ExecuteDatatable(sql, [GLOBAL].CONFIG.SystemConnectionString)
    End Function
End Module
