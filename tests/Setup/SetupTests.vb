Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Windows.Forms

' SQLSetup's Form1 against the SQL Server stand-in, whose registry keys give the data folder. The tests' own database
' has SQLSetup's name, so it is detached while Deploy and Detach run. Detach finds the Net stand-in on PATH.
Public Class SetupTests
    Implements IDisposable
    Private Const Lock As String = "/tmp/InfoPathPublishingScheduler.lock"
    Private ReadOnly dialogs As New Dialogs
    Private ReadOnly shown As New List(Of Form)
    Private ReadOnly net As String = Path.Combine(TestServers.PartFolder("stubs"), "Net")

    ' The installer copy that the build puts beside SQLSetup.exe (the test host starts elsewhere).
    Private ReadOnly installer As String = Path.Combine(TestServers.PartFolder("011_SQLSetup"), "src", "bin", "Debug", "net48")

    Private Function Open(Optional ByVal sourcePath As String = Nothing) As SQLSetup.Form1
        TestServers.EnsureSqlServer()
        Dim form As New SQLSetup.Form1
        GetType(SQLSetup.Form1).GetField("sourcePath", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(form, If(sourcePath, installer))
        shown.Add(form)
        form.Show()
        Return form
    End Function

    Private Shared Function Query(ByVal sql As String, Optional ByVal database As String = "InfoPathFormsPublisher") As Object
        Using c As New SqlConnection(TestServers.ConnectionString.Replace("InfoPathFormsPublisher", database) & ";Pooling=false")
            c.Open()
            Return New SqlCommand(sql, c).ExecuteScalar()
        End Using
    End Function

    ' Net Start or Stop as an administrator would type it; gives the scheduler's process id once its lock file shows it.
    Private Function Scheduler(ByVal verb As String) As Integer
        Process.Start(New ProcessStartInfo(Path.Combine(net, "Net"), verb & " InfoPathPublishingScheduler") With {.UseShellExecute = False}).WaitForExit()
        Dialogs.WaitFor(Function() If(verb = "Start", File.Exists(Lock) AndAlso File.ReadAllText(Lock).Trim <> "", Not File.Exists(Lock)))
        Return If(File.Exists(Lock), CInt(File.ReadAllText(Lock)), 0)
    End Function

    <Fact>
    Public Sub DeployAttachesTheInstallerCopyAndDetachRemovesIt()
        TestServers.EnsureSqlServer()
        If Not Environment.GetEnvironmentVariable("PATH").Contains(net) Then Environment.SetEnvironmentVariable("PATH", net & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        Dim data As String = Path.GetDirectoryName(TestServers.FileCache)
        Query("EXEC sp_detach_db 'InfoPathFormsPublisher'", "master")
        Try
            Dim form As SQLSetup.Form1 = Open()
            Assert.Equal(data, form.DatabasePath.Text)
            form.Deploy.PerformClick()
            Assert.Equal("Database Attached.", dialogs.Messages.Last)
            Assert.Equal("Publish Form Template", Query("Select name From JobTypes"))
            Dim running As Integer = Scheduler("Start")
            form.Detach.PerformClick()
            Assert.Equal("Database Detached.", dialogs.Messages.Last)
            Assert.False(File.Exists(Path.Combine(data, "InfoPathFormsPublisher_Data.MDF")) OrElse File.Exists(Path.Combine(data, "InfoPathFormsPublisher_Log.LDF")))
            Assert.Throws(Of SqlException)(Function() Query("Select name From JobTypes"))
            Assert.True(Dialogs.WaitFor(Function() File.Exists(Lock) AndAlso File.ReadAllText(Lock) <> "" AndAlso CInt(File.ReadAllText(Lock)) <> running))
            Assert.True(form.Deploy.Enabled)
        Finally
            Scheduler("Stop")
            Query("EXEC sp_attach_db 'InfoPathFormsPublisher', '" & data & "/InfoPathFormsPublisher.mdf', '" & data & "/InfoPathFormsPublisher_log.ldf'", "master")
        End Try
    End Sub

    <Fact>
    Public Sub DeployIsRefusedWhenTheFilesAreThereOrTheInstallerCopyIsMissing()
        Dim form As SQLSetup.Form1 = Open()
        Dim copies As String() = {"InfoPathFormsPublisher_Data.MDF", "InfoPathFormsPublisher_Log.LDF"}
        For Each f As String In copies
            File.Copy(Path.Combine(installer, f), Path.Combine(form.DatabasePath.Text, f))
        Next
        Try
            form.Deploy.PerformClick()
            Assert.StartsWith("The Databases have already been copied.", dialogs.Messages.Last)
            Assert.Equal({True, False}, {form.DeployManualOption.Checked, form.GroupBox1.Enabled})
            form.DeployAutomaticOption.Checked = True
            Assert.True(form.Deploy.Enabled)
            Dim again As SQLSetup.Form1 = Open()
            Assert.True(again.Detach.Enabled AndAlso Not again.Deploy.Enabled)
        Finally
            For Each f As String In copies
                File.Delete(Path.Combine(form.DatabasePath.Text, f))
            Next
        End Try
        Dim empty As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))).FullName
        Dim missing As SQLSetup.Form1 = Open(empty)
        Assert.Equal("Cannot find the installer copy of the databases, therefore the deployment option is unavailable.", dialogs.Messages.Last)
        Assert.False(missing.Deploy.Enabled)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        dialogs.Dispose()
        For Each f As Form In shown
            f.Dispose()
        Next
    End Sub
End Class
