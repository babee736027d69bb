' Stand-in for System.DirectoryServices.AccountManagement (Mono lacks it): users and groups of a domain
' kept in an XML file under a folder setting: <LORVAVEX_ADDATA, else %TEMP%/lorvavex-ad>/<domain>.xml.
' This file: the enums, PrincipalContext (domain file and credentials) and PrincipalSearcher.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml.Linq

Namespace System.DirectoryServices.AccountManagement

    Public Enum ContextType
        Machine
        Domain
        ApplicationDirectory
    End Enum

    Public Enum IdentityType
        SamAccountName
        Name
        UserPrincipalName
        DistinguishedName
        Sid
        Guid
    End Enum

    Public Class PrincipalContext
        Implements IDisposable

        ' Lower-case domain name, the domain file's name: "corp.local".
        Friend ReadOnly DomainKey As String

        ' name "corp.local:389" -> "corp.local". Credentials are accepted as given.
        Public Sub New(contextType As ContextType, name As String, userName As String, password As String)
            DomainKey = Regex.Replace(If(name, ""), ":\d+$", "").ToLowerInvariant()
        End Sub

        ' container "DC=corp,DC=local" -> "corp.local" (the name when the container has no DC parts).
        Public Sub New(contextType As ContextType, name As String, container As String, userName As String, password As String)
            Dim dcs = From part In If(container, "").Split(","c) Let p = part.Trim()
                      Where p.StartsWith("DC=", StringComparison.OrdinalIgnoreCase) Select p.Substring(3).Trim()
            DomainKey = If(dcs.Any(), String.Join(".", dcs).ToLowerInvariant(), New PrincipalContext(contextType, name, userName, password).DomainKey)
        End Sub

        Friend ReadOnly Property FilePath As String
            Get
                Dim folder = Environment.GetEnvironmentVariable("LORVAVEX_ADDATA")
                If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "lorvavex-ad")
                Return Path.Combine(folder, DomainKey & ".xml")
            End Get
        End Property

        Friend Function Load() As XDocument
            If File.Exists(FilePath) Then Return XDocument.Load(FilePath)
            Return New XDocument(<domain name=<%= DomainKey %>/>)
        End Function

        Friend Sub Store(doc As XDocument)
            Directory.CreateDirectory(Path.GetDirectoryName(FilePath))
            doc.Save(FilePath)
        End Sub

        ' Passwords are only ever kept as this SHA-256 hash.
        Friend Shared Function Hash(password As String) As String
            Using sha = SHA256.Create()
                Return Convert.ToBase64String(sha.ComputeHash(Encoding.UTF8.GetBytes(If(password, ""))))
            End Using
        End Function

        ' True when an enabled user with that SamAccountName has that password.
        Public Function ValidateCredentials(userName As String, password As String) As Boolean
            Dim u = Principal.FindElement(Load(), "user", userName, True, False)
            Return u IsNot Nothing AndAlso u.@enabled = "true" AndAlso u.@passwordHash = Hash(password)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class PrincipalSearcher
        Public Property QueryFilter As Principal

        ' Every principal of the filter's kind in its context's domain whose string properties match those the filter sets.
        Public Function FindAll() As PrincipalSearchResult(Of Principal)
            Dim filter = QueryFilter
            Dim wanted = (From prop In filter.GetType().GetProperties()
                          Where prop.PropertyType Is GetType(String) AndAlso prop.GetValue(filter) IsNot Nothing).ToList()
            Dim found = From e In filter.Context.Load().Root.Elements(filter.Kind) Let p = Principal.FromElement(filter.Context, e)
                        Where wanted.All(Function(prop) Matches(prop.GetValue(p), prop.GetValue(filter))) Select p
            Return New PrincipalSearchResult(Of Principal)(found.ToList())
        End Function

        ' Case-insensitive; "*" stands for any run of characters, as in a directory filter.
        Private Shared Function Matches(actual As String, pattern As String) As Boolean
            Return actual IsNot Nothing AndAlso
                Regex.IsMatch(actual, "^" & Regex.Escape(pattern).Replace("\*", ".*") & "$", RegexOptions.IgnoreCase)
        End Function
    End Class

    Public Class PrincipalSearchResult(Of T)
        Implements IEnumerable(Of T), IDisposable

        Private ReadOnly items As List(Of T)

        Friend Sub New(items As List(Of T))
            Me.items = items
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return items.GetEnumerator()
        End Function

        Private Function GetEnumeratorUntyped() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
