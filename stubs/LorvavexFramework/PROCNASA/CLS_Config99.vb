' Stand-in for the framework's settings object: the XML file <folder>\<name>.sys (Lorvavex.sys).
Imports System.Xml.Linq

Namespace LORVAVEX.PROCNASA.BusinessLayer
    Public Class CLS_Config99
        Public Property ConfigFileName As String
        Public Property PATH_STRING As String
        Public Property ProjectCode As Integer
        Public Property ProjectName As String
        Public Property LicenseSerial As String
        Public Property Server As String
        Public Property Username As String
        Public Property Password As String
        Public Property SystemConnectionString As String
        Public Property EstuderConnectionString As String
        Public Property PassConnectionString As String

        Private Shared ReadOnly Keys As String() = {"ProjectCode", "ProjectName", "LicenseSerial", "Server", "Username", "Password",
            "SystemConnectionString", "EstuderConnectionString", "PassConnectionString"}

        Public Sub New()
        End Sub

        Public Sub New(name As String, folder As String)
            PATH_STRING = folder
            ConfigFileName = Path.Combine(If(folder, ""), name & ".sys")
        End Sub

        ''' <summary>Nothing to load: the file's layout is fixed by the keys above.</summary>
        Public Sub LoadXMLSchema()
        End Sub

        Public Sub Read()
            Dim doc = XDocument.Load(ConfigFileName)
            For Each key In Keys
                Dim el = doc.Root.Element(key)
                If el IsNot Nothing Then CallByName(Me, key, CallType.Let, If(key = "ProjectCode", CObj(Val(el.Value)), el.Value))
            Next
        End Sub

        Public Sub Save()
            Dim root As New XElement("Config")
            For Each key In Keys
                root.Add(New XElement(key, If(CallByName(Me, key, CallType.Get), "")))
            Next
            root.Save(ConfigFileName)
        End Sub
    End Class
End Namespace
