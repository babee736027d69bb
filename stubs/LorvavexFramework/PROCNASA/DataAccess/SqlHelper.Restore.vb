' Stand-in for the restore side of the framework's SqlHelper: a backup is a SQLite database file, and
' restoring it copies it into the server's folder under the new database name.
Namespace LORVAVEX.PROCNASA.DataAccess
    Partial Public Class SqlHelper
        ''' <summary>Describes the backup (as RESTORE FILELISTONLY does): one row with its logical and physical name and size.</summary>
        Public Shared Function InfoBackUpToRestore(backupFile As String, connectionString As String) As DataTable
            If Not File.Exists(backupFile) Then Throw New Exception($"Cannot open backup device '{backupFile}'. Operating system error 2(The system cannot find the file specified.).")
            Using conn As New Mono.Data.Sqlite.SqliteConnection($"Data Source={backupFile};Version=3;Pooling=False;Read Only=True")
                conn.Open()
                Using cmd = conn.CreateCommand()
                    cmd.CommandText = "SELECT COUNT(*) FROM sqlite_master"
                    cmd.ExecuteScalar()
                End Using
            End Using
            Dim info As New DataTable
            info.Columns.Add("LogicalName", GetType(String))
            info.Columns.Add("PhysicalName", GetType(String))
            info.Columns.Add("Type", GetType(String))
            info.Columns.Add("Size", GetType(Long))
            info.Rows.Add(Path.GetFileNameWithoutExtension(backupFile), backupFile, "D", New FileInfo(backupFile).Length)
            Return info
        End Function

        ''' <summary>Restores the backup as database newDatabase in dataDirectory; fails when that database exists.</summary>
        Public Shared Sub RestoreDatabase(newDatabase As String, backupFile As String, dataDirectory As String, info As DataTable, connectionString As String)
            Dim target = Path.Combine(dataDirectory, newDatabase & ".db")
            If File.Exists(target) Then Throw New Exception($"The database '{newDatabase}' already exists.")
            Directory.CreateDirectory(dataDirectory)
            File.Copy(backupFile, target)
        End Sub
    End Class
End Namespace
