Namespace EntityObjects
''' <summary>
''' One generated demo, with the base project's database fields beside the demo's own, plus licence,
''' dates, credentials and link.
''' </summary>
Public Class CLS_Control_DemosInfo
    Public Property Id As Integer

    Public Property NombreProyectoD As String
    Public Property NombreProyectoB As String
    Public Property DirectorioDlls As String

    ''' <summary>
    ''' Each unprefixed DB_ field has a Demo_DB_ twin below, and DB_Pass and Demo_DB_Pass further
    ''' down complete the pairs.
    ''' </summary>
    Public Property DB_Server As String
    Public Property DB_User As String

    Public Property Demo_DB_Server As String
    Public Property Demo_DB_User As String

    ''' <summary>
    ''' Date is a value type, so an unset value here is Date.MinValue, not a null.
    ''' </summary>
    Public Property FechaCreacion As Date
    ''' <summary>
    ''' The shortened spelling is shared with its column name; keep the two in step when renaming.
    ''' </summary>
    Public Property FechaVencimient As Date

    ''' <summary>
    ''' _Base fields describe the base project's databases, _Demo fields the demo's.
    ''' </summary>
    Public Property DB_Ebook_Base As String
    Public Property DB_Estuder_Base As String
    ''' <summary>
    ''' This is a separate column from DB_Pass below, and each is its own auto-property, so filling
    ''' one leaves the other unset.
    ''' </summary>
    Public Property DB_Password_Bas As String

    Public Property DB_Ebook_Demo As String
    Public Property DB_Estuder_Demo As String
    Public Property DB_Password_Dem As String

    Public Property Licencia As String
    ''' <summary>
    ''' Boolean, so a new record reads False here until set, and the same holds for Disponible.
    ''' </summary>
    Public Property Generado As Boolean
    Public Property ClavedelProyect As String
    Public Property RutaMinetra As String

    Public Property DB_Pass As String
    Public Property Demo_DB_Pass As String
    ''' <summary>
    ''' CodigoSeguridad, UserAD and PasswordAD share column names with the same-named properties of
    ''' CLS_Config_EmuladorInfo.
    ''' </summary>
    Public Property CodigoSeguridad As String
    Public Property Correo As String
    ''' <summary>
    ''' Stored as Integer here, while CLS_Config_EmuladorInfo.FieldNames names an IdProject column
    ''' that has no property there.
    ''' </summary>
    Public Property IdProject As Integer
    Public Property UsuarioDemo As String
    Public Property PasswordDemo As String
    Public Property CorreoDemo As String
    Public Property Disponible As Boolean
    ''' <summary>
    ''' Integer, so an unset RequestId reads 0.
    ''' </summary>
    Public Property RequestId As Integer
    ''' <summary>
    ''' A plain string with no format checks in this class.
    ''' </summary>
    Public Property AccessLink As String
    Public Property UserAD As String
    Public Property PasswordAD As String
    ''' <summary>
    ''' Keeps the column names next to the properties so both can be renamed together, and a
    ''' property added above needs a constant here with the same spelling.
    ''' </summary>
    Class FieldNames
        ''' <summary>
        ''' Id maps to Num_Doc; the other constants repeat their property names exactly.
        ''' </summary>
        Public Const Id = "Num_Doc"

        Public Const NombreProyectoD = "NombreProyectoD"
        Public Const NombreProyectoB = "NombreProyectoB"
        Public Const DirectorioDlls = "DirectorioDlls"

        Public Const DB_Server = "DB_Server"
        Public Const DB_User = "DB_User"

        Public Const Demo_DB_Server = "Demo_DB_Server"
        Public Const Demo_DB_User = "Demo_DB_User"

        Public Const FechaCreacion = "FechaCreacion"
        Public Const FechaVencimient = "FechaVencimient"


        Public Const DB_Ebook_Base = "DB_Ebook_Base"
        Public Const DB_Estuder_Base = "DB_Estuder_Base"
        Public Const DB_Password_Bas = "DB_Password_Bas"

        Public Const DB_Ebook_Demo = "DB_Ebook_Demo"
        Public Const DB_Estuder_Demo = "DB_Estuder_Demo"
        Public Const DB_Password_Dem = "DB_Password_Dem"

        Public Const Licencia = "Licencia"
        Public Const Generado = "Generado"
        Public Const ClavedelProyect = "ClavedelProyect"
        Public Const RutaMinetra = "RutaMinetra"

        Public Const DB_Pass = "DB_Pass"
        Public Const Demo_DB_Pass = "Demo_DB_Pass"
        Public Const CodigoSeguridad = "CodigoSeguridad"
        Public Const Correo = "Correo"
        Public Const IdProject = "IdProject"
        Public Const UsuarioDemo = "UsuarioDemo"
        Public Const PasswordDemo = "PasswordDemo"
        Public Const CorreoDemo = "CorreoDemo"
        Public Const Disponible = "Disponible"
        Public Const RequestId = "RequestId"
        Public Const AccessLink = "AccessLink"
        Public Const UserAD = "UserAD"
        Public Const PasswordAD = "PasswordAD"

    End Class

End Class

End Namespace
