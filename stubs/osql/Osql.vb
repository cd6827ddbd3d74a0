' Stands in for SQL Server's osql utility: osql [-E] -i script
' runs the script batch by batch (split on GO lines) against the SQL Server stand-in, whose port
' it reads from the registry, and prints the row counts and messages as osql does.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Module Osql
    Function Main(ByVal args As String()) As Integer
        Dim script As String = Nothing, server As String
        For i = 0 To args.Length - 1
            ' Only -i is read. -E and every other option are ignored, and the connection always
            ' logs in as sa, whereas osql -E uses Windows authentication.
            If args(i).ToLowerInvariant = "-i" Then i += 1 : script = args(i)
        Next
        If script Is Nothing Then Console.Error.WriteLine("usage: osql -E -i inputfile") : Return 1
        Using k = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Microsoft SQL Server\MSSQL10.MSSQLSERVER\MSSQLServer\SuperSocketNetLib\Tcp\IPAll")
            server = "127.0.0.1," & If(k Is Nothing, "1433", k.GetValue("TcpPort", "1433").ToString)
        End Using
        If Not File.Exists(script) Then script = script.Replace("\", "/")
        Try
            Using c As New SqlConnection("Data Source=" & server & ";Initial Catalog=master;User ID=sa;Password=sa;Pooling=false")
                c.Open()
                AddHandler c.InfoMessage, Sub(s, e)
                                              For Each er As SqlError In e.Errors
                                                  Console.WriteLine(er.Message)
                                              Next
                                          End Sub
                For Each batch In Regex.Split(File.ReadAllText(script), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                    If batch.Trim = "" Then Continue For
                    Console.Write(String.Concat(Enumerable.Range(1, batch.Trim.Split(ControlChars.Lf).Length).Select(Function(n) n & "> ")))
                    Try
                        Using cmd As New SqlCommand(batch, c)
                            AddHandler cmd.StatementCompleted, Sub(s, e) Console.WriteLine("(" & e.RecordCount & " row" & If(e.RecordCount = 1, "", "s") & " affected)")
                            cmd.ExecuteNonQuery()
                        End Using
                        Console.WriteLine()
                    Catch e As SqlException
                        For Each er As SqlError In e.Errors
                            Console.WriteLine("Msg " & er.Number & ", Level " & er.Class & ", State " & er.State & ", Server " & er.Server & ", Line " & er.LineNumber)
                            Console.WriteLine(er.Message)
                        Next
                    End Try
                Next
            End Using
        Catch e As SqlException
            Console.WriteLine("[SQL Server Native Client 10.0]" & e.Message)
            Return 1
        End Try
        Return 0
    End Function
End Module
