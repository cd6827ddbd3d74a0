Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Windows.Forms

' SQLSetup's Form1 against the SQL Server stand-in, whose registry keys give the data folder. The tests' own database
' has SQLSetup's name, so it is detached while Deploy and Detach run. Detach finds the Net stand-in on PATH.
Public Class SetupTests
    Implements IDisposable
    ''' <summary>
    ''' While running, the scheduler keeps its process id in this file, and the file is gone once it
    ''' stops; Scheduler and the Deploy test both read it.
    ''' </summary>
    Private Const Lock As String = "/tmp/InfoPathPublishingScheduler.lock"
    ''' <summary>
    ''' Created with each test instance, so its timer answers every message box the form shows
    ''' during that test.
    ''' </summary>
    Private ReadOnly dialogs As New Dialogs
    ''' <summary>
    ''' Every form opened through Open goes here, and Dispose disposes them all.
    ''' </summary>
    Private ReadOnly shown As New List(Of Form)
    Private ReadOnly net As String = Path.Combine(TestServers.PartFolder("stubs"), "Net")

    ' The installer copy that the build puts beside SQLSetup.exe (the test host starts elsewhere).
    Private ReadOnly installer As String = Path.Combine(TestServers.PartFolder("011_SQLSetup"), "src", "bin", "Debug", "net48")

    Private Function Open(Optional ByVal sourcePath As String = Nothing) As SQLSetup.Form1
        TestServers.EnsureSqlServer()
        Dim form As New SQLSetup.Form1
        ' sourcePath is private, so reflection sets it before Show, because Load already checks
        ' that folder for the installer copy.
        GetType(SQLSetup.Form1).GetField("sourcePath", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(form, If(sourcePath, installer))
        shown.Add(form)
        form.Show()
        Return form
    End Function

    Private Shared Function Query(ByVal sql As String, Optional ByVal database As String = "InfoPathFormsPublisher") As Object
        ' With pooling off, the server connection closes along with c, so no idle connection is
        ' left holding the database when a test detaches it.
        Using c As New SqlConnection(TestServers.ConnectionString.Replace("InfoPathFormsPublisher", database) & ";Pooling=false")
            c.Open()
            Return New SqlCommand(sql, c).ExecuteScalar()
        End Using
    End Function

    ' Net Start or Stop as an administrator would type it; gives the scheduler's process id once its lock file shows it.
    Private Function Scheduler(ByVal verb As String) As Integer
        ' This runs the Net program from the net folder and waits for it to exit before it watches
        ' the lock file.
        Process.Start(New ProcessStartInfo(Path.Combine(net, "Net"), verb & " InfoPathPublishingScheduler") With {.UseShellExecute = False}).WaitForExit()
        ' For Start it waits until the lock file exists with text in it; for Stop, until the file
        ' is gone; either way for at most WaitFor's default ten seconds.
        Dialogs.WaitFor(Function() If(verb = "Start", File.Exists(Lock) AndAlso File.ReadAllText(Lock).Trim <> "", Not File.Exists(Lock)))
        ' 0 means no lock file, so no scheduler is running.
        Return If(File.Exists(Lock), CInt(File.ReadAllText(Lock)), 0)
    End Function

    <Fact>
    Public Sub DeployAttachesTheInstallerCopyAndDetachRemovesIt()
        TestServers.EnsureSqlServer()
        ' The folder is added only once per process, so repeated tests do not keep lengthening
        ' PATH.
        If Not Environment.GetEnvironmentVariable("PATH").Contains(net) Then Environment.SetEnvironmentVariable("PATH", net & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        Dim data As String = Path.GetDirectoryName(TestServers.FileCache)
        ' The Finally attaches it again from InfoPathFormsPublisher.mdf and _log.ldf, which are
        ' not the _Data.MDF and _Log.LDF names that Deploy copies in.
        Query("EXEC sp_detach_db 'InfoPathFormsPublisher'", "master")
        Try
            Dim form As SQLSetup.Form1 = Open()
            Assert.Equal(data, form.DatabasePath.Text)
            ' PerformClick runs Deploy on this thread; dialogs answers its message box from inside
            ' the modal loop, so the text is already recorded when the click returns.
            form.Deploy.PerformClick()
            Assert.Equal("Database Attached.", dialogs.Messages.Last)
            Assert.Equal("Publish Form Template", Query("Select name From JobTypes"))
            ' The scheduler is started before Detach, so the later wait can tell that Detach
            ' restarted it from a different process id in the lock file.
            Dim running As Integer = Scheduler("Start")
            form.Detach.PerformClick()
            Assert.Equal("Database Detached.", dialogs.Messages.Last)
            Assert.False(File.Exists(Path.Combine(data, "InfoPathFormsPublisher_Data.MDF")) OrElse File.Exists(Path.Combine(data, "InfoPathFormsPublisher_Log.LDF")))
            ' No database exists under this name any more, so the query raises SqlException.
            Assert.Throws(Of SqlException)(Function() Query("Select name From JobTypes"))
            ' A new process id in the lock file shows the scheduler was stopped and started again
            ' by Detach.
            Assert.True(Dialogs.WaitFor(Function() File.Exists(Lock) AndAlso File.ReadAllText(Lock) <> "" AndAlso CInt(File.ReadAllText(Lock)) <> running))
            Assert.True(form.Deploy.Enabled)
        Finally
            ' The scheduler is stopped before the attach, and both run even after a failed
            ' assertion, so the later tests find the database they expect.
            Scheduler("Stop")
            Query("EXEC sp_attach_db 'InfoPathFormsPublisher', '" & data & "/InfoPathFormsPublisher.mdf', '" & data & "/InfoPathFormsPublisher_log.ldf'", "master")
        End Try
    End Sub

    <Fact>
    Public Sub DeployIsRefusedWhenTheFilesAreThereOrTheInstallerCopyIsMissing()
        Dim form As SQLSetup.Form1 = Open()
        Dim copies As String() = {"InfoPathFormsPublisher_Data.MDF", "InfoPathFormsPublisher_Log.LDF"}
        For Each f As String In copies
            ' Copying the installer files into the data folder makes the folder look as if Deploy
            ' has already run.
            File.Copy(Path.Combine(installer, f), Path.Combine(form.DatabasePath.Text, f))
        Next
        Try
            form.Deploy.PerformClick()
            Assert.StartsWith("The Databases have already been copied.", dialogs.Messages.Last)
            ' A refused Deploy selects the manual option and disables GroupBox1; choosing the
            ' automatic option again enables Deploy.
            Assert.Equal({True, False}, {form.DeployManualOption.Checked, form.GroupBox1.Enabled})
            form.DeployAutomaticOption.Checked = True
            Assert.True(form.Deploy.Enabled)
            ' A second form opened while the files are there starts with Detach enabled and Deploy
            ' disabled.
            Dim again As SQLSetup.Form1 = Open()
            Assert.True(again.Detach.Enabled AndAlso Not again.Deploy.Enabled)
        Finally
            For Each f As String In copies
                File.Delete(Path.Combine(form.DatabasePath.Text, f))
            Next
        End Try
        ' A fresh empty folder as sourcePath, so Load finds no installer copy there.
        Dim empty As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))).FullName
        Dim missing As SQLSetup.Form1 = Open(empty)
        Assert.Equal("Cannot find the installer copy of the databases, therefore the deployment option is unavailable.", dialogs.Messages.Last)
        Assert.False(missing.Deploy.Enabled)
    End Sub

    ' The form opened with a registry key of the SQL Server stand-in removed, or one of its values; the stand-in's put back after.
    Private Function OpenWithout(ByVal key As String, Optional ByVal value As String = Nothing) As SQLSetup.Form1
        Dim root As String = "SOFTWARE\Microsoft\Microsoft SQL Server\"
        TestServers.EnsureSqlServer()
        Dim saved As Dictionary(Of String, Object)
        Using k As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(root & key)
            ' The key's values are saved before anything is removed, so the Finally can recreate
            ' the key with the same values.
            saved = k.GetValueNames.ToDictionary(Function(n) n, Function(n) k.GetValue(n))
        End Using
        ' With no value name the whole key tree is deleted; with a name, only that value.
        If value Is Nothing Then Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree(root & key)
        If value IsNot Nothing Then Microsoft.Win32.Registry.LocalMachine.OpenSubKey(root & key, True).DeleteValue(value)
        Try
            ' A Return inside Try still runs the Finally, so the key is restored as soon as the
            ' form's Load has read the registry.
            Return Open()
        Finally
            Using k As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(root & key)
                For Each v In saved
                    k.SetValue(v.Key, v.Value)
                Next
                ' Flush writes the restored key before the next test opens a form.
                k.Flush()
            End Using
        End Try
    End Function

    <Fact>
    Public Sub WithoutTheSqlToolsKeyTheFormSaysOsqlIsMissing()
        Dim form As SQLSetup.Form1 = OpenWithout("100\Tools\Setup")
        Assert.StartsWith("Cannot find the OSQL utility", dialogs.Messages.Last)
        Assert.False(form.DeployAutomaticOption.Enabled)
    End Sub

    <Fact>
    Public Sub WithoutADefaultInstanceTheDataFolderIsLeftToTheUser()
        ' Without the MSSQLSERVER value, Load has no default instance to read a data folder from.
        Dim form As SQLSetup.Form1 = OpenWithout("Instance Names\SQL", "MSSQLSERVER")
        Assert.Equal("", form.DatabasePath.Text)
        ' Load went on to read the server settings, whose FileCache Deploy writes its osql script into.
        Assert.NotNull(GetType(SQLSetup.Form1).GetField("mySettings", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form))
    End Sub

    ' osql that runs past the 60 seconds that Deploy and Detach wait for it.
    <Fact>
    Public Sub AnAttachToolPastItsTimeIsAFailure()
        Dim form As SQLSetup.Form1 = Open()
        Dim slow As String = Path.Combine(TestServers.FileCache, "SlowOSQL.bat")
        ' The script only sleeps, for 65 seconds, five more than the form waits.
        File.WriteAllText(slow, "sleep 65")
        ' OSQLPath is private and is set by Load during Open, so the slow script replaces it
        ' afterwards through reflection.
        GetType(SQLSetup.Form1).GetField("OSQLPath", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(form, slow)
        Try
            form.Deploy.PerformClick()
            Assert.StartsWith("Unable to attach database: OSQL did not finish within 60 seconds.", dialogs.Messages.Last)
            ' Detach stays disabled after the failed attach.
            Assert.False(form.Detach.Enabled)
        Finally
            ' Deploy may have copied the files before starting osql, so they are removed either
            ' way.
            For Each f As String In {"InfoPathFormsPublisher_Data.MDF", "InfoPathFormsPublisher_Log.LDF"}
                File.Delete(Path.Combine(form.DatabasePath.Text, f))
            Next
        End Try
    End Sub

    ' Xlib, to close another program's window as a window manager's close button does: a WM_DELETE_WINDOW message.
    <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential, Size:=192)>
    Private Structure ClientMessage
        ''' <summary>
        ''' Sequential fields in the layout XSendEvent reads for a client message; Data carries the
        ''' atom being sent.
        ''' </summary>
        Public Type As Integer, Serial As IntPtr, SendEvent As Integer, Display As IntPtr, Window As IntPtr, MessageType As IntPtr, Format As Integer, Data As IntPtr
    End Structure
    Private Declare Function XOpenDisplay Lib "libX11.so.6" (ByVal name As IntPtr) As IntPtr
    Private Declare Function XDefaultRootWindow Lib "libX11.so.6" (ByVal display As IntPtr) As IntPtr
    Private Declare Function XQueryTree Lib "libX11.so.6" (ByVal display As IntPtr, ByVal window As IntPtr, ByRef root As IntPtr, ByRef parent As IntPtr, ByRef children As IntPtr, ByRef count As Integer) As Integer
    Private Declare Function XFetchName Lib "libX11.so.6" (ByVal display As IntPtr, ByVal window As IntPtr, ByRef name As IntPtr) As Integer
    Private Declare Function XInternAtom Lib "libX11.so.6" (ByVal display As IntPtr, ByVal name As String, ByVal onlyIfExists As Integer) As IntPtr
    Private Declare Function XSendEvent Lib "libX11.so.6" (ByVal display As IntPtr, ByVal window As IntPtr, ByVal propagate As Integer, ByVal mask As IntPtr, ByRef message As ClientMessage) As Integer
    Private Declare Function XCloseDisplay Lib "libX11.so.6" (ByVal display As IntPtr) As Integer

    Private Shared Function CloseWindow(ByVal title As String) As Boolean
        ' A null name opens the display named by the DISPLAY environment variable.
        Dim display As IntPtr = XOpenDisplay(IntPtr.Zero), root, parent, children As IntPtr, count As Integer
        Try
            ' Only direct children of the root window are searched, so the title has to belong to
            ' one of them.
            XQueryTree(display, XDefaultRootWindow(display), root, parent, children, count)
            For i As Integer = 0 To count - 1
                ' children is a native array of window ids, read one pointer width at a time.
                Dim window As IntPtr = Runtime.InteropServices.Marshal.ReadIntPtr(children, i * IntPtr.Size), name As IntPtr
                ' Windows with no name or another name are skipped; only the first match gets a
                ' message.
                If XFetchName(display, window, name) = 0 OrElse Runtime.InteropServices.Marshal.PtrToStringAnsi(name) <> title Then Continue For
                ' WM_PROTOCOLS as the message type with WM_DELETE_WINDOW as data is the standard
                ' X11 request to close a window, the same one a close button sends.
                Dim message As New ClientMessage With {.Type = 33, .Window = window, .MessageType = XInternAtom(display, "WM_PROTOCOLS", 0), .Format = 32, .Data = XInternAtom(display, "WM_DELETE_WINDOW", 0)}
                ' The result says only whether XSendEvent accepted the event, not whether the
                ' window closed, so the caller still waits for the process to exit.
                Return XSendEvent(display, window, 0, IntPtr.Zero, message) <> 0
            Next
            Return False
        Finally
            ' The display is closed on every path, including the early Return.
            XCloseDisplay(display)
        End Try
    End Function

    ' The ids of the running ConfigureServerSettings programs.
    Private Shared Function ConfigureServerSettingsRunning() As Integer()
        Dim ids As New List(Of Integer)
        ' Folders without a readable cmdline end in IOException or UnauthorizedAccessException and
        ' are skipped.
        For Each folder As String In Directory.GetDirectories("/proc")
            Try
                ' The name of a matching /proc folder is that process's id.
                If File.ReadAllText(Path.Combine(folder, "cmdline")).Contains("ConfigureServerSettings.exe") Then ids.Add(CInt(Path.GetFileName(folder)))
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
            End Try
        Next
        Return ids.ToArray
    End Function

    ' SQLSetup started with /RestartConfigServerSettings and its window closed.
    <Fact>
    Public Sub ClosingWithTheRestartOptionStartsConfigureServerSettingsOnce()
        TestServers.EnsureSqlServer()
        ' These ids were running before the test, so only processes started during it are counted.
        Dim before As Integer() = ConfigureServerSettingsRunning()
        ' The working directory is the build folder that holds SQLSetup.exe.
        Dim setup As Process = Process.Start(New ProcessStartInfo("mono", "SQLSetup.exe /RestartConfigServerSettings") With {.UseShellExecute = False, .WorkingDirectory = installer})
        Try
            ' Each poll either finds SQLSetup gone or sends its window a close and waits up to ten
            ' seconds for it to exit; the whole wait ends after 30 seconds.
            Assert.True(Dialogs.WaitFor(Function() setup.HasExited OrElse CloseWindow("Deploy InfoPath Publisher Database") AndAlso setup.WaitForExit(10000), 30000))
            ' Exactly one new ConfigureServerSettings process, so a second start would fail the
            ' test.
            Assert.Equal(1, ConfigureServerSettingsRunning.Except(before).Count)
        Finally
            ' SQLSetup and every new ConfigureServerSettings are killed, so no window outlives the
            ' test.
            If Not setup.HasExited Then setup.Kill()
            For Each id As Integer In ConfigureServerSettingsRunning.Except(before)
                Process.GetProcessById(id).Kill()
            Next
        End Try
    End Sub

    ''' <summary>
    ''' The timer is stopped first, then every form this test opened is disposed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        dialogs.Dispose()
        For Each f As Form In shown
            f.Dispose()
        Next
    End Sub
End Class
