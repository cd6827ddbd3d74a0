Imports System.Data.SqlClient
Imports InfoPathHelper
Imports InfoPathHelperSettings

' The web service's Jobs class against the SQL Server stand-in, and one call through SOAP where the README serves it.
Public Class JobsTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with empty Jobs and Audit
    ''' tables.
    ''' </summary>
    Public Sub New()
        TestServers.EnsureSqlServer()
        TestServers.ClearJobsAndAudit()
    End Sub

    Private Shared Function Values(ByVal xml As String, ByVal name As String) As String()
        ' Returns the text of each element with that name, in document order. A "{namespace}local"
        ' string selects namespaced elements, as the SOAP test does.
        Return XElement.Parse(xml).Descendants(name).Select(Function(e) e.Value).ToArray
    End Function

    ' An audit row as the scheduler writes it, dated daysAgo back.
    Private Shared Sub Audit(ByVal jobID As Integer, ByVal actionID As Integer, ByVal source As String, ByVal server As String, ByVal jobTypeName As String, Optional ByVal daysAgo As Integer = 0)
        ' InsertAudit uses JobScheduler's module-level connection string, so that string is
        ' pointed at the tests' database first.
        JobScheduler.Module1.connectionString = TestServers.ConnectionString
        JobScheduler.Module1.InsertAudit(1, jobTypeName, jobID, actionID, "Step " & actionID, "Successfully Run SubAction", source, "Form.xsn", server, "stsadm", "Operation completed successfully.", JobScheduler.Module1.enumNotifcationLevel.All)
        ' Backdating matches on JobID and ActionID, so each pair should occur once per test. For
        ' example, daysAgo 40 puts a row outside a 30-day window.
        If daysAgo > 0 Then TestServers.Query("Update Audit Set DateTime = @p0 Where JobID = @p1 And ActionID = @p2", Now.AddDays(-daysAgo), jobID, actionID)
    End Sub

    Private Shared Function Bag(ByVal template As String, Optional ByVal source As String = "alice") As String
        ' A fresh folder per call lets two calls use the same template name. The bytes {1, 2, 3}
        ' are what AddJob is later shown to copy into FileCache.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "ipp-forms-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        File.WriteAllBytes(Path.Combine(folder, template), {1, 2, 3})
        Dim properties As New PropertyBag
        properties.Add("Status", "New Job")
        properties.Add("Source", source)
        properties.Add("Server", "PC1")
        properties.AddFile(Path.Combine(folder, template))
        Return properties.Serialised
    End Function

    <Fact>
    Public Sub HelloWorldReloadsTheSettingsAndKeepsTheConnectionStringToItself()
        Dim jobs As New Jobs
        Dim settings As New AppSettings
        settings.LoadServerSettings()
        ' Port 1 with a one-second timeout makes the saved connection fail fast. The same Jobs
        ' object returns no types while this is saved and returns types again after the restore.
        settings.Server.DBConnection = "Data Source=127.0.0.1,1;Connect Timeout=1"
        settings.SaveServerSettings()
        Try
            Assert.Equal("Hello World", jobs.HelloWorld())
            Assert.Equal("", jobs.GetJobsTypes())
        Finally
            ' Restored in Finally so a failed assertion cannot leave later tests pointing at the
            ' dead port.
            settings.Server.DBConnection = TestServers.ConnectionString
            settings.SaveServerSettings()
        End Try
        Assert.Equal("Hello World", jobs.HelloWorld())
        Assert.NotEqual("", jobs.GetJobsTypes())
    End Sub

    <Fact>
    Public Sub AddJobExtractsTheTemplateAndQueuesItAtActionOne()
        Dim duplicate As String = Nothing
        ' AddJob fills duplicate; an empty string means no older job held the same template.
        Dim id As Integer = New Jobs().AddJob(1, Bag("Expenses.xsn"), duplicate)

        Assert.Equal("", duplicate)
        Dim cached As String = Path.Combine(TestServers.FileCache, "Expenses.xsn")
        Assert.Equal(New Byte() {1, 2, 3}, File.ReadAllBytes(cached))
        Dim job As DataRow = TestServers.Query("Select JobTypeID, CurrentAction, Status, Locked, Source, Server, Filename, Started From Jobs Where ID = @p0", id).Rows.Cast(Of DataRow).Single
        ' Take(7) checks every selected column except Started, which the next line checks against
        ' the clock. Filename is the FileCache copy, not Bag's temp file.
        Assert.Equal({1, 1, "New Job", False, "alice", "PC1", cached}, job.ItemArray.Take(7).ToArray)
        Assert.InRange(CDate(job("Started")), Now.AddMinutes(-1), Now.AddMinutes(1))
    End Sub

    <Fact>
    Public Sub AddJobDeletesTheOlderJobWhenTheSameTemplateIsQueuedTwice()
        Dim jobs As New Jobs, duplicate As String = Nothing
        Dim first As Integer = jobs.AddJob(1, Bag("Expenses.xsn"), duplicate)
        Dim other As Integer = jobs.AddJob(1, Bag("Leave.xsn"), duplicate)
        Assert.Equal("", duplicate)

        Dim second As Integer = jobs.AddJob(1, Bag("Expenses.xsn"), duplicate)
        ' Queuing Expenses.xsn a second time reports the first job's ID and leaves only the
        ' Leave.xsn job and the new one in Jobs.
        Assert.Equal({first.ToString}, Values(duplicate, "JobID"))
        Assert.Equal({other, second}, TestServers.Query("Select ID From Jobs Order By ID").Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToArray)

        ' A quote in the template name must still be matched as a duplicate.
        Dim named As Integer = jobs.AddJob(1, Bag("Bob's.xsn"), duplicate)
        jobs.AddJob(1, Bag("Bob's.xsn"), duplicate)
        Assert.Equal({named.ToString}, Values(duplicate, "JobID"))

        ' A pair at later steps sorts first, so the newly queued job is not part of it.
        For Each stepNo As Integer In {3, 2}
            TestServers.Query("Insert Into Jobs (JobTypeID, CurrentAction, Status, Locked, Source, Filename, Server, Started) values (1, @p0, 'Processing', 0, 'alice', 'Old.xsn', 'PC1', @p1)", stepNo, Now)
        Next
        jobs.AddJob(1, Bag("Travel.xsn"), duplicate)
        ' Only one job is reported, and it is the Old.xsn row at step 3 rather than the one at
        ' step 2.
        Assert.Equal({"3"}, Values(duplicate, "CurrentAction"))
    End Sub

    <Fact>
    Public Sub GetAuditInfoReturnsTheJobsAuditRowsInActionOrder()
        ' Rows go in as action 2 then 1 and come back as 1, 2. A job with no audit rows still
        ' yields parseable XML, just without ActionID.
        Audit(5, 2, "alice", "PC1", "Publish")
        Audit(5, 1, "alice", "PC1", "Publish")
        Audit(6, 1, "bob", "PC2", "Publish")
        Dim jobs As New Jobs
        Assert.Equal({"1", "2"}, Values(jobs.GetAuditInfo(5), "ActionID"))
        Assert.Empty(Values(jobs.GetAuditInfo(7), "ActionID"))
    End Sub

    <Fact>
    Public Sub AuditListsHoldTheLast30DaysOnce()
        ' Two rows share source, server and type, yet each appears only once. The 40-day-old row
        ' appears in none of the lists.
        Audit(1, 1, "alice", "PC1", "Publish")
        Audit(1, 2, "alice", "PC1", "Publish")
        Audit(2, 1, "bob", "PC2", "Retract", 40)
        Dim jobs As New Jobs
        Assert.Equal({"alice"}, Values(jobs.GetUsersFromAudit(), "Source"))
        Assert.Equal({"PC1"}, Values(jobs.GetComputersFromAudit(), "Server"))
        Assert.Equal({"Publish"}, Values(jobs.GetJobTypesFromAudit(), "JobTypeName"))
    End Sub

    <Fact>
    Public Sub GetAuditRecordsFiltersByEachGivenValueWithAllOrBlankAsNoFilter()
        Audit(3, 1, "alice", "PC2", "Retract")
        Audit(2, 1, "bob", "PC2", "Publish")
        Audit(1, 1, "alice", "PC1", "Publish")
        Audit(4, 1, "alice", "PC1", "Publish", 10)
        Dim jobs As New Jobs
        ' With a 7-day window, job 4 (10 days old) drops out, leaving 1, 2, 3 in JobID order
        ' although they were inserted 3, 2, 1. Filtering on the source keeps 1 and 3, and " "
        ' counts as blank. PC2 keeps 2 and 3. Publish over 30 days brings job 4 back alongside 1
        ' and 2.
        Assert.Equal({"1", "2", "3"}, Values(jobs.GetAuditRecords("All", "", "All", 7), "JobID"))
        Assert.Equal({"1", "3"}, Values(jobs.GetAuditRecords("alice", "All", " ", 7), "JobID"))
        Assert.Equal({"2", "3"}, Values(jobs.GetAuditRecords("", "PC2", "", 7), "JobID"))
        Assert.Equal({"1", "2", "4"}, Values(jobs.GetAuditRecords("All", "All", "Publish", 30), "JobID"))
    End Sub

    <Fact>
    Public Sub GetAuditRecordsAndStatusGivesTheJobsStatusWhileItIsQueued()
        Dim duplicate As String = Nothing
        Dim jobs As New Jobs
        Dim id As Integer = jobs.AddJob(1, Bag("Expenses.xsn"), duplicate)
        Audit(id, 1, "alice", "PC1", "Publish")
        ' While the job sits in Jobs, the answer carries its status as JobStatus. Once the job is
        ' deleted, its audit rows still come back but without JobStatus.
        Assert.Equal({"New Job"}, Values(jobs.GetAuditRecordsAndStatus(id.ToString), "JobStatus"))

        TestServers.Query("Delete From Jobs Where ID = @p0", id)
        Dim done As String = jobs.GetAuditRecordsAndStatus(id.ToString)
        Assert.Equal({"1"}, Values(done, "ActionID"))
        Assert.Empty(Values(done, "JobStatus"))
    End Sub

    <Fact>
    Public Sub GetCurrentJobsListsTheSourcesJobs()
        Dim jobs As New Jobs, duplicate As String = Nothing
        Dim first As Integer = jobs.AddJob(1, Bag("Expenses.xsn"), duplicate)
        ' This job belongs to another source, so GetCurrentJobs leaves it out. The other two are
        ' listed in ID order, both still at action 1.
        jobs.AddJob(1, Bag("Leave.xsn", "bob"), duplicate)
        Dim second As Integer = jobs.AddJob(1, Bag("Travel.xsn"), duplicate)
        Dim current As String = jobs.GetCurrentJobs("alice")
        Assert.Equal({first.ToString, second.ToString}, Values(current, "ID"))
        Assert.Equal({"1", "1"}, Values(current, "CurrentAction"))
    End Sub

    <Fact>
    Public Sub GetJobsTypesAndMaximumSubActionStepReadTheJobTypes()
        Dim types As DataTable = TestServers.Query("Select ID, Name From JobTypes Order By ID")
        Dim jobs As New Jobs
        Dim xml As String = jobs.GetJobsTypes()
        Assert.Equal(types.Rows.Cast(Of DataRow).Select(Function(r) r("Name").ToString).ToArray, Values(xml, "Name"))
        Dim name As String = types.Rows(0)("Name")
        ' The expected step is Max(RunOrder) over the first job type's SubActions, read straight
        ' from the database.
        Assert.Equal(TestServers.Query("Select Max(RunOrder) From SubActions Where JobTypeID = @p0", types.Rows(0)("ID")).Rows(0)(0), jobs.MaximumSubActionStep(name))
    End Sub

    <Fact>
    Public Sub FailuresAnswerEmptyOrMinusOneAndWriteToTheEventLog()
        ' local:<folder> sends Mono's event log to files in a fresh folder, so the count below
        ' sees only this test's entries.
        Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", "local:" & Path.Combine(Path.GetTempPath(), "ipp-log-" & Guid.NewGuid.ToString("N")))
        Try
            Dim jobs As New Jobs, duplicate As String = Nothing
            Assert.Equal(-1, jobs.MaximumSubActionStep("No such job type"))
            Assert.Equal("", jobs.GetAuditRecords(Nothing, "All", "All", 7))
            ' Pointing the shared settings at port 1 makes the next three calls fail. With the
            ' unknown type and the Nothing source above, that gives the five errors counted.
            ServiceHelper.mySettings.Server.DBConnection = "Data Source=127.0.0.1,1;User ID=sa;Password=sa"
            Assert.Equal(-1, jobs.AddJob(1, Bag("Expenses.xsn"), duplicate))
            Assert.Equal("", jobs.GetAuditInfo(1))
            Assert.Equal("", jobs.GetJobsTypes())
            Dim entries = New EventLog("Application").Entries.Cast(Of EventLogEntry)
            Assert.Equal(5, entries.Count(Function(e) e.Source = "InfoPath Publisher Web Service" AndAlso e.EntryType = EventLogEntryType.Error))
        Finally
            Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub AddJobThroughSoapQueuesTheJob()
        ' SecurityElement.Escape lets the serialised bag travel as text inside Properties. The
        ' empty Duplicate element fills the ByRef argument.
        Dim envelope As String = "<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body>" &
            "<AddJob xmlns=""http://tempuri.org/""><JobType>1</JobType><Properties>" & Security.SecurityElement.Escape(Bag("Expenses.xsn")) & "</Properties><Duplicate /></AddJob></soap:Body></soap:Envelope>"
        Dim answer As String
        Using client As New Net.WebClient
            client.Headers("Content-Type") = "text/xml; charset=utf-8"
            ' SOAP 1.1 expects the action URI in quotes inside the header value.
            client.Headers("SOAPAction") = """http://tempuri.org/AddJob"""
            answer = client.UploadString(TestServers.EnsureWebService(), envelope)
        End Using
        Dim id As String = Values(answer, "{http://tempuri.org/}AddJobResult").Single
        ' Exactly one Jobs row holds the FileCache copy of Expenses.xsn, and its ID is the one the
        ' reply returned.
        Assert.Equal({id}, TestServers.Query("Select ID From Jobs Where Filename = @p0", Path.Combine(TestServers.FileCache, "Expenses.xsn")).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray)
        Assert.Equal({""}, Values(answer, "{http://tempuri.org/}Duplicate"))
    End Sub
End Class
