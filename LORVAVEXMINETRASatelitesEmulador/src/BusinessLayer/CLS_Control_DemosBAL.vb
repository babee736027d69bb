Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.DataLayer
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects

Namespace BusinessLayer
    ''' <summary>
    ''' Business layer of the Control_Demos book: the demos generated or requested from this installation.
    ''' </summary>
    Public Class CLS_Control_DemosBAL
        ''' <summary>
        ''' Shared with CLS_Control_DemosDAL. CLS_ReportsBAL also looks up the book's Id by this
        ''' name.
        ''' </summary>
        Public Const BookName As String = CLS_Control_DemosDAL.BookName
        Public Const TemplateVersion As String = "1.0.0.0"
        ''' <summary>
        ''' GetOrCreateSubset searches for these codes before creating anything, so they must stay
        ''' the same between runs or a second subset is created.
        ''' </summary>
        Public Const m_SubsetCodeControlDemos As String = "SubSetControlDemos"
        Public Const m_DefaultSubsetCodeControlDemos As String = "SubSetControlDemosDefault"
        ''' <summary>
        ''' GetOrCreateViewControlDemos looks this name up in sys.views. Renaming it leaves the old
        ''' view in place and creates a new one.
        ''' </summary>
        Public Const ViewName As String = "VW_Control_Demos"
        Public Const TemplateMailName As String = "Simulador: Credenciales de acceso al demo"
        Dim Control_DemosDAL As CLS_Control_DemosDAL

        Public Sub New()
            Control_DemosDAL = New CLS_Control_DemosDAL
        End Sub

        Public Function GetEntityObject(ByVal Id As Integer) As CLS_Control_DemosInfo
            Return Control_DemosDAL.GetEntityObject(Id)
        End Function

        Public Function Delete(ByVal Id As Integer) As Integer
            Return Control_DemosDAL.Delete(Id)
        End Function

        Public Function ValidateProjectNameAndCode(ByVal ProjectName As String, ByVal ProjectCode As String, ByVal License As String, ByVal CodigoSeguridad As String) As Boolean
            Return Control_DemosDAL.ValidateProjectNameAndCode(ProjectName, ProjectCode, License, CodigoSeguridad)
        End Function

        ''' <summary>
        ''' Opens the demo's access link when the demo is available (through xdg-open on Unix, where Mono does not hand a URL on); otherwise says it is not available yet.
        ''' </summary>
        Public Sub StartDemo(ByVal Id As Integer)
            ' The demo opens only when it is marked Disponible and has a non-blank link. A false
            ' flag or an empty link both lead to the message instead.
            Dim Demo As CLS_Control_DemosInfo = GetEntityObject(Id)
            If Demo.Disponible AndAlso Not String.IsNullOrWhiteSpace(Demo.AccessLink) Then
                If Environment.OSVersion.Platform = PlatformID.Unix Then
                    ' On Unix the link is passed to xdg-open wrapped in double quotes, so a link
                    ' containing spaces stays one argument. Elsewhere the link itself goes to
                    ' Process.Start, which opens it with its associated program.
                    System.Diagnostics.Process.Start("xdg-open", """" & Demo.AccessLink & """")
                Else
                    System.Diagnostics.Process.Start(Demo.AccessLink)
                End If
            Else
                MessageBox.Show(String.Format("El demo [{0}] aún no está disponible.", Demo.NombreProyectoD), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Sub

        ''' <summary>
        ''' Moves the demo's expiry date on by the days that its creation gives, and saves it; returns the new date.
        ''' </summary>
        Public Function ExtendDate(ByVal Id As Integer) As Date
            ' Adds a fixed 30 days to the stored expiry date, not to today. An expiry of 10 March
            ' becomes 9 April, even when that date has already passed.
            Const MAX_DAYS As Integer = 30
            Dim Demo As CLS_Control_DemosInfo = GetEntityObject(Id)
            Demo.FechaVencimient = Demo.FechaVencimient.AddDays(MAX_DAYS)
            ' Goes through Save, so any failure comes back as the prefixed exception that Save
            ' throws.
            Save(Demo)
            Return Demo.FechaVencimient
        End Function

        ''' <summary>
        ''' An Id of 0 inserts and writes the new Id back into the object; any other Id updates.
        ''' Errors are printed and rethrown with the prefix "CLS_Control_DemosBAL.Save:". ExtendDate
        ''' and UpdateRequestDemos both save through here.
        ''' </summary>
        Public Function Save(ByVal Control_DemosInfo As CLS_Control_DemosInfo) As Integer
            Try
                If Control_DemosInfo Is Nothing Then Throw New Exception("No recibí el parámetro correcto para guardar los datos.")
                If Control_DemosInfo.Id = 0 Then
                    Control_DemosInfo.Id = Control_DemosDAL.Insert(Control_DemosInfo)
                Else
                    Control_DemosDAL.Update(Control_DemosInfo)
                End If
                Return Control_DemosInfo.Id
            Catch ex As Exception
                Dim msg As String = String.Format("CLS_Control_DemosBAL.Save: {0}", ex.Message)
                Console.WriteLine(msg)
                Throw New Exception(msg)
            End Try
        End Function

        ''' <summary>
        ''' Both subsets are found by their code or created over the Control_Demos book.
        ''' GetOrCreateSubset returns Nothing while that book is not registered, so the book has to
        ''' exist first.
        ''' </summary>
        Public Function GetOrCreateSubsetControlDemos() As CLS_SubsetInfo
            Return GetOrCreateSubset(m_SubsetCodeControlDemos, BookName, "Control Proyectos Demo.")
        End Function

        Public Function GetOrCreateDefaultSubsetControlDemos() As CLS_SubsetInfo
            Return GetOrCreateSubset(m_DefaultSubsetCodeControlDemos, BookName, "Proyectos Demo.")
        End Function

        ''' <summary>
        ''' The buttons of the demos window: each starts Simulador with its option, on the selected demo where the option reads one.
        ''' </summary>
        Public Function AddBotonesVisualesToSubsetControlDemos(ByVal SubsetId As Integer) As Boolean
            ' Each call passes the Simulador.exe parameter line, the button's order in the window
            ' and an icon name looked up under Resources. AddButton skips a prompt that is already
            ' on the subset and any SubsetId of 0 or less, so repeated calls add nothing. The
            ' result is True either way.
            AddButton(SubsetId, "Solicitar demo.", "Envía la solicitud de un proyecto demo.", "&USR &PASS SNB", 1, "BtnRequestDemo")
            AddButton(SubsetId, "Iniciar demo.", "Abre el link de acceso del demo seleccionado.", "&USR &PASS SNC &NUM_DOC", 2, "BtnStartDemo")
            AddButton(SubsetId, "Eliminar demo.", "Elimina el demo seleccionado.", "&USR &PASS SND &NUM_DOC", 3, "BtnDeleteDemo")
            AddButton(SubsetId, "Extender vencimiento.", "Extiende la fecha de vencimiento del demo seleccionado.", "&USR &PASS SNE &NUM_DOC", 4, "BtnExtendDemo")
            AddButton(SubsetId, "Detalles del demo.", "Muestra los datos del demo seleccionado.", "&USR &PASS SNH &NUM_DOC", 5, "BtnDemoDetails")
            AddButton(SubsetId, "Actualizar demos.", "Actualiza el estado de las solicitudes de demos.", "&USR &PASS SNJ", 6, "BtnUpdateDemos")
            Return True
        End Function

        ''' <summary>
        ''' The view of the live demos with their dates, created when the database lacks it.
        ''' </summary>
        Public Sub GetOrCreateViewControlDemos()
            ' Counts views with exactly this name. Any count above 0 returns early, so an existing
            ' view is never changed, even if its columns differ from the ones below.
            Dim exists As Object = LORVAVEX.PROCNASA.DataAccess.SqlHelper.ExecuteScalar($"SELECT COUNT(*) FROM sys.views WHERE name = '{ViewName}'", Control_DemosDAL.ConnectionString)
            If CInt(exists) > 0 Then Return
            ' The view reads the DAL's header table on the DAL's connection and lists only records
            ' whose NUM_DOC is above 0.
            LORVAVEX.PROCNASA.DataAccess.SqlHelper.ExecuteNonQuery($"CREATE VIEW {ViewName} AS SELECT NUM_DOC, NombreProyectoD, NombreProyectoB, Licencia, FechaCreacion, FechaVencimient, Disponible, Generado, AccessLink FROM {Control_DemosDAL.HeaderTableName} WHERE NUM_DOC > 0", Control_DemosDAL.ConnectionString)
        End Sub

        ''' <summary>
        ''' The mail template that sends a demo's access credentials, created once.
        ''' </summary>
        Public Function CreateTemplateMail() As Integer
            Dim TemplateBAL As New CLS_EmailTemplate
            ' The lookup is by name only. The first match's Id is returned. A new template holds
            ' just the name; no subject or body is set here.
            Dim Existing = TemplateBAL.FindBy(New CLS_EmailTemplateInfo With {.Name = TemplateMailName})
            If Existing.Count > 0 Then Return Existing(0).Id
            Return TemplateBAL.Save(New CLS_EmailTemplateInfo With {.Name = TemplateMailName})
        End Function

        ''' <summary>
        ''' Takes the state of the requests of this installation's licence from the web service into the local
        ''' demos whose RequestId is the request's Id there: availability, generated flag, dates, link and AD credentials.
        ''' </summary>
        Public Function UpdateRequestDemos() As Boolean
            ' The service carries the AuthHeader built from the settings and is disposed when the
            ' loop ends or throws.
            Using Service As SimuladorWS.Service = CLS_SimuladorWebService_BAL.NewService()
                For Each Request As SimuladorWS.CLS_Control_DemosInfo In Service.GetDemos(LORVAVEX.PROCNASA.[GLOBAL].CONFIG.LicenseSerial)
                    Dim Local As CLS_Control_DemosInfo = Control_DemosDAL.GetDemoByRequestId(Request.Id)
                    ' A request with no local demo holding its Id as RequestId is skipped. Nothing
                    ' is inserted here; only existing demos change.
                    If Local Is Nothing Then Continue For
                    ' Server values overwrite the local ones unconditionally, including an expiry
                    ' that ExtendDate moved on locally.
                    With Local
                        .Disponible = Request.Disponible
                        .Generado = Request.Generado
                        .FechaCreacion = Request.FechaCreacion
                        .FechaVencimient = Request.FechaVencimient
                        .AccessLink = Request.AccessLink
                        .UserAD = Request.UserAD
                        .PasswordAD = Request.PasswordAD
                    End With
                    ' Each demo is saved as soon as it is updated. An exception part way through
                    ' leaves the earlier demos saved and the rest untouched, so True only means
                    ' the loop finished.
                    Save(Local)
                Next
            End Using
            Return True
        End Function

        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Try
                Dim BookInf As New CLS_BookInfo With {.Description = BookName, .Name = BookName, .IsForModule = True, .ModuleName = AssemblyName}
                ' The fields are the ones CLS_RequestDemos_BAL builds, so the book's fields change
                ' with that class rather than being listed here.
                Dim template As New CLS_Template With {.Description = BookName, .Fields = New CLS_RequestDemos_BAL().GetTemplateFieldCollection(), .Version = TemplateVersion}
                Return New CLS_BookStructure(AssemblyName, BookInf, "Book para el control de los proyectos demo", template)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_Control_DemosBAL.GetBookStructure : {0}", ex.Message), ex)
            End Try
        End Function
    End Class
End Namespace
