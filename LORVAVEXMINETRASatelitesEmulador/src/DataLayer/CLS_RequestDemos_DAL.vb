Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.PROCNASA.Data.GeneralTables
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects
Imports DevExpress.XtraSplashScreen

Namespace DataLayer
    ''' <summary>
    ''' Data access for the Request_Demos book. GetEntityObject maps each row to a
    ''' CLS_Control_DemosInfo. Insert and Update send field lists to the shared book functions.
    ''' Delete negates NUM_DOC instead of removing the row, and every SELECT here filters on NUM_DOC
    ''' &gt; 0, so a record changed by Delete disappears from all reads. DeleteAreaDemo chains the
    ''' license check, the license-server removal, the folder removal and that soft delete, in that
    ''' order.
    ''' </summary>
    Public Class CLS_RequestDemos_DAL
        ''' <summary>
        ''' The same name is used twice: the constructor resolves it to the physical table that all
        ''' SELECT and UPDATE statements read, and InsertinBook and UpdateinBook receive it as the
        ''' write target. Changing it moves both reads and writes.
        ''' </summary>
        Public Const BookName As String = "Request_Demos"

        ''' <summary>
        ''' Stays empty unless the constructor finds a usable configuration. Every statement in this
        ''' class formats this value into its FROM or UPDATE clause, so with an empty name the SQL
        ''' has no table and the query call fails.
        ''' </summary>
        Public HeaderTableName As String = String.Empty

        ''' <summary>
        ''' One proxy is shared by all calls on this instance. ValidateLicenceAndSecurityCode sets
        ''' its active service to SOAP, and DeleteAreaDemo then reuses the same proxy for
        ''' DeleteProject.
        ''' </summary>
        Public LicenseServiceProxy As CLS_LicenseServiceProxy = New CLS_LicenseServiceProxy

        ''' <summary>
        ''' Overwritten on every license validation with whatever GetLicense returned, so it holds
        ''' the last license fetched. It becomes Nothing when that lookup finds nothing.
        ''' </summary>
        Public LicenseInfo As CLS_LicenseInfo = New CLS_LicenseInfo

        ' Objeto clase CLS_ProjectInfo referente al proyecto en curso.
        Public ProjectInfo As CLS_ProjectInfo = New CLS_ProjectInfo

        ''' <summary>
        ''' Both are set by Loaddataset. ProgressRow always refers to the row added most recently.
        ''' </summary>
        Public ProgressRow As ProgressTableRow
        Public ProgressTable As ProgressTableDataTable

        ''' <summary>
        ''' Backing field for ConnectionString. It stays Nothing when the constructor finds no
        ''' configuration.
        ''' </summary>
        Private m_ConnectionString As String
        Public Property ConnectionString() As String
            Get
                Return m_ConnectionString
            End Get
            Set(ByVal value As String)
                m_ConnectionString = value
            End Set
        End Property

        ''' <summary>
        ''' Connection and table name are captured once, from the global configuration as it is at
        ''' construction time. If CONFIG is Nothing or its connection string is empty, both stay
        ''' unset and later queries fail. Replacing the global CONFIG afterwards, as DeleteAreaDemo
        ''' does, does not change an instance that already exists.
        ''' </summary>
        Public Sub New()
            If PROCNASA.GLOBAL.CONFIG IsNot Nothing AndAlso Not String.IsNullOrEmpty(PROCNASA.GLOBAL.CONFIG.SystemConnectionString) Then
                Me.ConnectionString = PROCNASA.GLOBAL.CONFIG.SystemConnectionString

                ' CLS_MAESTRA turns the logical book name into the table name that the SELECT and
                ' UPDATE statements use.
                Dim Maestra As New CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA()
                Me.HeaderTableName = Maestra.GetHeaderTableName(BookName)
            End If
        End Sub

        ''' <summary>
        ''' Copies each column that is not DBNull into the matching property; a DBNull column leaves
        ''' the entity's default in place. Columns are read by name, so a result set without one of
        ''' them throws, except RequestId, which is checked first. Any error is rethrown with a
        ''' method prefix, and when called from the Id overload the prefix appears twice in the
        ''' message.
        ''' </summary>
        Public Function GetEntityObject(ByVal Row As DataRow) As CLS_Control_DemosInfo
            Try
                ' Verificamos que exista un objeto DataRow listo para extraer los datos.
                If Row Is Nothing Then Throw New Exception("No recibí los datos para llenar el objeto entidad.")

                Dim Control_Demos As New CLS_Control_DemosInfo

                If Row IsNot Nothing Then
                    With Control_Demos
                        ' Num_Doc becomes Id. Update passes Id as the record key, and Delete and
                        ' DeleteAreaDemo negate the record with that value.
                        If Not IsDBNull(Row("Num_Doc")) Then .Id = CType(Row("Num_Doc"), Integer)
                        If Not IsDBNull(Row("NombreProyectoD")) Then .NombreProyectoD = CType(Row("NombreProyectoD"), String)
                        If Not IsDBNull(Row("NombreProyectoB")) Then .NombreProyectoB = CType(Row("NombreProyectoB"), String)
                        If Not IsDBNull(Row("DirectorioDlls")) Then .DirectorioDlls = CType(Row("DirectorioDlls"), String)
                        If Not IsDBNull(Row("DB_Server")) Then .DB_Server = CType(Row("DB_Server"), String)
                        If Not IsDBNull(Row("DB_User")) Then .DB_User = CType(Row("DB_User"), String)
                        If Not IsDBNull(Row("Demo_DB_Server")) Then .Demo_DB_Server = CType(Row("Demo_DB_Server"), String)
                        If Not IsDBNull(Row("Demo_DB_User")) Then .Demo_DB_User = CType(Row("Demo_DB_User"), String)
                        If Not IsDBNull(Row("FechaCreacion")) Then .FechaCreacion = CType(Row("FechaCreacion"), Date)
                        If Not IsDBNull(Row("FechaVencimient")) Then .FechaVencimient = CType(Row("FechaVencimient"), Date)
                        If Not IsDBNull(Row("DB_Ebook_Base")) Then .DB_Ebook_Base = CType(Row("DB_Ebook_Base"), String)
                        If Not IsDBNull(Row("DB_Estuder_Base")) Then .DB_Estuder_Base = CType(Row("DB_Estuder_Base"), String)
                        If Not IsDBNull(Row("DB_Password_Bas")) Then .DB_Password_Bas = CType(Row("DB_Password_Bas"), String)
                        If Not IsDBNull(Row("DB_Ebook_Demo")) Then .DB_Ebook_Demo = CType(Row("DB_Ebook_Demo"), String)
                        If Not IsDBNull(Row("DB_Estuder_Demo")) Then .DB_Estuder_Demo = CType(Row("DB_Estuder_Demo"), String)
                        If Not IsDBNull(Row("DB_Password_Dem")) Then .DB_Password_Dem = CType(Row("DB_Password_Dem"), String)
                        If Not IsDBNull(Row("Licencia")) Then .Licencia = CType(Row("Licencia"), String)
                        If Not IsDBNull(Row("Generado")) Then .Generado = CType(Row("Generado"), Boolean)
                        If Not IsDBNull(Row("ClavedelProyect")) Then .ClavedelProyect = CType(Row("ClavedelProyect"), String)
                        If Not IsDBNull(Row("RutaMinetra")) Then .RutaMinetra = CType(Row("RutaMinetra"), String)
                        If Not IsDBNull(Row("DB_Pass")) Then .DB_Pass = CType(Row("DB_Pass"), String)
                        If Not IsDBNull(Row("Demo_DB_Pass")) Then .Demo_DB_Pass = CType(Row("Demo_DB_Pass"), String)
                        If Not IsDBNull(Row("CodigoSeguridad")) Then .CodigoSeguridad = CType(Row("CodigoSeguridad"), String)
                        If Not IsDBNull(Row("Correo")) Then .Correo = CType(Row("Correo"), String)
                        If Not IsDBNull(Row("IdProject")) Then .IdProject = CType(Row("IdProject"), Integer)
                        ' RequestId is the only optional column. Result sets without it leave the
                        ' property at its default instead of throwing, unlike every other column
                        ' read here.
                        If Row.Table.Columns.Contains("RequestId") Then
                            If Not IsDBNull(Row("RequestId")) Then .RequestId = CType(Row("RequestId"), Integer)
                        End If
                        If Not IsDBNull(Row("UsuarioDemo")) Then .UsuarioDemo = CType(Row("UsuarioDemo"), String)
                        If Not IsDBNull(Row("PasswordDemo")) Then .PasswordDemo = CType(Row("PasswordDemo"), String)
                        If Not IsDBNull(Row("AccessLink")) Then .AccessLink = CType(Row("AccessLink"), String)
                        If Not IsDBNull(Row("UserAD")) Then .UserAD = CType(Row("UserAD"), String)
                        If Not IsDBNull(Row("PasswordAD")) Then .PasswordAD = CType(Row("PasswordAD"), String)
                        If Not IsDBNull(Row("Disponible")) Then .Disponible = CType(Row("Disponible"), Boolean)
                        If Not IsDBNull(Row("CorreoDemo")) Then .CorreoDemo = CType(Row("CorreoDemo"), String)
                    End With
                End If

                Return Control_Demos
            Catch ex As Exception
                ' Only the message text carries over: the original exception type and inner
                ' exception are replaced by a plain Exception, and the text is also written to the
                ' console.
                Dim Descripcion As String = String.Format("CLS_Control_DemosDAL.GetEntityObject: {0}", ex.Message)
                Console.WriteLine(Descripcion)
                Throw New Exception(Descripcion)
            End Try
        End Function

        ''' <summary>
        ''' Filtering on NUM_DOC &gt; 0 means an Id of zero or less, or a record already
        ''' soft-deleted, finds nothing. For example, after Delete(5) the row stores -5, so looking
        ''' up 5 matches no row. When nothing matches, this overload returns an empty entity rather
        ''' than Nothing, unlike GetRequestById.
        ''' </summary>
        Public Function GetEntityObject(ByVal Id As Integer) As CLS_Control_DemosInfo
            Try
                ' Construye la sentencia a ejecutar.
                Dim Headerstatement As String = String.Format("SELECT * FROM {0} WHERE NUM_DOC = {1} AND NUM_DOC > 0", HeaderTableName, Id)


                ' Ejecuta la sentencia.
                Dim HeaderTable As DataTable = PROCNASA.DataAccess.SqlHelper.ExecuteDatatable(Headerstatement, Me.ConnectionString)

                ' This default makes the method return a non-null, empty object when the query
                ' finds no row.
                Dim Control_Demos As New CLS_Control_DemosInfo

                ' Only the first row is mapped. NUM_DOC is compared for equality, so at most one
                ' match is expected.
                If HeaderTable IsNot Nothing AndAlso HeaderTable.Rows.Count > 0 Then
                    Control_Demos = Me.GetEntityObject(HeaderTable.Rows(0))
                End If


                Return Control_Demos
            Catch ex As Exception
                Dim Descripcion As String = String.Format("CLS_Control_DemosDAL.GetEntityObject: {0}", ex.Message)
                Console.WriteLine(Descripcion)
                Throw New Exception(Descripcion)
            End Try
        End Function

        ''' <summary>
        ''' Builds one column, value and type triple for each stored field and passes them to
        ''' InsertinBook, with Nothing for its third argument, returning that function's integer
        ''' result unchanged. Id and RequestId are not in the list, so the new row's NUM_DOC is left
        ''' to InsertinBook. A Nothing argument throws and is rewrapped with the Insert prefix.
        ''' </summary>
        Public Function Insert(ByVal Control_DemosInfo As CLS_Control_DemosInfo) As Integer
            Try
                If Control_DemosInfo IsNot Nothing Then
                    With Control_DemosInfo
                        Dim Headerfields As New List(Of CoreFoundation.Common.DataLayer.CLS_FieldValues)
                        With Control_DemosInfo
                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("NombreProyectoD", .NombreProyectoD, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("NombreProyectoB", .NombreProyectoB, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("DirectorioDlls", .DirectorioDlls, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Server", .DB_Server, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_User", .DB_User, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("Demo_DB_Server", .Demo_DB_Server, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))

                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("Demo_DB_User", .Demo_DB_User, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                            ' Dates with a year of 1900 or earlier are left out of the list. An
                            ' unset Date (year 1) is therefore not written, while 1901-01-01 would
                            ' be.
                            If .FechaCreacion.Year > 1900 Then Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("FechaCreacion", .FechaCreacion, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.date))
                            If .FechaVencimient.Year > 1900 Then Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("FechaVencimient", .FechaVencimient, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.date))
                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Ebook_Base", .DB_Ebook_Base, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Estuder_Base", .DB_Estuder_Base, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Password_Bas", .DB_Password_Bas, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Ebook_Demo", .DB_Ebook_Demo, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Estuder_Demo", .DB_Estuder_Demo, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Password_Dem", .DB_Password_Dem, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("Licencia", .Licencia, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                            ' Generado is tagged boolean here, but Disponible further down is
                            ' tagged varchar even though GetEntityObject reads it back as Boolean.
                            ' How a Boolean value is written under that tag depends on
                            ' InsertinBook.
                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("Generado", .Generado, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.boolean))

                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("ClavedelProyect", .ClavedelProyect, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("RutaMinetra", .RutaMinetra, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                            ' Only DB_Pass, Demo_DB_Pass and CodigoSeguridad carry the Encrypt
                            ' tag; the other password-named columns are varchar. GetEntityObject
                            ' reads all of them back as stored, with no decryption in this class.
                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Pass", .DB_Pass, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Encrypt))
                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("Demo_DB_Pass", .Demo_DB_Pass, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Encrypt))
                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("CodigoSeguridad", .CodigoSeguridad, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Encrypt))
                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("Correo", .Correo, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("IdProject", .IdProject, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.integer))

                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("UsuarioDemo", .UsuarioDemo, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("PasswordDemo", .PasswordDemo, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("Disponible", .Disponible, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("CorreoDemo", .CorreoDemo, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))

                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("AccessLink", .AccessLink, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("UserAD", .UserAD, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                            Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("PasswordAD", .PasswordAD, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                        End With
                        ' InsertinBook's result is returned as is.
                        Return CoreFoundation.eBOOK.DataLayer.Functions.InsertinBook(BookName,
                                                                                    Headerfields,
                                                                                    Nothing,
                                                                                    Me.ConnectionString)
                    End With
                Else
                    Throw New Exception("No recibí el parámetro correcto.")
                End If
            Catch ex As Exception
                Dim Descripcion As String = String.Format("CLS_Control_DemosDAL.Insert: {0}", ex.Message)
                Console.WriteLine(Descripcion)
                Throw New Exception(Descripcion)
            End Try
        End Function

        ''' <summary>
        ''' Uses the same field list and the same 1900 date rule as Insert, but passes the entity's
        ''' Id as the record key to UpdateinBook. Any change to the column set must be made in both
        ''' methods, and in GetEntityObject, to stay symmetric.
        ''' </summary>
        Public Function Update(ByVal Control_DemosInfo As CLS_Control_DemosInfo) As Integer
            Try
                If Control_DemosInfo IsNot Nothing Then
                    With Control_DemosInfo
                        Dim Headerfields As New List(Of CoreFoundation.Common.DataLayer.CLS_FieldValues)

                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("NombreProyectoD", .NombreProyectoD, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("NombreProyectoB", .NombreProyectoB, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("DirectorioDlls", .DirectorioDlls, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Server", .DB_Server, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_User", .DB_User, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("Demo_DB_Server", .Demo_DB_Server, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))

                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("Demo_DB_User", .Demo_DB_User, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                        ' Dates of year 1900 or earlier are omitted from the update list, just as
                        ' in Insert, so they are not part of the values sent.
                        If .FechaCreacion.Year > 1900 Then Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("FechaCreacion", .FechaCreacion, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.date))
                        If .FechaVencimient.Year > 1900 Then Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("FechaVencimient", .FechaVencimient, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.date))

                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Ebook_Base", .DB_Ebook_Base, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Estuder_Base", .DB_Estuder_Base, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Password_Bas", .DB_Password_Bas, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Ebook_Demo", .DB_Ebook_Demo, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Estuder_Demo", .DB_Estuder_Demo, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Password_Dem", .DB_Password_Dem, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("Licencia", .Licencia, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("Generado", .Generado, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.boolean))
                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("ClavedelProyect", .ClavedelProyect, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("RutaMinetra", .RutaMinetra, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Pass", .DB_Pass, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Encrypt))
                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("Demo_DB_Pass", .Demo_DB_Pass, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Encrypt))
                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("CodigoSeguridad", .CodigoSeguridad, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Encrypt))
                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("Correo", .Correo, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("IdProject", .IdProject, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.integer))

                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("UsuarioDemo", .UsuarioDemo, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("PasswordDemo", .PasswordDemo, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("Disponible", .Disponible, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("CorreoDemo", .CorreoDemo, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("AccessLink", .AccessLink, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("UserAD", .UserAD, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))
                        Headerfields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("PasswordAD", .PasswordAD, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.varchar))

                        ' Control_DemosInfo.Id, filled from Num_Doc when the entity was read,
                        ' selects the record to update. An entity built by hand with no Id passes
                        ' 0.
                        Return CoreFoundation.eBOOK.DataLayer.Functions.UpdateinBook(BookName,
                                                                                    Headerfields,
                                                                                    Nothing,
                                                                                    Control_DemosInfo.Id,
                                                                                    Me.ConnectionString)
                    End With
                Else
                    Throw New Exception("No recibí el parámetro correcto.")
                End If
            Catch ex As Exception
                Dim Descripcion As String = String.Format("CLS_Control_DemosDAL.Update: {0}", ex.Message)
                Console.WriteLine(Descripcion)
                Throw New Exception(Descripcion)
            End Try
        End Function

        Public Function Delete(ByVal Id As Integer) As Integer
            Dim statement As String = String.Format("UPDATE {0} SET NUM_DOC = NUM_DOC * -1 WHERE NUM_DOC = {1}; SELECT @@RowCount ", HeaderTableName, Id)
            Return PROCNASA.DataAccess.SqlHelper.ExecuteScalar(statement, ConnectionString)
        End Function

        ''' <summary>
        ''' Returns True or throws; it never returns False. License must not be Nothing, because its
        ''' Length is read first. A value that is not exactly 19 characters throws before any
        ''' service call, so an 18-character license fails with the incomplete-license message.
        ''' After that come the remote lookup, the proxy's validation and finally the exact
        ''' comparison of CodigoSeguridad with the license's SecurityCode.
        ''' </summary>
        Public Function ValidateLicenceAndSecurityCode(ByVal License As String, ByVal CodigoSeguridad As String) As Boolean
            'Valida el codigo que se genero con el codigo que se capturo, para que pase el proceso del burl
            If License.Length = 19 Then
                ' Activamos el servicio a consumir.
                LicenseServiceProxy.ActiveService = CLS_LicenseServiceProxy.eActiveService.SOAP

                ' Verificamos la licencia remota.
                LicenseInfo = LicenseServiceProxy.GetLicense(License)

                ' GetLicense returning Nothing is reported as a license that does not exist, and
                ' the security code is never compared.
                If LicenseInfo IsNot Nothing Then
                    ' The Catch rethrows with the same message, so both the validation exception
                    ' and any proxy failure reach the caller as a plain Exception.
                    Try
                        If Not LicenseServiceProxy.ValidateLicense(LicenseInfo) Then
                            Throw New Exception("La licencia especificada no valida.")
                        End If
                    Catch ex As Exception
                        Throw New Exception(ex.Message)
                    End Try
                Else
                    Throw New Exception("La licencia especificada no existe.")
                End If

                ' Reached only after the license was found and validated. The stored or entered
                ' code must equal the license's SecurityCode.
                If CodigoSeguridad <> LicenseInfo.SecurityCode Then
                    Throw New Exception("El codigo de seguridad no coincide.")
                End If
            Else
                Throw New Exception("Aun no ha completado la licencia.")
            End If

            Return True
        End Function

        ''' <summary>
        ''' Creates ProgressTable on the first call only, then appends a new row on every call.
        ''' After three calls the table holds three rows and ProgressRow points at the last one. The
        ''' function declares no return type and returns nothing explicitly.
        ''' </summary>
        Public Function Loaddataset()
            If ProgressTable Is Nothing Then ProgressTable = New ProgressTableDataTable
            ProgressRow = ProgressTable.NewProgressTableRow
            ProgressRow.Maximum = 11
            ProgressRow.Minimum = 0
            ProgressRow.Value = 0
            ProgressRow.Message = ""
            ProgressTable.Rows.Add(ProgressRow)
        End Function

        ''' <summary>
        ''' Returns the raw DataTable of every record not soft-deleted, without mapping to entities.
        ''' Errors carry the prefix GetDemoProjectsList, which is the text to look for in console
        ''' output.
        ''' </summary>
        Public Function GetAllDemos() As DataTable
            Try
                ' Construye la sentencia a ejecutar.
                Dim Headerstatement As String = String.Format("SELECT * FROM {0} WHERE NUM_DOC > 0", HeaderTableName)


                ' Ejecuta la sentencia.
                Dim HeaderTable As DataTable = PROCNASA.DataAccess.SqlHelper.ExecuteDatatable(Headerstatement, Me.ConnectionString)


                Return HeaderTable
            Catch ex As Exception
                Dim Descripcion As String = String.Format("CLS_Control_DemosDAL.GetDemoProjectsList: {0}", ex.Message)
                Console.WriteLine(Descripcion)
                Throw New Exception(Descripcion)
            End Try
        End Function

        ''' <summary>
        ''' Returns every active record whose Licencia matches, as entities, and an empty list when
        ''' none match. Single quotes in the license are doubled before being placed in the literal,
        ''' so O'X is sent as 'O''X'.
        ''' </summary>
        Public Function GetDemos(ByVal License As String) As List(Of CLS_Control_DemosInfo)
            Try
                Dim Demos_Lista As New List(Of CLS_Control_DemosInfo)
                Dim Headerstatement As String = String.Format("SELECT * FROM {0} WHERE NUM_DOC > 0 AND {1} = '{2}'", HeaderTableName, "Licencia", Replace(License, "'", "''"))
                Dim HeaderTable As DataTable = PROCNASA.DataAccess.SqlHelper.ExecuteDatatable(Headerstatement, Me.ConnectionString)

                If HeaderTable IsNot Nothing AndAlso HeaderTable.Rows.Count > 0 Then
                    For Each Row As DataRow In HeaderTable.Rows
                        Demos_Lista.Add(Me.GetEntityObject(Row))
                    Next
                End If


                Return Demos_Lista
            Catch ex As Exception
                Throw New Exception(String.Format("GetDemos: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Same query as GetEntityObject(Id), but returns Nothing when no active row matches.
        ''' DeleteAreaDemo relies on this Nothing (through the business layer) to do nothing for a
        ''' missing record.
        ''' </summary>
        Public Function GetRequestById(ByVal Id As Integer) As CLS_Control_DemosInfo
            Try
                Dim Headerstatement As String = String.Format("SELECT * FROM {0} WHERE NUM_DOC = {1} AND NUM_DOC > 0", HeaderTableName, Id)
                Dim HeaderTable As DataTable = PROCNASA.DataAccess.SqlHelper.ExecuteDatatable(Headerstatement, Me.ConnectionString)

                If HeaderTable IsNot Nothing AndAlso HeaderTable.Rows.Count > 0 Then
                    Return Me.GetEntityObject(HeaderTable.Rows(0))
                End If

                Return Nothing
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_Control_DemosDAL.GetEntityObject: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' True only when more than one active record has this UserAD. A single match returns
        ''' False, so one row using the user does not count as use by another demo. Two or more
        ''' matches return True. Quotes are doubled as in GetDemos.
        ''' </summary>
        Public Function UserIsUsedInOtherDemos(ByVal UserAD As String) As Boolean
            Try
                Dim Headerstatement As String = String.Format("SELECT * FROM {0} WHERE NUM_DOC > 0 AND {1} = '{2}'", HeaderTableName, "UserAD", Replace(UserAD, "'", "''"))
                Dim HeaderTable As DataTable = PROCNASA.DataAccess.SqlHelper.ExecuteDatatable(Headerstatement, Me.ConnectionString)

                If HeaderTable IsNot Nothing AndAlso HeaderTable.Rows.Count > 1 Then
                    Return True
                End If

                Return False
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_RequestDemos_DAL.UserIsUsedInOtherDemos: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Loads the record through the business layer and silently does nothing if it is missing.
        ''' Otherwise, behind a wait form, it checks the demo folder's configuration and the
        ''' license, finds the project locally or online, removes it from the license server,
        ''' deletes the folder, and finally soft-deletes the record. Checks that throw run before
        ''' anything is removed. Exceptions reach the caller unwrapped after the wait form is
        ''' closed.
        ''' </summary>
        Public Function DeleteAreaDemo(ByVal Num_Doc As Integer)
            Dim RequestDemos_Info As New CLS_Control_DemosInfo
            Dim RequestDemos_BAL As New BusinessLayer.CLS_RequestDemos_BAL
            RequestDemos_Info = RequestDemos_BAL.GetRequestById(Num_Doc)

            If RequestDemos_Info IsNot Nothing Then
                ' An unshown Form serves only as the owner of the wait form, and the Finally block
                ' disposes it.
                Dim WaitParent As New Form()
                ' Shows the DevExpress wait form with fade-in and fade-out. The last False stops
                ' ShowForm from throwing when a splash form is already open.
                SplashScreenManager.ShowForm(WaitParent, GetType(CoreFoundation.WaitForm1), True, True, False)
                Try
                    If SplashScreenManager.Default IsNot Nothing Then
                        If Not SplashScreenManager.Default.IsSplashFormVisible Then SplashScreenManager.Default.ShowWaitForm()
                        SplashScreenManager.Default.SetWaitFormDescription(String.Format("Verificando proyecto {0}demo a aliminar...", vbNewLine))
                    End If

                    'Monta la ruta de trabajo verificando si tiene o no  \
                    Dim LastChar As String = Mid(RequestDemos_Info.RutaMinetra, RequestDemos_Info.RutaMinetra.Length, 1)
                    If LastChar <> "\" Then RequestDemos_Info.RutaMinetra = RequestDemos_Info.RutaMinetra & "\"

                    ' Replaces the process-wide configuration with one read from the demo's
                    ' folder, and it is not restored afterwards. Its ProjectName must equal
                    ' NombreProyectoD, and its ProjectCode drives the project lookup below.
                    PROCNASA.GLOBAL.CONFIG = New PROCNASA.BusinessLayer.CLS_Config99("Lorvavex", RequestDemos_Info.RutaMinetra)
                    PROCNASA.GLOBAL.CONFIG.Read()
                    If RequestDemos_Info.NombreProyectoD <> PROCNASA.GLOBAL.CONFIG.ProjectName Then Throw New Exception("Lorvavex.sys no conincide con el nombre del proyecto demo.")

                    Dim ProjectCode As Integer = PROCNASA.GLOBAL.CONFIG.ProjectCode
                    'Valida el codigo que se genero con el codigo que se capturo, para que pase el proceso del burl
                    Me.ValidateLicenceAndSecurityCode(RequestDemos_Info.Licencia, RequestDemos_Info.CodigoSeguridad)

                    SplashScreenManager.Default.SetWaitFormDescription(String.Format("Obteniendo datos de proyecto {0}demo a eliminar...", vbNewLine))
                    Dim ProjectInfo As New CLS_ProjectInfo
                    Dim Bal_Project As New CLS_Project

                    ' Looks the project up locally first. Nothing here sends the code to the
                    ' license web service below.
                    ProjectInfo = Bal_Project.GetProjectFromSys(Convert.ToInt32(ProjectCode))
                    'Si el proyecto esta en local, si no esta en local, busca el proyecto en el servicio web de licencias

                    Dim ProjectOnline As New CoreFoundation.MinetraLicenseService.CLS_ProjectInfo
                    ' The web service header values are passed through CLS_Encryption.Encrypt
                    ' before being set, and GetProject is called with the same ProjectCode.
                    If ProjectInfo Is Nothing Then  'Si no está en local el proyecto, proyectinfo es null
                        Dim Service As New CoreFoundation.MinetraLicenseService.Service
                        Service.AuthSoapHdValue = New CoreFoundation.MinetraLicenseService.AuthSoapHd
                        Service.AuthSoapHdValue.UserName = PROCNASA.BusinessLayer.CLS_Encryption.Encrypt("usuario_servicio")
                        Service.AuthSoapHdValue.Password = PROCNASA.BusinessLayer.CLS_Encryption.Encrypt("<SERVICE_PASSWORD>")

                        ProjectOnline = Service.GetProject(ProjectCode)
                        If ProjectOnline IsNot Nothing Then
                            ' Copies the online project into a local CLS_ProjectInfo for
                            ' DeleteProject. IdSerial is set to Nothing and LicenseSerial to
                            ' empty, since they are not taken from the online object.
                            ProjectInfo = New CLS_ProjectInfo

                            ProjectInfo.EstuderDatabase = ProjectOnline.EstuderDatabsase
                            ProjectInfo.EstuderPassword = ProjectOnline.EstuderPassword
                            ProjectInfo.PasswordDatabase = ProjectOnline.PasswordDatabase
                            ProjectInfo.PasswordPassword = ProjectOnline.PasswordPassword
                            ProjectInfo.EbookDatabase = ProjectOnline.EbookDatabase
                            ProjectInfo.EbookPassword = ProjectOnline.EbookPassword
                            ProjectInfo.ConfigurationName = ProjectOnline.ConfigurationName
                            ProjectInfo.PasswordServer = ProjectOnline.PasswordServer
                            ProjectInfo.PasswordUser = ProjectOnline.PasswordUser
                            ProjectInfo.IdSerial = Nothing
                            ProjectInfo.Id = ProjectOnline.Id
                            ProjectInfo.LicenseObjectId = ProjectOnline.LicenseObjectId
                            ProjectInfo.LicenseSerial = String.Empty
                        End If
                    End If
                    ' Thrown when neither source has the project. At that point nothing has been
                    ' removed yet.
                    If ProjectInfo Is Nothing Then Throw New Exception("Proyecto no encontrado.")

                    SplashScreenManager.Default.SetWaitFormDescription(String.Format("Eliminando proyecto demo {0}de servidor de licencias...", vbNewLine))
                    ' Runs before the folder and record removals. If it throws, the folder and the
                    ' Request_Demos row stay as they were.
                    LicenseServiceProxy.DeleteProject(ProjectInfo)

                    'Borra la carpeta
                    SplashScreenManager.Default.SetWaitFormDescription(String.Format("Eliminando area de minetra..."))
                    ' Folder deletion errors are swallowed, so a locked file can leave the folder
                    ' in place while the record is still soft-deleted below.
                    Try
                        If IO.Directory.Exists(RequestDemos_Info.RutaMinetra) Then
                            My.Computer.FileSystem.DeleteDirectory(RequestDemos_Info.RutaMinetra, FileIO.DeleteDirectoryOption.DeleteAllContents)
                        End If
                    Catch ex As Exception
                        'No hacer nada.
                    End Try

                    SplashScreenManager.Default.SetWaitFormDescription(String.Format("Eliminando registro de {0}catalogo de areas demo...", vbNewLine))
                    'Elimina entrada en Request_Demos
                    Me.Delete(RequestDemos_Info.Id)
                Finally
                    ' Runs on success and on any exception. It closes the wait form only if it is
                    ' visible, then disposes the hidden owner form.
                    If SplashScreenManager.Default IsNot Nothing AndAlso SplashScreenManager.Default.IsSplashFormVisible Then SplashScreenManager.Default.CloseWaitForm()
                    WaitParent.Dispose()
                End Try
            End If
        End Function

        ''' <summary>
        ''' Returns active records whose Disponible column is 0, oldest first by FHA_ALTA. FHA_ALTA
        ''' is used only for ordering and is not mapped by GetEntityObject. The list keeps the query
        ''' order, and is empty when nothing is pending.
        ''' </summary>
        Public Function DemosPendientes() As List(Of CLS_Control_DemosInfo)
            Try
                Dim Demos_Lista As New List(Of CLS_Control_DemosInfo)
                Dim Headerstatement As String = String.Format("SELECT * FROM {0} WHERE NUM_DOC > 0 AND {1} = 0 ORDER BY FHA_ALTA ASC", HeaderTableName, "Disponible")
                Dim HeaderTable As DataTable = PROCNASA.DataAccess.SqlHelper.ExecuteDatatable(Headerstatement, Me.ConnectionString)

                If HeaderTable IsNot Nothing AndAlso HeaderTable.Rows.Count > 0 Then
                    For Each Row As DataRow In HeaderTable.Rows
                        Demos_Lista.Add(Me.GetEntityObject(Row))
                    Next
                End If

                Return Demos_Lista
            Catch ex As Exception
                Throw New Exception(String.Format("DemosPendientes: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Matches only records whose FechaVencimient equals today's date, written as a string in
        ''' the current culture's short date format. Earlier expirations are not returned, so a demo
        ''' that expired yesterday is missed unless this runs on that day. How the server reads that
        ''' string depends on its date settings.
        ''' </summary>
        Public Function GetDemosExpired() As List(Of CLS_Control_DemosInfo)
            Try
                Dim Demos_Lista As New List(Of CLS_Control_DemosInfo)
                Dim Headerstatement As String = String.Format("SELECT * FROM {0} WHERE NUM_DOC > 0 AND {1} = '{2}'", HeaderTableName, "FechaVencimient", Now.ToShortDateString)
                Dim HeaderTable As DataTable = PROCNASA.DataAccess.SqlHelper.ExecuteDatatable(Headerstatement, Me.ConnectionString)

                If HeaderTable IsNot Nothing AndAlso HeaderTable.Rows.Count > 0 Then
                    For Each Row As DataRow In HeaderTable.Rows
                        Demos_Lista.Add(Me.GetEntityObject(Row))
                    Next
                End If


                Return Demos_Lista
            Catch ex As Exception
                Throw New Exception(String.Format("GetDemosExpired: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
