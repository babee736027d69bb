' Stand-in for the Simulador SOAP web service (Service.asmx): an HttpListener on 127.0.0.1 that reads and
' writes the SOAP 1.1 envelopes of the client in SimuladorWS/Reference.vb, bodies through XmlSerializer,
' over the library's own classes and the database that the Lorvavex.sys of its folder names.
Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Xml.Linq
Imports System.Xml.Serialization
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer

Module Program
    ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    ReadOnly Tempuri As XNamespace = "http://tempuri.org/"

    ''' <summary>SimuladorServer.exe [folder of Lorvavex.sys]: serves until it is stopped.</summary>
    Sub Main(args As String())
        [GLOBAL].CONFIG = New BusinessLayer.CLS_Config99("Lorvavex", If(args.Length > 0, args(0), AppDomain.CurrentDomain.BaseDirectory))
        [GLOBAL].CONFIG.Read()
        Call New ServiceBooks().ExecuteAssemblyBookStructure()
        Dim listener As New HttpListener
        listener.Prefixes.Add(ConfigurationManager.AppSettings("Prefix"))
        listener.Start()
        Console.WriteLine($"Simulador web service on {ConfigurationManager.AppSettings("Prefix")}")
        ' Requests are served one after another on this thread, whereas ASP.NET, which hosts an
        ' .asmx service, handles them concurrently; the loop has no exit, so the process runs
        ' until it is stopped.
        While True
            Dim context = listener.GetContext()
            Dim status = HttpStatusCode.OK, reply As XElement
            Try
                Dim envelope = XDocument.Load(context.Request.InputStream)
                Dim header = envelope.Root.Element(Soap + "Header")?.Element(Tempuri + "AuthHeader")
                ' The operation is chosen by the first element in the Body, and the SOAPAction
                ' header, the URL path and the HTTP method are never read, whereas an .asmx
                ' service routes on SOAPAction by default; a GET or any body that is not a SOAP
                ' envelope gets the fault below instead of the help page or WSDL that .asmx
                ' serves.
                reply = Handle(envelope.Root.Element(Soap + "Body").Elements().First(), header)
            Catch ex As Exception
                status = HttpStatusCode.InternalServerError
                reply = New XElement(Soap + "Fault", New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message))
            End Try
            Dim bytes = Text.Encoding.UTF8.GetBytes(New XDocument(New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap), New XElement(Soap + "Body", reply))).ToString())
            context.Response.StatusCode = status
            context.Response.ContentType = "text/xml; charset=utf-8"
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        End While
    End Sub

    ''' <summary>The books the service keeps: requests and base projects.</summary>
    Private Class ServiceBooks
        Inherits CLS_AssemblyStructure
        Public Overrides Function GetDefaultBookStruct() As List(Of CLS_BookStructure)
            Return New List(Of CLS_BookStructure) From {New CLS_RequestDemos_BAL().GetBookStructure("SimuladorServer"), New CLS_Proyectos_BaseBAL().GetBookStructure("SimuladorServer")}
        End Function
    End Class

    Private Function Handle(request As XElement, header As XElement) As XElement
        If request.Name.LocalName <> "HelloWorld" AndAlso (header Is Nothing OrElse header.Element(Tempuri + "Username")?.Value <> ConfigurationManager.AppSettings("Username") OrElse
                                                           If(header.Element(Tempuri + "Password")?.Value, "") <> ConfigurationManager.AppSettings("Password")) Then
            Throw New UnauthorizedAccessException("Acceso denegado: usuario o contraseña no válidos.")
        End If
        Dim result As Object
        Select Case request.Name.LocalName
            Case "HelloWorld"
                result = "Hello World"
            Case "RequestDemo"
                Dim demo = Read(Of SimuladorWS.CLS_Control_DemosInfo)(request.Element(Tempuri + "Demo"))
                result = New CLS_RequestDemos_BAL().Save(Copy(Of EntityObjects.CLS_Control_DemosInfo)(demo))
            Case "GetDemos"
                result = New CLS_RequestDemos_BAL().GetDemos(request.Element(Tempuri + "License")?.Value).Select(Function(d) Copy(Of SimuladorWS.CLS_Control_DemosInfo)(d)).ToArray()
            Case "GetBaseProjects"
                Dim bal As New CLS_Proyectos_BaseBAL
                result = bal.GetBaseProjectsList().Rows.Cast(Of DataRow).Select(Function(row)
                                                                                      Dim entity = bal.GetEntityObject(row)
                                                                                      Dim project = Copy(Of SimuladorWS.CLS_Proyectos_BaseInfo)(entity)
                                                                                      project.Detalle = If(entity.Detalle, New List(Of EntityObjects.CLS_Proyectos_BaseDETInfo)).Select(Function(d) Copy(Of SimuladorWS.CLS_Proyectos_BaseDETInfo)(d)).ToArray()
                                                                                      Return project
                                                                                  End Function).ToArray()
            Case Else
                Throw New InvalidOperationException($"Operación desconocida: {request.Name.LocalName}")
        End Select
        Dim name = request.Name.LocalName
        Return New XElement(Tempuri + (name & "Response"), Write(result, name & "Result"))
    End Function

    Private Function Read(Of T)(element As XElement) As T
        Dim serializer As New XmlSerializer(GetType(T), New XmlRootAttribute(element.Name.LocalName) With {.Namespace = Tempuri.NamespaceName})
        Using reader = element.CreateReader()
            Return CType(serializer.Deserialize(reader), T)
        End Using
    End Function

    Private Function Write(value As Object, elementName As String) As XElement
        Dim serializer As New XmlSerializer(value.GetType(), New XmlRootAttribute(elementName) With {.Namespace = Tempuri.NamespaceName})
        Dim document As New XDocument
        Using writer = document.CreateWriter()
            serializer.Serialize(writer, value)
        End Using
        Return document.Root
    End Function

    ''' <summary>A new T with the values of the source's properties of the same name and type.</summary>
    Private Function Copy(Of T As New)(source As Object) As T
        Dim target As New T
        For Each p In GetType(T).GetProperties().Where(Function(x) x.CanWrite)
            Dim s = source.GetType().GetProperty(p.Name)
            If s IsNot Nothing AndAlso s.PropertyType Is p.PropertyType Then p.SetValue(target, s.GetValue(source))
        Next
        Return target
    End Function
End Module
