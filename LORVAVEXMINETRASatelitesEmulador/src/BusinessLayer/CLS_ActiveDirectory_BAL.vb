' Creates, updates, lists, counts and deletes Active Directory users and groups, and adds users to
' groups, through System.DirectoryServices.AccountManagement. Each public method opens its own
' domain PrincipalContext from a server string and administrator credentials, so no state carries
' over between calls. All methods except GetAllUsers pass the first dot-separated label of the
' server string as the context name and the DC path from GetDomainConfig as the container. Errors
' are rethrown as a new Exception whose message starts with the method name, keeping only the
' original message text.
Imports System.ComponentModel
Imports System.DirectoryServices
Imports System.DirectoryServices.AccountManagement
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects

Namespace BusinessLayer

    Public Class CLS_ActiveDirectory_BAL

        Public Shared Function SaveUser(UserInfo As CLS_ADUser_Info, Server As String, ServerUser As String, Password As String) As Boolean
            Try

                ' For a server of "srv.corp.local:389" the context name is "srv" and the container
                ' is "DC=srv,DC=corp,DC=local".
                Using DomainContext As PrincipalContext = New PrincipalContext(ContextType.Domain, Server.Split("."c)(0), GetDomainConfig(Server), ServerUser, Password)
                    Dim User As UserPrincipal = New UserPrincipal(DomainContext)

                    ' search te user 
                    User = UserPrincipal.FindByIdentity(DomainContext, IdentityType.Name, UserInfo.Name)

                    With UserInfo
                        ' Name is written only for new users, because an existing user was already
                        ' found under that Name.
                        If User Is Nothing Then
                            User = New UserPrincipal(DomainContext)
                            User.Name = .Name
                        End If

                        User.Enabled = .Enabled
                        User.SamAccountName = .SamAccountName
                        User.GivenName = .GivenName
                        User.Surname = .Surname
                        User.DisplayName = .DisplayName
                        User.Description = .Description
                        User.PasswordNeverExpires = .PasswordNeverExpires
                        ' SetPassword runs on every save, so updating an existing user also resets
                        ' the password to UserInfo.Password.
                        User.SetPassword(.Password)
                        User.EmailAddress = .Email
                    End With

                    ' Save either inserts the new principal or commits the changed properties of
                    ' the existing one.
                    User.Save()
                    Return True
                End Using
            Catch ex As Exception
                Throw New Exception(String.Format("SaveUser: {0}", ex.Message))
            End Try
        End Function

        Public Shared Function SaveGroup(GroupInfo As CLS_ADGroup_Info, Server As String, ServerUser As String, Password As String) As Boolean
            Try
                Using DomainContext As PrincipalContext = New PrincipalContext(ContextType.Domain, Server.Split("."c)(0), GetDomainConfig(Server), ServerUser, Password)
                    Dim Group As GroupPrincipal = GroupPrincipal.FindByIdentity(DomainContext, GroupInfo.Name.Trim)
                    With GroupInfo
                        If Group Is Nothing Then
                            Group = New GroupPrincipal(DomainContext)
                            Group.Name = .Name
                        End If

                        ' The group's sAMAccountName always follows its Name, including for groups
                        ' that already existed.
                        Group.SamAccountName = .Name
                        Group.Description = .Description

                    End With

                    Group.Save()
                    Return True
                End Using
            Catch ex As Exception
                Throw New Exception(String.Format("SaveGroup: {0}", ex.Message))
            End Try
        End Function

        Public Shared Function AddUserInGroup(GroupName As String, UserName As String, Server As String, ServerUser As String, Password As String) As Boolean
            Try
                Dim ObjConfigInfo = New BusinessLayer.CLS_Config_EmuladorBAL().LoadGeneralConfiguracion

                Dim DomainContext As PrincipalContext = Nothing
                Dim User As UserPrincipal
                Dim Group As GroupPrincipal


                ' authenticate
                DomainContext = New PrincipalContext(ContextType.Domain, Server.Split("."c)(0), GetDomainConfig(Server), ServerUser, Password)
                Using DomainContext


                    ' Find User by the UserNameFilter
                    User = UserPrincipal.FindByIdentity(DomainContext, IdentityType.SamAccountName, UserName)

                    ' The user is matched by sAMAccountName, but the group is matched by its
                    ' trimmed Name.
                    Group = GroupPrincipal.FindByIdentity(DomainContext, IdentityType.Name, GroupName.Trim)


                    ' If found 
                    If Not Group Is Nothing Then

                        ' If found add user in others group
                        If Not User Is Nothing Then
                            ' Checking membership first keeps an existing member from being added
                            ' twice, so Save is only called when something changed.
                            If Not Group.Members.Contains(User) Then
                                Group.Members.Add(User)
                                Group.Save()
                            End If

                        End If

                    End If


                    Return True
                End Using
            Catch ex As Exception
                Throw New Exception(String.Format("AddUserInGroup: {0}", ex.Message))
            End Try
        End Function

        Public Shared Function GetAllUsers(Server As String, ServerUser As String, Password As String) As PrincipalSearchResult(Of Principal)
            Try
                ' Unlike the other methods, this uses the whole server string as the context name
                ' and sets no container.
                Dim DomainContext = New PrincipalContext(ContextType.Domain, Server, ServerUser, Password)

                Dim User As UserPrincipal = New UserPrincipal(DomainContext)
                Dim Searcher As PrincipalSearcher = New PrincipalSearcher()
                ' A UserPrincipal with no properties set works as a query-by-example filter that
                ' matches every user principal in the context.
                Searcher.QueryFilter = User
                Dim ListUser = Searcher.FindAll

                Return ListUser
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Builds an LDAP distinguished-name path from a dotted host name, removing any ":port"
        ''' suffix from each label.
        ''' </summary>
        Private Shared Function GetDomainConfig(domain As String) As String
            Try
                Dim stringDomain = String.Empty
                ' For "corp.local:389" the loop gives "DC=corp,DC=local," and TrimEnd removes the
                ' last comma, so an empty input ends as "DC=".
                For Each item In domain.Split("."c)
                    If item.Contains(":") Then item = item.Remove(item.IndexOf(":"))

                    stringDomain &= String.Format("DC={0},", item)
                Next
                Return stringDomain.TrimEnd(","c)
            Catch ex As Exception
                Throw New Exception(String.Format("GetDomainConfig: {0}", ex.Message))
            End Try
        End Function

        Public Shared Function DeleteUser(UserAD As String, Server As String, UserAdmin As String, Password As String) As Boolean
            Try
                Using DomainContext As PrincipalContext = New PrincipalContext(ContextType.Domain, Server.Split("."c)(0), GetDomainConfig(Server), UserAdmin, Password)

                    ' Find User by the UserNameFilter
                    Dim User As UserPrincipal = UserPrincipal.FindByIdentity(DomainContext, IdentityType.SamAccountName, UserAD)

                    ' If no sAMAccountName matches, User is Nothing and this call fails, which
                    ' surfaces as a DeleteUser exception instead of a False return.
                    User.Delete()
                    Return True
                End Using
            Catch ex As Exception
                Throw New Exception(String.Format("DeleteUser: {0}", ex.Message))
            End Try
        End Function

        Public Shared Function CountUsersInGroup(GroupName As String, Server As String, UserAdmin As String, Password As String) As Integer
            Try
                Using DomainContext As PrincipalContext = New PrincipalContext(ContextType.Domain, Server.Split("."c)(0), GetDomainConfig(Server), UserAdmin, Password)


                    ' Find Group by the GroupNameFilter
                    Dim Group As GroupPrincipal = GroupPrincipal.FindByIdentity(DomainContext, GroupName)

                    ' Members holds the group's direct members of any principal type, and a group
                    ' that isn't found counts as 0.
                    Return If(Group IsNot Nothing, Group.Members.Count, 0)
                End Using
            Catch ex As Exception
                Throw New Exception(String.Format("CountUsersInGroup: {0}", ex.Message))
            End Try
        End Function

        Public Shared Function DeleteGroup(GroupName As String, Server As String, UserAdmin As String, Password As String) As Boolean
            Try
                Using DomainContext As PrincipalContext = New PrincipalContext(ContextType.Domain, Server.Split("."c)(0), GetDomainConfig(Server), UserAdmin, Password)

                    ' Find group by the GroupNameFilter
                    Dim Group As GroupPrincipal = GroupPrincipal.FindByIdentity(DomainContext, GroupName)

                    ' If the lookup finds nothing, this call fails and is reported as a
                    ' DeleteGroup exception.
                    Group.Delete()
                    Return True
                End Using
            Catch ex As Exception
                Throw New Exception(String.Format("DeleteGroup: {0}", ex.Message))
            End Try
        End Function

    End Class

End Namespace
