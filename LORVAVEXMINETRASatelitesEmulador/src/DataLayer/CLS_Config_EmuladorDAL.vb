' Reads and writes a configuration record kept in a book table. The constructor takes the
' connection string from the global config and resolves the table name from BookName, and every
' query here depends on both. Reads go through the GetEntityObject overloads: one returns a table
' of active rows, one maps a row to an entity, and one fetches a single record by id.
' LoadGeneralConfiguracion and LoadConfigurationDefault reuse the row mapping. Insert and Update
' hand a field list to the book functions, while Delete negates NUM_DOC so that the NUM_DOC > 0
' filters hide the row. Two methods find or create help entries for the book.
Imports MinetraLogic
Imports System.Data.SqlClient
Imports MinetraLogic.MinetraLogic
Imports LORVAVEX.MINETRA.CoreFoundation.Common
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
Imports LORVAVEX.PROCNASA

Namespace DataLayer
    Public Class CLS_Config_EmuladorDAL
        '''<summary>
        '''Nombre del libro
        '''</summary>
        Public Const BookName As String = "Config_Emulador"
        ''' <summary>
        ''' Stays empty unless the constructor found a global config with a connection string. It is
        ''' interpolated straight into the SQL of GetEntityObject, Delete and
        ''' LoadGeneralConfiguracion, so those queries only work after a successful construction.
        ''' </summary>
        Public HeaderTableName As String = String.Empty
        Private m_ConnectionString As String
        ''' <summary>
        ''' Callers can replace the connection string after construction. HeaderTableName is not
        ''' re-resolved when they do.
        ''' </summary>
        Public Property ConnectionString() As String
            Get
                Return m_ConnectionString
            End Get
            Set(ByVal value As String)
                m_ConnectionString = value
            End Set
        End Property
        Public Sub New()
            ' If the config is missing or its connection string is empty, neither ConnectionString
            ' nor HeaderTableName is assigned.
            If LORVAVEX.PROCNASA.GLOBAL.CONFIG IsNot Nothing AndAlso
                Not String.IsNullOrEmpty(LORVAVEX.PROCNASA.GLOBAL.CONFIG.SystemConnectionString) Then
                ConnectionString = LORVAVEX.PROCNASA.GLOBAL.CONFIG.SystemConnectionString

                Dim book_dal As New LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA
                ' The physical table name comes from the book master, looked up by BookName.
                HeaderTableName = book_dal.GetHeaderTableName(BookName)
            End If
        End Sub

        ''' <summary>
        ''' Active rows are those with NUM_DOC &gt; 0, which is the same rule Delete relies on. When
        ''' no rows match, this returns Nothing rather than an empty table, so callers must test for
        ''' Nothing.
        ''' </summary>
        Public Function GetEntityObject() As DataTable
            Try
                Dim sql As String = $"SELECT * FROM {HeaderTableName} WHERE NUM_DOC > 0"
                Dim result As DataTable = LORVAVEX.PROCNASA.DataAccess.SqlHelper.ExecuteDatatable(sql, Me.ConnectionString)
                If result IsNot Nothing AndAlso result.Rows.Count > 0 Then
                    Return result
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                ' The error is written to the console and rethrown as a plain Exception. Its
                ' message is this prefix followed by the original message.
                Dim msg As String = $"CLS_Config_EmuladorDAL.GetEntityObject: {ex.Message}"
                Console.WriteLine(msg)
                Throw New Exception(msg)
            End Try
        End Function

        ''' <summary>
        ''' Copies each column into the entity only when it is not DBNull, so a null column leaves
        ''' the entity's default in place. The columns Num_Doc through PasswordAD must exist in the
        ''' row's table, or the indexer throws and the error is wrapped below.
        ''' </summary>
        Public Function GetEntityObject(ByVal Row As DataRow) As EntityObjects.CLS_Config_EmuladorInfo
            Try
                ' A missing row fails at once, and the catch block adds the method prefix to the
                ' message.
                If Row Is Nothing Then Throw New Exception("No recibí los datos para llenar el objeto entidad.")
                Dim info As New EntityObjects.CLS_Config_EmuladorInfo
                If Row IsNot Nothing Then
                    With info
                        ' The NUM_DOC key becomes the entity Id that Update later uses to find the
                        ' record.
                        If Not IsDBNull(Row("Num_Doc")) Then .Id = Row("Num_Doc")
                        If Not IsDBNull(Row("Server")) Then .Server = Row("Server")
                        If Not IsDBNull(Row("DBUser")) Then .DBUser = Row("DBUser")
                        If Not IsDBNull(Row("RutaDefaultDlls")) Then .RutaDefaultDlls = Row("RutaDefaultDlls")
                        If Not IsDBNull(Row("RutaDefaultDemo")) Then .RutaDefaultDemo = Row("RutaDefaultDemo")
                        If Not IsDBNull(Row("LicenciaDefault")) Then .LicenciaDefault = Row("LicenciaDefault")
                        If Not IsDBNull(Row("CodigoSeguridad")) Then .CodigoSeguridad = Row("CodigoSeguridad")
                        If Not IsDBNull(Row("DBPassword")) Then .DBPassword = Row("DBPassword")
                        If Not IsDBNull(Row("DiasNotificacion")) Then .DiasNotificacion = Row("DiasNotificacion")
                        If Not IsDBNull(Row("Domain")) Then .Domain = Row("Domain")
                        If Not IsDBNull(Row("UserAD")) Then .UserAD = Row("UserAD")
                        If Not IsDBNull(Row("PasswordAD")) Then .PasswordAD = Row("PasswordAD")
                        ' BaseUrl and PathTSplus are read only if the table has those columns, so
                        ' tables without them still map.
                        If Row.Table.Columns.Contains("BaseUrl") Then If Not IsDBNull(Row("BaseUrl")) Then .BaseUrl = Row("BaseUrl")
                        If Row.Table.Columns.Contains("PathTSplus") Then If Not IsDBNull(Row("PathTSplus")) Then .PathTSplus = Row("PathTSplus")
                    End With
                End If

                Return info
            Catch ex As Exception
                Dim msg As String = $"CLS_Config_EmuladorDAL.GetEntityObject: {ex.Message}"
                Console.WriteLine(msg)
                Throw New Exception(msg)
            End Try
        End Function

        ''' <summary>
        ''' The NUM_DOC &gt; 0 condition excludes deleted records. For example, after Delete(3) the
        ''' key is stored as -3, so GetEntityObject(3) finds nothing.
        ''' </summary>
        Public Function GetEntityObject(ByVal Id As Integer) As EntityObjects.CLS_Config_EmuladorInfo
            Try
                Dim sql As String = $"SELECT * FROM {HeaderTableName} WHERE NUM_DOC = {Id} AND NUM_DOC > 0"
                Dim result As DataTable = LORVAVEX.PROCNASA.DataAccess.SqlHelper.ExecuteDatatable(sql, Me.ConnectionString)
                ' When no row matches, the caller gets a new entity with default values instead of
                ' Nothing.
                Dim info As New EntityObjects.CLS_Config_EmuladorInfo
                If result IsNot Nothing AndAlso result.Rows.Count > 0 Then
                    info = GetEntityObject(result.Rows(0))
                End If

                Return info
            Catch ex As Exception
                Dim msg As String = $"CLS_Config_EmuladorDAL.GetEntityObject: {ex.Message}"
                Console.WriteLine(msg)
                Throw New Exception(msg)
            End Try
        End Function

        ''' <summary>
        ''' Sends every field except NUM_DOC, leaving the key to InsertinBook, and returns that
        ''' call's integer result. The field names must match the columns that GetEntityObject(Row)
        ''' reads.
        ''' </summary>
        Public Function Insert(ByVal Config_EmuladorInfo As EntityObjects.CLS_Config_EmuladorInfo) As Integer
            Try
                If Config_EmuladorInfo IsNot Nothing Then
                    With Config_EmuladorInfo
                        Dim colFields As New List(Of LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues)
                        With Config_EmuladorInfo
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("Server", .Server, FieldType.Text))
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DBUser", .DBUser, FieldType.Text))
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("RutaDefaultDlls", .RutaDefaultDlls, FieldType.Text))
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("RutaDefaultDemo", .RutaDefaultDemo, FieldType.Text))
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("LicenciaDefault", .LicenciaDefault, FieldType.Text))
                            ' These two fields and PasswordAD go through the encrypted text type. All
                            ' other text fields are passed as plain text.
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("CodigoSeguridad", .CodigoSeguridad, FieldType.TextEncripted))
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DBPassword", .DBPassword, FieldType.TextEncripted))
                            ' The day count is passed as text with the Numeric type. For example,
                            ' 5 is sent as "5".
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DiasNotificacion", CStr(.DiasNotificacion), FieldType.Numeric))
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("Domain", .Domain, FieldType.Text))
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("UserAD", .UserAD, FieldType.Text))
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("PasswordAD", .PasswordAD, FieldType.TextEncripted))
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("BaseUrl", .BaseUrl, FieldType.Text))
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("PathTSplus", .PathTSplus, FieldType.Text))
                        End With

                        Return LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.Functions.InsertinBook(BookName, colFields, Nothing, ConnectionString)
                    End With
                Else
                    ' A missing entity is reported through the catch block as
                    ' "CLS_Config_EmuladorDAL.Insert: ..." with this message.
                    Throw New Exception("No recibí el parámetro correcto.")
                End If
            Catch ex As Exception
                Dim msg As String = $"CLS_Config_EmuladorDAL.Insert: {ex.Message}"
                Console.WriteLine(msg)
                Throw New Exception(msg)
            End Try
        End Function

        ''' <summary>
        ''' Builds the same field list as Insert, with the same names, order and types. Adding a
        ''' column means changing Insert, Update and the row mapping together.
        ''' </summary>
        Public Function Update(ByVal Config_EmuladorInfo As EntityObjects.CLS_Config_EmuladorInfo) As Integer
            Try
                If Config_EmuladorInfo IsNot Nothing Then
                    With Config_EmuladorInfo
                        Dim colFields As New List(Of LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues)
                        With Config_EmuladorInfo
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("Server", .Server, FieldType.Text))
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DBUser", .DBUser, FieldType.Text))
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("RutaDefaultDlls", .RutaDefaultDlls, FieldType.Text))
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("RutaDefaultDemo", .RutaDefaultDemo, FieldType.Text))
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("LicenciaDefault", .LicenciaDefault, FieldType.Text))
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("CodigoSeguridad", .CodigoSeguridad, FieldType.TextEncripted))
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DBPassword", .DBPassword, FieldType.TextEncripted))
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DiasNotificacion", CStr(.DiasNotificacion), FieldType.Numeric))
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("Domain", .Domain, FieldType.Text))
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("UserAD", .UserAD, FieldType.Text))
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("PasswordAD", .PasswordAD, FieldType.TextEncripted))
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("BaseUrl", .BaseUrl, FieldType.Text))
                            colFields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("PathTSplus", .PathTSplus, FieldType.Text))
                        End With

                        ' The entity's Id, filled from NUM_DOC when it was read, selects which
                        ' record is updated.
                        Return LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.Functions.UpdateinBook(BookName, colFields, Nothing, Config_EmuladorInfo.Id, ConnectionString)
                    End With
                Else
                    Throw New Exception("No recibí el parámetro correcto.")
                End If
            Catch ex As Exception
                Dim msg As String = $"CLS_Config_EmuladorDAL.Update: {ex.Message}"
                Console.WriteLine(msg)
                Throw New Exception(msg)
            End Try
        End Function

        Public Function Delete(ByVal Id As Integer) As Integer
            Dim sql As String = $"UPDATE {HeaderTableName} SET NUM_DOC = NUM_DOC * -1 WHERE NUM_DOC = {Id}; SELECT @@RowCount "
            Return CInt(LORVAVEX.PROCNASA.DataAccess.SqlHelper.ExecuteScalar(sql, Me.ConnectionString))
        End Function

        ''' <summary>
        ''' Returns the first active row, or a new empty entity when there is none. With several
        ''' active rows, the query has no ORDER BY, so it does not fix which row comes back. Errors
        ''' are reported under the GetEntityObject prefix.
        ''' </summary>
        Public Function LoadGeneralConfiguracion() As EntityObjects.CLS_Config_EmuladorInfo
            Try
                Dim sql As String = $"SELECT TOP 1 * FROM {HeaderTableName} WHERE NUM_DOC > 0"
                Dim result As DataTable = LORVAVEX.PROCNASA.DataAccess.SqlHelper.ExecuteDatatable(sql, Me.ConnectionString)
                Dim info As New EntityObjects.CLS_Config_EmuladorInfo
                If result IsNot Nothing AndAlso result.Rows.Count > 0 Then
                    info = GetEntityObject(result.Rows(0))
                End If

                Return info
            Catch ex As Exception
                Dim msg As String = $"CLS_Config_EmuladorDAL.GetEntityObject: {ex.Message}"
                Console.WriteLine(msg)
                Throw New Exception(msg)
            End Try
        End Function

        ''' <summary>
        ''' Returns 0 unless the book exists with an Id above 0. It looks up the help entry by its
        ''' description and returns the first match's Id. If there is no match, it creates the entry
        ''' over the RutaDefaultDlls and RutaDefaultDemo columns and returns the result of Save.
        ''' </summary>
        Public Function GetorCreateHelpEmulador() As Integer
            Try
                Dim book_bal As New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_Book
                Dim book_info As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.CLS_BookInfo = book_bal.GetBook(BookName)
                If book_info IsNot Nothing AndAlso book_info.Id > 0 Then
                    Dim help_bal As New CoreFoundation.eBook.BusinessLayer.CLS_HELP
                    Dim help As New CoreFoundation.eBook.EntityObjects.CLS_TabEstInfo With {.Description = "AYUDA-Conf_Emulador"}
                    ' The search object holds only the description at this point. The same object
                    ' is then filled in and saved when nothing is found.
                    Dim results As List(Of CoreFoundation.eBook.EntityObjects.CLS_TabEstInfo) = help_bal.FindBy(help)
                    If results IsNot Nothing AndAlso results.Count > 0 Then
                        Return results(0).Id
                    Else
                        help.Field1 = "RutaDefaultDlls"
                        help.Field2 = "RutaDefaultDemo"
                        ' For a book with Id 12, the code is "AF4-12".
                        help.Code = "AF4-" & book_info.Id.ToString
                        help.Header1 = "Directorio Minetra Base"
                        help.Header2 = "Directorio Minetra Demos"
                        help.TableName = book_info.HeaderTableName
                        Return help_bal.Save(help)
                    End If
                End If
                Return 0
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Follows the same find-or-create steps as GetorCreateHelpEmulador. The differences are
        ''' the description it looks up and the help entry it builds, which lists the Server and
        ''' DBUser columns.
        ''' </summary>
        Public Function GetorCreateHelpEmuladorServidores() As Integer
            Try
                Dim book_bal As New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_Book
                Dim book_info As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.CLS_BookInfo = book_bal.GetBook(BookName)
                If book_info IsNot Nothing AndAlso book_info.Id > 0 Then
                    Dim help_bal As New CoreFoundation.eBook.BusinessLayer.CLS_HELP
                    Dim help As New CoreFoundation.eBook.EntityObjects.CLS_TabEstInfo With {.Description = "AYUDA-Conf_Servidores"}
                    Dim results As List(Of CoreFoundation.eBook.EntityObjects.CLS_TabEstInfo) = help_bal.FindBy(help)
                    If results IsNot Nothing AndAlso results.Count > 0 Then
                        Return results(0).Id
                    Else
                        help.Field1 = "Server"
                        help.Field2 = "DBUser"
                        ' For book 12, the code is "AF4-12-Servidores", which keeps it apart from
                        ' the "AF4-12" entry above.
                        help.Code = "AF4-" & book_info.Id.ToString & "-Servidores"
                        help.Header1 = "Servidor"
                        help.Header2 = "Usuario"
                        help.TableName = book_info.HeaderTableName
                        Return help_bal.Save(help)
                    End If
                End If
                Return 0
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Loads the general configuration through the business layer. When there is none, it
        ''' builds one from the principal project and saves it. If the project lookup returns
        ''' Nothing, the business layer's result is returned unchanged.
        ''' </summary>
        Public Function LoadConfigurationDefault() As EntityObjects.CLS_Config_EmuladorInfo
            Try
                Dim config_bal As New BusinessLayer.CLS_Config_EmuladorBAL
                Dim result As EntityObjects.CLS_Config_EmuladorInfo = config_bal.LoadGeneralConfiguracion
                ' Covers both a Nothing result and the empty entity that LoadGeneralConfiguracion
                ' returns when no active row exists.
                If result Is Nothing OrElse Not result.Id > 0 Then
                    'toca crearla
                    Dim id_project_principal As Integer = LORVAVEX.PROCNASA.GLOBAL.CONFIG.ProjectCode
                    ' The principal project is found by the ProjectCode in the global config. Its
                    ' database credentials, server and license serial seed the new record.
                    Dim project_info As CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo = New Satelites.EmuladorLORVAVEXCore.BusinessLayer.CLS_FuncionesBAL().ProjectPrincipal(id_project_principal)
                    If project_info IsNot Nothing Then
                        result = New EntityObjects.CLS_Config_EmuladorInfo
                        With result
                            .CodigoSeguridad = ""
                            .DiasNotificacion = 5
                            .DBPassword = project_info.EbookPassword
                            .DBUser = project_info.EbookUser
                            .Server = project_info.EbookServer
                            .LicenciaDefault = project_info.LicenseSerial
                            ' The startup folder plus a trailing backslash. For example,
                            ' C:\App\Bin gives C:\App\Bin\.
                            .RutaDefaultDlls = $"{Application.StartupPath}\"
                            ' Uses the parent of the startup folder. For example, C:\App\Bin gives
                            ' C:\App\Minetra Demos\.
                            .RutaDefaultDemo = $"{IO.Path.GetDirectoryName(Application.StartupPath)}\Minetra Demos\"
                        End With
                        ' The return value of Save is discarded. The method returns the entity
                        ' built above.
                        config_bal.Save(result)
                    End If
                End If

                Return result
            Catch ex As Exception
                ' The original message is kept behind the "LoadConfiguration:" prefix.
                Throw New Exception($"LoadConfiguration: {ex.Message}")
            End Try
        End Function

    End Class
End Namespace
