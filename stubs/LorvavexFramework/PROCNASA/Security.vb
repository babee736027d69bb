' Stand-in for the framework's encryption helper and its users: users are records of dbUsers in the
' passwords database (GLOBAL.CONFIG.PassConnectionString).
Imports System.Security.Cryptography
Imports System.Text

Namespace LORVAVEX.PROCNASA.BusinessLayer
    Public Class CLS_Encryption
        Private Shared ReadOnly Key As Byte() = SHA256.Create().ComputeHash(Encoding.UTF8.GetBytes("LORVAVEX.PROCNASA.CLS_Encryption"))

        ''' <summary>AES of the text with the helper's own key, as Base64.</summary>
        Public Shared Function Encrypt(text As String) As String
            Using aes = System.Security.Cryptography.Aes.Create()
                aes.Key = Key
                aes.IV = New Byte(15) {}
                Dim plain = Encoding.UTF8.GetBytes(If(text, ""))
                Return Convert.ToBase64String(aes.CreateEncryptor().TransformFinalBlock(plain, 0, plain.Length))
            End Using
        End Function
    End Class
End Namespace

Namespace LORVAVEX.PROCNASA.Classes
    Public Class CLS_USUARIO
        Public Const TableName As String = "dbUsers"

        Public Shared Function GetUsuaurioByLogin_(login As String) As CLS_ELEMENTO
            Return MINETRA.CoreFoundation.RecordStore.FindBy([GLOBAL].CONFIG.PassConnectionString, TableName, New CLS_ELEMENTO With {.Login = login}).FirstOrDefault()
        End Function

        Public Shared Function GetFirstUser() As CLS_ELEMENTO
            Return MINETRA.CoreFoundation.RecordStore.FindBy([GLOBAL].CONFIG.PassConnectionString, TableName, New CLS_ELEMENTO).FirstOrDefault()
        End Function
    End Class
End Namespace
