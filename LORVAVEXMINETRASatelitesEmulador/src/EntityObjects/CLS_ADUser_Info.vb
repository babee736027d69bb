Namespace EntityObjects
''' <summary>
''' A user of the Active Directory domain that a demo gives access to.
''' </summary>
Public Class CLS_ADUser_Info
    Public Property Name As String
    Public Property SamAccountName As String
    Public Property Description As String
    Public Property DisplayName As String
    Public Property GivenName As String
    Public Property Surname As String
    Public Property Email As String
    Public Property Enabled As Boolean
    Public Property Password As String
    Public Property PasswordNeverExpires As Boolean
End Class

''' <summary>
''' A group of the Active Directory domain: one per licence.
''' </summary>
Public Class CLS_ADGroup_Info
    Public Property Name As String
    Public Property Description As String
End Class

End Namespace
