' Holds one product record: an Id keyed "Num_Doc" and a Productos string.
Namespace EntityObjects
Public Class CLS_ProductosLORVAVEX_Info

    Public Property Id As Integer
    Public Property Productos As String

    Public Class FieldNames
        Public Const Id = "Num_Doc"
        Public Const Productos = "Productos"
    End Class

End Class

End Namespace
