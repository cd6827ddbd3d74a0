' Stands in for Microsoft SQL Server: a TDS 7.4 listener on 127.0.0.1 that System.Data.SqlClient
' talks to unchanged (PRELOGIN without encryption, LOGIN7 with any SQL login, SQL batches, RPC
' sp_executesql, attention). Statements run in Engine.vb. Also writes the registry keys a
' SQL Server install leaves.
'   mono SqlServer.exe <port> <data folder> [parent process id]
'   mono SqlServer.exe -build <script.sql> <data file> <log file>   (runs a GO-separated script, keeps its database)
Imports System.Net
Imports System.Net.Sockets

Module Program
    Sub Main(ByVal args As String())
        If args.Length = 4 AndAlso args(0) = "-build" Then
            Catalog.DataFolder = Path.Combine(Path.GetTempPath(), "sqlbuild-" & Guid.NewGuid.ToString("N"))
            Directory.CreateDirectory(Catalog.DataFolder)
            Dim sess As New Session
            For Each batch In Text.RegularExpressions.Regex.Split(File.ReadAllText(args(1)), "^\s*GO\s*$", Text.RegularExpressions.RegexOptions.Multiline Or Text.RegularExpressions.RegexOptions.IgnoreCase)
                For Each r In sess.ExecuteBatch(batch, New Dictionary(Of String, Object))
                    If r.Err IsNot Nothing Then Console.Error.WriteLine("Msg " & r.Err.Number & ": " & r.Err.Message) : Environment.Exit(1)
                Next
            Next
            sess.Close()
            File.Copy(Catalog.Load()(sess.Database), args(2), True)
            File.WriteAllBytes(args(3), New Byte() {})
            Directory.Delete(Catalog.DataFolder, True)
            Return
        End If
        Dim port = CInt(args(0))
        Catalog.DataFolder = Path.GetFullPath(args(1))
        Directory.CreateDirectory(Catalog.DataFolder)
        WriteRegistry(port)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        If args.Length > 2 Then
            Dim watch As New Threading.Thread(Sub()
                                                  While Directory.Exists("/proc/" & args(2))
                                                      Threading.Thread.Sleep(1000)
                                                  End While
                                                  Environment.Exit(0)
                                              End Sub)
            watch.IsBackground = True : watch.Start()
        End If
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1," & port & ", data in " & Catalog.DataFolder)
        Do
            Dim client = listener.AcceptTcpClient()
            Dim th As New Threading.Thread(Sub() Serve(client))
            th.IsBackground = True : th.Start()
        Loop
    End Sub

    Private Sub WriteRegistry(ByVal port As Integer)
        Const Root = "SOFTWARE\Microsoft\Microsoft SQL Server\"
        Const Instance = "MSSQL10.MSSQLSERVER"
        Dim lm = Microsoft.Win32.Registry.LocalMachine
        Dim values = {({"100\Tools\Setup", "SQLPath", AppDomain.CurrentDomain.BaseDirectory}),
                      ({"Instance Names\SQL", "MSSQLSERVER", Instance}),
                      ({Instance & "\Setup", "SQLDataRoot", Catalog.DataFolder}),
                      ({Instance & "\MSSQLServer\SuperSocketNetLib\Tcp\IPAll", "TcpPort", port.ToString})}
        For Each v In values
            Using k = lm.CreateSubKey(Root & v(0))
                k.SetValue(v(1), v(2))
            End Using
        Next
    End Sub

    Private Sub Serve(ByVal client As TcpClient)
        Dim s = client.GetStream()
        Dim sess As New Session
        Dim packetSize = 4096
        Try
            Do
                Dim type, status As Byte
                Dim msg = ReadMessage(s, type, status)
                If msg Is Nothing Then Exit Do
                ' Resetting the connection here restores only the login database. SQL Server also
                ' clears the rest of the session, such as temporary tables and SET options.
                If (status And &H8) <> 0 Then sess.Database = sess.LoginDatabase ' reset connection
                Dim w As New TokenWriter
                Select Case type
                    Case &H12
                        Send(s, {&H0, &H0, &H1A, &H0, &H6, &H1, &H0, &H20, &H0, &H1, &H2, &H0, &H21, &H0, &H1, &H3, &H0, &H22, &H0, &H0, &H4, &H0, &H22, &H0, &H1, &HFF,
                                 &HB, &H0, &H0, &H0, &H0, &H0, &H2, &H0, &H0}, packetSize)
                        Continue Do
                    Case &H10
                        Dim db = LoginString(msg, 68)
                        If db = "" Then db = "master"
                        packetSize = Math.Max(512, BitConverter.ToInt32(msg, 8))
                        ' Only the database name is checked, so any user name and password are
                        ' accepted. SQL Server refuses a login whose credentials do not match.
                        If Not Catalog.Load().ContainsKey(db) Then
                            w.Err(SqlErr.CannotOpen(db))
                            w.Err(New SqlErr(18456, 14, "Login failed for user '" & LoginString(msg, 40) & "'."))
                            w.Done(&HFD, &H2, 0, 0)
                        Else
                            sess.Database = db : sess.LoginDatabase = db
                            w.EnvChange(1, db, "master")
                            w.CollationChange()
                            w.LoginAck()
                            w.EnvChange(4, packetSize.ToString, "4096")
                            w.Done(&HFD, 0, 0, 0)
                        End If
                    Case &H1
                        Dim h = BitConverter.ToInt32(msg, 0)
                        WriteResults(w, sess.ExecuteBatch(Encoding.Unicode.GetString(msg, h, msg.Length - h), New Dictionary(Of String, Object)), False)
                    Case &H3
                        Rpc(w, sess, msg)
                    Case &H6
                        ' Messages are read one at a time, so an attention is handled only after
                        ' the batch before it has run to its end, and nothing is cancelled. SQL
                        ' Server stops the running request instead.
                        w.Done(&HFD, &H20, 0, 0)
                    Case Else
                        w.Err(New SqlErr(4002, 16, "The incoming tabular data stream (TDS) protocol stream is incorrect."))
                        w.Done(&HFD, &H2, 0, 0)
                End Select
                Send(s, w.ToArray, If(type = &H10, 4096, packetSize))
            Loop
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is SocketException OrElse TypeOf ex Is ObjectDisposedException
        Catch ex As Exception
            Console.Error.WriteLine(ex.ToString)
        Finally
            sess.Close()
            client.Close()
        End Try
    End Sub

    Private Function LoginString(ByVal msg As Byte(), ByVal at As Integer) As String
        Return Encoding.Unicode.GetString(msg, BitConverter.ToUInt16(msg, at), BitConverter.ToUInt16(msg, at + 2) * 2)
    End Function

    Private Function ReadMessage(ByVal s As Stream, ByRef type As Byte, ByRef status As Byte) As Byte()
        Dim all As New MemoryStream
        Dim first = True
        Do
            Dim h = ReadExact(s, 8)
            If h Is Nothing Then Return Nothing
            If first Then type = h(0) : status = h(1) : first = False
            Dim body = ReadExact(s, (h(2) * 256 + h(3)) - 8)
            If body Is Nothing Then Return Nothing
            all.Write(body, 0, body.Length)
            If (h(1) And 1) <> 0 Then Return all.ToArray
        Loop
    End Function

    Private Function ReadExact(ByVal s As Stream, ByVal n As Integer) As Byte()
        Dim b(n - 1) As Byte, got = 0
        While got < n
            Dim r = s.Read(b, got, n - got)
            If r <= 0 Then Return Nothing
            got += r
        End While
        Return b
    End Function

    Private Sub Send(ByVal s As Stream, ByVal data As Byte(), ByVal packetSize As Integer)
        Dim off = 0, id As Byte = 1
        Do
            Dim n = Math.Min(packetSize - 8, data.Length - off)
            Dim last = off + n >= data.Length
            Dim p(n + 7) As Byte
            p(0) = 4 : p(1) = If(last, 1, 0) : p(2) = CByte((n + 8) >> 8) : p(3) = CByte((n + 8) And 255) : p(5) = 51 : p(6) = id
            Array.Copy(data, off, p, 8, n)
            s.Write(p, 0, p.Length)
            off += n : id = CByte((id + 1) Mod 256)
            If last Then Exit Do
        Loop
    End Sub

    Private Sub WriteResults(ByVal w As TokenWriter, ByVal results As List(Of Result), ByVal inProc As Boolean)
        Dim token As Byte = If(inProc, &HFF, &HFD)
        If results.Count = 0 AndAlso Not inProc Then w.Done(token, 0, 0, 0)
        For i = 0 To results.Count - 1
            Dim r = results(i)
            Dim more = If(inProc OrElse i < results.Count - 1, 1, 0)
            If r.Err IsNot Nothing Then
                w.Err(r.Err)
                w.Done(token, more Or &H2, 0, 0)
                Continue For
            End If
            If r.NewDatabase IsNot Nothing Then
                w.EnvChange(1, r.NewDatabase, r.OldDatabase)
                w.Info(5701, "Changed database context to '" & r.NewDatabase & "'.")
            End If
            If r.IsQuery Then w.Rows(r)
            w.Done(token, more Or If(r.HasCount, &H10, 0), r.CurCmd, r.Count)
        Next
    End Sub

    ' sp_executesql, which SqlClient names by its id: the statement, the parameter list, then the parameters.
    Private Sub Rpc(ByVal w As TokenWriter, ByVal sess As Session, ByVal msg As Byte())
        ' The procedure name or id is skipped unread, so every RPC runs as sp_executesql. SQL
        ' Server runs whichever procedure the request names.
        Dim p = BitConverter.ToInt32(msg, 0) + 6
        Dim values As New List(Of Object), names As New List(Of String)
        Dim err As SqlErr = Nothing
        Try
            While p < msg.Length
                Dim nl = msg(p) : p += 1
                names.Add(Encoding.Unicode.GetString(msg, p, nl * 2).ToLowerInvariant) : p += nl * 2 + 1
                values.Add(ReadValue(msg, p))
            End While
        Catch e As SqlErr
            err = e
        End Try
        Dim results As List(Of Result)
        If err IsNot Nothing Then
            results = New List(Of Result) From {New Result With {.Err = err}}
        Else
            Dim params As New Dictionary(Of String, Object)
            ' The parameters from the third on become the batch's values. The second one, the
            ' declaration list, is never read, so values are not checked against declared names
            ' and types as SQL Server checks them.
            For i = 2 To values.Count - 1
                params(names(i)) = values(i)
            Next
            results = sess.ExecuteBatch(CStr(values(0)), params)
        End If
        WriteResults(w, results, True)
        Dim failed = results.Any(Function(r) r.Err IsNot Nothing)
        w.ReturnStatus(If(failed, -6, 0))
        w.Done(&HFE, If(failed, &H2, 0), &HE0, 0)
    End Sub

    ' Reads one RPC parameter value (TYPE_INFO then value) of the types the project sends (int, bit, datetime,
    ' nvarchar) as Long, String or DBNull.
    Private Function ReadValue(ByVal b As Byte(), ByRef p As Integer) As Object
        Dim t = b(p) : p += 1
        Dim len As Integer
        Select Case t
            Case &H26, &H68, &H6F
                p += 1 : len = b(p) : p += 1
            Case &HE7
                Dim max = BitConverter.ToUInt16(b, p) : p += 7
                Dim data As Byte()
                If max = &HFFFF Then
                    Dim total = BitConverter.ToInt64(b, p) : p += 8
                    If total = -1 Then Return DBNull.Value
                    Dim ms As New MemoryStream
                    Do
                        Dim n = BitConverter.ToInt32(b, p) : p += 4
                        If n = 0 Then Exit Do
                        ms.Write(b, p, n) : p += n
                    Loop
                    data = ms.ToArray
                Else
                    len = BitConverter.ToUInt16(b, p) : p += 2
                    If len = &HFFFF Then Return DBNull.Value
                    data = New Byte(len - 1) {}
                    Array.Copy(b, p, data, 0, len) : p += len
                End If
                Return Encoding.Unicode.GetString(data)
            ' Only int, bit, datetime and nvarchar parameters are read, and any other type gives
            ' error 8009. SQL Server accepts its other types as well.
            Case Else
                Throw New SqlErr(8009, 16, "The incoming tabular data stream (TDS) remote procedure call (RPC) protocol stream is incorrect. Parameter has an unknown type 0x" & t.ToString("X2") & ".")
        End Select
        If len = 0 Then Return DBNull.Value
        Dim v8(7) As Byte
        Array.Copy(b, p, v8, 0, Math.Min(len, 8))
        p += len
        Select Case t
            Case &H26
                Return CLng(BitConverter.ToInt32(v8, 0))
            Case &H68
                Return If(v8(0) <> 0, 1L, 0L)
            Case Else
                Return DateText(New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(v8, 0)).AddMilliseconds(Math.Round(BitConverter.ToInt32(v8, 4) * 10 / 3.0)))
        End Select
    End Function

    Public Function DateText(ByVal d As DateTime) As String
        Return d.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & If(d.Millisecond > 0, d.ToString(".fff", Globalization.CultureInfo.InvariantCulture), "")
    End Function
