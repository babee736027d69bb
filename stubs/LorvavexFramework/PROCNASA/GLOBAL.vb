' Stand-in for the framework's process-wide state: the loaded configuration and the logged-in user.
Namespace LORVAVEX.PROCNASA
    Public Module [GLOBAL]
        Public CONFIG As BusinessLayer.CLS_Config99
        Public gUsuario As Classes.CLS_ELEMENTO
    End Module
End Namespace

Namespace LORVAVEX.PROCNASA.Classes
    ''' <summary>Stand-in for the framework's user element (a row of the users table).</summary>
    Public Class CLS_ELEMENTO
        Public Property Id As Integer
        Public Property Login As String
        Public Property Password As String
        Public Property Iniciales As String
        Public Property Correo As String
    End Class
End Namespace
