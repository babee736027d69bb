Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.DataLayer
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects

Namespace BusinessLayer
    ''' <summary>
    ''' Business layer of the Proyectos_Base book (base projects and their products).
    ''' </summary>
    Public Class CLS_Proyectos_BaseBAL
        ''' <summary>
        ''' Shared with CLS_Proyectos_BaseDAL, so both layers name the same book.
        ''' </summary>
        Public Const BookName As String = CLS_Proyectos_BaseDAL.BookName
        Public Const TemplateVersion As String = "1.0.0.0"
        ''' <summary>
        ''' Two subset codes over the same book. Each is the key GetOrCreateSubset looks for before
        ''' it creates a subset.
        ''' </summary>
        Public Const m_SubsetCodeControlProyectosBase As String = "SubSetControlProyectosBase"
        Public Const m_SubsetCodeBaseProjects As String = "SubSetBaseProjects"
        ''' <summary>
        ''' Created in the constructor. Every data read and write in this class goes through it.
        ''' </summary>
        Dim Proyectos_BaseDAL As CLS_Proyectos_BaseDAL

        Public Sub New()
            Proyectos_BaseDAL = New CLS_Proyectos_BaseDAL
        End Sub

        Public Function GetBaseProjectsList() As DataTable
            Return Proyectos_BaseDAL.GetBaseProjectsList()
        End Function

        Public Function GetEntityObject(ByVal Row As DataRow) As CLS_Proyectos_BaseInfo
            Return Proyectos_BaseDAL.GetEntityObject(Row)
        End Function

        Public Function GetorCreateHelpBase() As Integer
            Return Proyectos_BaseDAL.GetorCreateHelpBase()
        End Function

        Public Function GetOrCreateSubsetControlProyectosBase() As CLS_SubsetInfo
            Return GetOrCreateSubset(m_SubsetCodeControlProyectosBase, BookName, "Control Proyectos Base.")
        End Function

        ''' <summary>
        ''' Returns Nothing while the book is not registered, because GetOrCreateSubset needs the
        ''' book's Id to create a subset.
        ''' </summary>
        Public Function GetOrCreateSubSetBaseProjects() As CLS_SubsetInfo
            Return GetOrCreateSubset(m_SubsetCodeBaseProjects, BookName, "Proyectos Base.")
        End Function

        ''' <summary>
        ''' The button of the base projects window that brings the base projects from the server (option SNG).
        ''' </summary>
        Public Function AddBotonesVisualesToSubsetBaseProjects(ByVal SubsetId As Integer) As Boolean
            ' AddButton does nothing when SubsetId is 0 or less, or when a button with this prompt
            ' is already on the subset. True is returned in every case.
            AddButton(SubsetId, "Actualizar proyectos base.", "Trae los proyectos base del servidor.", "&USR &PASS SNG", 1, "BtnUpdateBaseProjects")
            Return True
        End Function

        ''' <summary>
        ''' The help that the base project fields look up is in place.
        ''' </summary>
        Public Function VerifyHelpInFields() As Boolean
            ' The data layer's integer is read as an Id here: any result of 0 or less gives False.
            Return GetorCreateHelpBase() > 0
        End Function

        ''' <summary>
        ''' Takes the web service's base projects with their products into the local book: a project whose
        ''' name the book holds is updated, any other is added.
        ''' </summary>
        Public Function UpdateBaseProjects() As Boolean
            ' The service is built with the settings' credentials and disposed after the loop,
            ' also when the loop throws.
            Using Service As SimuladorWS.Service = CLS_SimuladorWebService_BAL.NewService()
                For Each ServerProject As SimuladorWS.CLS_Proyectos_BaseInfo In Service.GetBaseProjects()
                    ' CopyTo fills a new entity from the proxy's properties that have the same
                    ' name and type. Detalle is filled separately on the next line, because the
                    ' element types of the two lists differ.
                    Dim Project = CLS_SimuladorWebService_BAL.CopyTo(Of CLS_Proyectos_BaseInfo)(ServerProject)
                    ' A missing detail list becomes empty, and only Productos is kept from each
                    ' detail row.
                    Project.Detalle = If(ServerProject.Detalle, {}).Select(Function(d) New CLS_Proyectos_BaseDETInfo With {.Productos = d.Productos}).ToList()
                    ' Matching is by project name only, so a project renamed on the server is
                    ' added as a new record and the old one stays.
                    Dim Local As CLS_Proyectos_BaseInfo = Proyectos_BaseDAL.GetByName(Project.NombreProyectoB)
                    If Local Is Nothing Then
                        Proyectos_BaseDAL.Insert(Project)
                    Else
                        ' The local Id is put on the server copy, so Update writes the server's
                        ' values over that record.
                        Project.Id = Local.Id
                        Proyectos_BaseDAL.Update(Project)
                    End If
                Next
            End Using
            ' True only means the loop finished. A failure throws and leaves the projects before
            ' it already written.
            Return True
        End Function

        ''' <summary>
        ''' Describes the base projects book: ten fields from CLS_Proyectos_BaseInfo, plus Productos
        ''' from CLS_Proyectos_BaseDETInfo. Productos is marked with 'D' and matches the Detalle
        ''' rows that UpdateBaseProjects fills.
        ''' </summary>
        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Try
                Dim BookInf As New CLS_BookInfo With {.Description = BookName, .Name = BookName, .IsForModule = True, .ModuleName = AssemblyName}
                Dim fields As New CLS_Template_Field_Collection
                fields.Add(NewField(CLS_Proyectos_BaseInfo.FieldNames.NombreProyectoB, "Nombre Proyecto Base:", "TEXTO", 500))
                fields.Add(NewField(CLS_Proyectos_BaseInfo.FieldNames.Descripcion, "Descripción:", "TEXTO", 2000))
                fields.Add(NewField(CLS_Proyectos_BaseInfo.FieldNames.DirectorioDlls, "Directorio Minetra Base:", "TEXTO", 2000))
                fields.Add(NewField(CLS_Proyectos_BaseInfo.FieldNames.DB_Server, "Servidor Base:", "TEXTO", 300))
                fields.Add(NewField(CLS_Proyectos_BaseInfo.FieldNames.DB_User, "Usuario Base:", "TEXTO", 50))
                ' DB_Ebook, DB_Estuder and DB_Password are labelled as backup addresses of up to
                ' 500 characters. DB_Pass is the CLAVE field of up to 50 characters.
                fields.Add(NewField(CLS_Proyectos_BaseInfo.FieldNames.DB_Ebook, "Direccion backup BD Ebook:", "TEXTO", 500))
                fields.Add(NewField(CLS_Proyectos_BaseInfo.FieldNames.DB_Estuder, "Direccion backup Configuracion:", "TEXTO", 500))
                fields.Add(NewField(CLS_Proyectos_BaseInfo.FieldNames.DB_Pass, "Contraseña Base:", "CLAVE", 50))
                fields.Add(NewField(CLS_Proyectos_BaseInfo.FieldNames.DB_Password, "Direccion backup BD Password:", "TEXTO", 500))
                fields.Add(NewField(CLS_Proyectos_BaseInfo.FieldNames.IdProject, "IdProject", "NUMERO", 0))
                fields.Add(NewField(CLS_Proyectos_BaseDETInfo.FieldNames.Productos, "Productos", "TEXTO", 100, "D"c))
                Dim template As New CLS_Template With {.Description = BookName, .Fields = fields, .Version = TemplateVersion}
                Return New CLS_BookStructure(AssemblyName, BookInf, "Book para el registro de los proyectos base", template)
            Catch ex As Exception
                ' Keeps the original exception as InnerException and prefixes the method name to
                ' the message.
                Throw New Exception(String.Format("CLS_Proyectos_BaseBAL.GetBookStructure : {0}", ex.Message), ex)
            End Try
        End Function
    End Class
End Namespace
