Imports System.Data.SqlClient
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions

' Starts one SQL Server stand-in (stubs/SqlServer) per test run on a free port with a temp data
' folder, creates the InfoPathFormsPublisher database from 011's schema script and points the
' machine's server settings at it. The stand-in is killed when the tests end.
Partial Public Class TestServers
    ''' <summary>
    ''' Stays Nothing until the whole setup has finished, so it doubles as the done flag checked
    ''' under sqlLock.
    ''' </summary>
    Public Shared ConnectionString As String
    Public Shared FileCache As String
    Private Shared ReadOnly sqlLock As New Object

    Public Shared Sub EnsureSqlServer()
        SyncLock sqlLock
            If ConnectionString IsNot Nothing Then Return
            ' Port 0 lets the OS pick a free loopback port. The listener is stopped at once so the
            ' server process can bind that same number.
            Dim listener As New TcpListener(IPAddress.Loopback, 0)
            listener.Start()
            Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
            listener.Stop()
            Dim data As String = Path.Combine(Path.GetTempPath(), "ipp-sql-" & Guid.NewGuid.ToString("N"))
            Directory.CreateDirectory(data)
            Dim stubs As String = PartFolder("stubs")
            ' The arguments are the port, the data folder and this test process's ID, with quotes
            ' keeping paths that contain spaces as single arguments.
            StartProgram("mono", """" & Path.Combine(stubs, "SqlServer", "bin", "Debug", "net48", "SqlServer.exe") & """ " & port & " """ & data & """ " & Process.GetCurrentProcess.Id)
            Dim master As String = "Data Source=127.0.0.1," & port & ";Initial Catalog=master;User ID=sa;Password=sa;Pooling=false"
            Dim connection As New SqlConnection(master)
            ' The server needs time to start, so this tries up to 100 times, 200 ms apart, which
            ' is about 20 s. The When filter lets the 100th SqlException escape, so a server that
            ' never answers fails the setup.
            For attempt As Integer = 1 To 100
                Try
                    connection.Open()
                    Exit For
                Catch ex As SqlException When attempt < 100
                    Threading.Thread.Sleep(200)
                End Try
            Next
            Using connection
                ' GO is a separator for client tools, not T-SQL. The script is split on lines
                ' holding only GO in any case (Multiline makes ^ and $ match each line), and each
                ' non-blank batch runs on its own against master.
                For Each batch As String In Regex.Split(File.ReadAllText(Path.Combine(PartFolder("011_SQLSetup"), "src", "InfoPathFormsPublisher.sql")), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                    If batch.Trim <> "" Then Call New SqlCommand(batch, connection).ExecuteNonQuery()
                Next
            End Using
            FileCache = Path.Combine(data, "FileCache")
            Directory.CreateDirectory(FileCache)
            Dim settings As New InfoPathHelperSettings.AppSettings
            ' The machine's own settings file comes back when the tests end.
            Dim machineFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "InfoPath Publisher", "ServerSettings.xml")
            ' This is read before SaveServerSettings overwrites the file. Nothing means no file
            ' existed, and the exit handler then deletes the one the tests wrote.
            Dim machine As Byte() = If(File.Exists(machineFile), File.ReadAllBytes(machineFile), Nothing)
            AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() If machine Is Nothing Then File.Delete(machineFile) Else File.WriteAllBytes(machineFile, machine)
            settings.Server.DBConnection = "Data Source=127.0.0.1," & port & ";Initial Catalog=InfoPathFormsPublisher;User ID=sa;Password=sa"
            settings.Server.FileCache = FileCache
            settings.Server.SharePointBINDirectory = Path.Combine(stubs, "stsadm", "bin", "Debug", "net48")
            settings.Server.FormGroup = "Forms"
            settings.SaveServerSettings()
            ' Set last, so a failure anywhere above leaves it Nothing and the next call redoes the
            ' whole setup.
            ConnectionString = settings.Server.DBConnection
        End SyncLock
    End Sub

    Public Shared Sub ClearJobsAndAudit()
        ' Query needs ConnectionString, so the server is ensured first. The two DELETE statements
        ' then run as one batch.
        EnsureSqlServer()
        Query("Delete From Jobs Delete From Audit")
    End Sub

    ' Runs SQL against the tests' database with @p0, @p1, ... taken from values.
    Public Shared Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        ' Parameters are named by position: Query("... Where ID = @p0 And Name = @p1", 5, "a")
        ' binds 5 to @p0 and "a" to @p1. Fill opens and closes the connection itself, and a
        ' statement returning no rows leaves the table empty.
        Using connection As New SqlConnection(ConnectionString), adapter As New SqlDataAdapter(sql, connection)
            For i As Integer = 0 To values.Length - 1
                adapter.SelectCommand.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Dim table As New DataTable
            adapter.Fill(table)
            Return table
        End Using
    End Function
End Class