End Module

' Builds the tokens of one response.
Public Class TokenWriter
    Private ReadOnly ms As New MemoryStream
    Private ReadOnly w As New BinaryWriter(ms)
    Private Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Public Function ToArray() As Byte()
        Return ms.ToArray
    End Function

    Private Sub BVar(ByVal s As String)
        w.Write(CByte(s.Length)) : w.Write(Encoding.Unicode.GetBytes(s))
    End Sub

    Private Sub Token(ByVal type As Byte, ByVal body As Action(Of BinaryWriter))
        Dim b As New MemoryStream, bw As New BinaryWriter(b)
        body(bw)
        w.Write(type) : w.Write(CUShort(b.Length)) : w.Write(b.ToArray)
    End Sub

    Public Sub EnvChange(ByVal type As Byte, ByVal newValue As String, ByVal oldValue As String)
        Token(&HE3, Sub(b)
                        b.Write(type)
                        b.Write(CByte(newValue.Length)) : b.Write(Encoding.Unicode.GetBytes(newValue))
                        b.Write(CByte(oldValue.Length)) : b.Write(Encoding.Unicode.GetBytes(oldValue))
                    End Sub)
    End Sub

    Public Sub CollationChange()
        Token(&HE3, Sub(b)
                        b.Write(CByte(7)) : b.Write(CByte(5)) : b.Write(Collation) : b.Write(CByte(0))
                    End Sub)
    End Sub

    Public Sub LoginAck()
        Token(&HAD, Sub(b)
                        b.Write(CByte(1)) : b.Write(New Byte() {&H74, 0, 0, 4})
                        Dim name = "Microsoft SQL Server"
                        b.Write(CByte(name.Length)) : b.Write(Encoding.Unicode.GetBytes(name))
                        b.Write(New Byte() {11, 0, 0, 0})
                    End Sub)
    End Sub

    Private Sub Message(ByVal type As Byte, ByVal number As Integer, ByVal cls As Integer, ByVal text As String)
        Token(type, Sub(b)
                        b.Write(number) : b.Write(CByte(1)) : b.Write(CByte(cls))
                        b.Write(CUShort(text.Length)) : b.Write(Encoding.Unicode.GetBytes(text))
                        b.Write(CByte(5)) : b.Write(Encoding.Unicode.GetBytes("LOCAL"))
                        b.Write(CByte(0)) : b.Write(1)
                    End Sub)
    End Sub

    Public Sub Err(ByVal e As SqlErr)
        Message(&HAA, e.Number, e.Cls, e.Message)
    End Sub

    Public Sub Info(ByVal number As Integer, ByVal text As String)
        Message(&HAB, number, 0, text)
    End Sub

    Public Sub Done(ByVal token As Byte, ByVal status As Integer, ByVal curCmd As Integer, ByVal count As Long)
        w.Write(token) : w.Write(CUShort(status)) : w.Write(CUShort(curCmd)) : w.Write(count)
    End Sub

    Public Sub ReturnStatus(ByVal value As Integer)
        w.Write(CByte(&H79)) : w.Write(value)
    End Sub

    Public Sub Rows(ByVal r As Result)
        w.Write(CByte(&H81)) : w.Write(CUShort(r.Names.Count))
        For i = 0 To r.Names.Count - 1
            w.Write(0) : w.Write(CUShort(&H9)) ' user type; flags: nullable, updatable unknown
            Select Case r.Types(i)
                Case "int" : w.Write(New Byte() {&H26, 4})
                Case "bit" : w.Write(New Byte() {&H68, 1})
                Case "datetime" : w.Write(New Byte() {&H6F, 8})
                Case Else : w.Write(CByte(&HE7)) : w.Write(CUShort(If(r.Sizes(i) < 0, &HFFFF, r.Sizes(i) * 2))) : w.Write(Collation)
            End Select
            BVar(r.Names(i))
        Next
        For Each row In r.Rows
            w.Write(CByte(&HD1))
            For i = 0 To row.Length - 1
                Value(r.Types(i), r.Sizes(i), row(i))
            Next
        Next
    End Sub

    Private Sub Value(ByVal type As String, ByVal size As Integer, ByVal v As Object)
        Dim isNull = v Is Nothing OrElse IsDBNull(v)
        ' A value that will not convert is sent as NULL. SQL Server would raise a conversion error
        ' instead.
        Try
            Select Case type
                Case "int" : If Not isNull Then Dim n = CInt(Convert.ToInt64(v)) : w.Write(CByte(4)) : w.Write(n) : Return
                Case "bit"
                    If Not isNull Then
                        Dim s = v.ToString.Trim.ToLowerInvariant
                        w.Write(CByte(1)) : w.Write(CByte(If(s = "true" OrElse (s <> "false" AndAlso Val(s) <> 0), 1, 0))) : Return
                    End If
                Case "datetime"
                    If Not isNull Then
                        Dim d = If(TypeOf v Is DateTime, CDate(v), DateTime.Parse(v.ToString, Globalization.CultureInfo.InvariantCulture))
                        w.Write(CByte(8)) : w.Write((d.Date - New DateTime(1900, 1, 1)).Days) : w.Write(CInt(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3))) : Return
                    End If
                Case Else
                    If size < 0 Then
                        If isNull Then w.Write(-1L) : Return
                        Dim b = Encoding.Unicode.GetBytes(If(TypeOf v Is Byte(), Encoding.UTF8.GetString(CType(v, Byte())), Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)))
                        w.Write(CLng(b.Length))
                        If b.Length > 0 Then w.Write(b.Length) : w.Write(b)
                        w.Write(0)
                        Return
                    End If
                    If isNull Then w.Write(UShort.MaxValue) : Return
                    Dim t = Encoding.Unicode.GetBytes(Convert.ToString(v, Globalization.CultureInfo.InvariantCulture))
                    w.Write(CUShort(t.Length)) : w.Write(t)
                    Return
            End Select
        Catch ex As FormatException
        Catch ex As InvalidCastException
        Catch ex As OverflowException
        End Try
        w.Write(CByte(0)) ' NULL for the fixed-length types
    End Sub
End Class
