' Stand-in for the framework's eBook layer: book catalogue, templates, helps and the book set-up that a
' plug-in (CLS_AssemblyStructure) asks for. Everything is kept in the system database (GLOBAL.CONFIG).
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects

Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects
    Public Class CLS_BookInfo
        Public Property Id As Integer
        Public Property Name As String
        Public Property Description As String
        Public Property IsForModule As Boolean
        Public Property ModuleName As String
        Public Property HeaderTableName As String
        Public Property DetailTableName As String
        Public Property ActualFolio As Integer
    End Class

    ''' <summary>A help (lookup) entry over a table.</summary>
    Public Class CLS_TabEstInfo
        Public Property Id As Integer
        Public Property Description As String
        Public Property Code As String
        Public Property Field1 As String
        Public Property Field2 As String
        Public Property Header1 As String
        Public Property Header2 As String
        Public Property TableName As String
    End Class

    Public Class CLS_Template
        Public Property Description As String
        Public Property Fields As CLS_Template_Field_Collection
        Public Property Version As String
    End Class

    Public Class CLS_Template_Field_Collection
        Inherits List(Of CLS_Template_Fields)
    End Class

    Public Class CLS_Template_Fields
        Public Property FieldName As String
        Public Property Description As String
        Public Property FieldType As String = "TEXTO"
        Public Property Letter As String
        Public Property Length As Integer
        Public Property BaseField As Integer
        Public Property Coord_X As Integer
        Public Property Coord_Y As Integer
        Public Property TabIndex As Integer
        Public Property Width As Integer
        Public Property Hide As Boolean
        Public Property isMandatory As Boolean
        Public Property MultiLine As Boolean
        Public Property IsEmail As Boolean
        Public Property Read_Only As Boolean
        Public Property isPassword As Boolean
        Public Property DefaultValue As String
        Public Property SectionType As Char
        Public Property ActualizaChecka As Boolean
        Public Property Documentation As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
    Public Class CLS_Book
        ''' <summary>The catalogue entry of a book, or Nothing when the book does not exist.</summary>
        Public Function GetBook(bookName As String) As CLS_BookInfo
            Using conn = BookStore.OpenSystem()
                Return BookStore.FindBook(conn, bookName, required:=False)
            End Using
        End Function

        Public Function GetId(bookName As String) As Integer
            Dim book = GetBook(bookName)
            Return If(book Is Nothing, 0, book.Id)
        End Function
    End Class

    Public Class CLS_HELP
        ''' <summary>Help entries matching what the filter sets (Description, Code …).</summary>
        Public Function FindBy(filter As CLS_TabEstInfo) As List(Of CLS_TabEstInfo)
            Return RecordStore.FindBy(PROCNASA.GLOBAL.CONFIG.SystemConnectionString, "dbHelp", filter)
        End Function

        ''' <summary>Inserts the entry (Id 0) or updates it; returns its Id.</summary>
        Public Function Save(info As CLS_TabEstInfo) As Integer
            Return RecordStore.Save(PROCNASA.GLOBAL.CONFIG.SystemConnectionString, "dbHelp", info)
        End Function
    End Class

    ''' <summary>A book that a plug-in asks for: its catalogue entry and its template.</summary>
    Public Class CLS_BookStructure
        Public Property AssemblyName As String
        Public Property Book As CLS_BookInfo
        Public Property Description As String
        Public Property Template As CLS_Template

        Public Sub New(assemblyName As String, book As CLS_BookInfo, description As String, template As CLS_Template)
            Me.AssemblyName = assemblyName
            Me.Book = book
            Me.Description = description
            Me.Template = template
        End Sub
    End Class

    ''' <summary>Base of a plug-in's table verification: the host calls ExecuteAssemblyBookStructure and may listen to ProgressPercent.</summary>
    Public Class CLS_AssemblyStructure
        Public Event ProgressPercent(percent As Short)
        Public Property ProgressTable As New PROCNASA.Data.GeneralTables.ProgressTableDataTable

        Public Overridable Function GetDefaultBookStruct() As List(Of CLS_BookStructure)
            Return New List(Of CLS_BookStructure)
        End Function

        Public Overridable Function GetAssemblyDescription() As String
            Return String.Empty
        End Function

        Public Overridable Function GetAssemblyIcon() As System.Drawing.Image
            Return Nothing
        End Function

        Public Overridable Function GetAssemblyName() As String
            Return [GetType]().Name
        End Function

        Public Overridable Function GetAssemblyUrl() As String
            Return String.Empty
        End Function

        ''' <summary>Creates or extends every book of GetDefaultBookStruct in the system database, reporting each in ProgressTable and ProgressPercent; returns 1.</summary>
        Public Overridable Function ExecuteAssemblyBookStructure() As Integer
            Dim books = GetDefaultBookStruct()
            If ProgressTable.Rows.Count = 0 Then ProgressTable.Rows.Add(ProgressTable.NewProgressTableRow())
            Dim progress = CType(ProgressTable.Rows(0), PROCNASA.Data.GeneralTables.ProgressTableRow)
            progress.Maximum = books.Count
            Using conn = DataLayer.BookStore.OpenSystem()
                For i = 0 To books.Count - 1
                    progress.Message = $"{GetAssemblyName()}: verificando el libro {books(i).Book.Name}..."
                    DataLayer.BookStore.CreateOrExtendBook(conn, books(i))
                    progress.Value = i + 1
                    RaiseEvent ProgressPercent(CShort((i + 1) * 100 \ books.Count))
                Next
            End Using
            Return 1
        End Function
    End Class
End Namespace
