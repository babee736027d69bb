' Detail row held in CLS_Proyectos_BaseInfo.Detalle, with an Id keyed "Num_Doc" and a Productos
' string.
Namespace EntityObjects
Public Class CLS_Proyectos_BaseDETInfo
    Public Property Id As Integer
    Public Property Productos As String

    Public Class FieldNames
        Public Const Id = "Num_Doc"
        Public Const Productos = "Productos"
    End Class
End Class

End Namespace
