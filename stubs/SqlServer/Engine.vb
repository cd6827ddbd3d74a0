' Stands in for Microsoft SQL Server's query engine: the T-SQL this project sends is split into
' statements, translated and run by SQLite (Mono.Data.Sqlite), one SQLite file per database.
Imports Mono.Data.Sqlite

''' <summary>
''' Runs each batch's T-SQL on SQLite after rewriting it token by token, and answers with SQL
''' Server's error numbers; unlike SQL Server, which runs sessions side by side, one shared lock
''' lets only one batch run at a time across all sessions.
''' </summary>
Public Class SqlErr
    Inherits Exception
    Public Number, Cls As Integer
    Public Sub New(ByVal number As Integer, ByVal cls As Integer, ByVal message As String)
        MyBase.New(message)
        Me.Number = number : Me.Cls = cls
    End Sub
    Public Shared Function CannotOpen(ByVal database As String) As SqlErr
        Return New SqlErr(4060, 11, "Cannot open database """ & database & """ requested by the login. The login failed.")
    End Function
End Class

' One statement's outcome: a result set, a row count, a database change or an error.
Public Class Result
    Public Names As New List(Of String), Types As New List(Of String), Sizes As New List(Of Integer)
    Public Rows As New List(Of Object())
    Public IsQuery, HasCount As Boolean, Count As Long, CurCmd As Integer
    Public NewDatabase, OldDatabase As String
    Public Err As SqlErr
End Class

Public Class Tok
    Public Kind As Char ' I name, B [name], S string, V @variable, N number, O symbol
    Public Text As String
    Public Sub New(ByVal kind As Char, ByVal text As String)
        Me.Kind = kind : Me.Text = text
    End Sub
    Public Function K(ByVal word As String) As Boolean
        Return Kind = "I"c AndAlso String.Equals(Text, word, StringComparison.OrdinalIgnoreCase)
    End Function
    Public ReadOnly Property IsName As Boolean
        Get
            Return Kind = "I"c OrElse Kind = "B"c
        End Get
    End Property
    Public ReadOnly Property Name As String
        Get
            If Kind = "B"c Then Return Text.Substring(1, Text.Length - 2)
            If Kind = "S"c Then Return Text.Substring(1, Text.Length - 2).Replace("''", "'")
            Return Text
        End Get
    End Property
End Class

' The name -> database file catalog, kept in the data folder; Saves counts its changes.
Public Class Catalog
    Public Shared DataFolder As String
    Public Shared Saves As Integer
    Public Shared Function Load() As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        d("master") = Path.Combine(DataFolder, "master.db")
        Dim f = Path.Combine(DataFolder, "catalog.txt")
        If File.Exists(f) Then
            For Each line In File.ReadAllLines(f)
                Dim p = line.Split(ControlChars.Tab)
                If p.Length = 2 Then d(p(0)) = p(1)
            Next
        End If
        Return d
    End Function
    Public Shared Sub Save(ByVal d As Dictionary(Of String, String))
        Saves += 1
        File.WriteAllLines(Path.Combine(DataFolder, "catalog.txt"), d.Where(Function(x) x.Key <> "master").Select(Function(x) x.Key & vbTab & x.Value).ToArray)
    End Sub
End Class

Public Class Session
    Public Database As String = "master"
    Public LoginDatabase As String = "master"
    Private conn As SqliteConnection
    Private connFile As String, connSaves As Integer
    Private Shared ReadOnly gate As New Object
    Private Shared ReadOnly Starters As String() = {"SELECT", "INSERT", "UPDATE", "DELETE", "CREATE", "USE", "EXEC"}

    Public Sub Close()
        If conn IsNot Nothing Then conn.Dispose()
        conn = Nothing : connFile = Nothing
    End Sub

    Private Function Db() As SqliteConnection
        Dim f As String = Nothing
        If Not Catalog.Load().TryGetValue(Database, f) Then Close() : Throw SqlErr.CannotOpen(Database)
        ' A detach and attach under the same name and path leaves a new file there.
        If conn Is Nothing OrElse connFile <> f OrElse connSaves <> Catalog.Saves Then
            Close()
            conn = New SqliteConnection("Data Source=" & f)
            conn.Open()
            connFile = f : connSaves = Catalog.Saves
        End If
        Return conn
    End Function

    Public Function ExecuteBatch(ByVal sql As String, ByVal params As Dictionary(Of String, Object)) As List(Of Result)
        Dim results As New List(Of Result)
        SyncLock gate
            Try
                For Each st In Split(Tokenize(sql))
                    results.Add(Exec(st, params))
                Next
            Catch e As SqlErr
                results.Add(New Result With {.Err = e})
            Catch e As Exception
                results.Add(New Result With {.Err = New SqlErr(50000, 16, e.Message)})
            End Try
        End SyncLock
        Return results
    End Function

    Public Shared Function Tokenize(ByVal s As String) As List(Of Tok)
        Dim l As New List(Of Tok), i = 0
        While i < s.Length
            Dim c = s(i), j As Integer
            If Char.IsWhiteSpace(c) Then
                i += 1
            ElseIf s.Substring(i).StartsWith("--") Then
                j = s.IndexOf(vbLf, i) : i = If(j < 0, s.Length, j + 1)
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < s.Length AndAlso s(i + 1) = "'"c) Then
                If c <> "'"c Then i += 1
                j = i + 1
                Do
                    If s(j) = "'"c Then
                        If j + 1 < s.Length AndAlso s(j + 1) = "'"c Then j += 2 Else Exit Do
                    Else
                        j += 1
                    End If
                Loop
                l.Add(New Tok("S"c, s.Substring(i, j - i + 1))) : i = j + 1
            ElseIf c = "["c Then
                ' The name ends at the first ], so the ]] that SQL Server reads as a ] inside a
                ' bracketed name ends the name here.
                j = s.IndexOf("]"c, i + 1)
                l.Add(New Tok("B"c, s.Substring(i, j - i + 1))) : i = j + 1
            ElseIf c = "@"c OrElse Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                j = i + 1
                While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse "_@#$".IndexOf(s(j)) >= 0)
                    j += 1
                End While
                l.Add(New Tok(If(c = "@"c, "V"c, "I"c), s.Substring(i, j - i))) : i = j
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < s.Length AndAlso Char.IsDigit(s(i + 1))) Then
                j = i + 1
                While j < s.Length AndAlso (Char.IsDigit(s(j)) OrElse s(j) = "."c)
                    j += 1
                End While
                l.Add(New Tok("N"c, s.Substring(i, j - i))) : i = j
            Else
                l.Add(New Tok("O"c, c.ToString)) : i += 1
            End If
        End While
        Return l
    End Function

    ' T-SQL needs no separator between statements: a new one starts at a leading keyword.
    Public Shared Function Split(ByVal toks As List(Of Tok)) As List(Of List(Of Tok))
        Dim all As New List(Of List(Of Tok)), cur As New List(Of Tok), depth = 0
        For Each t In toks
            If t.Text = "(" Then depth += 1
            If t.Text = ")" Then depth -= 1
            If depth = 0 AndAlso t.Kind = "O"c AndAlso t.Text = ";" Then
                If cur.Count > 0 Then all.Add(cur)
                cur = New List(Of Tok) : Continue For
            End If
            ' Any starter word at top level opens a new statement, so INSERT ... SELECT splits in
            ' two here, where SQL Server reads it as one statement; EXECUTE is not a starter.
            If depth = 0 AndAlso t.Kind = "I"c AndAlso cur.Count > 0 AndAlso Starters.Contains(t.Text.ToUpperInvariant) Then
                all.Add(cur) : cur = New List(Of Tok)
            End If
            cur.Add(t)
        Next
        If cur.Count > 0 Then all.Add(cur)
        Return all
    End Function

    Private Function Exec(ByVal st As List(Of Tok), ByVal params As Dictionary(Of String, Object)) As Result
        Dim w = st(0).Text.ToUpperInvariant
        Dim second = If(st.Count > 1, st(1).Text.ToUpperInvariant, "")
        If w = "USE" Then
            Dim name = st(1).Name
            If Not Catalog.Load().ContainsKey(name) Then Throw New SqlErr(911, 16, "Database '" & name & "' does not exist. Make sure that the name is entered correctly.")
            Dim r As New Result With {.OldDatabase = Database, .NewDatabase = name}
            Database = name
            Return r
        ElseIf w = "CREATE" AndAlso second = "DATABASE" Then
            ' Anything after the name, such as ON or file clauses, is ignored here, where SQL
            ' Server uses it to place the files.
            CreateDatabase(st(2).Name)
        ElseIf w = "EXEC" Then
            Procedure(st)
        ElseIf w = "CREATE" AndAlso second = "TABLE" Then
            CreateTable(st)
        Else
            Return Run(st, params)
        End If
        Return New Result With {.CurCmd = If(w.StartsWith("EXEC"), &HE0, 0)}
    End Function

    Private Sub CreateDatabase(ByVal name As String)
        Dim cat = Catalog.Load()
        If cat.ContainsKey(name) Then Throw New SqlErr(1801, 16, "Database '" & name & "' already exists. Choose a different database name.")
        Dim f = Path.Combine(Catalog.DataFolder, name & ".mdf")
        If File.Exists(f) Then Throw New SqlErr(5170, 16, "Cannot create file '" & f & "' because it already exists. Change the file path or the file name, and retry the operation.")
        Using c As New SqliteConnection("Data Source=" & f)
            c.Open()
        End Using
        File.WriteAllBytes(Path.Combine(Catalog.DataFolder, name & "_log.ldf"), New Byte() {})
        cat(name) = f
        Catalog.Save(cat)
    End Sub

    Private Sub Detach(ByVal name As String)
        Dim cat = Catalog.Load()
        If Not cat.ContainsKey(name) OrElse name = "master" Then Throw New SqlErr(15010, 16, "The database '" & name & "' does not exist. Supply a valid database name.")
        cat.Remove(name)
        Catalog.Save(cat)
    End Sub

    ' sp_attach_db 'name', 'data file', 'log file' and sp_detach_db 'name'.
    Private Sub Procedure(ByVal st As List(Of Tok))
        Dim args = st.Skip(2).Where(Function(t) "SNI".Contains(t.Kind)).Select(Function(t) t.Name).ToList
        ' Any other procedure name runs nothing and reports success, where SQL Server raises error
        ' 2812; the log file argument of sp_attach_db is not used.
        Select Case st(1).Name.ToLowerInvariant
            Case "sp_attach_db"
                Dim cat = Catalog.Load()
                If cat.ContainsKey(args(0)) Then Throw New SqlErr(1801, 16, "Database '" & args(0) & "' already exists. Choose a different database name.")
                Dim f = Path.GetFullPath(args(1).Replace("\", "/"))
                If Not File.Exists(f) Then Throw New SqlErr(5120, 16, "Unable to open the physical file """ & args(1) & """. Operating system error 2: ""2(The system cannot find the file specified.)"".")
                cat(args(0)) = f
                Catalog.Save(cat)
            Case "sp_detach_db"
                Detach(args(0))
        End Select
    End Sub

    ' IDENTITY columns become SQLite row ids; triggers turn 'True'/'False' into bit and
    ' date text (yyyy-MMM-dd ...) into sortable yyyy-MM-dd HH:mm:ss; CHECKs keep nvarchar(n) lengths.
    Private Sub CreateTable(ByVal st As List(Of Tok))
        Dim toks = Translate(st)
        Dim table = toks(2).Name
        Dim open = toks.FindIndex(Function(t) t.Text = "(")
        Dim items As New List(Of List(Of Tok)), cur As New List(Of Tok), depth = 0
        For i = open + 1 To toks.Count - 1
            Dim t = toks(i)
            If t.Text = "(" Then depth += 1
            If t.Text = ")" Then depth -= 1
            If depth < 0 Then Exit For
            If depth = 0 AndAlso t.Text = "," Then items.Add(cur) : cur = New List(Of Tok) : Continue For
            cur.Add(t)
        Next
        items.Add(cur)
        Dim defs As New List(Of String), bits As New List(Of String), dates As New List(Of String)
        For Each it In items
            Dim col = "[" & it(0).Name & "]", type = it(1).Text.ToLowerInvariant
            ' IDENTITY seed and increment are ignored, and the column becomes the table's key
            ' whether or not it was declared PRIMARY KEY.
            If it.Any(Function(t) t.K("IDENTITY")) Then defs.Add(col & " INTEGER PRIMARY KEY AUTOINCREMENT") : Continue For
            Dim rest = it.Skip(2).ToList
            Dim size = -1
            If rest.Count > 2 AndAlso rest(0).Text = "(" Then
                If rest(1).Kind = "N"c Then size = CInt(rest(1).Text)
                rest.RemoveRange(0, 3)
            End If
            Dim decl = type & If(type.Contains("char"), "(" & If(size < 0, "max", size.ToString) & ")", "")
            If decl.EndsWith("(max)") Then decl = decl.Replace("(max)", "(2147483647)")
            defs.Add(col & " " & decl & " " & Join(rest, Nothing) & If(size > 0, " CHECK (length(" & col & ") <= " & size & ")", ""))
            If type = "bit" Then bits.Add(col)
            If type.Contains("date") Then dates.Add(col)
        Next
        Dim cmds As New List(Of String) From {"CREATE TABLE [" & table & "] (" & String.Join(", ", defs) & ")"}
        If bits.Count + dates.Count > 0 Then
            Dim months = String.Join(" ", {"jan", "feb", "mar", "apr", "may", "jun", "jul", "aug", "sep", "oct", "nov", "dec"}.Select(Function(m, n) "WHEN '" & m & "' THEN '" & (n + 1).ToString("00") & "'"))
            ' Bit text other than true/false is stored as given, and so are non-text bit values
            ' such as 5, where SQL Server stores 1 for any nonzero value; only date text in
            ' yyyy-Mon-dd form is rewritten.
            Dim sets = bits.Select(Function(c) c & " = CASE WHEN typeof(" & c & ")='text' THEN CASE lower(trim(" & c & ")) WHEN 'true' THEN 1 WHEN 'false' THEN 0 ELSE " & c & " END ELSE " & c & " END").Concat(
                dates.Select(Function(c) c & " = CASE WHEN " & c & " GLOB '[0-9][0-9][0-9][0-9]-[A-Za-z][A-Za-z][A-Za-z]-*' THEN coalesce(substr(" & c & ",1,5) || CASE lower(substr(" & c & ",6,3)) " & months & " END || substr(" & c & ",9), " & c & ") " &
                    "ELSE " & c & " END"))
            Dim body = " BEGIN UPDATE [" & table & "] SET " & String.Join(", ", sets) & " WHERE rowid = NEW.rowid; END"
            cmds.Add("CREATE TRIGGER [" & table & "_tsql_i] AFTER INSERT ON [" & table & "]" & body)
            cmds.Add("CREATE TRIGGER [" & table & "_tsql_u] AFTER UPDATE OF " & String.Join(", ", bits.Concat(dates)) & " ON [" & table & "]" & body)
        End If
        For Each c In cmds
            Using cmd As New SqliteCommand(c, Db())
                Try
                    cmd.ExecuteNonQuery()
                Catch e As SqliteException
                    Throw Map(e)
                End Try
            End Using
        Next
    End Sub

    Private Shared Function Translate(ByVal st As List(Of Tok)) As List(Of Tok)
        Dim l As New List(Of Tok), i = 0
        While i < st.Count
            Dim t = st(i)
            If t.IsName AndAlso t.Name.Equals("dbo", StringComparison.OrdinalIgnoreCase) AndAlso i + 1 < st.Count AndAlso st(i + 1).Text = "." Then
                i += 1
            ElseIf t.K("SCOPE_IDENTITY") Then
                l.Add(New Tok("I"c, "last_insert_rowid"))
            Else
                l.Add(t)
            End If
            i += 1
        End While
        Return l
    End Function

    Private Shared Function Join(ByVal toks As IEnumerable(Of Tok), ByVal used As List(Of String)) As String
        Dim sb As New StringBuilder, prevDot = True
        For Each t In toks
            If Not prevDot AndAlso t.Text <> "." Then sb.Append(" ")
            If t.Kind = "V"c Then
                Dim n = t.Text.ToLowerInvariant
                If used IsNot Nothing Then used.Add(n)
                sb.Append(n)
            Else
                sb.Append(t.Text)
            End If
            prevDot = t.Text = "."
        Next
        Return sb.ToString
    End Function

    Private Shared Function IndexAt0(ByVal toks As List(Of Tok), ByVal word As String, ByVal start As Integer) As Integer
        Dim depth = 0
        For i = 0 To toks.Count - 1
            If toks(i).Text = "(" Then depth += 1
            If toks(i).Text = ")" Then depth -= 1
            If i >= start AndAlso depth = 0 AndAlso toks(i).K(word) Then Return i
        Next
        Return -1
    End Function

    ' UPDATE target SET ... FROM ... WHERE ...: only the target rows that the FROM ... WHERE picks.
    Private Shared Function UpdateFrom(ByVal toks As List(Of Tok)) As List(Of Tok)
        Dim setI = IndexAt0(toks, "SET", 0)
        Dim fromI = IndexAt0(toks, "FROM", setI + 1)
        If setI < 0 OrElse fromI < 0 Then Return toks
        Dim whereI = IndexAt0(toks, "WHERE", fromI + 1)
        Dim target = toks(1).Name, tAlias = target
        Dim fr = toks.GetRange(fromI + 1, If(whereI < 0, toks.Count, whereI) - fromI - 1)
        For j = 0 To fr.Count - 1
            If Not (fr(j).IsName AndAlso String.Equals(fr(j).Name, target, StringComparison.OrdinalIgnoreCase)) Then Continue For
            Dim k = j + 1
            If k < fr.Count AndAlso fr(k).IsName Then tAlias = fr(k).Name
            Exit For
        Next
        Dim l As New List(Of Tok) From {toks(0), New Tok("B"c, "[" & target & "]"), toks(setI)}
        l.AddRange(toks.GetRange(setI + 1, fromI - setI - 1))
        l.AddRange({New Tok("I"c, "WHERE"), New Tok("I"c, "rowid"), New Tok("I"c, "IN"), New Tok("O"c, "("), New Tok("I"c, "SELECT"), New Tok("B"c, "[" & tAlias & "]"), New Tok("O"c, "."), New Tok("I"c, "rowid"), toks(fromI)})
        l.AddRange(toks.Skip(fromI + 1))
        l.Add(New Tok("O"c, ")"))
        Return l
    End Function

    ' Column names as SQL Server gives them: the tAlias, or the column as written, or none.
    Private Shared Function SelectNames(ByVal toks As List(Of Tok)) As List(Of String)
        Dim i = 1
        If i < toks.Count AndAlso toks(i).K("DISTINCT") Then i += 1
        Dim fromI = IndexAt0(toks, "FROM", i)
        Dim items As New List(Of List(Of Tok)), cur As New List(Of Tok), depth = 0
        For j = i To If(fromI < 0, toks.Count, fromI) - 1
            Dim t = toks(j)
            If t.Text = "(" Then depth += 1
            If t.Text = ")" Then depth -= 1
            If depth = 0 AndAlso t.Text = "," Then items.Add(cur) : cur = New List(Of Tok) : Continue For
            cur.Add(t)
        Next
        items.Add(cur)
        Dim names As New List(Of String)
        For Each it In items
            Dim n = it.Count
            If n = 0 OrElse it(n - 1).Text = "*" Then Return Nothing
            Dim last = it(n - 1)
            Dim isRef = Enumerable.Range(0, n).All(Function(k) If(k Mod 2 = 0, it(k).IsName, it(k).Text = ".")) AndAlso n Mod 2 = 1
            ' An alias written without AS (SELECT a b) gives an empty name here, where SQL Server
            ' names the column b; the name = expression form also gives none.
            names.Add(If(isRef OrElse (n >= 3 AndAlso it(n - 2).K("AS")), last.Name, ""))
        Next
        Return names
    End Function

    Private Function Run(ByVal st As List(Of Tok), ByVal params As Dictionary(Of String, Object)) As Result
        Dim w = st(0).Text.ToUpperInvariant
        Dim toks = Translate(st)
        If w = "UPDATE" Then toks = UpdateFrom(toks)
        Dim names = If(w = "SELECT", SelectNames(toks), Nothing)
        Dim used As New List(Of String)
        Dim res As New Result
        Using cmd As New SqliteCommand(Join(toks, used), Db())
            For Each u In used.Distinct
                If Not params.ContainsKey(u) Then Throw New SqlErr(137, 15, "Must declare the scalar variable """ & st.First(Function(t) t.Text.ToLowerInvariant = u).Text & """.")
                cmd.Parameters.Add(New SqliteParameter(u, params(u)))
            Next
            Try
                Using r = cmd.ExecuteReader()
                    If r.FieldCount > 0 Then
                        res.IsQuery = True : res.HasCount = True : res.CurCmd = &HC1
                        Dim decl As New List(Of String)
                        For i = 0 To r.FieldCount - 1
                            decl.Add(If(r.GetDataTypeName(i), "").ToLowerInvariant)
                            res.Names.Add(If(names IsNot Nothing AndAlso names.Count = r.FieldCount, names(i), r.GetName(i)))
                        Next
                        While r.Read()
                            Dim row(r.FieldCount - 1) As Object
                            For i = 0 To r.FieldCount - 1
                                Try
                                    row(i) = r.GetValue(i)
                                Catch ex As Exception
                                    ' A value SQLite can't hand over reads as NULL here, with no
                                    ' error.
                                    row(i) = DBNull.Value
                                End Try
                            Next
                            res.Rows.Add(row)
                        End While
                        For i = 0 To r.FieldCount - 1
                            Dim size = -1, ci = i
                            res.Types.Add(ColumnType(decl(i), res.Rows.Select(Function(x) x(ci)), size))
                            res.Sizes.Add(size)
                        Next
                        res.Count = res.Rows.Count
                    Else
                        res.HasCount = w = "INSERT" OrElse w = "UPDATE" OrElse w = "DELETE"
                        res.Count = If(res.HasCount, r.RecordsAffected, 0)
                        res.CurCmd = If(w = "INSERT", &HC3, If(w = "DELETE", &HC4, If(w = "UPDATE", &HC5, 0)))
                    End If
                End Using
            Catch e As SqliteException
                Throw Map(e)
            End Try
        End Using
        Return res
    End Function

    ' int, bit, datetime or nvarchar (size in characters, -1 for max).
    Private Shared Function ColumnType(ByVal decl As String, ByVal values As IEnumerable(Of Object), ByRef size As Integer) As String
        Dim m = Text.RegularExpressions.Regex.Match(decl, "^\s*(\w+)\s*(\(\s*(\d+))?")
        Dim base = m.Groups(1).Value
        If m.Groups(3).Success Then size = CInt(Math.Min(CLng(m.Groups(3).Value), Integer.MaxValue))
        If size > 4000 Then size = -1
        Select Case base
            Case "int", "integer" : Return "int"
            Case "bit" : Return "bit"
            Case "datetime" : Return "datetime"
            Case "" 
                Dim v = values.Where(Function(x) Not IsDBNull(x) AndAlso x IsNot Nothing).ToList
                size = -1
                If v.All(Function(x) TypeOf x Is Long) Then Return "int"
                Return "nvarchar"
            ' Every other declared type, such as decimal, float or varchar, is reported as
            ' nvarchar, and an untyped expression column is int only when all its values are
            ' integers.
            Case Else
                Return "nvarchar"
        End Select
    End Function

    Private Shared Function Map(ByVal e As SqliteException) As SqlErr
        Dim lines = e.Message.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Dim msg = lines(lines.Length - 1)
        Dim m As Text.RegularExpressions.Match
        m = Text.RegularExpressions.Regex.Match(msg, "no such table: (?:\w+\.)?(.+)")
        If m.Success Then Return New SqlErr(208, 16, "Invalid object name '" & m.Groups(1).Value & "'.")
        m = Text.RegularExpressions.Regex.Match(msg, "no such column: (?:\w+\.)?(.+)")
        If m.Success Then Return New SqlErr(207, 16, "Invalid column name '" & m.Groups(1).Value & "'.")
        m = Text.RegularExpressions.Regex.Match(msg, "near ""(.*)"": syntax error")
        If m.Success Then Return New SqlErr(102, 15, "Incorrect syntax near '" & m.Groups(1).Value & "'.")
        m = Text.RegularExpressions.Regex.Match(msg, "NOT NULL constraint failed: (\w+)\.(\w+)")
        If m.Success Then Return New SqlErr(515, 16, "Cannot insert the value NULL into column '" & m.Groups(2).Value & "', table '" & m.Groups(1).Value & "'; column does not allow nulls. INSERT fails.")
        ' Any failed CHECK is reported as truncation, including a CHECK written in the table's own
        ' T-SQL, which SQL Server reports as error 547.
        If msg.Contains("CHECK constraint failed") Then Return New SqlErr(8152, 16, "String or binary data would be truncated.")
        ' Every UNIQUE failure becomes 2627, without the constraint or table name that SQL Server
        ' puts in the message.
        If msg.Contains("UNIQUE constraint failed") Then Return New SqlErr(2627, 14, "Violation of PRIMARY KEY constraint. Cannot insert duplicate key.")
        m = Text.RegularExpressions.Regex.Match(msg, "table (\S+) already exists")
        If m.Success Then Return New SqlErr(2714, 16, "There is already an object named '" & m.Groups(1).Value.Trim("[]""".ToCharArray) & "' in the database.")
        Return New SqlErr(50000, 16, msg)
    End Function
End Class
