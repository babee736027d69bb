' Reads, saves and soft-deletes "Proyectos_Base" records, which are stored as one header row plus
' detail rows of product names, through the eBOOK book framework and SqlHelper. The constructor
' looks up the header and detail table names once, and every query then builds its SQL from those
' names and ConnectionString. Reads keep only rows with NUM_DOC > 0, which is why Delete negates
' NUM_DOC instead of removing the row. Header rows become CLS_Proyectos_BaseInfo objects, and each
' one loads its Detalle list through GetDetalle. Inserts and updates are not written as SQL here;
' they are passed as field lists to the book functions InsertinBook and UpdateinBook.
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK
Imports LORVAVEX.MINETRA.CoreFoundation
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects
Imports System.Text

Namespace DataLayer
    Public Class CLS_Proyectos_BaseDAL

#Region "Const"

        ''' <summary>
        ''' Key that CLS_MAESTRA uses to look up this book's table names, and that the insert,
        ''' update and help lookups pass on. Changing it points every method at a different book.
        ''' </summary>
        Public Const BookName As String = "Proyectos_Base"

#End Region

#Region "Properties"
        ''' <summary>
        ''' Stays empty when the constructor finds no configuration, and every query is then built
        ''' with an empty table name.
        ''' </summary>
        Public HeaderTableName As String = String.Empty
        Public DetailTableName As String = String.Empty

        Private m_ConnectionString As String
        Public Property ConnectionString As String
            Get
                Return m_ConnectionString
            End Get
            Set(value As String)
                m_ConnectionString = value
            End Set
        End Property

#End Region

