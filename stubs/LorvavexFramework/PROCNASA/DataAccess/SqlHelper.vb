' Stand-in for the framework's SqlHelper (LORVAVEX.PROCNASA.DataAccess), which talks to SQL Server.
' This replacement keeps the same calls but runs the given T-SQL on SQLite through Mono.Data.Sqlite:
' a small interpreter carries out the batch (BEGIN/END, IF/ELSE, WHILE, DECLARE/SET variables,
' cursors, #temp tables, BACKUP DATABASE) and translates every plain statement into SQLite's dialect (TOP n,
' @@ROWCOUNT, ISNULL, GETDATE, LEN, string "+", date strings). Each database is one SQLite file in a folder
' per server (see GetSQLDataDirectory); connecting never creates a database.
Option Strict Off
Option Explicit On
Option Infer On

Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports Mono.Data.Sqlite

Namespace LORVAVEX.PROCNASA.DataAccess

    Public Class SqlHelper

        ' ============================== public API ==============================

        Public Shared Function ExecuteDatatable(sql As String, connectionString As String) As DataTable
            Dim changes As Integer
            Dim dt = RunBatch(sql, connectionString, "ExecuteReader", changes)
            Return If(dt, New DataTable())
        End Function

        Public Shared Function ExecuteScalar(sql As String, connectionString As String) As Object
            Dim changes As Integer
            Dim dt = RunBatch(sql, connectionString, "ExecuteScalar", changes)
            If dt Is Nothing OrElse dt.Columns.Count = 0 OrElse dt.Rows.Count = 0 Then Return Nothing
            Return dt.Rows(0)(0)
        End Function

        Public Shared Function ExecuteNonQuery(sql As String, connectionString As String) As Integer
            Dim changes As Integer
            RunBatch(sql, connectionString, "ExecuteNonQuery", changes)
            Return changes
        End Function

        Public Shared Function BuildSQLConnectionString(server As String, user As String, password As String, database As String) As String
            Return "Server=" & server & ";Database=" & database & ";User Id=" & user & ";Password=" & password
        End Function

        ' Folder standing for the server: <root>/<server name, lower-cased, unsafe characters as '_'>.
        Public Shared Function GetSQLDataDirectory(connectionString As String) As String
            Dim root = Environment.GetEnvironmentVariable("LORVAVEX_SQLDATA")
            If String.IsNullOrEmpty(root) Then root = Path.Combine(Path.GetTempPath(), "lorvavex-sql")
            Dim sb As New StringBuilder()
            For Each c In ConnValue(connectionString, "Server", "Data Source").ToLowerInvariant()
                sb.Append(If(Char.IsLetterOrDigit(c) OrElse c = "."c OrElse c = "-"c OrElse c = "_"c, c, "_"c))
            Next
            Dim dir = Path.Combine(root, sb.ToString())
            Directory.CreateDirectory(dir)
            Return dir
        End Function

        Public Shared Function DatabasePath(connectionString As String) As String
            Return Path.Combine(GetSQLDataDirectory(connectionString), ConnValue(connectionString, "Database", "Initial Catalog") & ".db")
        End Function

        Public Shared Function VerifyDatabaseConnection(server As String, user As String, password As String, database As String) As Boolean
            Try
                Using conn = OpenConnection(BuildSQLConnectionString(server, user, password, database)), cmd = conn.CreateCommand()
                    cmd.CommandText = "SELECT 1"
                    cmd.ExecuteScalar()
                End Using
                Return True
            Catch
                Return False
            End Try
        End Function

        Public Shared Function OpenConnection(connectionString As String) As SqliteConnection
            Dim file = DatabasePath(connectionString)
            If Not IO.File.Exists(file) Then
                Dim db = ConnValue(connectionString, "Database", "Initial Catalog")
                Throw New Exception("Cannot open database """ & db & """ requested by the login. The login failed.")
            End If
            Dim conn As New SqliteConnection("Data Source=" & file & ";Version=3;Pooling=False;")
            conn.Open()
            Return conn
        End Function

        ' ============================== batch runner ==============================

        Private Shared Function ConnValue(cs As String, ParamArray keys() As String) As String
            For Each part In If(cs, "").Split(";"c)
                Dim eq = part.IndexOf("="c)
                If eq < 0 Then Continue For
                Dim k = part.Substring(0, eq).Trim()
                For Each key In keys
                    If String.Equals(k, key, StringComparison.OrdinalIgnoreCase) Then Return part.Substring(eq + 1).Trim()
                Next
            Next
            Return ""
        End Function

        Private Shared Function RunBatch(sql As String, cs As String, what As String, ByRef changes As Integer) As DataTable
            If String.IsNullOrWhiteSpace(sql) Then Throw New Exception(what & ": CommandText property has not been initialized")
            Using conn = OpenConnection(cs)
                Try
                    Dim parser As New Parser With {.T = Tokenize(sql)}
                    Dim b As New Batch With {.Conn = conn, .Cs = cs}
                    b.RunAll(parser.ParseAll())
                    changes = b.Changes
                    Return b.Result
                Catch ex As Exception
                    Throw New Exception(CleanMessage(ex.Message))
                End Try
            End Using
        End Function

        ' Mono's SqliteException reads "SQLite error" + newline + the engine's message: keep the latter.
        Private Shared Function CleanMessage(msg As String) As String
            Dim lines = If(msg, "").Replace(vbCr, "").Split(ChrW(10))
            If lines.Length > 1 AndAlso lines(0).Trim().StartsWith("SQLite error", StringComparison.OrdinalIgnoreCase) Then
                Return String.Join(" ", lines, 1, lines.Length - 1).Trim()
            End If
            Return If(msg, "").Trim()
        End Function

        ' ============================== tokens ==============================

        Private Enum TK
            Word      ' keyword or identifier, also [name] and "name"; raw replacement text
            Var       ' @name
            GlobalVar ' @@name
            Temp      ' #name (Text holds the name without #)
            Str       ' 'string' (an N prefix is dropped)
            Num
            Op        ' operators and ( ) , ; .
        End Enum

        Private Class Tok
            Public Kind As TK, Text As String, Up As String, Sp As Boolean   ' Sp: whitespace before it
            Public Sub New(kind As TK, text As String, sp As Boolean)
                Me.Kind = kind : Me.Text = text : Me.Up = text.ToUpperInvariant() : Me.Sp = sp
            End Sub
            Public Function IsWord(ParamArray w() As String) As Boolean
                Return Kind = TK.Word AndAlso Array.IndexOf(w, Up) >= 0
            End Function
            Public Function IsOp(o As String) As Boolean
                Return Kind = TK.Op AndAlso Text = o
            End Function
        End Class

        Private Shared ReadOnly TwoCharOps As String() = {"<>", "<=", ">=", "!=", "||"}

        Private Shared Function IsIdentChar(c As Char) As Boolean
            Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "$"c OrElse c = "#"c
        End Function

        Private Shared Function Tokenize(sql As String) As List(Of Tok)
            Dim r As New List(Of Tok), i = 0, n = sql.Length, sp = False
            While i < n
                Dim c = sql(i), st = i, nx = If(i + 1 < n, sql(i + 1), ChrW(0))
                Dim kind As TK, text As String = Nothing
                If Char.IsWhiteSpace(c) Then
                    sp = True : i += 1 : Continue While
                ElseIf c = "-"c AndAlso nx = "-"c Then
                    Dim e = sql.IndexOf(ChrW(10), i) : i = If(e < 0, n, e) : sp = True : Continue While
                ElseIf c = "/"c AndAlso nx = "*"c Then
                    Dim e = sql.IndexOf("*/", i + 2, StringComparison.Ordinal) : i = If(e < 0, n, e + 2) : sp = True : Continue While
                ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso nx = "'"c) Then
                    If c <> "'"c Then i += 1 : st = i
                    i = EndOfQuoted(sql, i, "'"c) : kind = TK.Str
                ElseIf c = "["c OrElse c = """"c Then
                    i = EndOfQuoted(sql, i, If(c = "["c, "]"c, """"c)) : kind = TK.Word
                ElseIf c = "@"c OrElse c = "#"c Then
                    i += 1
                    If i < n AndAlso sql(i) = c Then i += 1
                    While i < n AndAlso IsIdentChar(sql(i)) : i += 1 : End While
                    If c = "#"c Then
                        kind = TK.Temp : text = sql.Substring(st, i - st).TrimStart("#"c)
                    Else
                        kind = If(nx = "@"c, TK.GlobalVar, TK.Var)
                    End If
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    While i < n AndAlso IsIdentChar(sql(i)) : i += 1 : End While
                    kind = TK.Word
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso Char.IsDigit(nx)) Then
                    If c = "0"c AndAlso (nx = "x"c OrElse nx = "X"c) Then
                        i += 2
                        While i < n AndAlso Uri.IsHexDigit(sql(i)) : i += 1 : End While
                    Else
                        While i < n AndAlso (Char.IsDigit(sql(i)) OrElse sql(i) = "."c) : i += 1 : End While
                        If i < n AndAlso (sql(i) = "e"c OrElse sql(i) = "E"c) Then
                            i += 1
                            If i < n AndAlso (sql(i) = "+"c OrElse sql(i) = "-"c) Then i += 1
                            While i < n AndAlso Char.IsDigit(sql(i)) : i += 1 : End While
                        End If
                    End If
                    kind = TK.Num
                Else
                    i += If(Array.IndexOf(TwoCharOps, c & nx) >= 0, 2, 1)
                    kind = TK.Op
                End If
                r.Add(New Tok(kind, If(text, sql.Substring(st, i - st)), sp))
                sp = False
            End While
            Return r
        End Function

        ' Index just after the quoted text opened at i ('..', [..] or ".."; a doubled closer is an escape).
        Private Shared Function EndOfQuoted(sql As String, i As Integer, close As Char) As Integer
            Dim k = i + 1
            Do
                If k >= sql.Length Then Throw New Exception("Unclosed quotation mark after the character string '" & sql.Substring(i + 1) & "'.")
                If sql(k) = close Then
                    If k + 1 < sql.Length AndAlso sql(k + 1) = close Then k += 1 Else Return k + 1
                End If
                k += 1
            Loop
        End Function

        ' The text of a string literal token, without its quotes and with '' as '.
        Private Shared Function StrValue(x As Tok) As String
            Return x.Text.Substring(1, x.Text.Length - 2).Replace("''", "'")
        End Function

        Private Shared Function IsWordCh(c As Char) As Boolean
            Return Char.IsLetterOrDigit(c) OrElse "_@$'[]""".IndexOf(c) >= 0
        End Function

        Private Shared Function JoinTokens(t As List(Of Tok)) As String
            Dim sb As New StringBuilder()
            For Each x In t
                If sb.Length > 0 AndAlso (x.Sp OrElse (IsWordCh(sb(sb.Length - 1)) AndAlso IsWordCh(x.Text(0)))) Then sb.Append(" "c)
                sb.Append(x.Text)
            Next
            Return sb.ToString()
        End Function

        Private Shared Function Raw(text As String, sp As Boolean) As Tok
            Return New Tok(TK.Word, text, sp)
        End Function

        Private Shared Function MatchParen(s As List(Of Tok), j As Integer) As Integer
            Dim dirn = If(s(j).IsOp("("), 1, -1), d = 0, k = j
            While k >= 0 AndAlso k < s.Count
                If s(k).IsOp("(") Then d += dirn
                If s(k).IsOp(")") Then d -= dirn
                If d = 0 Then Return k
                k += dirn
            End While
            Throw New Exception("Incorrect syntax near '" & s(j).Text & "'.")
        End Function

        ' Arguments of the call whose "(" is at index o; close gets the index of its ")".
        Private Shared Function SplitArgs(s As List(Of Tok), o As Integer, ByRef close As Integer) As List(Of List(Of Tok))
            Dim args As New List(Of List(Of Tok)), cur As New List(Of Tok), d = 0
            For k = o + 1 To s.Count - 1
                Dim x = s(k)
                If x.IsOp(")") AndAlso d = 0 Then
                    close = k
                    If cur.Count > 0 OrElse args.Count > 0 Then args.Add(cur)
                    Return args
                End If
                If x.IsOp("(") Then d += 1
                If x.IsOp(")") Then d -= 1
                If d = 0 AndAlso x.IsOp(",") Then
                    args.Add(cur) : cur = New List(Of Tok)
                Else
                    cur.Add(x)
                End If
            Next
            Throw New Exception("Incorrect syntax near '('.")
        End Function

        ' ============================== parser ==============================

        Private Class Node
            Public Kind As String          ' SQL BLOCK IF WHILE DECLARE SET CURSOR OPEN FETCH CLOSE DEALLOCATE BACKUP
            Public Toks As List(Of Tok)    ' plain SQL, condition, expression or cursor SELECT
            Public Name As String          ' variable, cursor or database
            Public Names As New List(Of String)   ' FETCH's variables; BACKUP's file
            Public Decls As New List(Of Decl)
            Public Body As New List(Of Node)
            Public ElseNode As Node
        End Class

        Private Class Decl
            Public Name As String, TypeName As String, Init As List(Of Tok)
        End Class

        Private Shared ReadOnly StartKw As New HashSet(Of String)({"SELECT", "INSERT", "UPDATE", "DELETE", "CREATE", "DROP", "ALTER",
            "DECLARE", "SET", "IF", "WHILE", "BEGIN", "END", "ELSE", "OPEN", "FETCH", "CLOSE", "DEALLOCATE", "BACKUP"})

        Private Class Parser
            Public T As List(Of Tok), P As Integer

            Private Function Peek(Optional k As Integer = 0) As Tok
                Return If(P + k < T.Count, T(P + k), Nothing)
            End Function
            Private Function AtWord(ParamArray w() As String) As Boolean
                Return Peek() IsNot Nothing AndAlso Peek().IsWord(w)
            End Function
            Private Function AtOp(o As String) As Boolean
                Return Peek() IsNot Nothing AndAlso Peek().IsOp(o)
            End Function
            Private Function Fail() As Exception
                Return New Exception("Incorrect syntax near '" & If(Peek() Is Nothing, "end of batch", Peek().Text) & "'.")
            End Function
            Private Function Take(kind As TK) As Tok
                If Peek() Is Nothing OrElse Peek().Kind <> kind Then Throw Fail()
                P += 1
                Return T(P - 1)
            End Function
            Private Sub Expect(w As String)
                If Not (AtWord(w) OrElse AtOp(w)) Then Throw Fail()
                P += 1
            End Sub
            Private Sub SkipSemis()
                While AtOp(";") : P += 1 : End While
            End Sub

            Public Function ParseAll() As List(Of Node)
                Dim r As New List(Of Node)
                Do
                    SkipSemis()
                    If P >= T.Count Then Return r
                    r.Add(ParseStmt())
                Loop
            End Function

            Private Function ParseStmt() As Node
                SkipSemis()
                If P >= T.Count Then Throw Fail()
                Dim t0 = T(P), nd As New Node With {.Kind = "SQL"}
                Select Case If(t0.Kind = TK.Word, t0.Up, "")
                    Case "BEGIN"
                        P += 1 : nd.Kind = "BLOCK"
                        Do
                            SkipSemis()
                            If AtWord("END") Then P += 1 : Exit Do
                            nd.Body.Add(ParseStmt())
                        Loop
                    Case "IF", "WHILE"
                        P += 1 : nd.Kind = t0.Up : nd.Toks = ScanExpr(False)
                        If nd.Toks.Count = 0 Then Throw Fail()
                        nd.Body.Add(ParseStmt())
                        If nd.Kind = "IF" Then
                            Dim save = P
                            SkipSemis()
                            If AtWord("ELSE") Then P += 1 : nd.ElseNode = ParseStmt() Else P = save
                        End If
                    Case "DECLARE"
                        P += 1
                        If Peek() IsNot Nothing AndAlso Peek().Kind = TK.Word AndAlso Peek(1) IsNot Nothing AndAlso Peek(1).IsWord("CURSOR") Then
                            nd.Kind = "CURSOR" : nd.Name = T(P).Up : P += 2
                            ' SQL Server accepts cursor options between CURSOR and FOR, such as
                            ' LOCAL, STATIC or FAST_FORWARD. Here FOR must come right after
                            ' CURSOR, so any such option ends in an "Incorrect syntax" error.
                            If Not AtWord("FOR") Then Throw Fail()
                            P += 1
                            If Not AtWord("SELECT") Then Throw Fail()
                            nd.Toks = ScanPlain()
                        Else
                            nd.Kind = "DECLARE"
                            Do
                                Dim d As New Decl With {.Name = Take(TK.Var).Up}
                                If AtWord("AS") Then P += 1
                                d.TypeName = Take(TK.Word).Up
                                ' The length or precision is skipped and never applied, so a text
                                ' variable keeps its full value; SQL Server cuts it instead, so a
                                ' VARCHAR(3) set to 'abcde' holds 'abc', and a VARCHAR declared
                                ' with no length holds one character.
                                If AtOp("(") Then P = MatchParen(T, P) + 1   ' length or precision, as in VARCHAR(100)
                                If AtOp("=") Then P += 1 : d.Init = ScanExpr(True)
                                nd.Decls.Add(d)
                                If Not AtOp(",") Then Exit Do
                                P += 1
                            Loop
                        End If
                    Case "SET"
                        P += 1 : nd.Kind = "SET" : nd.Name = Take(TK.Var).Up
                        If Not AtOp("=") Then Throw Fail()
                        P += 1 : nd.Toks = ScanExpr(False)
                    Case "OPEN", "CLOSE", "DEALLOCATE"
                        P += 1 : nd.Kind = t0.Up : nd.Name = Take(TK.Word).Up
                    Case "FETCH"
                        P += 1 : nd.Kind = "FETCH"
                        ' Only NEXT is read as a direction. SQL Server also allows PRIOR, FIRST,
                        ' LAST, ABSOLUTE and RELATIVE on scroll cursors. Here such a word is taken
                        ' as the cursor name, and the FETCH then fails for want of INTO.
                        If AtWord("NEXT") Then P += 1
                        If AtWord("FROM") Then P += 1
                        nd.Name = Take(TK.Word).Up
                        If Not AtWord("INTO") Then Throw Fail()
                        Do
                            P += 1 : nd.Names.Add(Take(TK.Var).Up)
                        Loop While AtOp(",")
                    Case "BACKUP"   ' BACKUP DATABASE name TO DISK = 'file' [WITH option, ...]
                        P += 1 : nd.Kind = "BACKUP" : Expect("DATABASE")
                        nd.Name = Take(TK.Word).Text.Trim("["c, "]"c, """"c)
                        Expect("TO") : Expect("DISK") : Expect("=")
                        nd.Names.Add(StrValue(Take(TK.Str)))
                        If AtWord("WITH") Then
                            ' The WITH options, such as INIT, FORMAT or COMPRESSION, are read and
                            ' dropped and change nothing about the copy.
                            Do : P += 1 : Take(TK.Word) : Loop While AtOp(",")
                        End If
                    Case "END", "ELSE"
                        Throw Fail()
                    Case Else
                        nd.Toks = ScanPlain()
                End Select
                Return nd
            End Function

            ' An expression or condition: up to the next statement-start keyword, ";" (or "," if asked) at depth 0.
            Private Function ScanExpr(stopComma As Boolean) As List(Of Tok)
                Dim st = P, depth = 0, caseDepth = 0
                While P < T.Count
                    Dim x = T(P)
                    If x.IsOp("(") Then
                        depth += 1
                    ElseIf x.IsOp(")") Then
                        If depth = 0 Then Exit While
                        depth -= 1
                    ElseIf x.IsWord("CASE") Then
                        caseDepth += 1
                    ElseIf x.IsWord("END") AndAlso caseDepth > 0 Then
                        caseDepth -= 1
                    ElseIf depth = 0 AndAlso caseDepth = 0 AndAlso (x.IsOp(";") OrElse (stopComma AndAlso x.IsOp(",")) OrElse (x.Kind = TK.Word AndAlso StartKw.Contains(x.Up))) Then
                        Exit While
                    End If
                    P += 1
                End While
                Return T.GetRange(st, P - st)
            End Function

            ' A plain SQL statement: up to ";" or the next statement-start keyword at depth 0, except
            ' UPDATE ... SET, INSERT ... SELECT, UNION [ALL] SELECT and anything inside CASE ... END.
            Private Function ScanPlain() As List(Of Tok)
                Dim st = P, verb = T(P).Up, depth = 0, caseDepth = 0, setSeen = False, selSeen = False, valuesSeen = False
                P += 1
                While P < T.Count
                    Dim x = T(P), prev = T(P - 1).Up
                    If x.IsOp("(") Then
                        depth += 1
                    ElseIf x.IsOp(")") Then
                        depth -= 1
                    ElseIf x.IsWord("CASE") Then
                        caseDepth += 1
                    ElseIf x.IsWord("END") AndAlso caseDepth > 0 Then
                        caseDepth -= 1
                    ElseIf x.IsWord("VALUES") Then
                        valuesSeen = True
                    ElseIf depth = 0 AndAlso x.IsOp(";") Then
                        Exit While
                    ElseIf depth = 0 AndAlso caseDepth = 0 AndAlso x.Kind = TK.Word AndAlso StartKw.Contains(x.Up) Then
                        If x.Up = "SET" AndAlso verb = "UPDATE" AndAlso Not setSeen Then
                            setSeen = True
                        ElseIf x.Up = "SELECT" AndAlso (prev = "UNION" OrElse prev = "ALL" OrElse (verb = "CREATE" AndAlso prev = "AS") OrElse
                                                        (verb = "INSERT" AndAlso Not selSeen AndAlso Not valuesSeen)) Then
                            selSeen = True
                        Else
                            Exit While
                        End If
                    End If
                    P += 1
                End While
                Return T.GetRange(st, P - st)
            End Function
        End Class

        ' ============================== interpreter ==============================

        Private Class VarInfo
            Public TypeName As String, Value As Object = DBNull.Value
        End Class

        Private Class CursorInfo
            Public Sel As List(Of Tok), Rows As List(Of Object()), Pos As Integer, IsOpen As Boolean
        End Class

        Private Shared ReadOnly TextTypes As String() = {"VARCHAR", "NVARCHAR", "CHAR", "NCHAR", "TEXT", "NTEXT", "SYSNAME"}
        Private Shared ReadOnly IntTypes As String() = {"INT", "INTEGER", "BIGINT", "SMALLINT", "TINYINT", "BIT"}
        Private Shared ReadOnly CallNames As String() = {"ISNULL", "LEN", "GETDATE"}
        Private Shared ReadOnly TextFuncs As String() = {"UPPER", "LOWER", "LTRIM", "RTRIM", "TRIM", "REPLACE", "CHAR"}
        ' words that end an operand chain when looking for string operands around "+"
        Private Shared ReadOnly ExprStops As New HashSet(Of String)({"SELECT", "FROM", "WHERE", "AND", "OR", "NOT", "WHEN", "THEN", "ELSE", "END", "CASE",
            "AS", "IS", "IN", "LIKE", "BETWEEN", "ON", "JOIN", "SET", "VALUES", "ORDER", "BY", "GROUP", "HAVING", "LIMIT", "INTO", "UNION", "ALL",
            "DISTINCT", "EXISTS", "ASC", "DESC", "INSERT", "UPDATE", "DELETE", "TOP", "ESCAPE"})

        Private Class Batch
            Public Conn As SqliteConnection, Cs As String
            Public Result As DataTable, Changes As Integer
            Private FetchStatus As Integer = -1
            Private ReadOnly Vars As New Dictionary(Of String, VarInfo)(StringComparer.OrdinalIgnoreCase)
            Private ReadOnly Cursors As New Dictionary(Of String, CursorInfo)(StringComparer.OrdinalIgnoreCase)

            Public Sub RunAll(nodes As List(Of Node))
                For Each nd In nodes : Exec(nd) : Next
            End Sub

            Private Sub Exec(nd As Node)
                Select Case nd.Kind
                    Case "SQL" : ExecSql(nd.Toks)
                    Case "BLOCK"
                        For Each s In nd.Body : Exec(s) : Next
                    Case "IF"
                        If Cond(nd.Toks) Then
                            Exec(nd.Body(0))
                        ElseIf nd.ElseNode IsNot Nothing Then
                            Exec(nd.ElseNode)
                        End If
                    Case "WHILE"
                        While Cond(nd.Toks) : Exec(nd.Body(0)) : End While
                    Case "DECLARE"
                        For Each d In nd.Decls
                            Dim v As VarInfo = Nothing
                            ' A second DECLARE of a name already in use reuses that variable: it
                            ' takes the new type and keeps its old value when there is no
                            ' initializer. SQL Server instead rejects the batch because the
                            ' variable name has already been declared.
                            If Not Vars.TryGetValue(d.Name, v) Then v = New VarInfo() : Vars(d.Name) = v
                            v.TypeName = d.TypeName
                            If d.Init IsNot Nothing Then v.Value = Coerce(v.TypeName, Eval(d.Init))
                        Next
                    Case "SET" : Assign(nd.Name, Eval(nd.Toks))
                    Case "CURSOR"
                        If Cursors.ContainsKey(nd.Name) Then Throw New Exception("A cursor with the name '" & nd.Name & "' already exists.")
                        Cursors(nd.Name) = New CursorInfo With {.Sel = nd.Toks}
                    Case "OPEN"
                        Dim c = GetCursor(nd.Name)
                        If c.IsOpen Then Throw New Exception("The cursor is already open.")
                        c.Rows = New List(Of Object())
                        Using cmd = MakeCommand(c.Sel), rd = cmd.ExecuteReader()
                            While rd.Read()
                                Dim row(rd.FieldCount - 1) As Object
                                For k = 0 To row.Length - 1 : row(k) = ReadValue(rd, k) : Next
                                c.Rows.Add(row)
                            End While
                        End Using
                        c.Pos = 0 : c.IsOpen = True
                    Case "FETCH"
                        Dim c = GetCursor(nd.Name)
                        If Not c.IsOpen Then Throw New Exception("The cursor is not open.")
                        If c.Pos >= c.Rows.Count Then
                            FetchStatus = -1
                        Else
                            FetchStatus = 0
                            Dim row = c.Rows(c.Pos)
                            c.Pos += 1
                            If nd.Names.Count <> row.Length Then Throw New Exception("Cursorfetch: The number of variables declared in the INTO list must match that of selected columns.")
                            For k = 0 To nd.Names.Count - 1 : Assign(nd.Names(k), row(k)) : Next
                        End If
                    Case "CLOSE"
                        Dim c = GetCursor(nd.Name)
                        If Not c.IsOpen Then Throw New Exception("The cursor is not open.")
                        c.IsOpen = False : c.Rows = Nothing
                    Case "DEALLOCATE"
                        GetCursor(nd.Name) : Cursors.Remove(nd.Name)
                    Case "BACKUP"   ' copies <name>.db of the server's folder, read with sharing: this batch's connection may hold it open
                        Dim src = Path.Combine(GetSQLDataDirectory(Cs), nd.Name & ".db"), dest = Path.GetFullPath(nd.Names(0))
                        If Not File.Exists(src) Then Throw New Exception("Database '" & nd.Name & "' does not exist. Make sure that the name is entered correctly.")
                        Directory.CreateDirectory(Path.GetDirectoryName(dest))
                        ' FileMode.Create replaces any existing file at the destination. SQL
                        ' Server, by default (NOINIT), appends the new backup set to a media file
                        ' that already exists.
                        Using fi As New FileStream(src, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), fo As New FileStream(dest, FileMode.Create, FileAccess.Write)
                            fi.CopyTo(fo)
                        End Using
                End Select
            End Sub

            Private Function GetCursor(name As String) As CursorInfo
                Dim c As CursorInfo = Nothing
                If Not Cursors.TryGetValue(name, c) Then Throw New Exception("A cursor with the name '" & name & "' does not exist.")
                Return c
            End Function

            Private Function GetVar(name As String) As VarInfo
                Dim v As VarInfo = Nothing
                If Not Vars.TryGetValue(name, v) Then Throw New Exception("Must declare the scalar variable """ & name & """.")
                Return v
            End Function

            Private Sub Assign(name As String, value As Object)
                Dim v = GetVar(name)
                v.Value = Coerce(v.TypeName, value)
            End Sub

            ' Value converted to the variable's declared type, as SQL Server does on assignment.
            Private Shared Function Coerce(typeName As String, v As Object) As Object
                If v Is Nothing OrElse v Is DBNull.Value Then Return DBNull.Value
                If Array.IndexOf(TextTypes, typeName) >= 0 Then
                    ' A date becomes yyyy-MM-dd HH:mm:ss text. SQL Server's default conversion of
                    ' a datetime to varchar uses the 'mon dd yyyy hh:miAM' style instead.
                    If TypeOf v Is DateTime Then Return CType(v, DateTime).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
                    If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
                    Return Convert.ToString(v, CultureInfo.InvariantCulture)
                End If
                If Array.IndexOf(IntTypes, typeName) >= 0 Then
                    Dim n As Long, s = TryCast(v, String)
                    If s IsNot Nothing Then
                        s = s.Trim()
                        If typeName = "BIT" AndAlso s.Equals("true", StringComparison.OrdinalIgnoreCase) Then s = "1"
                        If typeName = "BIT" AndAlso s.Equals("false", StringComparison.OrdinalIgnoreCase) Then s = "0"
                        If s <> "" AndAlso Not Long.TryParse(s, NumberStyles.Integer, CultureInfo.InvariantCulture, n) Then
                            Throw New Exception("Conversion failed when converting the varchar value '" & s & "' to data type " & typeName.ToLowerInvariant() & ".")
                        End If
                    ElseIf TypeOf v Is Boolean Then
                        n = If(CBool(v), 1, 0)
                    ElseIf TypeOf v Is DateTime OrElse TypeOf v Is Byte() Then
                        Return v
                    Else
                        n = CLng(Math.Truncate(Convert.ToDecimal(v, CultureInfo.InvariantCulture)))
                    End If
                    If typeName = "BIT" Then Return If(n <> 0, 1L, 0L)
                    ' Every integer type is kept as a Long with no range check, so 300 in a
                    ' TINYINT or 3000000000 in an INT is stored as it is. SQL Server raises an
                    ' arithmetic overflow error for both.
                    Return n
                End If
                Return v
            End Function

            Private Function Eval(expr As List(Of Tok)) As Object
                Dim s = Tokenize("SELECT") : s.AddRange(expr)
                Using cmd = MakeCommand(s)
                    Dim v = cmd.ExecuteScalar()
                    Return If(v Is Nothing, DBNull.Value, v)
                End Using
            End Function

            Private Function Cond(expr As List(Of Tok)) As Boolean
                Dim s = Tokenize("CASE WHEN") : s.AddRange(expr) : s.AddRange(Tokenize(" THEN 1 ELSE 0 END"))
                Return Convert.ToInt64(Eval(s)) = 1
            End Function

            ' A SELECT gives the batch's result set (the first one is kept); INSERT / UPDATE / DELETE set Changes.
            Private Sub ExecSql(s As List(Of Tok))
                Dim verb = s(0).Up
                If verb = "SELECT" Then
                    Using cmd = MakeCommand(s), rd = cmd.ExecuteReader()
                        If Result Is Nothing Then Result = ReadTable(rd)
                    End Using
                    Return
                End If
                Using cmd = MakeCommand(s)
                    cmd.ExecuteNonQuery()
                End Using
                If verb = "INSERT" OrElse verb = "UPDATE" OrElse verb = "DELETE" Then
                    Using cmd = Conn.CreateCommand()
                        cmd.CommandText = "SELECT changes()"
                        Changes = Convert.ToInt32(cmd.ExecuteScalar())
                    End Using
                End If
            End Sub

            ' Translated SQLite command with the variables it uses bound as parameters.
            Private Function MakeCommand(s As List(Of Tok)) As SqliteCommand
                Dim t = Translate(s)
                Dim cmd = Conn.CreateCommand()
                Dim seen As New HashSet(Of String)
                For Each x In t
                    If x.Kind = TK.Var AndAlso seen.Add(x.Up) Then
                        Dim value = If(x.Up = "@__FETCH_STATUS", CObj(FetchStatus), GetVar(x.Up).Value)
                        cmd.Parameters.Add(New SqliteParameter(x.Text, value))
                    End If
                Next
                cmd.CommandText = JoinTokens(t)
                Return cmd
            End Function

            ' ---------------- T-SQL -> SQLite ----------------

            Private Function Translate(src As List(Of Tok)) As List(Of Tok)
                Dim s As New List(Of Tok)(src)
                ' CREATE TABLE #x -> CREATE TEMP TABLE tmp_x (Map renames every #x to tmp_x)
                If s.Count > 2 AndAlso s(0).IsWord("CREATE") AndAlso s(1).IsWord("TABLE") AndAlso s(2).Kind = TK.Temp Then s.Insert(1, Raw("TEMP", True))
                Return Concat(TopToLimit(Map(s)))
            End Function

            ' #temp names, variables, @@ROWCOUNT / @@FETCH_STATUS and the T-SQL functions SQLite lacks.
            Private Shared Function Map(s As List(Of Tok)) As List(Of Tok)
                Dim r As New List(Of Tok), i = 0
                While i < s.Count
                    Dim x = s(i)
                    If x.Kind = TK.Word AndAlso i + 1 < s.Count AndAlso s(i + 1).IsOp("(") AndAlso Array.IndexOf(CallNames, x.Up) >= 0 Then
                        i = MapCall(s, i, r)
                        Continue While
                    End If
                    If x.Up = "SYS" AndAlso i + 2 < s.Count AndAlso s(i + 1).IsOp(".") AndAlso s(i + 2).Up = "VIEWS" Then
                        ' This subquery has only a name column. SQL Server's sys.views also
                        ' carries object_id, schema_id, create_date and its other catalogue
                        ' columns, and a query that reads those fails here.
                        r.Add(Raw("(SELECT name FROM sqlite_master WHERE type = 'view')", x.Sp))   ' the catalogue view of views
                        i += 3
                        Continue While
                    End If
                    Select Case x.Kind
                        Case TK.Str : r.Add(DateLiteral(x))
                        ' #x and ##x both become the same TEMP table tmp_x. It lives only on this
                        ' batch's own connection, which RunBatch opens and closes, so it is gone
                        ' when the batch ends. SQL Server shares a ##global temporary table with
                        ' other sessions.
                        Case TK.Temp : r.Add(Raw("tmp_" & x.Text, x.Sp))
                        Case TK.Var : r.Add(New Tok(TK.Var, x.Text.ToLowerInvariant(), x.Sp))
                        Case TK.GlobalVar
                            Select Case x.Up
                                ' changes() counts only the rows changed by the latest INSERT,
                                ' UPDATE or DELETE. After a SELECT or SET it still holds that
                                ' earlier count, whereas SQL Server's @@ROWCOUNT then gives the
                                ' row count of the statement just run.
                                Case "@@ROWCOUNT" : r.Add(Raw("changes()", x.Sp))
                                Case "@@FETCH_STATUS" : r.Add(New Tok(TK.Var, "@__fetch_status", x.Sp))
                                Case Else : r.Add(x)
                            End Select
                        Case Else : r.Add(x)
                    End Select
                    i += 1
                End While
                Return r
            End Function

            ' T-SQL's implicit conversion: a string that is a date in the culture's short pattern becomes the DATETIME text.
            Private Shared Function DateLiteral(x As Tok) As Tok
                Dim d As Date, c = CultureInfo.CurrentCulture
                If Not Date.TryParseExact(StrValue(x), c.DateTimeFormat.ShortDatePattern, c, DateTimeStyles.None, d) Then Return x
                ' Every string literal that parses in the current culture's short date pattern is
                ' rewritten, whatever it is compared with or stored into. SQL Server reads date
                ' strings by its own DATEFORMAT and language settings, and only when converting
                ' them to a date type.
                Return New Tok(TK.Str, "'" & LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.BookStore.DateText(d) & "'", x.Sp)
            End Function

            ' Rewrites the call at s(i) into r and returns the index after it.
            Private Shared Function MapCall(s As List(Of Tok), i As Integer, r As List(Of Tok)) As Integer
                Dim close As Integer, sp = s(i).Sp
                Dim a = SplitArgs(s, i + 1, close)
                For k = 0 To a.Count - 1 : a(k) = Map(a(k)) : Next
                Select Case s(i).Up
                    ' IFNULL returns the replacement at its full length. SQL Server's ISNULL
                    ' returns the type of its first argument, so a longer replacement for a NULL
                    ' VARCHAR(2) comes back cut to two characters.
                    Case "ISNULL" : r.AddRange(CallOf("IFNULL", sp, a))
                    ' LENGTH counts trailing spaces, while SQL Server's LEN drops them: for 'ab'
                    ' followed by two spaces, LEN gives 2 and this gives 4.
                    Case "LEN" : r.AddRange(CallOf("LENGTH", sp, a))
                    ' The local time comes back as text to the whole second. SQL Server's GETDATE
                    ' returns a datetime value that has milliseconds.
                    Case "GETDATE" : r.Add(Raw("datetime('now','localtime')", sp))
                End Select
                Return close + 1
            End Function

            Private Shared Function CallOf(name As String, sp As Boolean, args As List(Of List(Of Tok))) As List(Of Tok)
                Dim o As New List(Of Tok) From {Raw(name, sp), New Tok(TK.Op, "(", False)}
                For k = 0 To args.Count - 1
                    If k > 0 Then o.Add(New Tok(TK.Op, ",", False))
                    o.AddRange(args(k))
                Next
                o.Add(New Tok(TK.Op, ")", False))
                Return o
            End Function

            ' SELECT [DISTINCT] TOP n | TOP (n)  ->  ... LIMIT n at the end of that SELECT (its parenthesis group).
            Private Shared Function TopToLimit(s As List(Of Tok)) As List(Of Tok)
                Dim r As New List(Of Tok), pend As New Dictionary(Of Integer, List(Of Tok)), depth = 0, i = 0
                While i < s.Count
                    Dim x = s(i)
                    If x.IsOp("(") Then depth += 1
                    If x.IsOp(")") Then
                        If pend.ContainsKey(depth) Then r.AddRange(pend(depth)) : pend.Remove(depth)
                        depth -= 1
                    End If
                    r.Add(x) : i += 1
                    If x.IsWord("SELECT") Then
                        If i < s.Count AndAlso s(i).IsWord("DISTINCT", "ALL") Then r.Add(s(i)) : i += 1
                        ' Only the count after TOP, or its parenthesis group, moves into LIMIT.
                        ' TOP n PERCENT and WITH TIES, which SQL Server supports, are not
                        ' translated, so PERCENT or WITH TIES is left in the select list.
                        If i + 1 < s.Count AndAlso s(i).IsWord("TOP") Then
                            Dim lim As New List(Of Tok) From {Raw("LIMIT", True)}
                            Dim e = If(s(i + 1).IsOp("("), MatchParen(s, i + 1), i + 1)
                            lim.AddRange(s.GetRange(i + 1, e - i))
                            lim(1) = New Tok(lim(1).Kind, lim(1).Text, True)
                            pend(depth) = lim : i = e + 1
                        End If
                    End If
                End While
                If pend.ContainsKey(0) Then r.AddRange(pend(0))
                Return r
            End Function

            ' "+" next to a string literal or a text variable (in the same operand chain) becomes "||".
            Private Function Concat(s As List(Of Tok)) As List(Of Tok)
                For i = 0 To s.Count - 1
                    ' Since a string on either side turns "+" into "||", '1' + 1 gives the text
                    ' '11' here. SQL Server, by data type precedence, converts the string to a
                    ' number and gives 2.
                    If s(i).IsOp("+") AndAlso (SideIsText(s, i, -1) OrElse SideIsText(s, i, 1)) Then s(i) = New Tok(TK.Op, "||", s(i).Sp)
                Next
                Return s
            End Function

            Private Function SideIsText(s As List(Of Tok), i As Integer, dirn As Integer) As Boolean
                Dim j = i + dirn
                While j >= 0 AndAlso j < s.Count
                    Dim x = s(j)
                    If x.IsOp(If(dirn > 0, "(", ")")) Then
                        Dim k = MatchParen(s, j), o = Math.Min(j, k), c = Math.Max(j, k)
                        If GroupIsText(s, o, c) Then Return True
                        j = If(dirn > 0, c + 1, o - 1)
                        Continue While
                    End If
                    If x.Kind = TK.Str OrElse IsTextVar(x) Then Return True
                    If x.Kind = TK.Op AndAlso Array.IndexOf({"+", "-", "*", "/", "%", "||", "."}, x.Text) < 0 Then Return False
                    If x.Kind = TK.Word AndAlso ExprStops.Contains(x.Up) Then Return False
                    j += dirn
                End While
                Return False
            End Function

            Private Function IsTextVar(x As Tok) As Boolean
                Dim v As VarInfo = Nothing
                Return x.Kind = TK.Var AndAlso Vars.TryGetValue(x.Up, v) AndAlso Array.IndexOf(TextTypes, v.TypeName) >= 0
            End Function

            ' The parenthesis group s(o)..s(c): a text function, CAST(.. AS char type), or text inside.
            Private Function GroupIsText(s As List(Of Tok), o As Integer, c As Integer) As Boolean
                Dim fn = If(o > 0 AndAlso s(o - 1).Kind = TK.Word AndAlso Not ExprStops.Contains(s(o - 1).Up), s(o - 1).Up, "")
                If Array.IndexOf(TextFuncs, fn) >= 0 Then Return True
                If fn = "CAST" Then
                    For k = o + 1 To c - 2
                        If s(k).IsWord("AS") AndAlso Array.IndexOf(TextTypes, s(k + 1).Up) >= 0 Then Return True
                    Next
                    Return False
                End If
                If fn <> "" AndAlso Array.IndexOf({"IFNULL", "COALESCE", "NULLIF", "MAX", "MIN"}, fn) < 0 Then Return False
                Dim j = o + 1
                While j < c   ' a plain group or IFNULL/COALESCE: a string operand inside, unless it holds a query or a comparison
                    If (s(j).Kind = TK.Word AndAlso ExprStops.Contains(s(j).Up)) OrElse
                       (s(j).Kind = TK.Op AndAlso Array.IndexOf({"=", "<>", "!=", "<", ">", "<=", ">="}, s(j).Text) >= 0) Then Return False
                    If s(j).IsOp("(") Then
                        Dim k = MatchParen(s, j)
                        If GroupIsText(s, j, k) Then Return True
                        j = k + 1
                    Else
                        If s(j).Kind = TK.Str OrElse IsTextVar(s(j)) Then Return True
                        j += 1
                    End If
                End While
                Return False
            End Function
        End Class

        ' ============================== results ==============================

        Private Shared Function ReadValue(rd As SqliteDataReader, i As Integer) As Object
            Try
                Return rd.GetValue(i)
            Catch
                Try
                    Return rd.GetString(i)
                Catch
                    Return DBNull.Value
                End Try
            End Try
        End Function

        ' Columns as SQLite names them (duplicates get 1, 2, ... like a data adapter); the column type is
        ' the values' common type, else the declared type.
        Private Shared Function ReadTable(rd As SqliteDataReader) As DataTable
            Dim dt As New DataTable(), n = rd.FieldCount
            Dim types(n - 1) As Type, rows As New List(Of Object())
            For i = 0 To n - 1
                Try
                    types(i) = rd.GetFieldType(i)
                Catch
                    types(i) = GetType(Object)
                End Try
            Next
            While rd.Read()
                Dim vals(n - 1) As Object
                For i = 0 To n - 1 : vals(i) = ReadValue(rd, i) : Next
                rows.Add(vals)
            End While
            For i = 0 To n - 1
                Dim t As Type = Nothing
                For Each r In rows
                    If r(i) Is DBNull.Value Then Continue For
                    If t Is Nothing Then
                        t = r(i).GetType()
                    ElseIf t IsNot r(i).GetType() Then
                        t = GetType(Object) : Exit For
                    End If
                Next
                Dim name = rd.GetName(i)
                If String.IsNullOrEmpty(name) Then name = "Column" & (i + 1)
                Dim nm = name, k = 1
                While dt.Columns.Contains(nm) : nm = name & k : k += 1 : End While
                dt.Columns.Add(nm, If(t, If(types(i), GetType(Object))))
            Next
            For Each r In rows : dt.Rows.Add(r) : Next
            Return dt
        End Function

    End Class

End Namespace
