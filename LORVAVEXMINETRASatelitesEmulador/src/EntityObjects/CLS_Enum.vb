Namespace EntityObjects
Public Class CLS_Enum
    ''' <summary>
    ''' Explicit values keep each member's number fixed even if members are reordered.
    ''' </summary>
    Public Enum OriginType
        Administrador = 0
        Cliente = 1
    End Enum
End Class

End Namespace
