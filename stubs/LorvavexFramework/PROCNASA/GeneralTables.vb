' Stand-in for the framework's typed data set of general tables: the progress table that long processes
' fill and progress windows show.
Namespace LORVAVEX.PROCNASA.Data
    Public Class GeneralTables
        Inherits DataSet

        Public Class ProgressTableDataTable
            Inherits DataTable

            Public Sub New()
                MyBase.New("ProgressTable")
                Columns.Add("Maximum", GetType(Integer)).DefaultValue = 100
                Columns.Add("Minimum", GetType(Integer)).DefaultValue = 0
                Columns.Add("Value", GetType(Integer)).DefaultValue = 0
                Columns.Add("Message", GetType(String)).DefaultValue = ""
            End Sub

            Public Function NewProgressTableRow() As ProgressTableRow
                Return CType(NewRow(), ProgressTableRow)
            End Function

            Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
                Return New ProgressTableRow(builder)
            End Function

            Protected Overrides Function GetRowType() As Type
                Return GetType(ProgressTableRow)
            End Function
        End Class

        Public Class ProgressTableRow
            Inherits DataRow

            Friend Sub New(builder As DataRowBuilder)
                MyBase.New(builder)
            End Sub

            Public Property Maximum As Integer
                Get
                    Return CInt(Me("Maximum"))
                End Get
                Set(value As Integer)
                    Me("Maximum") = value
                End Set
            End Property

            Public Property Minimum As Integer
                Get
                    Return CInt(Me("Minimum"))
                End Get
                Set(value As Integer)
                    Me("Minimum") = value
                End Set
            End Property

            Public Property Value As Integer
                Get
                    Return CInt(Me("Value"))
                End Get
                Set(value As Integer)
                    Me("Value") = value
                End Set
            End Property

            Public Property Message As String
                Get
                    Return CStr(Me("Message"))
                End Get
                Set(value As String)
                    Me("Message") = value
                End Set
            End Property
        End Class
    End Class
End Namespace