#Region "Constructor"


        ''' <summary>
        ''' Table names are resolved only when a system connection string is configured. If it is
        ''' not, ConnectionString stays Nothing and both table names stay empty. The caller can
        ''' still set ConnectionString afterwards, but the table names are not looked up again.
        ''' </summary>
        Public Sub New()
            If LORVAVEX.PROCNASA.[GLOBAL].CONFIG IsNot Nothing AndAlso Not String.IsNullOrEmpty(LORVAVEX.PROCNASA.[GLOBAL].CONFIG.SystemConnectionString) Then
                ConnectionString = LORVAVEX.PROCNASA.[GLOBAL].CONFIG.SystemConnectionString
                Dim oMaestraDal As New LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA
                HeaderTableName = oMaestraDal.GetHeaderTableName(BookName)
                DetailTableName = oMaestraDal.GetDetailTableName(BookName)
            End If

        End Sub

#End Region
#Region "GetEntityObject"


        ''' <summary>
        ''' Returns every active header row, or Nothing when none exist. A caller gets Nothing,
        ''' never an empty DataTable.
        ''' </summary>
        Public Function GetEntityObject() As DataTable
            Try

                Dim sSql As String = String.Format("SELECT * FROM {0} WHERE NUM_DOC > 0", HeaderTableName)
                Dim dt As DataTable = SqlHelper.ExecuteDatatable(sSql, ConnectionString)
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    Return dt
                End If

                Return Nothing

            Catch ex As Exception
                Dim sMsg As String = String.Format("CLS_Proyectos_BaseDAL.GetEntityObject: {0}", ex.Message)
                Console.WriteLine(sMsg)
                ' The new exception carries only the prefixed message, not the original exception.
                Throw New Exception(sMsg)
            End Try
        End Function

        ''' <summary>
        ''' Maps one header row onto a new entity. A column whose value is DBNull leaves that
        ''' property at its default. A column missing from the row makes the DataRow indexer throw,
        ''' which surfaces as the wrapped exception below.
        ''' </summary>
        Public Function GetEntityObject(Row As DataRow) As CLS_Proyectos_BaseInfo
            Try

                ' A Nothing row throws here, and the Catch below re-wraps the error. The message
                ' therefore starts with the method prefix followed by this text.
                If Row Is Nothing Then
                    Throw New Exception("No recibí los datos para llenar el objeto entidad.")
                End If

                Dim oEntityObject As New CLS_Proyectos_BaseInfo

                If Row IsNot Nothing Then
                    With oEntityObject
                        If Not IsDBNull(Row("Num_Doc")) Then .Id = CInt(Row("Num_Doc"))
                        If Not IsDBNull(Row("NombreProyectoB")) Then .NombreProyectoB = CStr(Row("NombreProyectoB"))
                        If Not IsDBNull(Row("Descripcion")) Then .Descripcion = CStr(Row("Descripcion"))
                        If Not IsDBNull(Row("DirectorioDlls")) Then .DirectorioDlls = CStr(Row("DirectorioDlls"))
                        If Not IsDBNull(Row("DB_Server")) Then .DB_Server = CStr(Row("DB_Server"))
                        If Not IsDBNull(Row("DB_User")) Then .DB_User = CStr(Row("DB_User"))
                        If Not IsDBNull(Row("DB_Ebook")) Then .DB_Ebook = CStr(Row("DB_Ebook"))
                        If Not IsDBNull(Row("DB_Estuder")) Then .DB_Estuder = CStr(Row("DB_Estuder"))
                        If Not IsDBNull(Row("DB_Pass")) Then .DB_Pass = CStr(Row("DB_Pass"))
                        If Not IsDBNull(Row("DB_Password")) Then .DB_Password = CStr(Row("DB_Password"))
                        If Not IsDBNull(Row("IdProject")) Then .IdProject = CInt(Row("IdProject"))

                        ' Detail is loaded only for a positive Id. Because GetDetalle returns
                        ' Nothing when there are no rows, Detalle can end up Nothing even for a
                        ' saved project.
                        If .Id > 0 Then .Detalle = GetDetalle(.Id)


                    End With
                End If

                Return oEntityObject


            Catch ex As Exception
                Dim sMsg As String = String.Format("CLS_Proyectos_BaseDAL.GetEntityObject: {0}", ex.Message)
                Console.WriteLine(sMsg)
                Throw New Exception(sMsg)
            End Try
        End Function

        ''' <summary>
        ''' Unlike GetByName, a missing or soft-deleted Id returns a blank entity whose Id is 0, not
        ''' Nothing. Callers should test Id &gt; 0. Errors raised in the row overload get a second
        ''' prefix here, for example "CLS_Proyectos_BaseDAL.GetEntityObject:
        ''' CLS_Proyectos_BaseDAL.GetEntityObject: ...".
        ''' </summary>
        Public Function GetEntityObject(Id As Integer) As CLS_Proyectos_BaseInfo
            Try

                ' The NUM_DOC > 0 condition keeps a negative Id from matching a row that Delete
                ' has negated. For example, Id -7 finds nothing.
                Dim sSql As String = String.Format("SELECT * FROM {0} WHERE NUM_DOC = {1} AND NUM_DOC > 0", HeaderTableName, Id)
                Dim dt As DataTable = SqlHelper.ExecuteDatatable(sSql, ConnectionString)
                Dim oEntityObject As New CLS_Proyectos_BaseInfo
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    oEntityObject = GetEntityObject(dt.Rows(0))
                End If

                Return oEntityObject
            Catch ex As Exception
                Dim sMsg As String = String.Format("CLS_Proyectos_BaseDAL.GetEntityObject: {0}", ex.Message)
                Console.WriteLine(sMsg)
                Throw New Exception(sMsg)
            End Try
        End Function


#End Region

