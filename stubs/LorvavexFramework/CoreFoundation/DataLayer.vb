' Stand-in for the framework's book data layer (eBOOK.DataLayer, Common.DataLayer): books live in the
' system database as a catalogue row in dbBooks, a header table and, for books with details, a detail table.
Imports Mono.Data.Sqlite
Imports LORVAVEX.PROCNASA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects

Namespace LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
    ''' <summary>One column value handed to InsertinBook/UpdateinBook.</summary>
    Public Class CLS_FieldValues
        Public Property FieldName As String
        Public Property Value As Object
        Public Property FieldType As eBOOK.DataLayer.ModEnums.FieldType = eBOOK.DataLayer.ModEnums.FieldType.Text

        Public Sub New(fieldName As String, value As Object)
            Me.FieldName = fieldName
            Me.Value = value
        End Sub

        Public Sub New(fieldName As String, value As Object, fieldType As eBOOK.DataLayer.ModEnums.FieldType)
            Me.New(fieldName, value)
            Me.FieldType = fieldType
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
    Public Module ModEnums
        ''' <summary>The value kinds the callers name; several names mean the same kind.</summary>
        Public Enum FieldType
            Text
            varchar
            TextEncripted
            EncryptedText
            Encrypt
            Pass
            Numeric
            Number
            [Integer]
            CONTROL
            Series
            [Date]
            [Boolean]
        End Enum
    End Module

    Public Class CLS_MAESTRA
        Public Function GetHeaderTableName(bookName As String) As String
            Dim book = New eBook.BusinessLayer.CLS_Book().GetBook(bookName)
            Return If(book Is Nothing, String.Empty, book.HeaderTableName)
        End Function

        Public Function GetDetailTableName(bookName As String) As String
            Dim book = New eBook.BusinessLayer.CLS_Book().GetBook(bookName)
            Return If(book Is Nothing, String.Empty, book.DetailTableName)
        End Function
    End Class

    Public Module Functions
        ''' <summary>Writes a new document: the next NUM_DOC of the book, the header and its detail lines.</summary>
        Public Function InsertinBook(bookName As String, header As List(Of CLS_FieldValues), details As List(Of List(Of CLS_FieldValues)), connectionString As String) As Integer
            Using conn = BookStore.Open(connectionString), tr = conn.BeginTransaction()
                Dim book = BookStore.FindBook(conn, bookName)
                Dim numDoc As Integer = CInt(BookStore.Scalar(conn, $"SELECT MAX(IFNULL((SELECT MAX(ABS(NUM_DOC)) FROM {book.HeaderTableName}), 0) + 1, @p0)", book.ActualFolio))
                Dim fields As New List(Of CLS_FieldValues) From {New CLS_FieldValues("NUM_DOC", numDoc), New CLS_FieldValues("USUARIO", If(PROCNASA.GLOBAL.gUsuario?.Iniciales, "")), New CLS_FieldValues("FHA_ALTA", Now)}
                fields.AddRange(header)
                BookStore.InsertRow(conn, book.HeaderTableName, fields)
                WriteDetails(conn, book, numDoc, details)
                BookStore.Execute(conn, "UPDATE dbBooks SET ActualFolio = @p0 WHERE Id = @p1", numDoc + 1, book.Id)
                tr.Commit()
                Return numDoc
            End Using
        End Function

        ''' <summary>Writes the given header fields of document Id and, when details are given, replaces its lines. Returns Id, or 0 when no live document has it.</summary>
        Public Function UpdateinBook(bookName As String, header As List(Of CLS_FieldValues), details As List(Of List(Of CLS_FieldValues)), id As Integer, connectionString As String) As Integer
            Using conn = BookStore.Open(connectionString), tr = conn.BeginTransaction()
                Dim book = BookStore.FindBook(conn, bookName)
                Dim sets = String.Join(", ", header.Select(Function(f, i) $"[{f.FieldName}] = @p{i}"))
                Dim args = BookStore.Values(conn, book.HeaderTableName, header).Concat({CObj(id)}).ToArray()
                If BookStore.Execute(conn, $"UPDATE {book.HeaderTableName} SET {sets} WHERE NUM_DOC = @p{header.Count} AND NUM_DOC > 0", args) = 0 Then Return 0
                If details IsNot Nothing Then
                    BookStore.Execute(conn, $"DELETE FROM {book.DetailTableName} WHERE NUM_DOC = @p0", id)
                    WriteDetails(conn, book, id, details)
                End If
                tr.Commit()
                Return id
            End Using
        End Function

        Private Sub WriteDetails(conn As SqliteConnection, book As CLS_BookInfo, numDoc As Integer, details As List(Of List(Of CLS_FieldValues)))
            If details Is Nothing Then Return
            For i = 0 To details.Count - 1
                Dim fields As New List(Of CLS_FieldValues) From {New CLS_FieldValues("NUM_DOC", numDoc), New CLS_FieldValues("LINEA", i + 1)}
                fields.AddRange(details(i))
                BookStore.InsertRow(conn, book.DetailTableName, fields)
            Next
        End Sub
    End Module

    ''' <summary>The stand-in's own storage: catalogue tables of the system database and plain parameterised calls.</summary>
    Friend Module BookStore
        Private Const Catalogue As String =
            "CREATE TABLE IF NOT EXISTS dbBooks (Id INTEGER PRIMARY KEY AUTOINCREMENT, Name NVARCHAR(200), Description NVARCHAR(500), " &
            "HeaderTableName NVARCHAR(200), DetailTableName NVARCHAR(200), IsForModule BIT, ModuleName NVARCHAR(200), ActualFolio INT DEFAULT 1, TemplateVersion NVARCHAR(50));" &
            "CREATE TABLE IF NOT EXISTS dbTemplateFields (Id INTEGER PRIMARY KEY AUTOINCREMENT, BookId INT, FieldName NVARCHAR(200), Description NVARCHAR(500), " &
            "FieldType NVARCHAR(20), Length INT, SectionType NVARCHAR(1), TabIndex INT, Hide BIT, Read_Only BIT, isPassword BIT, isMandatory BIT, DefaultValue NVARCHAR(500));"

        Function Open(connectionString As String) As SqliteConnection
            Dim conn = SqlHelper.OpenConnection(connectionString)
            Execute(conn, Catalogue)
            Return conn
        End Function

        Function OpenSystem() As SqliteConnection
            Return Open(PROCNASA.GLOBAL.CONFIG.SystemConnectionString)
        End Function

        Function Command(conn As SqliteConnection, sql As String, args As Object()) As SqliteCommand
            Dim cmd = conn.CreateCommand()
            cmd.CommandText = sql
            For i = 0 To args.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, If(args(i), DBNull.Value))
            Next
            Return cmd
        End Function

        Function Query(conn As SqliteConnection, sql As String, ParamArray args As Object()) As DataTable
            Dim dt As New DataTable
            Using cmd = Command(conn, sql, args), reader = cmd.ExecuteReader()
                For i = 0 To reader.FieldCount - 1
                    dt.Columns.Add(reader.GetName(i), GetType(Object))
                Next
                While reader.Read()
                    Dim values(reader.FieldCount - 1) As Object
                    reader.GetValues(values)
                    dt.Rows.Add(values)
                End While
            End Using
            Return dt
        End Function

        Function Scalar(conn As SqliteConnection, sql As String, ParamArray args As Object()) As Object
            Using cmd = Command(conn, sql, args)
                Return cmd.ExecuteScalar()
            End Using
        End Function

        Function Execute(conn As SqliteConnection, sql As String, ParamArray args As Object()) As Integer
            Using cmd = Command(conn, sql, args)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Function DbValue(field As CLS_FieldValues) As Object
            Return If(field.Value, DBNull.Value)
        End Function

        ''' <summary>The text that DATETIME values are kept as, and that date literals of the T-SQL are read into.</summary>
        Function DateText(value As Date) As String
            Return value.ToString("yyyy-MM-dd HH:mm:ss.fff", Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Converts a value to the column's type, as SQL Server converts implicitly (e.g. "True" into a BIT, "7" into a number).</summary>
        Function Coerce(value As Object, sqlType As String) As Object
            If value Is Nothing OrElse IsDBNull(value) Then Return DBNull.Value
            Dim type = sqlType.ToUpperInvariant()
            If type.StartsWith("NVARCHAR") OrElse type.StartsWith("VARCHAR") Then Return If(TypeOf value Is Date, DateText(CDate(value)), value.ToString())
            If TypeOf value Is String AndAlso CStr(value).Trim() = "" Then Return If(type = "DATETIME", DBNull.Value, CObj(0))
            Select Case type
                Case "BIT" : Return If(CBool(value), 1, 0)
                Case "DATETIME" : Return DateText(CDate(value))
                Case "FLOAT" : Return CDbl(value)
                Case "INT", "INTEGER" : Return CInt(value)
                Case Else : Return value
            End Select
        End Function

        Function ColumnTypes(conn As SqliteConnection, table As String) As Dictionary(Of String, String)
            Return Query(conn, $"SELECT name, type FROM pragma_table_info('{table}')").Rows.Cast(Of DataRow).
                ToDictionary(Function(r) CStr(r(0)), Function(r) CStr(r(1)), StringComparer.OrdinalIgnoreCase)
        End Function

        Function Values(conn As SqliteConnection, table As String, fields As List(Of CLS_FieldValues)) As Object()
            Dim types = ColumnTypes(conn, table)
            Return fields.Select(Function(f) If(types.ContainsKey(f.FieldName), Coerce(DbValue(f), types(f.FieldName)), DbValue(f))).ToArray()
        End Function

        Sub InsertRow(conn As SqliteConnection, table As String, fields As List(Of CLS_FieldValues))
            Dim names = String.Join(", ", fields.Select(Function(f) $"[{f.FieldName}]"))
            Dim marks = String.Join(", ", fields.Select(Function(f, i) "@p" & i))
            Execute(conn, $"INSERT INTO {table} ({names}) VALUES ({marks})", Values(conn, table, fields))
        End Sub

        ''' <summary>The catalogue entry of the book; when it does not exist, Nothing or (required) an error.</summary>
        Function FindBook(conn As SqliteConnection, bookName As String, Optional required As Boolean = True) As CLS_BookInfo
            Dim dt = Query(conn, "SELECT * FROM dbBooks WHERE Name = @p0 COLLATE NOCASE", bookName)
            If dt.Rows.Count = 0 Then
                If required Then Throw New Exception($"El libro {bookName} no existe.")
                Return Nothing
            End If
            Dim r = dt.Rows(0)
            Return New CLS_BookInfo With {.Id = CInt(r("Id")), .Name = CStr(r("Name")), .Description = r("Description").ToString(),
                .HeaderTableName = CStr(r("HeaderTableName")), .DetailTableName = r("DetailTableName").ToString(),
                .IsForModule = Not IsDBNull(r("IsForModule")) AndAlso CBool(r("IsForModule")), .ModuleName = r("ModuleName").ToString(),
                .ActualFolio = CInt(r("ActualFolio"))}
        End Function

        ''' <summary>The name of the book with this Id in the system database.</summary>
        Function BookName(bookId As Integer) As String
            Using conn = OpenSystem()
                Return CStr(Scalar(conn, "SELECT Name FROM dbBooks WHERE Id = @p0", bookId))
            End Using
        End Function

        ''' <summary>The header fields of the book's template, in tab order.</summary>
        Function TemplateFields(bookId As Integer) As DataTable
            Using conn = OpenSystem()
                Return Query(conn, "SELECT * FROM dbTemplateFields WHERE BookId = @p0 AND SectionType = 'E' ORDER BY TabIndex, Id", bookId)
            End Using
        End Function

        Function ColumnType(field As CLS_Template_Fields) As String
            Select Case field.FieldType
                Case "NUMERO" : Return "FLOAT"
                Case "FECHA" : Return "DATETIME"
                Case "SINO" : Return "BIT"
                Case Else : Return $"NVARCHAR({If(field.Length > 0, field.Length, 255)})"
            End Select
        End Function

        ''' <summary>Creates the book's catalogue row and tables, or adds the columns its template gained; stores the template's fields.</summary>
        Sub CreateOrExtendBook(conn As SqliteConnection, bookStructure As eBook.BusinessLayer.CLS_BookStructure)
            Dim info = bookStructure.Book
            Dim fields = If(bookStructure.Template?.Fields, New CLS_Template_Field_Collection)
            Dim headerFields = fields.Where(Function(f) f.SectionType <> "D"c).ToList()
            Dim detailFields = fields.Where(Function(f) f.SectionType = "D"c).ToList()
            If CInt(Scalar(conn, "SELECT COUNT(*) FROM dbBooks WHERE Name = @p0 COLLATE NOCASE", info.Name)) = 0 Then
                Execute(conn, "INSERT INTO dbBooks (Name, Description, HeaderTableName, DetailTableName, IsForModule, ModuleName, ActualFolio) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, 1)",
                        info.Name, info.Description, "BK_" & info.Name, If(detailFields.Count > 0, "BK_" & info.Name & "_DET", ""), If(info.IsForModule, 1, 0), info.ModuleName)
            End If
            Dim book = FindBook(conn, info.Name)
            If detailFields.Count > 0 AndAlso book.DetailTableName = "" Then
                book.DetailTableName = "BK_" & info.Name & "_DET"
                Execute(conn, "UPDATE dbBooks SET DetailTableName = @p0 WHERE Id = @p1", book.DetailTableName, book.Id)
            End If
            Execute(conn, "UPDATE dbBooks SET Description = @p0, TemplateVersion = @p1 WHERE Id = @p2", info.Description, bookStructure.Template?.Version, book.Id)
            EnsureTable(conn, book.HeaderTableName, "NUM_DOC INT, USUARIO NVARCHAR(50), FHA_ALTA DATETIME", headerFields)
            If book.DetailTableName <> "" Then EnsureTable(conn, book.DetailTableName, "NUM_DOC INT, LINEA INT", detailFields)
            Execute(conn, "DELETE FROM dbTemplateFields WHERE BookId = @p0", book.Id)
            For Each f In fields
                Execute(conn, "INSERT INTO dbTemplateFields (BookId, FieldName, Description, FieldType, Length, SectionType, TabIndex, Hide, Read_Only, isPassword, isMandatory, DefaultValue) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11)",
                        book.Id, f.FieldName, f.Description, f.FieldType, f.Length, If(f.SectionType = "D"c, "D", "E"), f.TabIndex, f.Hide, f.Read_Only, f.isPassword, f.isMandatory, f.DefaultValue)
            Next
        End Sub

        Private Sub EnsureTable(conn As SqliteConnection, table As String, baseColumns As String, fields As List(Of CLS_Template_Fields))
            Execute(conn, $"CREATE TABLE IF NOT EXISTS {table} ({baseColumns})")
            Dim existing = ColumnTypes(conn, table)
            For Each f In fields
                If Not existing.ContainsKey(f.FieldName) Then
                    Execute(conn, $"ALTER TABLE {table} ADD COLUMN [{f.FieldName}] {ColumnType(f)}")
                    existing(f.FieldName) = ColumnType(f)
                End If
            Next
        End Sub
    End Module
End Namespace
