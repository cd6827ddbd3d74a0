Imports System.Net
Imports System.Net.Sockets

' Serves 001_InfoPathHelper as the README does: fastcgi-mono-server4 behind nginx (001_InfoPathHelper/nginx.conf),
' once per test run on free loopback ports; both are killed when the tests' domain or process ends.
Partial Public Class TestServers
    ''' <summary>
    ''' Set only once the WSDL has been served, so both programs are known to be up.
    ''' </summary>
    Private Shared webServiceUrl As String
    Private Shared ReadOnly webServiceLock As New Object

    Private Shared Sub StartProgram(ByVal program As String, ByVal arguments As String)
        ' UseShellExecute must be False for EnvironmentVariables to apply. MONO_IOMAP=all makes
        ' Mono ignore case in file paths.
        Dim info As New ProcessStartInfo(program, arguments) With {.UseShellExecute = False}
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim started As Process = Process.Start(info)
        ' Kill runs only while the process is still alive, and this one handler is shared by both
        ' exit events.
        Dim ending As EventHandler = Sub() If Not started.HasExited Then started.Kill()
        AddHandler AppDomain.CurrentDomain.ProcessExit, ending
        AddHandler AppDomain.CurrentDomain.DomainUnload, ending
    End Sub

    ' A part's folder in the source tree that holds this test build.
    Public Shared Function PartFolder(ByVal part As String) As String
        ' Walks up from the test assembly's folder until a directory named part sits beside it.
        ' TrimEnd drops a trailing slash so GetDirectoryName really moves one level up.
        Dim root As String = Path.GetDirectoryName(GetType(TestServers).Assembly.Location)
        Do Until Directory.Exists(Path.Combine(root, part))
            root = Path.GetDirectoryName(root.TrimEnd("/"c))
        Loop
        Return Path.Combine(root, part)
    End Function

    Public Shared Function EnsureWebService() As String
        SyncLock webServiceLock
            If webServiceUrl IsNot Nothing Then Return webServiceUrl
            ' The database and the saved server settings are put in place before the service
            ' starts.
            EnsureSqlServer()
            Dim app As String = Path.Combine(PartFolder("001_InfoPathHelper"), "src")
            Dim folder As String = Path.Combine(Path.GetTempPath(), "ipp-web-" & Guid.NewGuid.ToString("N"))
            Directory.CreateDirectory(folder)
            ' Both listeners are open at the same time so the two free ports differ. They are
            ' stopped again so nginx and the FastCGI server can bind them.
            Dim listeners = {New TcpListener(IPAddress.Loopback, 0), New TcpListener(IPAddress.Loopback, 0)}
            Array.ForEach(listeners, Sub(l) l.Start())
            Dim port As String = CType(listeners(0).LocalEndpoint, IPEndPoint).Port, fastcgi As String = CType(listeners(1).LocalEndpoint, IPEndPoint).Port
            Array.ForEach(listeners, Sub(l) l.Stop())
            ' nginx.conf is a template: @APP@, @PORT@ and @FASTCGI@ are filled in, and the copy
            ' goes into the per-run folder that -p makes nginx's prefix.
            File.WriteAllText(Path.Combine(folder, "nginx.conf"), File.ReadAllText(Path.Combine(PartFolder("001_InfoPathHelper"), "nginx.conf")).Replace("@APP@", app).Replace("@PORT@", port).Replace("@FASTCGI@", fastcgi))
            StartProgram("fastcgi-mono-server4", "/socket=tcp:127.0.0.1:" & fastcgi & " /applications=/_Layouts/InfoPathHelper:" & app)
            ' daemon off and master_process off keep nginx as this one child process, so the
            ' handle StartProgram kills is nginx itself.
            StartProgram("nginx", "-p " & folder & " -c nginx.conf -g ""daemon off; master_process off;""")
            Dim url As String = "http://localhost:" & port & "/_Layouts/InfoPathHelper/Jobs.asmx"
            ' The first request compiles Jobs.asmx.
            For attempt As Integer = 1 To 240
                Try
                    Using client As New WebClient
                        client.DownloadString(url & "?WSDL")
                    End Using
                    webServiceUrl = url
                    Return url
                Catch ex As WebException
                    ' Refused connections and error responses during startup both arrive as
                    ' WebException. 240 tries 500 ms apart give roughly two minutes before the
                    ' TimeoutException.
                    Threading.Thread.Sleep(500)
                End Try
            Next
            Throw New TimeoutException(url)
        End SyncLock
    End Function
End Class