#Region "Insert - Update - Delete"

        ''' <summary>
        ''' Builds the header field list and the detail field lists, and hands them to InsertinBook.
        ''' Its Integer result is returned unchanged.
        ''' </summary>
        Public Function Insert(Proyectos_BaseInfo As CLS_Proyectos_BaseInfo) As Integer
            Try
                If Proyectos_BaseInfo IsNot Nothing Then
                    With Proyectos_BaseInfo
                        'Header 
                        Dim FieldsHeaderBook As New List(Of CLS_FieldValues)
                        ' These header fields and their order match Update. The column names must
                        ' also match what GetEntityObject(Row) reads, or a saved value will not
                        ' come back.
                        With Proyectos_BaseInfo
                            FieldsHeaderBook.Add(New CLS_FieldValues("NombreProyectoB", .NombreProyectoB))
                            FieldsHeaderBook.Add(New CLS_FieldValues("Descripcion", .Descripcion))
                            FieldsHeaderBook.Add(New CLS_FieldValues("DirectorioDlls", .DirectorioDlls))
                            FieldsHeaderBook.Add(New CLS_FieldValues("DB_Server", .DB_Server))
                            FieldsHeaderBook.Add(New CLS_FieldValues("DB_User", .DB_User))
                            FieldsHeaderBook.Add(New CLS_FieldValues("DB_Ebook", .DB_Ebook))
                            FieldsHeaderBook.Add(New CLS_FieldValues("DB_Estuder", .DB_Estuder))
                            ' DB_Pass and IdProject carry an explicit FieldType, and the other
                            ' fields use the constructor's default. Update marks the same two
                            ' fields the same way.
                            FieldsHeaderBook.Add(New CLS_FieldValues("DB_Pass", .DB_Pass, MINETRA.CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Pass))
                            FieldsHeaderBook.Add(New CLS_FieldValues("DB_Password", .DB_Password))
                            FieldsHeaderBook.Add(New CLS_FieldValues("IdProject", .IdProject, MINETRA.CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.CONTROL))

                        End With

                        Dim DetailsBook As New List(Of List(Of CLS_FieldValues))

                        ' Each detail becomes its own list holding a single "Productos" field.
                        ' Three products, for example, give three one-field lists.
                        For Each detalle As CLS_Proyectos_BaseDETInfo In Proyectos_BaseInfo.Detalle
                            Dim FieldsDetail As New List(Of CLS_FieldValues)
                            With detalle
                                FieldsDetail.Add(New CLS_FieldValues("Productos", .Productos))

                            End With
                            DetailsBook.Add(FieldsDetail)
                        Next

                        ' The book name lets the book framework resolve the tables itself. This
                        ' call does not use HeaderTableName or DetailTableName.
                        Return eBOOK.DataLayer.Functions.InsertinBook(BookName, FieldsHeaderBook, DetailsBook, ConnectionString)

                    End With
                Else
                    Throw New Exception("No recibí el parámetro correcto.")
                End If
            Catch ex As Exception
                Dim sMsg As String = String.Format("CLS_Proyectos_BaseDAL.Insert: {0}", ex.Message)
                Console.WriteLine(sMsg)
                Throw New Exception(sMsg)
            End Try
        End Function

        'Actualizar
        Public Function Update(Proyectos_BaseInfo As CLS_Proyectos_BaseInfo) As Integer
            Try
                If Proyectos_BaseInfo IsNot Nothing Then
                    With Proyectos_BaseInfo
                        'Header 
                        Dim FieldsHeaderBook As New List(Of CLS_FieldValues)
                        With Proyectos_BaseInfo
                            FieldsHeaderBook.Add(New CLS_FieldValues("NombreProyectoB", .NombreProyectoB))
                            FieldsHeaderBook.Add(New CLS_FieldValues("Descripcion", .Descripcion))
                            FieldsHeaderBook.Add(New CLS_FieldValues("DirectorioDlls", .DirectorioDlls))
                            FieldsHeaderBook.Add(New CLS_FieldValues("DB_Server", .DB_Server))
                            FieldsHeaderBook.Add(New CLS_FieldValues("DB_User", .DB_User))
                            FieldsHeaderBook.Add(New CLS_FieldValues("DB_Ebook", .DB_Ebook))
                            FieldsHeaderBook.Add(New CLS_FieldValues("DB_Estuder", .DB_Estuder))
                            FieldsHeaderBook.Add(New CLS_FieldValues("DB_Pass", .DB_Pass, MINETRA.CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Pass))
                            FieldsHeaderBook.Add(New CLS_FieldValues("DB_Password", .DB_Password))
                            FieldsHeaderBook.Add(New CLS_FieldValues("IdProject", .IdProject, MINETRA.CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.CONTROL))

                        End With

                        Dim DetailsBook As New List(Of List(Of CLS_FieldValues))

                        ' The detail rows sent here make up the product list that is saved for
                        ' this Id. A project without products (Detalle Nothing) is saved with none.
                        For Each detalle As CLS_Proyectos_BaseDETInfo In If(Proyectos_BaseInfo.Detalle, New List(Of CLS_Proyectos_BaseDETInfo))
                            Dim FieldsDetail As New List(Of CLS_FieldValues)
                            With detalle
                                FieldsDetail.Add(New CLS_FieldValues("Productos", .Productos))

                            End With
                            DetailsBook.Add(FieldsDetail)
                        Next

                        ' The Id comes from the entity. A blank entity from GetEntityObject(Id)
                        ' would pass 0 here.
                        Return eBOOK.DataLayer.Functions.UpdateinBook(BookName, FieldsHeaderBook, DetailsBook, Proyectos_BaseInfo.Id, ConnectionString)

                    End With
                Else
                    Throw New Exception("No recibí el parámetro correcto.")
                End If
            Catch ex As Exception
                Dim sMsg As String = String.Format("CLS_Proyectos_BaseDAL.Update: {0}", ex.Message)
                Console.WriteLine(sMsg)
                Throw New Exception(sMsg)
            End Try
        End Function

        '' Eliminar
        Public Function Delete(Id As Integer) As Integer
            Dim sSql As String = String.Format("UPDATE {0} SET NUM_DOC = NUM_DOC * -1 WHERE NUM_DOC = {1}; SELECT @@RowCount ", HeaderTableName, Id)
            Return SqlHelper.ExecuteScalar(sSql, ConnectionString)
        End Function


