Namespace EntityObjects
Public Class CLS_Enum
    ''' <summary>
    ''' Administrador is 0, so an unset OriginType reads as Administrador.
    ''' </summary>
    Public Enum OriginType
        Administrador = 0
        Cliente = 1
    End Enum
End Class

End Namespace
