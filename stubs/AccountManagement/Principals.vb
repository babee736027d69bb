' Stand-in for System.DirectoryServices.AccountManagement (Mono lacks it): users and groups of a domain
' kept in an XML file under a folder setting: <LORVAVEX_ADDATA, else %TEMP%/lorvavex-ad>/<domain>.xml.
' This file: the principals (<user>/<group> elements of the domain file) and a group's members.
Imports System.Xml.Linq

Namespace System.DirectoryServices.AccountManagement

    Public MustInherit Class Principal
        ' Identity in the domain file as when loaded (or last saved); a never-stored principal uses its current one.
        Private stored As Boolean, storedSam As String, storedName As String

        Protected Sub New(context As PrincipalContext)
            Me.Context = context
        End Sub

        Public ReadOnly Property Context As PrincipalContext
        Public Property Name As String
        Public Property SamAccountName As String
        Public Property Description As String
        Public Property DisplayName As String

        Friend ReadOnly Property Kind As String
            Get
                Return If(TypeOf Me Is UserPrincipal, "user", "group")
            End Get
        End Property

        Friend MustOverride Sub ReadXml(e As XElement)
        Friend MustOverride Sub WriteXml(e As XElement)

        ' Adds this principal to the domain file, or replaces its stored element.
        Public Sub Save()
            Dim doc = Context.Load()
            Dim e = <<%= Kind %> name=<%= Name %> samAccountName=<%= SamAccountName %>
                        description=<%= Description %> displayName=<%= DisplayName %>/>
            WriteXml(e)
            Dim old = StoredElement(doc)
            If old Is Nothing Then doc.Root.Add(e) Else old.ReplaceWith(e)
            Context.Store(doc)
            stored = True : storedSam = SamAccountName : storedName = Name
        End Sub

        ' Removes this principal from the domain file (a user also from every group's members).
        Public Sub Delete()
            Dim doc = Context.Load()
            StoredElement(doc)?.Remove()
            Dim sam = If(stored, storedSam, SamAccountName)
            If TypeOf Me Is UserPrincipal Then doc.Root.<group>.<member>.Where(Function(m) Same(m.Value, sam)).Remove()
            Context.Store(doc)
            stored = False
        End Sub

        Private Function StoredElement(doc As XDocument) As XElement
            Dim sam = If(stored, storedSam, SamAccountName), nm = If(stored, storedName, Name)
            Return If(String.IsNullOrEmpty(sam), FindElement(doc, Kind, nm, False, True), FindElement(doc, Kind, sam, True, False))
        End Function

        Private Shared Function Same(a As String, b As String) As Boolean
            Return a IsNot Nothing AndAlso String.Equals(a, b, StringComparison.OrdinalIgnoreCase)
        End Function

        ' First element of the kind whose SamAccountName (bySam) or Name (byName) equals value, case-insensitively.
        Friend Shared Function FindElement(doc As XDocument, kind As String, value As String, bySam As Boolean, byName As Boolean) As XElement
            Return doc.Root.Elements(kind).FirstOrDefault(
                Function(e) (bySam AndAlso Same(e.@samAccountName, value)) OrElse (byName AndAlso Same(e.@name, value)))
        End Function

        Friend Shared Function FindOne(context As PrincipalContext, kind As String, value As String, bySam As Boolean, byName As Boolean) As Principal
            Dim e = FindElement(context.Load(), kind, value, bySam, byName)
            Return If(e Is Nothing, Nothing, FromElement(context, e))
        End Function

        Friend Shared Function FromElement(context As PrincipalContext, e As XElement) As Principal
            Dim p As Principal = If(e.Name.LocalName = "user", CType(New UserPrincipal(context), Principal), New GroupPrincipal(context))
            p.Name = e.@name : p.SamAccountName = e.@samAccountName : p.Description = e.@description : p.DisplayName = e.@displayName
            p.ReadXml(e)
            p.stored = True : p.storedSam = p.SamAccountName : p.storedName = p.Name
            Return p
        End Function
    End Class

    Public Class UserPrincipal
        Inherits Principal

        Private passwordHash As String

        Public Sub New(context As PrincipalContext)
            MyBase.New(context)
        End Sub

        Public Property Enabled As Boolean?
        Public Property GivenName As String
        Public Property Surname As String
        Public Property EmailAddress As String
        Public Property PasswordNeverExpires As Boolean

        ' Kept as a SHA-256 hash, written at Save.
        Public Sub SetPassword(password As String)
            passwordHash = PrincipalContext.Hash(password)
        End Sub

        ' SamAccountName or Name per identityType; any other type matches either. Nothing when not found.
        Public Shared Function FindByIdentity(context As PrincipalContext, identityType As IdentityType, value As String) As UserPrincipal
            Return FindOne(context, "user", value, identityType <> IdentityType.Name, identityType <> IdentityType.SamAccountName)
        End Function

        Friend Overrides Sub ReadXml(e As XElement)
            GivenName = e.@givenName : Surname = e.@surname : EmailAddress = e.@emailAddress
            Enabled = If(e.@enabled Is Nothing, New Boolean?(), e.@enabled = "true")
            PasswordNeverExpires = e.@passwordNeverExpires = "true"
            passwordHash = e.@passwordHash
        End Sub

        Friend Overrides Sub WriteXml(e As XElement)
            e.@givenName = GivenName : e.@surname = Surname : e.@emailAddress = EmailAddress
            e.@enabled = If(Enabled.HasValue, If(Enabled.Value, "true", "false"), Nothing)
            e.@passwordNeverExpires = If(PasswordNeverExpires, "true", "false")
            e.@passwordHash = passwordHash
        End Sub
    End Class

    Public Class GroupPrincipal
        Inherits Principal

        Public Sub New(context As PrincipalContext)
            MyBase.New(context)
        End Sub

        Public ReadOnly Property Members As New PrincipalCollection()

        ' Matches Name or SamAccountName. Nothing when not found.
        Public Shared Function FindByIdentity(context As PrincipalContext, value As String) As GroupPrincipal
            Return FindOne(context, "group", value, True, True)
        End Function

        Public Shared Function FindByIdentity(context As PrincipalContext, identityType As IdentityType, value As String) As GroupPrincipal
            Return FindOne(context, "group", value, identityType <> IdentityType.Name, identityType <> IdentityType.SamAccountName)
        End Function

        Friend Overrides Sub ReadXml(e As XElement)
            Members.Sams.AddRange(e.<member>.Select(Function(m) m.Value))
        End Sub

        Friend Overrides Sub WriteXml(e As XElement)
            e.Add(From sam In Members.Sams Select <member><%= sam %></member>)
        End Sub
    End Class

    ' A group's members, kept by the users' SamAccountName; written at the group's Save.
    Public Class PrincipalCollection
        Friend ReadOnly Sams As New List(Of String)

        Public Function Contains(principal As Principal) As Boolean
            Return Sams.Any(Function(s) String.Equals(s, principal.SamAccountName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Sub Add(user As UserPrincipal)
            If user.SamAccountName IsNot Nothing AndAlso Not Contains(user) Then Sams.Add(user.SamAccountName)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Sams.Count
            End Get
        End Property
    End Class

End Namespace