#End Region

#Region "Methods"

        ''' <summary>
        ''' Returns the Id of this book's help entry, found by its Description and created on first
        ''' use. If the book itself is not found, the Integer function returns Nothing, which comes
        ''' back as 0.
        ''' </summary>
        Public Function GetorCreateHelpBase() As Integer
            Try
                Dim oBl As New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_Book
                Dim ebook As eBook.EntityObjects.CLS_BookInfo = oBl.GetBook(BookName)
                If ebook IsNot Nothing AndAlso ebook.Id > 0 Then
                    Dim oBlHelp As New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_HELP
                    Dim oTabEstInfo As New MINETRA.CoreFoundation.eBook.EntityObjects.CLS_TabEstInfo
                    oTabEstInfo.Description = "AYUDA-ProyectosBase"
                    ' The same oTabEstInfo object serves as the search filter here and, if nothing
                    ' is found, as the record saved below.
                    Dim lstTabEstInfo As List(Of eBook.EntityObjects.CLS_TabEstInfo) = oBlHelp.FindBy(oTabEstInfo)
                    If lstTabEstInfo IsNot Nothing AndAlso lstTabEstInfo.Count > 0 Then
                        ' If several entries share this Description, the first one in the returned
                        ' list is used.
                        Return lstTabEstInfo(0).Id
                    Else
                        oTabEstInfo.Field1 = "NombreProyectoB"
                        oTabEstInfo.Field2 = "DirectorioDlls"
                        ' The code joins "AF4-" to the book's Id, so book Id 12 gives "AF4-12".
                        oTabEstInfo.Code = "AF4-" + ebook.Id.ToString
                        oTabEstInfo.Header1 = "Nombre Proyecto Base"
                        oTabEstInfo.Header2 = "Directorio Minetra Base"
                        oTabEstInfo.TableName = ebook.HeaderTableName
                        Return oBlHelp.Save(oTabEstInfo)
                    End If
                End If
                Return Nothing
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' obtenemos la lista de proyectos bases
        ''' </summary>
        ''' <returns></returns>
        Public Function GetBaseProjectsList() As DataTable
            ' Runs a single T-SQL batch that builds one comma-joined product string per active
            ' header, then joins it onto the header columns. The whole batch runs in one call, so
            ' the temp table #TMP exists only within it.
            Try
                Dim strQuery As New StringBuilder()
                ' NUM_DOC pairs each header with its joined product string. Assigning into the
                ' VARCHAR(100) and VARCHAR(1000) variables below cuts off longer text without
                ' raising an error.
                strQuery.AppendLine("CREATE TABLE #TMP (NUM_DOC INT, Productos NVARCHAR(1000))")
                strQuery.AppendLine("DECLARE @product_name VARCHAR(100) ")
                strQuery.AppendLine("DECLARE @products VARCHAR(1000) ")
                strQuery.AppendLine("DECLARE @NUM_DOC INT")
                strQuery.AppendLine("SET @product_name=''")
                strQuery.AppendLine("SET @products=''")
                strQuery.AppendLine("SET @NUM_DOC=0")
                strQuery.AppendLine("")
                ' The outer cursor walks only active headers, matching the final WHERE B.NUM_DOC >
                ' 0.
                strQuery.AppendLine("DECLARE cursor_base CURSOR")
                strQuery.AppendLine($"	FOR SELECT num_doc FROM {HeaderTableName} where NUM_DOC >0")
                strQuery.AppendLine("OPEN cursor_base;")
                strQuery.AppendLine("FETCH NEXT FROM cursor_base INTO @NUM_DOC")
                strQuery.AppendLine("WHILE @@FETCH_STATUS = 0")
                strQuery.AppendLine("    BEGIN")
                ' The inner cursor is declared again for each header. It must be closed and
                ' deallocated before the next pass, because a second DECLARE with the same name
                ' would fail.
                strQuery.AppendLine("		DECLARE cursor_product CURSOR")
                strQuery.AppendLine($"		FOR SELECT productos FROM {DetailTableName} where NUM_DOC = @NUM_DOC")
                strQuery.AppendLine("		OPEN cursor_product;")
                strQuery.AppendLine("		FETCH NEXT FROM cursor_product INTO @product_name")
                strQuery.AppendLine("		WHILE @@FETCH_STATUS = 0")
                strQuery.AppendLine("			BEGIN")
                ' The first product is taken as it is, and later ones are added after a comma.
                ' Products "A", "B" and "C" therefore give "A,B,C".
                strQuery.AppendLine("				IF (@products='') BEGIN ")
                strQuery.AppendLine("					SET @products= @product_name")
                strQuery.AppendLine("				END ELSE BEGIN")
                strQuery.AppendLine("					SET @products= @products +','+@product_name")
                strQuery.AppendLine("				END")
                strQuery.AppendLine("")
                strQuery.AppendLine("				FETCH NEXT FROM cursor_product INTO  @product_name")
                strQuery.AppendLine("			END;")
                strQuery.AppendLine("		CLOSE cursor_product;")
                strQuery.AppendLine("		DEALLOCATE cursor_product;")
                ' A row is inserted even when the header has no products, so Productos is then ''
                ' rather than NULL.
                strQuery.AppendLine("		INSERT INTO #TMP (NUM_DOC,PRODUCTOS) VALUES (@NUM_DOC,@products)")
                ' Clearing @products here keeps one header's products out of the next header's
                ' string.
                strQuery.AppendLine("		SET @products=''")
                strQuery.AppendLine("        FETCH NEXT FROM cursor_base INTO  @NUM_DOC")
                strQuery.AppendLine("    END;")
                strQuery.AppendLine("CLOSE cursor_base;")
                strQuery.AppendLine("DEALLOCATE cursor_base;")
                ' The LEFT OUTER JOIN keeps headers even if #TMP has no row for them. This list
                ' also includes USUARIO, which GetEntityObject(Row) does not map.
                strQuery.AppendLine($"SELECT B.NUM_DOC, B.USUARIO,B.NombreProyectoB,B.Descripcion,B.DB_Ebook,B.DB_Estuder,B.DB_Pass, B.DB_Password,B.DB_Server,B.DB_User,B.DirectorioDlls,T.Productos,B.IdProject FROM {HeaderTableName} B")
                strQuery.AppendLine("LEFT OUTER JOIN")
                strQuery.AppendLine("#TMP T ON T.NUM_DOC = B.NUM_DOC ")
                strQuery.AppendLine("WHERE B.NUM_DOC >0")
                strQuery.AppendLine("")
                strQuery.AppendLine("DROP TABLE #TMP")
                Dim dt = SqlHelper.ExecuteDatatable(strQuery.ToString(), ConnectionString)
                Return dt
            Catch ex As Exception
                ' The message prefix names GetDemoProjectsList, not this method.
                Dim sMsg As String = String.Format("CLS_Proyectos_BaseDAL.GetDemoProjectsList: {0}", ex.Message)
                Console.WriteLine(sMsg)
                Throw New Exception(sMsg)
            End Try
        End Function

        ''' <summary>
        ''' Obtenemos un proyecto base por nombre
        ''' </summary>
        ''' <param name="ProjectName"></param>
        ''' <returns></returns>
        Public Function GetByName(ProjectName As String) As CLS_Proyectos_BaseInfo
            Try
                ' Doubling each single quote keeps the name inside the SQL string literal, so
                ' O'Brien is sent as 'O''Brien'. With duplicate names TOP 1 returns one row, and
                ' without an ORDER BY which row is returned is not fixed.
                Dim strQuery = $"SELECT TOP 1 * FROM {HeaderTableName} WHERE NUM_DOC > 0 AND {"NombreProyectoB"} = '{If(ProjectName, String.Empty).Replace("'", "''")}'"
                Dim dt = SqlHelper.ExecuteDatatable(strQuery, ConnectionString)
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    Return GetEntityObject(dt.Rows(0))
                End If
                Return Nothing
            Catch ex As Exception
                ' Only the message is kept, prefixed with "GetByName:".
                Throw New Exception($"GetByName: {ex.Message}")
            End Try
        End Function


