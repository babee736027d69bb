' Describes a base project: name, description, DLL directory, database server and login, two named
' databases, an owning project id and a list of detail rows. FieldNames supplies the string key
' for each scalar property, while Detalle has no key.
Namespace EntityObjects
Public Class CLS_Proyectos_BaseInfo
    Public Property Id As Integer
    Public Property NombreProyectoB As String
    Public Property Descripcion As String
    Public Property DirectorioDlls As String

    Public Property DB_Server As String

    Public Property DB_User As String
    Public Property DB_Ebook As String
    Public Property DB_Estuder As String
    Public Property DB_Pass As String
    ''' <summary>
    ''' DB_Pass and DB_Password are separate properties with separate keys, and neither is set from
    ''' the other.
    ''' </summary>
    Public Property DB_Password As String

    Public Property IdProject As Integer
    Public Property Detalle As List(Of CLS_Proyectos_BaseDETInfo)

    Class FieldNames
        Public Const Id = "Num_Doc"

        Public Const NombreProyectoB = "NombreProyectoB"
        Public Const Descripcion = "Descripcion"

        Public Const DirectorioDlls = "DirectorioDlls"
        Public Const DB_Server = "DB_Server"
        Public Const DB_User = "DB_User"
        Public Const DB_Ebook = "DB_Ebook"
        Public Const DB_Estuder = "DB_Estuder"
        Public Const DB_Pass = "DB_Pass"
        Public Const DB_Password = "DB_Password"

        Public Const IdProject = "IdProject"
    End Class

End Class

End Namespace
