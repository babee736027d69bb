Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.DataLayer
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects

Namespace BusinessLayer
    ''' <summary>
    ''' Business layer of the Config_Emulador book: the general settings of the demo tools.
    ''' </summary>
    Public Class CLS_Config_EmuladorBAL
        ''' <summary>
        ''' The name comes from the data layer, so this class and CLS_Config_EmuladorDAL always name
        ''' the same book.
        ''' </summary>
        Public Const BookName As String = CLS_Config_EmuladorDAL.BookName
        Public Const TemplateVersion As String = "1.0.0.0"
        ''' <summary>
        ''' Created once in the constructor. Every data call in this class goes through it;
        ''' GetBookStructure does not use it.
        ''' </summary>
        Dim Config_EmuladorDAL As CLS_Config_EmuladorDAL

        Public Sub New()
            Config_EmuladorDAL = New CLS_Config_EmuladorDAL
        End Sub

        Public Function LoadGeneralConfiguracion() As CLS_Config_EmuladorInfo
            Return Config_EmuladorDAL.LoadGeneralConfiguracion()
        End Function

        Public Function LoadConfigurationDefault() As CLS_Config_EmuladorInfo
            Return Config_EmuladorDAL.LoadConfigurationDefault()
        End Function

        Public Function GetorCreateHelpEmulador() As Integer
            Return Config_EmuladorDAL.GetorCreateHelpEmulador()
        End Function

        Public Function GetorCreateHelpEmuladorServidores() As Integer
            Return Config_EmuladorDAL.GetorCreateHelpEmuladorServidores()
        End Function

        ''' <summary>
        ''' An Id of 0 marks a record that was never stored. It is inserted, and the Id that Insert
        ''' returns is written back into the caller's object, so a later Save of that object updates
        ''' it. For example, Id 0 goes to Insert, Insert returns 7, the object now has Id 7 and 7 is
        ''' returned. Any other Id updates that record.
        ''' </summary>
        Public Function Save(ByVal Config_EmuladorInfo As CLS_Config_EmuladorInfo) As Integer
            Try
                If Config_EmuladorInfo Is Nothing Then Throw New Exception("No recibí el parámetro correcto para guardar los datos.")
                If Config_EmuladorInfo.Id = 0 Then
                    Config_EmuladorInfo.Id = Config_EmuladorDAL.Insert(Config_EmuladorInfo)
                Else
                    Config_EmuladorDAL.Update(Config_EmuladorInfo)
                End If
                Return Config_EmuladorInfo.Id
            Catch ex As Exception
                Dim msg As String = String.Format("CLS_Config_EmuladorBAL.Save: {0}", ex.Message)
                Console.WriteLine(msg)
                Throw New Exception(msg)
            End Try
        End Function

        ''' <summary>
        ''' Describes the settings book for registration under AssemblyName, with fourteen fields,
        ''' one per setting. The CLAVE type marks the server password, the security code and the AD
        ''' password. The NUMERO fields (notification days and IdProject) pass 0 as length; text
        ''' fields pass their maximum character count.
        ''' </summary>
        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Try
                Dim BookInf As New CLS_BookInfo With {.Description = BookName, .Name = BookName, .IsForModule = True, .ModuleName = AssemblyName}
                ' Field names are taken from CLS_Config_EmuladorInfo.FieldNames, so the book's
                ' fields carry the names the entity uses. RutaDefaultDemo is the folder that
                ' SetNewNamesDatabaseDemo places each demo's Minetra folder under.
                Dim fields As New CLS_Template_Field_Collection From {
                    NewField(CLS_Config_EmuladorInfo.FieldNames.Server, "Servidor Demos:", "TEXTO", 300),
                    NewField(CLS_Config_EmuladorInfo.FieldNames.DBUser, "Usuario Servidor:", "TEXTO", 50),
                    NewField(CLS_Config_EmuladorInfo.FieldNames.DBPassword, "Contraseña Servidor:", "CLAVE", 200),
                    NewField(CLS_Config_EmuladorInfo.FieldNames.RutaDefaultDlls, "Directorio Minetra Base:", "TEXTO", 2000),
                    NewField(CLS_Config_EmuladorInfo.FieldNames.RutaDefaultDemo, "Directorio Minetra Demos:", "TEXTO", 2000),
                    NewField(CLS_Config_EmuladorInfo.FieldNames.LicenciaDefault, "Licencia:", "TEXTO", 50),
                    NewField(CLS_Config_EmuladorInfo.FieldNames.CodigoSeguridad, "Codigo Seguridad:", "CLAVE", 200),
                    NewField(CLS_Config_EmuladorInfo.FieldNames.DiasNotificacion, "Dias Notificacion:", "NUMERO", 0),
                    NewField(CLS_Config_EmuladorInfo.FieldNames.IdProject, "IdProject", "NUMERO", 0),
                    NewField(CLS_Config_EmuladorInfo.FieldNames.Domain, "Dominio:", "TEXTO", 200),
                    NewField(CLS_Config_EmuladorInfo.FieldNames.UserAD, "Usuario AD:", "TEXTO", 100),
                    NewField(CLS_Config_EmuladorInfo.FieldNames.PasswordAD, "Password AD:", "CLAVE", 200),
                    NewField(CLS_Config_EmuladorInfo.FieldNames.PathTSplus, "Directorio TSplus:", "TEXTO", 2000),
                    NewField(CLS_Config_EmuladorInfo.FieldNames.BaseUrl, "Url Base:", "TEXTO", 2000)}
                Dim template As New CLS_Template With {.Description = BookName, .Fields = fields, .Version = TemplateVersion}
                Return New CLS_BookStructure(AssemblyName, BookInf, "Book para la configuración general del emulador", template)
            Catch ex As Exception
                ' Unlike Save, this keeps the original exception as InnerException and prefixes
                ' the method name to the message.
                Throw New Exception(String.Format("CLS_Config_EmuladorBAL.GetBookStructure : {0}", ex.Message), ex)
            End Try
        End Function
    End Class
End Namespace
