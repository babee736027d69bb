' Stand-in storage for the framework's own records (helps, subsets, buttons, projects, users …): one table
' per record class in a SQLite database, a column for each simple public property, Id the key.
Imports System.Reflection
Imports Mono.Data.Sqlite
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.CoreFoundation
    Friend Module RecordStore
        Private Function Columns(type As Type) As List(Of PropertyInfo)
            Return type.GetProperties().Where(Function(p) p.CanRead AndAlso p.CanWrite AndAlso p.Name <> "Id" AndAlso p.GetIndexParameters().Length = 0 AndAlso
                (p.PropertyType.IsPrimitive OrElse p.PropertyType.IsEnum OrElse {GetType(String), GetType(Date), GetType(Decimal), GetType(Byte())}.Contains(p.PropertyType))).ToList()
        End Function

        Private Function SqlType(type As Type) As String
            If type Is GetType(String) Then Return "NVARCHAR(4000)"
            If type Is GetType(Boolean) Then Return "BIT"
            If type Is GetType(Date) Then Return "DATETIME"
            If type Is GetType(Double) OrElse type Is GetType(Single) OrElse type Is GetType(Decimal) Then Return "FLOAT"
            If type Is GetType(Byte()) Then Return "BLOB"
            Return "INT"
        End Function

        ''' <summary>Opens the database with the record class's table in it, adding the table or the columns it lacks.</summary>
        Function Open(connectionString As String, table As String, type As Type) As SqliteConnection
            Dim conn = SqlHelper.OpenConnection(connectionString)
            eBOOK.DataLayer.BookStore.Execute(conn, $"CREATE TABLE IF NOT EXISTS {table} (Id INTEGER PRIMARY KEY AUTOINCREMENT)")
            Dim existing = eBOOK.DataLayer.BookStore.ColumnTypes(conn, table)
            For Each p In Columns(type).Where(Function(c) Not existing.ContainsKey(c.Name))
                eBOOK.DataLayer.BookStore.Execute(conn, $"ALTER TABLE {table} ADD COLUMN [{p.Name}] {SqlType(p.PropertyType)}")
            Next
            Return conn
        End Function

        Private Function DbValue(p As PropertyInfo, item As Object) As Object
            Dim value = p.GetValue(item)
            If value Is Nothing Then Return DBNull.Value
            If p.PropertyType.IsEnum Then Return Convert.ToInt32(value)
            If p.PropertyType Is GetType(Char) Then Return AscW(CChar(value))
            Return value
        End Function

        ''' <summary>Inserts the record (Id 0, or an Id that no row has yet) or updates it; returns its Id.</summary>
        Function Save(connectionString As String, table As String, item As Object) As Integer
            Dim cols = Columns(item.GetType())
            Using conn = Open(connectionString, table, item.GetType())
                Dim idProperty = item.GetType().GetProperty("Id")
                Dim id = CInt(idProperty.GetValue(item))
                Dim args = cols.Select(Function(c) DbValue(c, item)).Concat({CObj(id)}).ToArray()
                Dim exists = id > 0 AndAlso CInt(eBOOK.DataLayer.BookStore.Scalar(conn, $"SELECT COUNT(*) FROM {table} WHERE Id = @p0", id)) > 0
                If exists Then
                    eBOOK.DataLayer.BookStore.Execute(conn, $"UPDATE {table} SET {String.Join(", ", cols.Select(Function(c, i) $"[{c.Name}] = @p{i}"))} WHERE Id = @p{cols.Count}", args)
                Else
                    eBOOK.DataLayer.BookStore.Execute(conn, $"INSERT INTO {table} ({String.Join(", ", cols.Select(Function(c) $"[{c.Name}]").Concat({"Id"}))}) VALUES ({String.Join(", ", args.Select(Function(a, i) If(i = cols.Count AndAlso id = 0, "NULL", "@p" & i)))})", args)
                    id = CInt(eBOOK.DataLayer.BookStore.Scalar(conn, "SELECT last_insert_rowid()"))
                    idProperty.SetValue(item, id)
                End If
                Return id
            End Using
        End Function

        ''' <summary>Records whose columns equal every property that the filter sets (a non-empty, non-zero, True value), by Id.</summary>
        Function FindBy(Of T As New)(connectionString As String, table As String, filter As T) As List(Of T)
            Dim cols = Columns(GetType(T))
            Dim conditions As New List(Of String)
            Dim args As New List(Of Object)
            For Each c In cols.Concat({GetType(T).GetProperty("Id")})
                Dim value = DbValue(c, filter)
                If IsDBNull(value) OrElse (TypeOf value Is String AndAlso CStr(value) = "") OrElse (Not TypeOf value Is String AndAlso Not TypeOf value Is Byte() AndAlso Val(value.ToString()) = 0 AndAlso Not TypeOf value Is Date) OrElse (TypeOf value Is Date AndAlso CDate(value) = Date.MinValue) Then Continue For
                conditions.Add($"[{c.Name}] = @p{args.Count}")
                args.Add(value)
            Next
            Using conn = Open(connectionString, table, GetType(T))
                Dim where = If(conditions.Count = 0, "", " WHERE " & String.Join(" AND ", conditions))
                Dim dt = eBOOK.DataLayer.BookStore.Query(conn, $"SELECT * FROM {table}{where} ORDER BY Id", args.ToArray())
                Return dt.Rows.Cast(Of DataRow).Select(Function(r) Read(Of T)(r)).ToList()
            End Using
        End Function

        Function Read(Of T As New)(row As DataRow) As T
            Dim item As New T
            For Each c In Columns(GetType(T)).Concat({GetType(T).GetProperty("Id")})
                If Not row.Table.Columns.Contains(c.Name) OrElse IsDBNull(row(c.Name)) Then Continue For
                Dim value = row(c.Name)
                If c.PropertyType.IsEnum Then
                    c.SetValue(item, [Enum].ToObject(c.PropertyType, Convert.ToInt32(value)))
                ElseIf c.PropertyType Is GetType(Char) Then
                    c.SetValue(item, ChrW(Convert.ToInt32(value)))
                Else
                    c.SetValue(item, Convert.ChangeType(value, c.PropertyType))
                End If
            Next
            Return item
        End Function
    End Module
End Namespace
