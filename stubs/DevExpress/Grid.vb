' Stand-in for DevExpress.XtraGrid: a GridControl is a DataGridView showing its DataSource through the
' columns of its MainView (a GridView): each visible GridColumn becomes a text column (Caption,
' FieldName, in VisibleIndex order); with no columns the grid makes its own. Options, repository
' items and column editors are only held.
Namespace DevExpress.XtraGrid
    Public Class GridControl
        Inherits DataGridView
        Implements ISupportInitialize

        Public Sub New()
            AllowUserToAddRows = False
        End Sub

        Public Property MainView As Views.Base.BaseView
        Public Property MenuManager As Object
        Public ReadOnly Property RepositoryItems As New List(Of RepositoryItem)
        Public ReadOnly Property ViewCollection As New List(Of Views.Base.BaseView)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ApplyColumns()
        End Sub

        ''' <summary>Makes the grid's columns from the main view's visible columns.</summary>
        Friend Sub ApplyColumns()
            Dim view = TryCast(MainView, Views.Grid.GridView)
            If view Is Nothing OrElse view.Columns.Count = 0 Then Return
            AutoGenerateColumns = False
            Columns.Clear()
            For Each column In view.Columns.Where(Function(candidate) candidate.Visible).OrderBy(Function(candidate) candidate.VisibleIndex)
                Columns.Add(New DataGridViewTextBoxColumn With {.Name = column.Name, .HeaderText = column.Caption, .DataPropertyName = column.FieldName})
            Next
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Base
    Public Class BaseView
        Inherits Component
        Implements ISupportInitialize

        Public Property Name As String
        Public Property GridControl As GridControl

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            GridControl?.ApplyColumns()
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Grid
    Public Class GridView
        Inherits Base.BaseView
        Public ReadOnly Property Columns As New List(Of DevExpress.XtraGrid.Columns.GridColumn)
        Public ReadOnly Property OptionsView As New GridOptionsView
    End Class

    Public Class GridOptionsView
        Public Property ShowGroupPanel As Boolean = True
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Columns
    Public Class GridColumn
        Inherits Component
        Public Property Name As String
        Public Property Caption As String
        Public Property FieldName As String
        Public Property Visible As Boolean
        Public Property VisibleIndex As Integer = -1
        Public Property UnboundType As Data.UnboundColumnType
        ''' <summary>The editor of the column's cells; only held.</summary>
        Public Property ColumnEdit As RepositoryItem
    End Class
End Namespace
