' Holds one process record: FieldNames gives the string key for each stored column, and the
' properties carry the matching typed values, with ISAUTO, SERVER0 and FORM held as Booleans.
Imports MinetraLogic

Namespace EntityObjects.Process

    Public Class CLS_LorvavexProcess_Info

#Region " [ Field Names ] "

        Public Class FieldNames
            ''' <summary>
            ''' The Id property is keyed by "NUM_DOC" rather than by its own name, so anything
            ''' reading through FieldNames.Id uses that column.
            ''' </summary>
            Public Const Id As String = "NUM_DOC"
            Public Const PROCESSID As String = "PROCESSID"
            ''' <summary>
            ''' The brackets let the reserved word MODULE serve as a name; the string value itself
            ''' has no brackets.
            ''' </summary>
            Public Const [MODULE] As String = "MODULE"
            Public Const NAME As String = "NAME"
            Public Const DESCRIPTION As String = "DESCRIPTION"
            Public Const ISAUTO As String = "ISAUTO"
            Public Const SERVER0 As String = "SERVER0"
            Public Const FORM As String = "FORM"
        End Class
#End Region

#Region " [ Properties ] "
        '---------------------------------------------------------------------------------------
        ' def: Properties defined for object information.
        '---------------------------------------------------------------------------------------
        Public Property Id() As System.Int32
        Public Property PROCESSID() As System.String
        Public Property [MODULE]() As System.String
        Public Property NAME() As System.String
        Public Property DESCRIPTION() As System.String
        Public Property ISAUTO() As System.Boolean
        Public Property SERVER0() As System.Boolean
        Public Property FORM() As System.Boolean
        ''' <summary>
        ''' SERVER0IP and SERVER0PORT have no entry in FieldNames.
        ''' </summary>
        Public Property SERVER0IP() As String
        Public Property SERVER0PORT() As Integer

#End Region

    End Class

End Namespace
