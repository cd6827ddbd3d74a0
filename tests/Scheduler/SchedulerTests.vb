Imports System.Data.SqlClient
Imports InfoPathHelperSettings
Imports Scheduler = JobScheduler.Module1
Imports Tester = ServiceTester.Module1

' The scheduler (010) and the tester (004) running sub actions through the Shell and stsadm stand-ins against
' the SQL Server stand-in. Needs MONO_IOMAP=all in the test process; puts the stsadm stand-in's folder on PATH.
Public Class SchedulerTests
    ''' <summary>
    ''' This is read once, before any test prepends the BIN folder, so each constructor rebuilds
    ''' PATH from it instead of letting it grow.
    ''' </summary>
    Private Shared ReadOnly originalPath As String = Environment.GetEnvironmentVariable("PATH")
    Private ReadOnly settings As New AppSettings

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every one: it checks the
    ''' database is up, empties the job and audit tables, and points both modules' shared fields at
    ''' the loaded server settings.
    ''' </summary>
    Public Sub New()
        TestServers.EnsureSqlServer()
        TestServers.ClearJobsAndAudit()
        settings.LoadServerSettings()
        ' SharePointBINDirectory goes first on PATH, so a bare stsadm in a command line resolves
        ' to the copy in that folder.
        Environment.SetEnvironmentVariable("PATH", settings.Server.SharePointBINDirectory & Path.PathSeparator & originalPath)
        ' As the service's OnStart sets them.
        Scheduler.mySettings = settings
        Scheduler.connectionString = settings.Server.DBConnection
        Scheduler.fileCache = settings.Server.FileCache
        Scheduler.SharePointBINPath = settings.Server.SharePointBINDirectory
        Scheduler.FormCategory = settings.Server.FormGroup
        ' As the tester's Sub Main sets them.
        Tester.mySettings = settings
        Tester.connectionString = settings.Server.DBConnection
        Tester.fileCache = settings.Server.FileCache
    End Sub

    Private Shared Function JobTypeID() As Integer
        ' The lowest job type ID is the type that every job queued through AddJob uses.
        Return CInt(TestServers.Query("Select Min(ID) From JobTypes").Rows(0)(0))
    End Function

    Private Shared Function Steps() As Integer
        ' This count is how many checks the first test runs, and it also sets the highest ActionID
        ' expected in the audit.
        Return CInt(TestServers.Query("Select Count(*) From SubActions Where JobTypeID = @p0", JobTypeID()).Rows(0)(0))
    End Function

    ' A template sent by the tray client and queued by the web service's AddJob.
    Private Shared Function AddJob(ByVal template As String) As Integer
        ' Each call gets a fresh folder, so templates with the same name from different tests
        ' never collide.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "ipp-forms-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        ' These three bytes are compared later with the installed template, to show the file
        ' reaches FormTemplates unchanged.
        File.WriteAllBytes(Path.Combine(folder, template), {1, 2, 3})
        Dim bag As New PropertyBag
        bag.Add("Status", "New Job")
        bag.Add("Source", "alice")
        bag.Add("Server", "PC1")
        bag.AddFile(Path.Combine(folder, template))
        ' The returned value is the new job's ID, which TesterRunsTheCurrentStepOfAQueuedJob uses
        ' to read the row back.
        Return New InfoPathHelper.Jobs().AddJob(JobTypeID(), bag.Serialised, "")
    End Function

    Private Shared Function Audit() As DataTable
        ' Rows are ordered by ID, because the assertions read them by position, first to last.
        Return TestServers.Query("Select ActionID, Status, Notification, ActionResults From Audit Order By ID")
    End Function

    ' A second job type of one step, with a job queued without Source or Server. Returns the job type's ID.
    Private Shared Function AddTimerJobType() As Integer
        ' Insert and Select run as one batch; SCOPE_IDENTITY gives the ID made by that Insert, so
        ' Rows(0)(0) is the new type's ID.
        Dim typeID As Integer = CInt(TestServers.Query("Insert Into JobTypes (Name, Server, ServerConcurrency, FarmConcurrency, DeleteDuplicates) values ('Run Timer Jobs', NULL, 0, 0, 0) Select ID From JobTypes Where ID = SCOPE_IDENTITY()").Rows(0)(0))
        ' Each doubled quote in the VB literal becomes a single one, so the stored command line
        ' keeps %BIN%\stsadm.exe in quotes.
        TestServers.Query("Insert Into SubActions (JobTypeID, RunOrder, Name, GateKeeper, CommandLine) values (@p0, 1, 'Run Timer Jobs', 0, '""%BIN%\stsadm.exe"" -o execadmsvcjobs')", typeID)
        ' Source and Server are NULL, so the scheduler must run this job without those columns.
        TestServers.Query("Insert Into Jobs (JobTypeID, CurrentAction, Status, Locked, Source, Filename, Server, Started) values (@p0, 1, 'New Job', 0, NULL, 'Timer.xsn', NULL, @p1)", typeID, Now)
        Return typeID
    End Function

    Private Shared Sub DeleteJobType(ByVal typeID As Integer)
        ' Both statements share the one @p0, and the sub actions are deleted before the job type
        ' they belong to.
        TestServers.Query("Delete From SubActions Where JobTypeID = @p0 Delete From JobTypes Where ID = @p0", typeID)
    End Sub

    <Fact>
    Public Sub QueuedJobRunsEveryStepOnePerCheckUntilDeleted()
        Dim template As String = "Expenses-" & Guid.NewGuid.ToString("N") & ".xsn"
        Dim installed As String = Path.Combine(settings.Server.SharePointBINDirectory, "FormTemplates", template)
        AddJob(template)
        Try
            ' Each check advances a job by one sub action, so this loop runs exactly one check per
            ' step.
            For i As Integer = 1 To Steps()
                Scheduler.CheckJobStatus()
            Next
            Dim rows As DataRow() = Audit().Rows.Cast(Of DataRow).ToArray
            ' For example, with three sub actions the audit must hold ActionIDs 1, 2 and 3, in
            ' that order.
            Assert.Equal(Enumerable.Range(1, Steps()), rows.Select(Function(r) CInt(r("ActionID"))))
            Assert.All(rows.Take(rows.Length - 1), Sub(r) Assert.Equal("Successfully Run SubAction", r("Status")))
            Assert.Equal("Job Completed Successfully", rows.Last()("Status"))
            ' After the last step the job row is gone, not just marked as complete.
            Assert.Equal(0, TestServers.Query("Select * From Jobs").Rows.Count)
            Assert.Equal({1, 2, 3}, File.ReadAllBytes(installed))
            Assert.Equal({"category=Forms", "activated=http://localhost/"}, File.ReadAllLines(installed & ".properties"))
        Finally
            ' The template name is unique on every run, so without this the installed files would
            ' pile up in the shared BIN folder.
            File.Delete(installed) : File.Delete(installed & ".properties")
        End Try
    End Sub

    <Fact>
    Public Sub OneCheckRunsAJobOfEachJobType()
        AddJob("Leave.xsn")
        Dim typeID As Integer = AddTimerJobType()
        Try
            ' A single check must give each job type one step: the first step of the queued
            ' template, and the timer job's only step, which also completes that job.
            Scheduler.CheckJobStatus()
            Assert.Equal({"1 Successfully Run SubAction", "1 Job Completed Successfully"}, Audit().Rows.Cast(Of DataRow).Select(Function(r) r("ActionID") & " " & r("Status")))
        Finally
            DeleteJobType(typeID)
        End Try
    End Sub

    <Fact>
    Public Sub StepThatCannotRunIsAuditedAsErrorAndJobDeleted()
        AddJob("Travel.xsn")
        ' Both the scheduler's BIN path and PATH now lead away from stsadm, so the command cannot
        ' start; the next test's constructor sets them again.
        Scheduler.SharePointBINPath = Path.Combine(Path.GetTempPath(), "no-such-bin")
        Environment.SetEnvironmentVariable("PATH", originalPath)
        Scheduler.CheckJobStatus()
        Dim row As DataRow = Audit().Rows.Cast(Of DataRow).Single
        Assert.StartsWith("Could not run command. Job will be deleted.", row("Status"))
        Assert.Equal(1, CInt(row("Notification")))
        Assert.Equal(0, TestServers.Query("Select * From Jobs").Rows.Count)
    End Sub

    <Fact>
    Public Sub ResultsSetTheNotificationLevel()
        Dim level As Scheduler.enumNotifcationLevel
        ' Each pair holds a log text and the level expected for it: texts reporting errors, FAILED
        ' or a warning give 2, while success texts, and "0 errors", give 3.
        For Each pair In {({"Completed with 2 errors.", "2"}), ({"Upload FAILED", "2"}), ({"Done, 1 warning", "2"}),
                          ({"Operation completed successfully.", "3"}), ({"Done, 0 errors", "3"})}
            ' GetResultsInfo reads logging.log from the file cache, so writing the file here
            ' decides what it parses; it returns the text and sets level ByRef.
            File.WriteAllText(Path.Combine(settings.Server.FileCache, "logging.log"), pair(0))
            Assert.Equal(pair(0), Scheduler.GetResultsInfo(level))
            Assert.Equal(pair(1), CInt(level).ToString)
        Next
    End Sub

    <Fact>
    Public Sub RunAllSTSADMCommandsReplacesTheTemplateAndActivatesIt()
        Dim template As String = Path.Combine(settings.Server.FileCache, "All-" & Guid.NewGuid.ToString("N") & ".xsn")
        File.WriteAllBytes(template, {1, 2, 3})
        Dim installed As String = Path.Combine(settings.Server.SharePointBINDirectory, "FormTemplates", Path.GetFileName(template))
        Try
            Assert.True(Scheduler.RunAllSTSADMCommands(template))
            ' The stale line is appended after the first install, so the second run must rewrite
            ' the properties file, not append to it, for only the two expected lines to remain.
            File.AppendAllText(installed & ".properties", "stale=1" & vbLf)
            Assert.True(Scheduler.RunAllSTSADMCommands(template))
            Assert.Equal({1, 2, 3}, File.ReadAllBytes(installed))
            Assert.Equal({"category=iELS Forms", "activated=http://portal.example/"}, File.ReadAllLines(installed & ".properties"))
        Finally
            File.Delete(installed) : File.Delete(installed & ".properties")
        End Try
    End Sub

    <Fact>
    Public Sub TesterRunsTheCurrentStepOfAQueuedJob()
        Dim jobID As Integer = AddJob("Leave.xsn")
        Dim typeID As Integer = AddTimerJobType()
        Try
            ' One call of Main takes one step of each queued job: the Leave job's first step, and
            ' the timer job's single step, which completes it.
            Tester.Main()
            Dim rows As DataRow() = Audit().Rows.Cast(Of DataRow).ToArray
            Assert.Equal(2, rows.Length)
            Assert.Equal(1, CInt(rows(0)("ActionID")))
            Assert.Equal("Successfully Run SubAction", rows(0)("Status"))
            Assert.Equal("Job Completed Successfully", rows(1)("Status"))
            Dim job As DataRow = TestServers.Query("Select CurrentAction, Locked From Jobs Where ID = @p0", jobID).Rows(0)
            ' The Leave job has moved from step 1 to step 2 and is unlocked again, ready for the
            ' next run rather than deleted.
            Assert.Equal(2, CInt(job("CurrentAction")))
            Assert.False(CBool(job("Locked")))
        Finally
            DeleteJobType(typeID)
        End Try
    End Sub

    <Fact>
    Public Sub TesterDeletesAJobWhoseFileNameHasBatchMetaCharacters()
        ' Each of the nine names carries one character that has a meaning in a batch command line,
        ' including a bare CR and a bare LF.
        For Each name As String In {"a&b.xsn", "a|b.xsn", "a<b.xsn", "a>b.xsn", "a^b.xsn", "a""b.xsn", "a%b.xsn", "a" & vbCr & "b.xsn", "a" & vbLf & "b.xsn"}
            ' The job is inserted directly rather than through AddJob, so the file name reaches
            ' the tester exactly as written here.
            TestServers.Query("Insert Into Jobs (JobTypeID, CurrentAction, Status, Locked, Source, Filename, Server, Started) values (@p0, 1, 'New Job', 0, 'alice', @p1, 'PC1', @p2)", JobTypeID(), name, Format(Now, "yyyy-MMM-dd HH:mm:ss"))
            Tester.CheckJobStatus()
            Assert.Equal("Invalid file name. Job will be deleted.", Audit().Rows.Cast(Of DataRow).Last()("Status"))
            Assert.Equal(0, TestServers.Query("Select * From Jobs").Rows.Count)
        Next
        ' One audit row per name: a refused job writes no other audit entry.
        Assert.Equal(9, Audit().Rows.Count)
    End Sub
End Class
