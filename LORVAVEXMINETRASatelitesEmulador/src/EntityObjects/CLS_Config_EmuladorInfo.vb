' Plain data holder for emulator settings: database server and login, default DLL and demo paths,
' licence and security codes, a notification period, the AD domain user and password, a TSplus
' path and a base URL. The nested FieldNames class gives the string key for each property.
Namespace EntityObjects
Public Class CLS_Config_EmuladorInfo
    Public Property Id As Integer
    Public Property Server As String
    Public Property DBUser As String
    Public Property RutaDefaultDlls As String

    Public Property RutaDefaultDemo As String


    Public Property LicenciaDefault As String
    Public Property CodigoSeguridad As String

    Public Property DBPassword As String

    ''' <summary>
    ''' Held as a Double, so a fractional number of days such as 1.5 can be stored.
    ''' </summary>
    Public Property DiasNotificacion As Double

    Public Property Domain As String
    Public Property UserAD As String
    Public Property PasswordAD As String
    Public Property PathTSplus As String
    Public Property BaseUrl As String

    Class FieldNames
        ''' <summary>
        ''' The key for Id is "Num_Doc", not "Id", so a lookup by the property's own name would miss
        ''' it.
        ''' </summary>
        Public Const Id = "Num_Doc"
        Public Const Server = "Server"
        Public Const DBUser = "DBUser"
        Public Const DBPassword = "DBPassword"
        Public Const RutaDefaultDlls = "RutaDefaultDlls"
        Public Const RutaDefaultDemo = "RutaDefaultDemo"
        Public Const LicenciaDefault = "LicenciaDefault"
        Public Const CodigoSeguridad = "CodigoSeguridad"
        Public Const DiasNotificacion = "DiasNotificacion"
        ''' <summary>
        ''' IdProject is a key with no matching property on this class.
        ''' </summary>
        Public Const IdProject = "IdProject"
        Public Const Domain = "Domain"
        Public Const UserAD = "UserAD"
        Public Const PasswordAD = "PasswordAD"
        Public Const PathTSplus = "PathTSplus"
        Public Const BaseUrl = "BaseUrl"
    End Class
End Class

End Namespace
