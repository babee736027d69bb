Option Strict Off
Option Explicit On

Imports System
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace SimuladorWS
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Partial Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' There is one completion callback per operation, each created lazily by its Async method.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Backing field for AuthHeaderValue. It starts as Nothing and holds whatever AuthHeader
        ''' the caller last assigned; GetBaseProjects, RequestDemo and GetDemos read it when they
        ''' are called.
        ''' </summary>
        Private authHeaderValueField As AuthHeader
        
        ''' <summary>
        ''' Completion callback for GetBaseProjectsAsync. GetBaseProjectsAsync creates it on its
        ''' first call and reuses it after that; it points at OnGetBaseProjectsOperationCompleted.
        ''' </summary>
        Private GetBaseProjectsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion callback for RequestDemoAsync, created on first use and pointing at
        ''' OnRequestDemoOperationCompleted.
        ''' </summary>
        Private RequestDemoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion callback for GetDemosAsync, created on first use and pointing at
        ''' OnGetDemosOperationCompleted.
        ''' </summary>
        Private GetDemosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' A value of True means the credentials were chosen by the caller or the URL was not local
        ''' at construction. In either case the Url setter never changes UseDefaultCredentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The endpoint comes from application settings. For a local URL, default credentials are
        ''' switched on but left unmarked, so a later move to a non-local URL switches them off
        ''' again. For any other URL they are marked explicit from the start, so the Url setter
        ''' leaves them alone.
        ''' </summary>
        Public Sub New()
            ' The base constructor runs first, so SoapHttpClientProtocol's defaults are in place
            ' before the Url assignment below goes through this class's shadowing setter.
            MyBase.New
            ' This assignment goes through the shadowing Url setter. No earlier URL has been
            ' stored at this point, so IsLocalFileSystemWebService(MyBase.Url) fails its first
            ' check and the credential reset cannot fire; the settings value is simply stored.
            Me.Url = My.MySettings.Default.EmuladorLORVAVEXCore_v1_0_0_10_SimuladorWS_Service
            ' For example, a URL with host localhost on port 8080 takes this branch. The same host
            ' on the default port 80 goes to Else, because 80 is below 1024. Any other host name
            ' also goes to Else.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Assigning through the shadowing UseDefaultCredentials setter also sets
                ' useDefaultCredentialsSetExplicitly to True. The next line sets it back to False,
                ' so these two lines must stay in this order, or the Url setter would never reset
                ' the credentials.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint, UseDefaultCredentials keeps the base default, and the
                ' flag stops the Url setter from touching it later.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' The same header object is sent with every authenticated call until it is replaced.
        ''' Changing its Username or Password affects the calls that follow.
        ''' </summary>
        Public Property AuthHeaderValue() As AuthHeader
            Get
                Return Me.authHeaderValueField
            End Get
            Set
                Me.authHeaderValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This shadows the base property so that a change of endpoint can also reset the
        ''' credential choice made for local URLs.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' Reads straight from the base property, so it returns whatever the constructor or
                ' the last assignment stored.
                Return MyBase.Url
            End Get
            Set
                ' Trace with flag False after a local constructor URL: setting a URL whose host is
                ' not localhost makes all three tests true, and default credentials go off.
                ' Setting another localhost URL on a high port leaves them on. Once
                ' UseDefaultCredentials has been assigned explicitly, the middle test fails and
                ' nothing changes. The third test is only evaluated when the first two pass, so
                ' only then can a malformed new value throw here.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly rather than the shadowing one, so the
                    ' flag stays False. Moving back to a local URL later does not switch default
                    ' credentials on again; only the constructor does that.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new URL is stored after the check because the check compares the old URL in
                ' MyBase.Url against value. Swapping the order would compare the new URL with
                ' itself.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows hides the base property rather than overriding it. Code that holds this object
        ''' through a SoapHttpClientProtocol reference sets the base property directly, and the
        ''' explicit flag below is left unchanged.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Any assignment marks the choice as explicit, even one that repeats the current
                ' value. From then on the Url setter's reset is disabled for this instance.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised by OnHelloWorldOperationCompleted when an async HelloWorld call finishes.
        ''' Handlers read the string through e.Result.
        ''' </summary>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        ''' <summary>
        ''' Raised when GetBaseProjectsAsync finishes; e.Result holds the project array.
        ''' </summary>
        Public Event GetBaseProjectsCompleted As GetBaseProjectsCompletedEventHandler
        
        ''' <summary>
        ''' Raised when RequestDemoAsync finishes; e.Result holds the integer the service returned.
        ''' </summary>
        Public Event RequestDemoCompleted As RequestDemoCompletedEventHandler
        
        ''' <summary>
        ''' Raised when GetDemosAsync finishes; e.Result holds the demo array.
        ''' </summary>
        Public Event GetDemosCompleted As GetDemosCompletedEventHandler
        
        ''' <summary>
        ''' Document/literal wrapped: the request and response are single elements named after the
        ''' operation in the tempuri.org namespace. The first string is sent as the SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/HelloWorld", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' The operation takes no parameters, so the argument array is empty. Invoke does the
            ' synchronous round trip and throws on a SOAP fault or a transport failure instead of
            ' returning.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            ' Element 0 of the results is the operation's single return value.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with userState Nothing, so completion handlers see UserState as Nothing.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync()
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is handed back in the completion event and is the key CancelAsync uses to find
        ''' this call.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            ' The callback delegate is created on the first async call and then reused by every
            ' later one. The same lazy pattern applies to the other operations.
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' InvokeAsync returns at once. The callback runs when the response arrives and is
            ' posted through the synchronization context current at this call, so on a UI thread
            ' the event is raised on that thread.
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the completion is dropped, including any error or
            ' cancellation. A handler attached after the call starts still receives it, because
            ' the check happens at completion time.
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                ' The base class passes an InvokeCompletedEventArgs for this call as arg, which is
                ' what makes this cast hold.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are only copied here. Result is not read
                ' until a handler asks for it, so a failed call does not throw inside this method.
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' SoapHeaderAttribute makes each call send the current AuthHeaderValue as a SOAP header,
        ''' read at the moment of the call. It must therefore be set before calling. HelloWorld
        ''' carries no such attribute and sends no header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetBaseProjects", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped), _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue")>  _
        Public Function GetBaseProjects() As CLS_Proyectos_BaseInfo()
            ' Same round trip as HelloWorld, plus the AuthHeader read from AuthHeaderValue at this
            ' moment.
            Dim results() As Object = Me.Invoke("GetBaseProjects", New Object(-1) {})
            ' The deserializer builds results(0) as an array of CLS_Proyectos_BaseInfo from the
            ' response element, which is what lets this cast succeed.
            Return CType(results(0),CLS_Proyectos_BaseInfo())
        End Function
        
        Public Overloads Sub GetBaseProjectsAsync()
            ' Forwards with userState Nothing, as HelloWorldAsync does.
            Me.GetBaseProjectsAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetBaseProjectsAsync(ByVal userState As Object)
            If (Me.GetBaseProjectsOperationCompleted Is Nothing) Then
                Me.GetBaseProjectsOperationCompleted = AddressOf Me.OnGetBaseProjectsOperationCompleted
            End If
            ' The header is attached when InvokeAsync builds the request, so AuthHeaderValue must
            ' already be set before this line runs.
            Me.InvokeAsync("GetBaseProjects", New Object(-1) {}, Me.GetBaseProjectsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetBaseProjectsOperationCompleted(ByVal arg As Object)
            ' As in OnHelloWorldOperationCompleted, the result is dropped when no handler is
            ' attached.
            If (Not (Me.GetBaseProjectsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the raw results for GetBaseProjectsCompletedEventArgs, whose Result casts
                ' them to the project array.
                RaiseEvent GetBaseProjectsCompleted(Me, New GetBaseProjectsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding and header as GetBaseProjects. The Demo object becomes the single child of
        ''' the request element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RequestDemo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped), _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue")>  _
        Public Function RequestDemo(ByVal Demo As CLS_Control_DemosInfo) As Integer
            ' Demo is serialized during Invoke, so changes made to the object after the call
            ' returns do not reach the service.
            Dim results() As Object = Me.Invoke("RequestDemo", New Object() {Demo})
            ' The integer is returned as the service sent it. What its values mean is decided by
            ' the service.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub RequestDemoAsync(ByVal Demo As CLS_Control_DemosInfo)
            ' Forwards with userState Nothing.
            Me.RequestDemoAsync(Demo, Nothing)
        End Sub
        
        Public Overloads Sub RequestDemoAsync(ByVal Demo As CLS_Control_DemosInfo, ByVal userState As Object)
            If (Me.RequestDemoOperationCompleted Is Nothing) Then
                Me.RequestDemoOperationCompleted = AddressOf Me.OnRequestDemoOperationCompleted
            End If
            ' Demo is captured in the argument array here and serialized when the request is sent.
            Me.InvokeAsync("RequestDemo", New Object() {Demo}, Me.RequestDemoOperationCompleted, userState)
        End Sub
        
        Private Sub OnRequestDemoOperationCompleted(ByVal arg As Object)
            ' Handled only if a RequestDemoCompleted handler exists when the call completes.
            If (Not (Me.RequestDemoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' RequestDemoCompletedEventArgs unboxes the integer only when Result is read.
                RaiseEvent RequestDemoCompleted(Me, New RequestDemoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding and header as the other authenticated operations. License is sent as the
        ''' only parameter element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetDemos", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped), _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue")>  _
        Public Function GetDemos(ByVal License As String) As CLS_Control_DemosInfo()
            ' License is passed as given, and the service decides which demos match it.
            Dim results() As Object = Me.Invoke("GetDemos", New Object() {License})
            ' results(0) is deserialized as an array of CLS_Control_DemosInfo.
            Return CType(results(0),CLS_Control_DemosInfo())
        End Function
        
        Public Overloads Sub GetDemosAsync(ByVal License As String)
            ' Forwards with userState Nothing.
            Me.GetDemosAsync(License, Nothing)
        End Sub
        
        Public Overloads Sub GetDemosAsync(ByVal License As String, ByVal userState As Object)
            If (Me.GetDemosOperationCompleted Is Nothing) Then
                Me.GetDemosOperationCompleted = AddressOf Me.OnGetDemosOperationCompleted
            End If
            ' As with the other async calls, the header value is taken when the request is built,
            ' not when the response comes back.
            Me.InvokeAsync("GetDemos", New Object() {License}, Me.GetDemosOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDemosOperationCompleted(ByVal arg As Object)
            ' Without a GetDemosCompleted handler the result, error and cancellation are all
            ' dropped.
            If (Not (Me.GetDemosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands the raw results to GetDemosCompletedEventArgs, which casts them in Result.
                RaiseEvent GetDemosCompleted(Me, New GetDemosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The userState passed here has to be the same object given to the matching Async call,
        ''' because that object is what identifies which pending call to cancel.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' A cancelled call still completes. Its On...Completed method raises the event with
            ' Cancelled set, and reading Result there throws.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for an absolute URL whose host is localhost in any letter case, on
        ''' port 1024 or above. A loopback IP address written as numbers does not match the host
        ''' test.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing, and the String.Empty instance, return False before any parsing. This is
            ' what lets the constructor's first Url assignment pass through with no earlier URL.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri throws UriFormatException for a relative or malformed string, so such a URL
            ' raises an exception here instead of returning False.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Uri.Port supplies the scheme's default when the URL gives none. An http URL without
            ' a port reads 80 and fails; https reads 443 and fails too.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://tempuri.org/", IsNullable:=false)>  _
    Partial Public Class AuthHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' Sent as the Username element inside the AuthHeader SOAP header on each authenticated
        ''' call.
        ''' </summary>
        Private usernameField As String
        
        ''' <summary>
        ''' Sent as the Password element of the same header, as the caller set it.
        ''' </summary>
        Private passwordField As String
        
        ''' <summary>
        ''' This stays Nothing unless extra attributes are present.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute
        
        Public Property Username() As String
            Get
                Return Me.usernameField
            End Get
            Set
                Me.usernameField = value
            End Set
        End Property
        
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Attributes on the header element that do not map to Username or Password are collected
        ''' here, so they are preserved when the header is read or written.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set
                Me.anyAttrField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class CLS_Control_DemosInfo
        
        ''' <summary>
        ''' The XmlSerializer maps each public property to an XML element of the same name in the
        ''' tempuri.org namespace. Names such as FechaVencimient and DB_Password_Bas must therefore
        ''' stay exactly as they are, or those values stop reaching the service and stop coming back
        ''' from it.
        ''' </summary>
        Private idField As Integer
        
        Private nombreProyectoDField As String
        
        Private nombreProyectoBField As String
        
        Private directorioDllsField As String
        
        Private dB_ServerField As String
        
        Private dB_UserField As String
        
        Private demo_DB_ServerField As String
        
        Private demo_DB_UserField As String
        
        ''' <summary>
        ''' Date is a value type, so an unset FechaCreacion is still serialized, as
        ''' DateTime.MinValue, rather than being left out.
        ''' </summary>
        Private fechaCreacionField As Date
        
        Private fechaVencimientField As Date
        
        Private dB_Ebook_BaseField As String
        
        Private dB_Estuder_BaseField As String
        
        Private dB_Password_BasField As String
        
        Private dB_Ebook_DemoField As String
        
        Private dB_Estuder_DemoField As String
        
        Private dB_Password_DemField As String
        
        Private licenciaField As String
        
        ''' <summary>
        ''' Boolean and Integer members have no companion Specified flag, so they are always
        ''' written. False and 0 look the same to the service as values never set.
        ''' </summary>
        Private generadoField As Boolean
        
        Private clavedelProyectField As String
        
        Private rutaMinetraField As String
        
        Private dB_PassField As String
        
        Private demo_DB_PassField As String
        
        Private codigoSeguridadField As String
        
        Private correoField As String
        
        Private idProjectField As Integer
        
        Private usuarioDemoField As String
        
        Private passwordDemoField As String
        
        Private correoDemoField As String
        
        Private disponibleField As Boolean
        
        Private requestIdField As Integer
        
        Private accessLinkField As String
        
        Private userADField As String
        
        Private passwordADField As String
        
        ''' <summary>
        ''' XmlSerializer writes members in declaration order, so this property order is also the
        ''' element order of the XML sent and expected.
        ''' </summary>
        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property NombreProyectoD() As String
            Get
                Return Me.nombreProyectoDField
            End Get
            Set
                Me.nombreProyectoDField = value
            End Set
        End Property
        
        Public Property NombreProyectoB() As String
            Get
                Return Me.nombreProyectoBField
            End Get
            Set
                Me.nombreProyectoBField = value
            End Set
        End Property
        
        Public Property DirectorioDlls() As String
            Get
                Return Me.directorioDllsField
            End Get
            Set
                Me.directorioDllsField = value
            End Set
        End Property
        
        Public Property DB_Server() As String
            Get
                Return Me.dB_ServerField
            End Get
            Set
                Me.dB_ServerField = value
            End Set
        End Property
        
        Public Property DB_User() As String
            Get
                Return Me.dB_UserField
            End Get
            Set
                Me.dB_UserField = value
            End Set
        End Property
        
        Public Property Demo_DB_Server() As String
            Get
                Return Me.demo_DB_ServerField
            End Get
            Set
                Me.demo_DB_ServerField = value
            End Set
        End Property
        
        Public Property Demo_DB_User() As String
            Get
                Return Me.demo_DB_UserField
            End Get
            Set
                Me.demo_DB_UserField = value
            End Set
        End Property
        
        Public Property FechaCreacion() As Date
            Get
                Return Me.fechaCreacionField
            End Get
            Set
                Me.fechaCreacionField = value
            End Set
        End Property
        
        Public Property FechaVencimient() As Date
            Get
                Return Me.fechaVencimientField
            End Get
            Set
                Me.fechaVencimientField = value
            End Set
        End Property
        
        Public Property DB_Ebook_Base() As String
            Get
                Return Me.dB_Ebook_BaseField
            End Get
            Set
                Me.dB_Ebook_BaseField = value
            End Set
        End Property
        
        Public Property DB_Estuder_Base() As String
            Get
                Return Me.dB_Estuder_BaseField
            End Get
            Set
                Me.dB_Estuder_BaseField = value
            End Set
        End Property
        
        Public Property DB_Password_Bas() As String
            Get
                Return Me.dB_Password_BasField
            End Get
            Set
                Me.dB_Password_BasField = value
            End Set
        End Property
        
        Public Property DB_Ebook_Demo() As String
            Get
                Return Me.dB_Ebook_DemoField
            End Get
            Set
                Me.dB_Ebook_DemoField = value
            End Set
        End Property
        
        Public Property DB_Estuder_Demo() As String
            Get
                Return Me.dB_Estuder_DemoField
            End Get
            Set
                Me.dB_Estuder_DemoField = value
            End Set
        End Property
        
        Public Property DB_Password_Dem() As String
            Get
                Return Me.dB_Password_DemField
            End Get
            Set
                Me.dB_Password_DemField = value
            End Set
        End Property
        
        Public Property Licencia() As String
            Get
                Return Me.licenciaField
            End Get
            Set
                Me.licenciaField = value
            End Set
        End Property
        
        Public Property Generado() As Boolean
            Get
                Return Me.generadoField
            End Get
            Set
                Me.generadoField = value
            End Set
        End Property
        
        Public Property ClavedelProyect() As String
            Get
                Return Me.clavedelProyectField
            End Get
            Set
                Me.clavedelProyectField = value
            End Set
        End Property
        
        Public Property RutaMinetra() As String
            Get
                Return Me.rutaMinetraField
            End Get
            Set
                Me.rutaMinetraField = value
            End Set
        End Property
        
        Public Property DB_Pass() As String
            Get
                Return Me.dB_PassField
            End Get
            Set
                Me.dB_PassField = value
            End Set
        End Property
        
        Public Property Demo_DB_Pass() As String
            Get
                Return Me.demo_DB_PassField
            End Get
            Set
                Me.demo_DB_PassField = value
            End Set
        End Property
        
        Public Property CodigoSeguridad() As String
            Get
                Return Me.codigoSeguridadField
            End Get
            Set
                Me.codigoSeguridadField = value
            End Set
        End Property
        
        Public Property Correo() As String
            Get
                Return Me.correoField
            End Get
            Set
                Me.correoField = value
            End Set
        End Property
        
        Public Property IdProject() As Integer
            Get
                Return Me.idProjectField
            End Get
            Set
                Me.idProjectField = value
            End Set
        End Property
        
        Public Property UsuarioDemo() As String
            Get
                Return Me.usuarioDemoField
            End Get
            Set
                Me.usuarioDemoField = value
            End Set
        End Property
        
        Public Property PasswordDemo() As String
            Get
                Return Me.passwordDemoField
            End Get
            Set
                Me.passwordDemoField = value
            End Set
        End Property
        
        Public Property CorreoDemo() As String
            Get
                Return Me.correoDemoField
            End Get
            Set
                Me.correoDemoField = value
            End Set
        End Property
        
        Public Property Disponible() As Boolean
            Get
                Return Me.disponibleField
            End Get
            Set
                Me.disponibleField = value
            End Set
        End Property
        
        Public Property RequestId() As Integer
            Get
                Return Me.requestIdField
            End Get
            Set
                Me.requestIdField = value
            End Set
        End Property
        
        Public Property AccessLink() As String
            Get
                Return Me.accessLinkField
            End Get
            Set
                Me.accessLinkField = value
            End Set
        End Property
        
        Public Property UserAD() As String
            Get
                Return Me.userADField
            End Get
            Set
                Me.userADField = value
            End Set
        End Property
        
        Public Property PasswordAD() As String
            Get
                Return Me.passwordADField
            End Get
            Set
                Me.passwordADField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class CLS_Proyectos_BaseDETInfo
        
        ''' <summary>
        ''' One detail record. It is serialized as Id and Productos elements in the tempuri.org
        ''' namespace.
        ''' </summary>
        Private idField As Integer
        
        Private productosField As String
        
        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property Productos() As String
            Get
                Return Me.productosField
            End Get
            Set
                Me.productosField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class CLS_Proyectos_BaseInfo
        
        Private idField As Integer
        
        Private nombreProyectoBField As String
        
        Private descripcionField As String
        
        Private directorioDllsField As String
        
        Private dB_ServerField As String
        
        Private dB_UserField As String
        
        Private dB_EbookField As String
        
        Private dB_EstuderField As String
        
        Private dB_PassField As String
        
        Private dB_PasswordField As String
        
        Private idProjectField As Integer
        
        ''' <summary>
        ''' Holds the nested detail records. The array is serialized as a Detalle wrapper element
        ''' with one CLS_Proyectos_BaseDETInfo child per item, and it stays Nothing when the
        ''' response has no Detalle element.
        ''' </summary>
        Private detalleField() As CLS_Proyectos_BaseDETInfo
        
        ''' <summary>
        ''' Like CLS_Control_DemosInfo, this type maps each property to an element of the same name,
        ''' so renaming one breaks the exchange with the service.
        ''' </summary>
        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property NombreProyectoB() As String
            Get
                Return Me.nombreProyectoBField
            End Get
            Set
                Me.nombreProyectoBField = value
            End Set
        End Property
        
        Public Property Descripcion() As String
            Get
                Return Me.descripcionField
            End Get
            Set
                Me.descripcionField = value
            End Set
        End Property
        
        Public Property DirectorioDlls() As String
            Get
                Return Me.directorioDllsField
            End Get
            Set
                Me.directorioDllsField = value
            End Set
        End Property
        
        Public Property DB_Server() As String
            Get
                Return Me.dB_ServerField
            End Get
            Set
                Me.dB_ServerField = value
            End Set
        End Property
        
        Public Property DB_User() As String
            Get
                Return Me.dB_UserField
            End Get
            Set
                Me.dB_UserField = value
            End Set
        End Property
        
        Public Property DB_Ebook() As String
            Get
                Return Me.dB_EbookField
            End Get
            Set
                Me.dB_EbookField = value
            End Set
        End Property
        
        Public Property DB_Estuder() As String
            Get
                Return Me.dB_EstuderField
            End Get
            Set
                Me.dB_EstuderField = value
            End Set
        End Property
        
        Public Property DB_Pass() As String
            Get
                Return Me.dB_PassField
            End Get
            Set
                Me.dB_PassField = value
            End Set
        End Property
        
        Public Property DB_Password() As String
            Get
                Return Me.dB_PasswordField
            End Get
            Set
                Me.dB_PasswordField = value
            End Set
        End Property
        
        Public Property IdProject() As Integer
            Get
                Return Me.idProjectField
            End Get
            Set
                Me.idProjectField = value
            End Set
        End Property
        
        Public Property Detalle() As CLS_Proyectos_BaseDETInfo()
            Get
                Return Me.detalleField
            End Get
            Set
                Me.detalleField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This holds the raw results array from the invocation. It is only read through Result,
        ''' after the error and cancellation checks.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly builds it; here that is
        ''' OnHelloWorldOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' RaiseExceptionIfNecessary throws InvalidOperationException when the call was
                ' cancelled, and TargetInvocationException wrapping Error when it failed. Only a
                ' call that succeeded reaches the cast of results(0).
                Me.RaiseExceptionIfNecessary
                ' Same value the synchronous HelloWorld would return from results(0).
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetBaseProjectsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Built by OnGetBaseProjectsOperationCompleted with the base class's raw results.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CLS_Proyectos_BaseInfo()
            Get
                ' Throws for a cancelled or failed call before the array is touched.
                Me.RaiseExceptionIfNecessary
                ' Each read repeats the check and returns the same array reference, not a copy.
                Return CType(Me.results(0),CLS_Proyectos_BaseInfo())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for HelloWorldCompleted. sender is the Service instance that raised the
    ''' event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)
    
    ''' <summary>
    ''' Handler signature for GetBaseProjectsCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetBaseProjectsCompletedEventHandler(ByVal sender As Object, ByVal e As GetBaseProjectsCompletedEventArgs)
    
    ''' <summary>
    ''' Handler signature for RequestDemoCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub RequestDemoCompletedEventHandler(ByVal sender As Object, ByVal e As RequestDemoCompletedEventArgs)
    
    ''' <summary>
    ''' Handler signature for GetDemosCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetDemosCompletedEventHandler(ByVal sender As Object, ByVal e As GetDemosCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class RequestDemoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Built by OnRequestDemoOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Integer
            Get
                ' Cancellation or error throws here, so the unboxing below is reached only after
                ' success.
                Me.RaiseExceptionIfNecessary
                ' Unboxes the integer that the service returned.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetDemosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Built by OnGetDemosOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CLS_Control_DemosInfo()
            Get
                ' Same guard as the other Result properties: cancelled or failed calls throw here.
                Me.RaiseExceptionIfNecessary
                ' Returns the deserialized demo array from the response.
                Return CType(Me.results(0),CLS_Control_DemosInfo())
            End Get
        End Property
    End Class
    
End Namespace