#End Region

#Region "Detalle"


        ''' <summary>
        ''' Loads every detail row for header Id and maps each one through GetDetalleEntityObject.
        ''' The id is put straight into the SQL text.
        ''' </summary>
        Public Function GetDetalle(Id As Integer) As List(Of CLS_Proyectos_BaseDETInfo)
            Dim sSql As String = String.Empty
            Try
                ' If the detail table name is empty, sSql stays empty, the query fails, and the
                ' Catch passes the error on.
                If Not String.IsNullOrEmpty(DetailTableName) Then
                    sSql = String.Format("SELECT * FROM {0} WHERE NUM_DOC={1}", DetailTableName, Id)
                End If
                Dim dt As DataTable = SqlHelper.ExecuteDatatable(sSql, ConnectionString)
                ' No rows yield Nothing, never an empty list.
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    Dim ListOflines As New List(Of CLS_Proyectos_BaseDETInfo)
                    For Each item As DataRow In dt.Rows
                        ' GetDetalleEntityObject returns Nothing when a row fails to map, so the
                        ' list can hold Nothing entries instead of the load stopping.
                        ListOflines.Add(GetDetalleEntityObject(item))
                    Next
                    Return ListOflines
                End If
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_Proyectos_BaseDAL.GetDetalle: {0}", ex.Message))
            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Each detail's Id is set from Num_Doc, so it holds the owning header's document number,
        ''' not a key for the detail row itself. Any error, such as a missing column, returns
        ''' Nothing rather than throwing.
        ''' </summary>
        Public Function GetDetalleEntityObject(Row As DataRow) As CLS_Proyectos_BaseDETInfo
            Try
                Dim oEntityObject As New CLS_Proyectos_BaseDETInfo

                With oEntityObject
                    If Not IsDBNull(Row("Num_Doc")) Then .Id = CInt(Row("Num_Doc"))
                    If Not IsDBNull(Row("Productos")) Then .Productos = CStr(Row("Productos"))


                End With

                Return oEntityObject
            Catch ex As Exception
                Return Nothing
            End Try
        End Function


#End Region

    End Class
End Namespace
