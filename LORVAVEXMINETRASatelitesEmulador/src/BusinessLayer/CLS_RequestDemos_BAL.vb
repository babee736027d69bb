' Business logic for demo requests: defines a book named by BookName with a fixed 32-field
' template, creates on demand the subset and two executable buttons that go with it, and sends
' record saves and queries to a data-layer object. One data-layer instance is created in the
' constructor and shared by ConnectionString, Save and every query method, so the connection
' string set here is the one they all use. GetBookStructure gets its fields from
' GetTemplateFieldCollection. GetOrCreateSubsetRequestsDemos can only create the subset once a
' book with BookName already has an id greater than zero.
Imports LORVAVEX.PROCNASA.[GLOBAL]
Imports LORVAVEX.MINETRA
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.DataLayer
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Enumerations
Imports LORVAVEX.MINETRA.Events.Log
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.Classes
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects

Namespace BusinessLayer
    Public Class CLS_RequestDemos_BAL
        ''' <summary>
        ''' Used as the name for looking up the book's id when creating the subset, and as both the
        ''' Name and Description of the book and template built in GetBookStructure.
        ''' </summary>
        Public Const BookName = "Request_Demos"
        ''' <summary>
        ''' Created once in the constructor and never replaced; Save, ConnectionString and all query
        ''' methods go through this instance.
        ''' </summary>
        Dim RequestDemosDAL As CLS_RequestDemos_DAL
        ''' <summary>
        ''' Serves as the lookup key in GetOrCreateSubsetRequestsDemos and as the Code of the subset
        ''' it creates, so later calls find the subset saved by the first call.
        ''' </summary>
        Public Const m_DefaultSubsetCodeRequestDemos As String = "SubSetRequestDemos"
        ''' <summary>
        ''' Stamped as the Version of the template that GetBookStructure builds.
        ''' </summary>
        Public Const TemplateVersion As String = "1.0.0.0"

        ''' <summary>
        ''' Reads and writes go straight through to the data-layer object. Any value set here
        ''' applies to every later data call made through this instance.
        ''' </summary>
        Public Property ConnectionString As String
            Get
                Return RequestDemosDAL.ConnectionString
            End Get
            Set(ByVal value As String)
                RequestDemosDAL.ConnectionString = value
            End Set
        End Property
        ''' <summary>
        ''' The data-layer object must exist before ConnectionString or any data method is used, so
        ''' it is built here rather than on first use.
        ''' </summary>
        Public Sub New()
            RequestDemosDAL = New DataLayer.CLS_RequestDemos_DAL
        End Sub
        ''' <summary>
        ''' Returns the existing subset when one with the default code is found. Otherwise it
        ''' creates and saves one for the book. It returns Nothing when the book id is not greater
        ''' than zero, so nothing is created in that case.
        ''' </summary>
        Public Function GetOrCreateSubsetRequestsDemos() As CLS_SubsetInfo
            Dim subSetBAL As New CLS_SubSet
            Dim subsetInfo As CLS_SubsetInfo
            ' A non-Nothing result ends the method here, so repeated calls reuse the stored subset
            ' instead of saving a second one.
            subsetInfo = subSetBAL.GetSubSetConfiguration(m_DefaultSubsetCodeRequestDemos)
            If Not subsetInfo Is Nothing Then
                Return subsetInfo
            End If
            Dim bookBAL As New CLS_Book
            ' Only an id greater than zero counts as an existing book; zero or a negative value
            ' falls through to the Nothing branch.
            Dim bookId As Integer = bookBAL.GetId(BookName)

            'Si existe el libro inicializo opción.
            If bookId > 0 Then
                ' Creo opción.
                subsetInfo = New CLS_SubsetInfo
                ' New subsets are saved with these fixed settings: new records and edits allowed,
                ' deletion off, Excel and preview buttons shown and the email button hidden, with
                ' the book id as its source.
                With subsetInfo
                    .AllowEdit = True
                    .AllowNew = True
                    .ReadOnly = True
                    .AllowDelete = False
                    .Code = m_DefaultSubsetCodeRequestDemos
                    .DisplayEmailButton = False
                    .DisplayExcelButton = True
                    .DisplayPreviewButton = True
                    .SourceId = bookId
                    .SourceType = CLS_SubsetInfo.eSubSetSourceType.SUBSET
                    .Title = "Control Proyectos Base."
                End With
                ' The id returned by Save is copied back so the caller gets an object that matches
                ' the stored record.
                subsetInfo.Id = subSetBAL.Save(subsetInfo)
                Return subsetInfo
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Makes sure the integrator with the given id has two buttons, one with the prompt
        ''' "Generar demo." and one with "Eliminar demo.". Each button is saved only when FindBy
        ''' returns Nothing or an empty list. An id of zero or less skips all work, yet the method
        ''' still returns True.
        ''' </summary>
        Public Function AddBotonesVisualesToSubsetRequestsDemos(ByVal IntegradorId As Integer) As Boolean

            Dim IconPath As String = ""
            Dim IdBt As Integer = 0
            Dim AuxFunction As New CLS_FuncionesBAL
            If IntegradorId > 0 Then
                Dim ButtonVisual As New CLS_Button()
                Dim ButtonInfo As CLS_ButtonInfo
                'Opción.
                'se crea el botón
                Dim listaBotones As List(Of CLS_ButtonInfo)


                ' Only the integrator id, program name, section name and prompt are set before
                ' FindBy, so these four values are what the existing-button check is based on.
                ButtonInfo = New CLS_ButtonInfo()

                With ButtonInfo
                    .IdConfiguracion = IntegradorId
                    .ProgramName = CLS_ButtonInfo.eProgramName.Licencias.ToString()
                    .ProgramSectionName = CLS_ButtonInfo.eSectionProgramName.Botones_Visuales.ToString()
                    .Prompt = "Generar demo."
                End With
                ' If FindBy returns any item at all, this button is left as it is and not saved
                ' again.
                listaBotones = ButtonVisual.FindBy(ButtonInfo)
                ' Both Nothing and an empty list mean the button is missing.
                If listaBotones Is Nothing OrElse Not listaBotones.Count > 0 Then
                    With ButtonInfo
                        .IdConfiguracion = IntegradorId
                        .ProgramName = CLS_ButtonInfo.eProgramName.Licencias.ToString()
                        .ProgramSectionName = CLS_ButtonInfo.eSectionProgramName.Botones_Visuales.ToString()
                        .Prompt = "Generar demo."
                        .MinetraOptionType = CLS_OptionTypeInfo.eMinetraElement.NONE
                        .Description = "Mediante esta opción se generan las credenciales de acceso para el cliente."
                        .ExeFullPath = "EmuladorLORVAVEX.exe"
                        ' Both buttons run the same executable with the same parameter string,
                        ' except for the third token, which is ENM here and ENC for the delete
                        ' button.
                        .ExeParameters = "&USR &PASS ENM &NUM_DOC"
                        .OptionTypeId = CLS_ButtonInfo.eOptionType.NONE
                        .Order = 1
                        .ProcessType = CLS_ButtonInfo.eType.Exe

                        .Enabled = True
                        .UpdateAfterExecution = True
                    End With
                    ' The icon is optional. When the resource path is empty or the file does not
                    ' exist, the button is still saved, just without an icon.
                    IconPath = AuxFunction.GetResourceIcon_Path("BtnCreateCredentials")
                    If Not String.IsNullOrEmpty(IconPath) AndAlso IO.File.Exists(IconPath) Then
                        ButtonVisual.UploadIconImageFile(IdBt, IconPath, gUsuario.Iniciales)
                        ButtonInfo.IconPath = IconPath
                    End If
                    ' IdBt keeps the id returned by this Save and is the value in it when the
                    ' second button's icon is uploaded.
                    IdBt = ButtonVisual.Save(ButtonInfo)
                End If

                ' A fresh info object is used so no values from the first button carry over into
                ' the lookup or save of the second.
                ButtonInfo = New CLS_ButtonInfo()

                With ButtonInfo
                    .IdConfiguracion = IntegradorId
                    .ProgramName = CLS_ButtonInfo.eProgramName.Licencias.ToString()
                    .ProgramSectionName = CLS_ButtonInfo.eSectionProgramName.Botones_Visuales.ToString()
                    .Prompt = "Eliminar demo."
                End With
                listaBotones = ButtonVisual.FindBy(ButtonInfo)
                If listaBotones Is Nothing OrElse Not listaBotones.Count > 0 Then
                    With ButtonInfo
                        .IdConfiguracion = IntegradorId
                        .ProgramName = CLS_ButtonInfo.eProgramName.Licencias.ToString()
                        .ProgramSectionName = CLS_ButtonInfo.eSectionProgramName.Botones_Visuales.ToString()
                        .Prompt = "Eliminar demo."
                        .MinetraOptionType = CLS_OptionTypeInfo.eMinetraElement.NONE
                        .Description = "Mediante esta opción se eliminara todo todos los datos del  demo."
                        .ExeFullPath = "EmuladorLORVAVEX.exe"
                        ' Same executable as the generate button, with only the third token in the
                        ' parameter string changed.
                        .ExeParameters = "&USR &PASS ENC &NUM_DOC"
                        .OptionTypeId = CLS_ButtonInfo.eOptionType.NONE
                        .Order = 1
                        .ProcessType = CLS_ButtonInfo.eType.Exe

                        .Enabled = True
                        .UpdateAfterExecution = True
                    End With
                    IconPath = AuxFunction.GetResourceIcon_Path("BtnDeleteDemo")
                    If Not String.IsNullOrEmpty(IconPath) AndAlso IO.File.Exists(IconPath) Then
                        ButtonVisual.UploadIconImageFile(IdBt, IconPath, gUsuario.Iniciales)
                        ButtonInfo.IconPath = IconPath
                    End If
                    IdBt = ButtonVisual.Save(ButtonInfo)
                End If
            End If
            ' The result does not depend on whether any button was found, created or skipped.
            Return True
        End Function

        ''' <summary>
        ''' An Id of 0 marks a new record: it is inserted and the data layer's returned id is passed
        ''' back. Any other Id is updated in place and returned unchanged. A Nothing argument and
        ''' any data-layer failure both end in an exception.
        ''' </summary>
        Public Function Save(ByVal Control_DemosInfo As CLS_Control_DemosInfo) As Integer
            Dim recordId As Integer = 0
            Try
                If Not Control_DemosInfo Is Nothing Then
                    With Control_DemosInfo
                        ' Only zero counts as new; a negative Id goes down the update branch.
                        If Control_DemosInfo.Id = 0 Then
                            recordId = RequestDemosDAL.Insert(Control_DemosInfo)
                        Else
                            ' For updates the returned id is just the caller's own Id; Update's
                            ' outcome is not checked here.
                            RequestDemosDAL.Update(Control_DemosInfo)
                            recordId = .Id
                        End If
                    End With
                    Return recordId
                Else
                    ' This exception is caught by the handler below, so the caller sees it with
                    ' the method-name prefix added.
                    Throw New Exception("No recibí el parámetro correcto para guardar los datos.")
                End If
            Catch ex As Exception
                ' For example, a Nothing argument reaches the caller as
                ' "CLS_RequestDemos_BAL.Save: No recibí el parámetro correcto para guardar los
                ' datos.". The message is also written to the console before the new exception is
                ' thrown.
                Dim msg As String = String.Format("CLS_RequestDemos_BAL.Save: {0}", ex.Message)
                Console.WriteLine(msg)
                ' The new exception carries only the prefixed message; the caught exception is not
                ' attached to it.
                Throw New Exception(msg)
            End Try
        End Function
        ''' <summary>
        ''' Passes the license string to the data layer unchanged; any filtering and the handling of
        ''' empty values happen there.
        ''' </summary>
        Public Function GetDemos(ByVal License As String) As List(Of CLS_Control_DemosInfo)
            Return RequestDemosDAL.GetDemos(License)
        End Function
        ''' <summary>
        ''' Passes the id straight through; what comes back for an unknown id is decided by the data
        ''' layer.
        ''' </summary>
        Public Function GetRequestById(ByVal Id As Integer) As CLS_Control_DemosInfo
            Return RequestDemosDAL.GetRequestById(Id)
        End Function
        ''' <summary>
        ''' Straight pass-through to the data layer with the given user name.
        ''' </summary>
        Public Function UserIsUsedInOtherDemos(ByVal UserAD As String) As Boolean
            Return RequestDemosDAL.UserIsUsedInOtherDemos(UserAD)
        End Function
        ''' <summary>
        ''' Unlike the other queries this returns a DataTable, not typed demo records.
        ''' </summary>
        Public Function GetAllDemos() As DataTable
            Return RequestDemosDAL.GetAllDemos()
        End Function
        ''' <summary>
        ''' Which demos count as pending is decided entirely by the data layer.
        ''' </summary>
        Public Function DemosPendientes() As List(Of CLS_Control_DemosInfo)
            Return RequestDemosDAL.DemosPendientes()
        End Function
        ''' <summary>
        ''' Which demos count as expired is decided entirely by the data layer.
        ''' </summary>
        Public Function GetDemosExpired() As List(Of CLS_Control_DemosInfo)
            Return RequestDemosDAL.GetDemosExpired()
        End Function
        ''' <summary>
        ''' Builds the template fields from comma-separated rows with 15 positions: 0 name, 1 label,
        ''' 2 type, 3 length, 4 base field, 5 mandatory, 6 hidden, 7 multiline, 8 read-only, 9
        ''' email, 10 default value, 11 section, 12 documentation, 13 width, 14 password. The rows
        ''' are split on commas, so a comma inside any value would shift every later position.
        ''' </summary>
        Public Function GetTemplateFieldCollection() As CLS_Template_Field_Collection
            Dim cad As New List(Of String)

            ' The first group of rows holds the base project's name, folder, backup locations and
            ' server credentials.
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "NombreProyectoB", "Nombre Proyecto Base:", "Texto", "500", "0", "Si", "No", "No", "No", "No", "", "E", "Nombre del proyecto base.", "200", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "DirectorioDlls", "Directorio Minetra Base:", "Texto", "2000", "0", "Si", "No", "No", "No", "No", "", "E", "Directorio del minetra base.", "500", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "DB_Ebook_Base", "Direccion backup BD Ebook", "Texto", "500", "0", "Si", "No", "No", "No", "No", "", "E", "Direccion backup BD Ebook.", "500", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "DB_Estuder_Base", "Direccion backup Configuracion:", "Texto", "500", "0", "Si", "No", "No", "No", "No", "", "E", "Direccion de backup BD configuracion.", "500", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "DB_Password_Bas", "Direccion backup BD Password:", "Texto", "500", "0", "Si", "No", "No", "No", "No", "", "E", "Direccion de backup de base de datos password.", "500", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "DB_Server", "Servidor Base:", "Texto", "300", "0", "Si", "No", "No", "No", "No", "", "E", "Servidor Proyecto Base.", "200", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "DB_User", "Usuario Base:", "Texto", "50", "0", "Si", "No", "No", "No", "No", "", "E", "Usuario servidor base.", "200", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "DB_Pass", "Contraseña Base:", "Clave", "50", "0", "Si", "No", "No", "No", "No", "", "E", "Password servidor base.", "112", "Si"))

            ' From here on the rows hold the demo project's own names, databases, dates, license,
            ' access data and request tracking.
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "NombreProyectoD", "Nombre Proyecto Demo:", "Texto", "500", "0", "Si", "No", "No", "No", "No", "", "E", "Nombre del proyecto demo.", "200", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "ClavedelProyect", "Clave del Proyecto", "Texto", "50", "0", "Si", "No", "No", "No", "No", "", "E", "Clave del proyecto demo.", "200", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "Correo", "Correo", "Texto", "1000", "0", "Si", "No", "No", "No", "Si", "", "E", "Correo electronico para notificaciones.", "200", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "DB_Ebook_Demo", "Nuevo Nombre BD eBook:", "Texto", "500", "0", "Si", "No", "No", "No", "No", "", "E", "Nuevo nombre de base de datos Ebook.", "300", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "DB_Estuder_Demo", "Nuevo Nombre BD Configuracion:", "Texto", "500", "0", "Si", "No", "No", "No", "No", "", "E", "Nuevo nombre de base de datos configuracion.", "300", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "DB_Password_Dem", "Nuevo Nombre BD Password:", "Texto", "500", "0", "Si", "No", "No", "No", "No", "", "E", "Nuevo nombre de base de datos password.", "300", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "Demo_DB_Server", "Servidor Demo:", "Texto", "500", "0", "Si", "No", "No", "No", "No", "", "E", "Servidor area demo.", "200", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "Demo_DB_User", "Usuario Demo:", "Texto", "500", "0", "Si", "No", "No", "No", "No", "", "E", "Usuario servidor area demo.", "200", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "Demo_DB_Pass", "Contraseña Demo:", "Clave", "50", "0", "Si", "No", "No", "No", "No", "", "E", "Contraseña servidor area demo.", "112", "Si"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "FechaCreacion", "Fecha Creacion", "Fecha", "50", "0", "No", "No", "No", "Si", "No", "", "E", "Fecha de creacion del proyecto demo.", "112", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "FechaVencimient", "Fecha Vencimiento", "Fecha", "50", "0", "No", "No", "No", "Si", "No", "", "E", "Fecha de vencimiento del proyecto demo.", "112", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "Licencia", "Licencia", "Texto", "50", "0", "Si", "No", "No", "Si", "No", "", "E", "Licencia de proyetco demo.", "200", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "RutaMinetra", "RutaMinetra", "Texto", "1000", "0", "No", "No", "No", "Si", "No", "", "E", "Nueva ruta para minetra demo.", "200", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "Generado", "Generado", "SINO", "50", "0", "No", "No", "No", "Si", "No", "False", "E", "Codigo de seguridad de licencia.", "0", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "CodigoSeguridad", "Codigo Seguridad", "Clave", "50", "0", "Si", "No", "No", "Si", "No", "", "E", "si se genero el area demo.", "112", "Si"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "IdProject", "IdProject", "Numero", "0", "0", "Si", "No", "No", "No", "No", "", "E", "IdProject del proyecto bas.", "112", "Si"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "UsuarioDemo", "Usuario", "Texto", "50", "0", "Si", "No", "No", "No", "No", "", "E", "Usuario que solicita el demo", "112", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "PasswordDemo", "Contraseña demo", "Texto", "50", "0", "Si", "No", "No", "No", "No", "", "E", "Contraseña para acceso al demo", "112", "Si"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "CorreoDemo", "Correo", "Texto", "200", "0", "Si", "No", "No", "No", "No", "", "E", "Correo donde se enviara las credenciales de acceso", "112", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "Disponible", "Disponible", "SINO", "30", "0", "Si", "No", "No", "No", "No", "", "E", "Disponible", "60", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "RequestId", "Id Solicitud", "Numero", "0", "0", "Si", "No", "No", "No", "No", "", "E", "Id de solicitud", "20", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "AccessLink", "Link de acceso:", "Texto", "2000", "0", "Si", "No", "No", "No", "No", "", "E", "Link para acceder al demo.", "2000", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "UserAD", "Usuario AD:", "Texto", "50", "0", "Si", "No", "No", "No", "No", "", "E", "Usuario de active directory.", "60", "No"))
            cad.Add(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11},{12},{13},{14}", "PasswordAD", "Password AD:", "Texto", "100", "0", "Si", "No", "No", "No", "No", "", "E", "Password de active directory.", "60", "No"))


            Dim templateFields As New CLS_Template_Field_Collection

            'entero para controlar las lineas (Y)
            Dim CoordsY As Double = 5
            ' Each row moves 20 units further down and 5 tab stops further on, starting from 5 and
            ' 0. For example, the first field lands at Y 25 with TabIndex 5, the second at Y 45
            ' with TabIndex 10, and the 32nd and last at Y 645 with TabIndex 160.
            Dim LineHeight As Double = 16 + 4            'Entero que indica la altura de una línea
            'entero para controlar el tabindex
            Dim CoordsTabIndex As Double = 0
            Dim LineTabIndex As Double = 5         'Cuanto aumenta el contador del tabINdex en cada línea.

            ' Fields are added in the order of the rows above, so reordering the rows changes both
            ' screen position and tab order.
            For Each item As String In cad
                Dim templateField As New CLS_Template_Fields
                Dim aux() As String
                ' Every row must give exactly 15 comma-separated positions. Fewer would make the
                ' index reads below fail, including the Width and password positions.
                aux = item.Split(","c)
                CoordsY += LineHeight
                CoordsTabIndex += LineTabIndex
                templateField.Coord_X = 5
                templateField.Coord_Y = CInt(CoordsY)
                templateField.TabIndex = CInt(CoordsTabIndex)
                ' Yes/no positions count as true only for the exact text "Si"; any other text,
                ' such as "No" or "", gives false.
                templateField.Hide = If(aux(6) = "Si", True, False)
                templateField.isMandatory = If(aux(5) = "Si", True, False)
                templateField.FieldName = aux(0)
                templateField.Description = aux(1)
                ' The type text is mapped to an upper-case field type. A value not listed here
                ' leaves FieldType at whatever the new field object holds by default.
                Select Case aux(2)
                    Case "Texto"
                        templateField.FieldType = "TEXTO"
                    Case "Clave"
                        templateField.FieldType = "CLAVE"
                    Case "Numero"
                        templateField.FieldType = "NUMERO"
                        templateField.Letter = ""
                    Case "Fecha"
                        templateField.FieldType = "FECHA"
                    Case "Archivo"
                        templateField.FieldType = "ARCHIVO"
                    Case "SINO"
                        templateField.FieldType = "SINO"
                End Select
                ' A length of "0" leaves Length unset, as the numeric and boolean rows do. Any
                ' other text must convert to an integer or CInt throws.
                If aux(3) <> "0" Then templateField.Length = CInt(aux(3))
                ' All rows give "0" here, so BaseField is never set by this list.
                If aux(4) <> "0" Then templateField.BaseField = CInt(aux(4))
                templateField.MultiLine = If(aux(7) = "Si", True, False)
                templateField.IsEmail = If(aux(9) = "Si", True, False)
                ' Width has no zero check and is always converted. For example, the "Generado" row
                ' sets a width of 0 while "AccessLink" sets 2000.
                templateField.Width = CInt(aux(13))
                templateField.Read_Only = If(aux(8) = "Si", True, False)
                templateField.DefaultValue = aux(10)
                ' Every row uses "E", so each field gets section E and ActualizaChecka True. A
                ' code other than E or D would leave both unset.
                If aux(11) = "E" Then
                    templateField.SectionType = "E"c
                    templateField.ActualizaChecka = True
                ElseIf aux(11) = "D" Then
                    templateField.SectionType = "D"c
                    templateField.ActualizaChecka = True
                End If
                templateField.Documentation = aux(12)
                ' Rows with "Si" in the last position are marked as password fields, independent
                ' of the "Clave" field type.
                templateField.isPassword = If(aux(14) = "Si", True, False)
                templateFields.Add(templateField)
            Next

            Return templateFields

        End Function
        ''' <summary>
        ''' Combines a module book description, named by BookName and tied to the given assembly
        ''' name, with a template of the fields from GetTemplateFieldCollection and the
        ''' TemplateVersion version.
        ''' </summary>
        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Dim RetBookStructure As CLS_BookStructure = Nothing
            Try
                Dim BookInf As New CLS_BookInfo()
                With BookInf
                    .Description = BookName
                    .Name = BookName
                    .IsForModule = True
                    .ModuleName = AssemblyName
                End With
                Dim template As New CLS_Template
                With template
                    .Description = BookName
                    ' The field list is rebuilt on every call, so each structure gets its own
                    ' field objects.
                    .Fields = GetTemplateFieldCollection()
                    .Version = TemplateVersion
                End With
                RetBookStructure = New CLS_BookStructure(AssemblyName, BookInf, "Book para el registro de la clase RequestDemos",
                              template)
            Catch ex As Exception
                Dim msg As String = String.Format("CLS_Control_DemosBAL.GetBookStructure : {0}", ex.Message)
                ' Any failure, including one raised while building the fields, is rethrown with a
                ' prefix and the original exception kept as the inner exception.
                Throw New Exception(msg, ex)
            End Try

            ' Reached only when no exception was thrown, so the result is the structure created
            ' above and not the initial Nothing.
            Return RetBookStructure

        End Function

    End Class

End Namespace
