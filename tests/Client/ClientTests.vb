Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Windows.Forms
Imports InfoPathHelperSettings
Imports WindowsApplication1

' The tray client (008) through FormStartUp, its menus and dialogs as the program joins them, against the web service
' and the SQL Server stand-in. Windows need a display (xvfb-run).
Public Class ClientTests
    Implements IDisposable
    ''' <summary>
    ''' The user's client settings file, which persists between runs. The constructor keeps a copy
    ''' of its bytes so Dispose can undo whatever a test saved there.
    ''' </summary>
    Private ReadOnly settingsFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "InfoPath Publisher", "ClientSettings.xml")
    Private ReadOnly savedSettings As Byte()
    Private ReadOnly site As String
    ''' <summary>
    ''' A new folder per test instance, kept apart by the Guid. It becomes the client's FormsPath,
    ''' and Template writes every template file under it.
    ''' </summary>
    Private ReadOnly forms As String = Path.Combine(Path.GetTempPath(), "ipp-client-" & Guid.NewGuid.ToString("N"))
    Private ReadOnly dialogs As New Dialogs
    ''' <summary>
    ''' Holds the main form from the last Start. Click and Check call private handlers on it, so
    ''' they need Start to have run first.
    ''' </summary>
    Private startUp As FormStartUp

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every test. Later counts,
    ''' such as the single row left in Jobs, rely on ClearJobsAndAudit having run here.
    ''' </summary>
    Public Sub New()
        Dim url As String = TestServers.EnsureWebService()
        site = url.Substring(0, url.IndexOf("/_Layouts"))
        TestServers.ClearJobsAndAudit()
        savedSettings = If(File.Exists(settingsFile), File.ReadAllBytes(settingsFile), Nothing)
        Directory.CreateDirectory(forms)
        ' The program is started from its output folder, where its images are.
        Environment.CurrentDirectory = Path.GetDirectoryName(GetType(TestServers).Assembly.Location)
    End Sub

    ''' <summary>
    ''' The open forms are copied to a list before they are disposed, because disposing a shown form
    ''' changes Application.OpenForms while it is being walked.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        dialogs.Dispose()
        For Each shown As Form In Application.OpenForms.Cast(Of Form).ToList()
            shown.Dispose()
        Next
        ' Restores the settings exactly as they were: the saved bytes are written back, or the
        ' file is deleted when none existed before the test.
        If savedSettings IsNot Nothing Then File.WriteAllBytes(settingsFile, savedSettings) Else File.Delete(settingsFile)
    End Sub

    ' Saves the client settings and shows the main form as My.Application does, which runs its Load.
    Private Function Start(ByVal level As Integer, ByVal ParamArray servers() As WebServers) As FormStartUp
        ' A fresh AppSettings is used, so only the given servers, forms folder and level are
        ' written; nothing from an earlier test's settings is carried over.
        Dim settings As New AppSettings
        settings.Client.Servers.AddRange(servers)
        settings.Client.FormsPath = forms
        settings.Client.NotificationLevel = level
        settings.SaveClientSettings()
        ' CurrentJobs is shared module state, so it is emptied before each start. Without this,
        ' counts such as the zero jobs after a cancelled publish would include jobs from earlier
        ' runs.
        If AppMutex IsNot Nothing Then AppMutex.Close()
        CurrentJobs.Clear()
        startUp = New FormStartUp
        startUp.Show()
        Return startUp
    End Function

    Private Function Server(ByVal sitename As String, Optional ByVal username As String = "") As WebServers
        Return New WebServers With {.Sitename = sitename, .Username = username}
    End Function

    ''' <summary>
    ''' Points at port 1 on loopback, where nothing is expected to answer. Calls to this server
    ''' fail, which produces the 'Server Settings are incorrect' message the tests look for.
    ''' </summary>
    Private Function Wrong() As WebServers
        Return Server("http://127.0.0.1:1")
    End Function

    ''' <summary>
    ''' GetMethod returns Nothing for a name that does not exist, and the call then fails with
    ''' NullReferenceException. A name with two overloads throws AmbiguousMatchException. Exceptions
    ''' from the handler arrive wrapped in TargetInvocationException.
    ''' </summary>
    Private Shared Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Function

    ''' <summary>
    ''' Runs the tray menu's ItemClicked handler with the item, as a user's click would, without the
    ''' menu being opened.
    ''' </summary>
    Private Sub Click(ByVal item As ToolStripItem)
        CallPrivate(startUp, "ContextMenuStrip1_ItemClicked", startUp.ContextMenuStrip1, New ToolStripItemClickedEventArgs(item))
    End Sub

    ''' <summary>
    ''' Writes a three-byte file at the given relative name under forms, creating subfolders as
    ''' needed. It then sets the last write time, which the listing tests order by, and returns the
    ''' full path.
    ''' </summary>
    Private Function Template(ByVal name As String, ByVal written As Date) As String
        Dim file As String = Path.Combine(forms, name)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        ' IO.File is spelled out because VB names are case-insensitive, so the local variable file
        ' hides the File class here.
        IO.File.WriteAllBytes(file, {1, 2, 3})
        IO.File.SetLastWriteTime(file, written)
        Return file
    End Function

    ''' <summary>
    ''' Adds one audit row with fixed job type and step text. The filename is always built from the
    ''' job ID; for example, jobID 21 with actionID 1 gives C:\forms\Job21.xsn and Step 1, which the
    ''' history list later shows as Job21.xsn.
    ''' </summary>
    Private Shared Sub Audit(ByVal jobID As Integer, ByVal actionID As Integer, ByVal level As Integer, Optional ByVal source As String = "alice", Optional ByVal computer As String = "PC1", Optional ByVal status As String = "Successfully Run SubAction", Optional ByVal results As String = "done")
        ' The scheduler's connection string is shared module state, so it is set before every
        ' insert.
        JobScheduler.Module1.connectionString = TestServers.ConnectionString
        JobScheduler.Module1.InsertAudit(1, "Publish Form Template", jobID, actionID, "Step " & actionID, status, source, "C:\forms\Job" & jobID & ".xsn", computer, "stsadm", results, level)
    End Sub

    ' Answers the server list dialog (008's or 007's): adds http://c, deletes the first row and presses Cancel.
    Private Sub AddDeleteAndCancel(ByVal shown As Form)
        ' press searches the whole control tree of the form for the named button. Indexing (0)
        ' throws when no control has that name.
        Dim press As Action(Of String) = Sub(name) CType(shown.Controls.Find(name, True)(0), Button).PerformClick()
        If shown.GetType.Name = "ConfigureClientsServerSettings" Then
            shown.Controls.Find("textSitename", True)(0).Text = "http://c"
            press("buttonOK")
        Else
            press("buttonAdd")
            CType(shown.Controls.Find("ServersListBox", True)(0), ListBox).SelectedIndex = 0
            press("buttonDelete")
            press("buttonCancel")
        End If
    End Sub

    ''' <summary>
    ''' Reads the file again into a new AppSettings, so the asserts see what Quit saved to disk
    ''' rather than mySettings in memory.
    ''' </summary>
    Private Function Saved() As ClientSettings
        Dim settings As New AppSettings
        settings.LoadClientSettings()
        Return settings.Client
    End Function

    <Fact>
    Public Sub StartShowsTheSplashLoadsTheUsersJobsAndTheTrayMenuOnceOnly()
        Dim user As New Microsoft.VisualBasic.ApplicationServices.User
        user.InitializeWithWindowsUser()
        ' The job is queued with the current Windows user's name as Source and CurrentAction 3.
        ' SCOPE_IDENTITY gives back its new ID, which is compared with the tracked job below.
        Dim queued As Integer = TestServers.Query("Insert Into Jobs (JobTypeID, CurrentAction, Status, Locked, Source, Filename, Server, Started) values (1, 3, 'New Job', 0, @p0, 'a.xsn', 'PC1', @p1) SELECT ID FROM Jobs WHERE (ID = SCOPE_IDENTITY())", user.Name, Now).Rows(0)(0)
        Start(3, Server(site))
        ' Single fails if no splash screen was opened or if two were opened.
        Dim splash As SplashScreen1 = Application.OpenForms.OfType(Of SplashScreen1).Single
        Assert.True(splash.Visible)
        ' Loading happens while the splash is shown, and up to five seconds are allowed for it to
        ' hide.
        Assert.True(Dialogs.WaitFor(Function() Not splash.Visible, 5000))
        Assert.Empty(dialogs.Messages)
        ' CurrentJobs is indexed from 1, so item 1 is the job loaded from the row above, and its
        ' Stage is the CurrentAction stored there.
        Assert.Equal(queued, CType(CurrentJobs(1), CurrentJob).JobID)
        Assert.Equal(3, CType(CurrentJobs(1), CurrentJob).Stage)
        Assert.True(startUp.NotifyIcon1.Visible)
        Assert.Same(startUp.ContextMenuStrip1, startUp.NotifyIcon1.ContextMenuStrip)
        Assert.True(startUp.ShowStatusToolStripMenuItem.Enabled)
        Assert.True(startUp.ShowAllNotificationsToolStripMenuItem.Checked)
        Assert.Equal("1) Publish Form Template", startUp.JobTypesMenu.DropDownItems(0).Text)
        Assert.True(CType(startUp.PublishToMenu.DropDownItems(0), ToolStripMenuItem).Checked)
        Assert.True(startUp.CheckNotifications.Enabled)

        ' A second copy of the program ends at once.
        Dim exe As String = Path.Combine(Path.GetDirectoryName(GetType(TestServers).Assembly.Location), "WindowsApplication1.exe")
        ' MONO_IOMAP=all lets mono resolve paths case-insensitively and with backslashes, as
        ' Windows does.
        Dim info As New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False}
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Using second As Process = Process.Start(info)
            ' Waits at most 30 seconds. A copy that is still running is killed before the assert,
            ' so a failing test does not leave a process behind.
            Dim ended As Boolean = second.WaitForExit(30000)
            If Not ended Then second.Kill()
            Assert.True(ended)
        End Using
        ' The first tray form is disposed before the next Start, so the forms found afterwards
        ' belong to the new start.
        startUp.Dispose()

        ' A server that does not answer gives the message, and the menus stay, with publishing and status off.
        Template("a.xsn", Now)
        Start(3, Wrong())
        ' Single also shows that the failing server gives exactly one message.
        Assert.StartsWith("The Server Settings are incorrect", dialogs.Messages.Single)
        Assert.False(startUp.ShowStatusToolStripMenuItem.Enabled)
        Assert.False(startUp.ContextMenuStrip1.Items("1").Enabled)
        Assert.True(startUp.ContextMenuStrip1.Items("SnoopFolder").Enabled)
        Assert.True(startUp.NotifyIcon1.Visible)
    End Sub

    <Fact>
    Public Sub PublishFromTheMenuSendsTheNewestTemplatesAndTracksTheJob()
        ' Six templates are written 9 down to 4 minutes ago: F1.xsn is the oldest, and sub/F6.xsn
        ' is the newest and sits in a subfolder.
        For i As Integer = 1 To 6
            Template(If(i = 6, "sub/F6.xsn", "F" & i & ".xsn"), Now.AddMinutes(i - 10))
        Next
        Start(3, Server(site))
        ' Opening the menu builds the template entries. Calling the handler directly does this
        ' without showing the menu.
        CallPrivate(startUp, "ContextMenuStrip1_Opening", startUp.ContextMenuStrip1, New System.ComponentModel.CancelEventArgs)
        Dim items As ToolStripItemCollection = startUp.ContextMenuStrip1.Items
        Dim first As Integer = items.IndexOfKey("ToolStripSeparator1") + 1
        ' Only five templates are offered, named 1 to 5 from newest to oldest: F6, F5, F4, F3, F2.
        ' They sit between ToolStripSeparator1 and SnoopFolder, and F1, the sixth and oldest, is
        ' left out.
        Assert.Equal({"1", "2", "3", "4", "5", "SnoopFolder"}, Enumerable.Range(first, 6).Select(Function(i) items(i).Name))
        Assert.Equal(Path.Combine(forms, "sub/F6.xsn"), items("1").Tag)
        Assert.Equal(Path.Combine(forms, "F2.xsn"), items("5").Tag)

        ' With Answer set to Cancel, clicking entry 2 (F5.xsn) creates no job. With OK, the
        ' question names F5.xsn and one job is tracked.
        dialogs.Answer = DialogResult.Cancel
        Click(items("2"))
        Assert.Equal(0, CurrentJobs.Count)
        dialogs.Answer = DialogResult.OK
        Click(items("2"))
        Assert.Equal("Do you wish to publish the Template:" & Path.Combine(forms, "F5.xsn"), dialogs.Messages.Last)
        ' The new job is the first entry in CurrentJobs, and it starts at stage 0.
        Dim job As CurrentJob = CurrentJobs(1)
        Dim row As DataRow = TestServers.Query("Select JobTypeID, Status, Source, Server, Filename From Jobs Where ID = @p0", job.JobID).Rows(0)
        Assert.Equal({"1", "New Job", "F5.xsn"}, {CStr(row("JobTypeID")), row("Status"), Path.GetFileName(row("Filename"))})
        Assert.Equal(0, job.Stage)

        ' The same template again: the server deletes the older job and the balloon says so.
        Click(items("2"))
        ' CurrentJobs keeps both the removed job and the new one, so it holds two, while the Jobs
        ' table on the server keeps only one row.
        Assert.Equal(2, CurrentJobs.Count)
        Assert.Equal("Duplicate Removed", startUp.NotifyIcon1.BalloonTipTitle)
        ' The balloon's Tag holds the ID of the older job, the one the server removed.
        Assert.Equal(job.JobID, startUp.NotifyIcon1.Tag)
        Assert.Equal(1, TestServers.Query("Select ID From Jobs").Rows.Count)

        ' FileShare.None holds sub/F6.xsn open exclusively while entry 1 is clicked. The program
        ' reports the file as locked and adds no job, so the count stays at two.
        Using New FileStream(CStr(items("1").Tag), FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            Click(items("1"))
        End Using
        Assert.StartsWith("The file: " & CStr(items("1").Tag) & " is locked.", dialogs.Messages.Last)
        Assert.Equal(2, CurrentJobs.Count)
    End Sub

    <Fact>
    Public Sub PublishInfoPathTemplateReturnsItsStatus()
        Dim file As String = Template("P.xsn", Now)
        Start(3, Server(site))
        Dim publisher As New PublishInfoPathTemplate
        ' The first publish is submitted and the second of the same file is refused as a
        ' duplicate. The Jobs table then holds one row for P.xsn.
        Assert.Equal(PublishInfoPathTemplate.enumPublishStatus.Submitted, publisher.Publish(file))
        Assert.Equal(PublishInfoPathTemplate.enumPublishStatus.DuplicateOnServer, publisher.Publish(file))
        Assert.Equal(1, TestServers.Query("Select ID From Jobs Where Filename Like '%P.xsn'").Rows.Count)
        Using New FileStream(file, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            Assert.Equal(PublishInfoPathTemplate.enumPublishStatus.FileLocked, publisher.Publish(file))
        End Using
        ' WSJobs is the program's shared service client. Pointing it at port 1, where nothing
        ' answers, turns the same publish into ServerUnavailable.
        WSJobs.Url = "http://127.0.0.1:1/_Layouts/InfoPathHelper/Jobs.asmx"
        Assert.Equal(PublishInfoPathTemplate.enumPublishStatus.ServerUnavailable, publisher.Publish(file))
    End Sub

    <Fact>
    Public Sub JobTypeAndPublishToMenusChooseAndCheckTheirEntry()
        ' The database is shared by every test, so Finally deletes this extra job type even when
        ' an assert fails.
        TestServers.Query("Insert Into JobTypes (Name, ServerConcurrency, FarmConcurrency, DeleteDuplicates) values ('Retract', 0, 0, 0)")
        Try
            Template("a.xsn", Now)
            ' The working site comes first and the unreachable server second, so their entries are
            ' 1) and 2).
            Start(3, Server(site), Wrong())
            Dim types As ToolStripItemCollection = startUp.JobTypesMenu.DropDownItems
            Assert.Equal({"1) Publish Form Template", "2) Retract"}, types.Cast(Of ToolStripItem).Select(Function(i) i.Text))
            Assert.True(CType(types(0), ToolStripMenuItem).Checked)
            ' Choosing the second type moves the check mark to it and stores the ID kept in its
            ' Tag as JobType.
            types(1).PerformClick()
            Assert.Equal({False, True}, types.Cast(Of ToolStripMenuItem).Select(Function(i) i.Checked))
            Assert.Equal(CInt(types(1).Tag), mySettings.Client.JobType)

            Dim servers As ToolStripItemCollection = startUp.PublishToMenu.DropDownItems
            Assert.Equal({"1) " & site, "2) http://127.0.0.1:1", "", "Configure..."}, servers.Cast(Of ToolStripItem).Select(Function(i) i.Text))
            ' Choosing the unreachable server shows the settings message, turns status and
            ' publishing off, and sets CurrentServer to 1, the 0-based index of that entry.
            servers(1).PerformClick()
            Assert.StartsWith("The Server Settings are incorrect", dialogs.Messages.Single)
            Assert.Equal(1, mySettings.Client.CurrentServer)
            Assert.False(startUp.ShowStatusToolStripMenuItem.Enabled)
            Assert.False(startUp.ContextMenuStrip1.Items("1").Enabled)
            servers(0).PerformClick()
            Assert.Equal({True, False}, {CType(servers(0), ToolStripMenuItem).Checked, CType(servers(1), ToolStripMenuItem).Checked})
            Assert.True(startUp.ShowStatusToolStripMenuItem.Enabled)
            Assert.True(startUp.ContextMenuStrip1.Items("1").Enabled)
            ' Going back to the working server adds no second message.
            Assert.Single(dialogs.Messages)

            ' Quit saves the chosen job type, and CurrentServer 0 because the working server was
            ' chosen last.
            startUp.QuitToolStripMenuItem.PerformClick()
            Assert.Equal({CInt(types(1).Tag), 0}, {Saved.JobType, Saved.CurrentServer})
        Finally
            TestServers.Query("Delete From JobTypes Where Name = 'Retract'")
        End Try
    End Sub

    <Fact>
    Public Sub ConfigureAddsEditsAndDeletesServers()
        Start(3, Server(site))
        ' Each server dialog in turn is filled in and closed with OK, or cancelled where Nothing.
        Dim listed As String() = Nothing
        ' Answers are taken in the order the editor opens: the first Add, the second Add, the edit
        ' of row 0, then the edit of row 1. Nothing means Cancel.
        Dim answers As New Queue(Of String())({New String() {"http://a", "DOM\bob", "pw"}, Nothing, New String() {"http://b", "carol", ""}, Nothing})
        dialogs.OnDialog =
            Sub(shown As Form)
                If TypeOf shown Is ConfigureClientsServerSettings Then
                    Dim dialog As ConfigureClientsServerSettings = shown
                    Dim answer As String() = answers.Dequeue()
                    If answer Is Nothing Then
                        dialog.buttonCancel.PerformClick()
                    Else
                        dialog.textSitename.Text = answer(0)
                        dialog.textUsername.Text = answer(1)
                        dialog.textPassword.Text = answer(2)
                        dialog.buttonOK.PerformClick()
                    End If
                ElseIf TypeOf shown Is FormConfigureClient Then
                    Dim configure As FormConfigureClient = shown
                    configure.buttonAdd.PerformClick()
                    configure.buttonAdd.PerformClick()
                    configure.ServersListBox.SelectedIndex = 0
                    configure.buttonEdit.PerformClick()
                    configure.ServersListBox.SelectedIndex = 1
                    configure.buttonEdit.PerformClick()
                    listed = configure.ServersListBox.Items.Cast(Of String).ToArray
                    configure.ServersListBox.SelectedIndex = 0
                    configure.buttonDelete.PerformClick()
                    configure.buttonOK.PerformClick()
                End If
            End Sub
        startUp.ConfigureToolStripMenuItem.PerformClick()
        ' Every answer was used, so the editor opened exactly four times.
        Assert.Empty(answers)
        Assert.Equal({"http://b", "http://a"}, listed)
        Assert.Equal({"http://a"}, mySettings.Client.Servers.Select(Function(s) s.Sitename))
        ' The kept server has the credentials from its Add, since the edit with other credentials
        ' applied to the row that was later deleted.
        Assert.Equal({"DOM\bob", "pw"}, {mySettings.Client.Servers(0).Username, mySettings.Client.Servers(0).Password})
        Assert.Equal({"1) http://a", "", "Configure..."}, startUp.PublishToMenu.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text))

        ' Choosing it logs on as bob in domain DOM.
        mySettings.Client.Servers(0).Sitename = site
        startUp.PublishToMenu.DropDownItems(0).PerformClick()
        ' DOM\bob is split at the backslash into the domain and the user name of the service's
        ' credentials.
        Dim login As Net.NetworkCredential = WSJobs.Credentials
        Assert.Equal({"DOM", "bob", "pw"}, {login.Domain, login.UserName, login.Password})
        Assert.Empty(dialogs.Messages)

        ' Cancel keeps the servers as they were.
        dialogs.OnDialog = AddressOf AddDeleteAndCancel
        startUp.ConfigureToolStripMenuItem.PerformClick()
        Assert.Equal({site}, mySettings.Client.Servers.Select(Function(s) s.Sitename))
    End Sub

    <Fact>
    Public Sub NotificationOptionsCheckOneLevelAndQuitSavesIt()
        ' The three notification entries run all, warnings, errors, for levels 3, 2 and 1. Level 1
        ' therefore checks the third entry.
        Start(1, Server(site))
        Assert.True(startUp.ShowErrorNotificationsToolStripMenuItem.Checked)
        startUp.ShowWarningNotificationsToolStripMenuItem.PerformClick()
        Assert.Equal({False, True, False}, startUp.NotificationOptionsToolStripMenuItem.DropDownItems.Cast(Of ToolStripMenuItem).Select(Function(i) i.Checked))
        Assert.Equal(2, mySettings.Client.NotificationLevel)
        startUp.ShowAllNotificationsToolStripMenuItem.PerformClick()
        Assert.Equal(3, mySettings.Client.NotificationLevel)
        startUp.ShowErrorNotificationsToolStripMenuItem.PerformClick()
        Assert.Equal({False, False, True}, startUp.NotificationOptionsToolStripMenuItem.DropDownItems.Cast(Of ToolStripMenuItem).Select(Function(i) i.Checked))
        ' Quit saves the last level chosen, which is errors (1), and disposes the tray form.
        startUp.QuitToolStripMenuItem.PerformClick()
        Assert.Equal(1, Saved.NotificationLevel)
        Assert.True(startUp.IsDisposed)
    End Sub

    ' Adds a tracked job at stage 0, runs one check and gives the balloon's title ("" for none).
    Private Function Check(ByVal jobID As Integer, Optional ByVal track As Boolean = False) As String
        ' The job ID is the key, and Contains later looks it up as a string.
        If track Then CurrentJobs.Add(New CurrentJob With {.JobID = jobID, .Stage = 0}, jobID)
        ' The title is cleared first, so a balloon from an earlier check is not read as a new one.
        startUp.NotifyIcon1.BalloonTipTitle = ""
        ' Runs the timer's handler once, so the result does not depend on when the timer fires.
        CallPrivate(startUp, "CheckNotifications_Tick", Nothing, EventArgs.Empty)
        Return startUp.NotifyIcon1.BalloonTipTitle
    End Function

    <Fact>
    Public Sub NotificationsShowABalloonForEachNewAuditRowByLevel()
        Start(3, Server(site))
        ' The timer checks every second; clicking the balloon opens the job's details.
        Audit(11, 1, 3)
        ' Job 11 is tracked only after its audit row exists, so the running timer finds that step
        ' within the five seconds allowed.
        CurrentJobs.Add(New CurrentJob With {.JobID = 11}, 11)
        Assert.True(Dialogs.WaitFor(Function() startUp.NotifyIcon1.BalloonTipTitle = "Information", 5000))
        Assert.Equal("A step of this Job completed. JobID=11. Step=1. Click here for more details.", startUp.NotifyIcon1.BalloonTipText)
        Assert.Equal(ToolTipIcon.Info, startUp.NotifyIcon1.BalloonTipIcon)
        ' The timer is stopped so that only the direct checks below look at the audit.
        startUp.CheckNotifications.Enabled = False
        Dim details As Integer
        ' The details form is closed inside the handler, which lets the balloon-click call return.
        dialogs.OnDialog = Sub(shown As Form)
                               details = CType(shown, FormJobDetails).JobID
                               shown.Close()
                           End Sub
        CallPrivate(startUp, "NotifyIcon1_BalloonTipClicked", Nothing, EventArgs.Empty)
        Assert.Equal(11, details)
        Assert.Empty(dialogs.Messages)

        ' Level 3: a seen step gives nothing more, a warning and an error each their balloon; an error ends tracking.
        Assert.Equal("", Check(11))
        Audit(11, 2, 2)
        Assert.Equal("Warning", Check(11))
        Assert.Equal(ToolTipIcon.Warning, startUp.NotifyIcon1.BalloonTipIcon)
        Audit(11, 3, 1)
        Assert.Equal("Job Failed", Check(11))
        Assert.Equal(ToolTipIcon.Error, startUp.NotifyIcon1.BalloonTipIcon)
        ' The error also ends tracking, so job 11 is no longer found under its key.
        Assert.False(CurrentJobs.Contains("11"))
        ' The job type's last step finishes the job.
        For stepID As Integer = 1 To WSJobs.MaximumSubActionStep("Publish Form Template")
            Audit(12, stepID, 3)
        Next
        ' Job 12 is tracked only now, at stage 0, and a single check sees its last step and ends
        ' the job.
        Assert.Equal("Information", Check(12, True))
        Assert.StartsWith("A Job has Completed. JobID=12. Click", startUp.NotifyIcon1.BalloonTipText)
        Assert.False(CurrentJobs.Contains("12"))

        ' Level 2 drops steps, level 1 warnings too; errors always show.
        mySettings.Client.NotificationLevel = 2
        Audit(13, 1, 3)
        ' At level 2 a plain step gives no balloon, but the warning that follows does.
        Assert.Equal("", Check(13, True))
        Audit(13, 2, 2)
        Assert.Equal("Warning", Check(13))
        mySettings.Client.NotificationLevel = 1
        Audit(14, 1, 2)
        ' At level 1 even a warning gives none, while the error after it still does.
        Assert.Equal("", Check(14, True))
        Audit(14, 2, 1)
        Assert.Equal("Job Failed", Check(14))
    End Sub

    <Fact>
    Public Sub ShowStatusListsJobsByFilterSortsAndOpensDetails()
        ' Job 21 has a step and then an error, from another source on PC2. Job 22 completed, with
        ' Audit's default source on PC1.
        Audit(21, 1, 3, "bob", "PC2")
        Audit(21, 2, 1, "bob", "PC2")
        Audit(22, 1, 3, "alice", "PC1", "Job Completed Successfully")
        Start(3, Server(site))
        startUp.ShowStatusToolStripMenuItem.PerformClick()
        Dim history As FormAuditHistory = Application.OpenForms.OfType(Of FormAuditHistory).Single
        Assert.True(history.Visible)
        ' Here the first row added belongs to job 21, and its source and computer come first in
        ' the combos, with All last.
        Assert.Equal({"bob", "alice", "All"}, history.UsersCombo.Items.Cast(Of String))
        Assert.Equal({"PC2", "PC1", "All"}, history.ClientCombo.Items.Cast(Of String))
        Assert.Equal("All", history.JobTypeCombo.Text)
        Dim rows As Func(Of String()) = Function() history.listViewActions.Items.Cast(Of ListViewItem).Select(Function(i) String.Join(",", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(5).Select(Function(s) s.Text))).ToArray
        Assert.Equal({"21,21,Job21.xsn,bob,PC2", "22,22,Job22.xsn,alice,PC1"}, rows())
        Assert.Equal({0, 2}, history.listViewActions.Items.Cast(Of ListViewItem).Select(Function(i) i.ImageIndex))
        Assert.Equal({System.Drawing.Color.LightGreen, System.Drawing.Color.Magenta}, {history.listViewActions.Items(0).SubItems(7).BackColor, history.listViewActions.Items(0).SubItems(8).BackColor})
        Assert.Equal(System.Drawing.Color.Green, history.listViewActions.Items(1).SubItems(7).BackColor)

        ' Index 1 is job 22's source, so the refresh keeps only that job.
        history.UsersCombo.SelectedIndex = 1
        history.Refresh.PerformClick()
        Assert.Equal({"22,22,Job22.xsn,alice,PC1"}, rows())
        ' Index 2 is All for users, and client 0 is PC2, which leaves only job 21.
        history.UsersCombo.SelectedIndex = 2
        history.ClientCombo.SelectedIndex = 0
        history.Refresh.PerformClick()
        Assert.Equal({"21,21,Job21.xsn,bob,PC2"}, rows())
        history.ClientCombo.SelectedIndex = 2
        ' Job 22's rows are moved ten days back, so a five-day history leaves it out and thirty
        ' days brings it back.
        TestServers.Query("Update Audit Set DateTime = @p0 Where JobID = 22", Now.AddDays(-10))
        history.DaysHistory.Text = "5"
        history.Refresh.PerformClick()
        Assert.Equal({"21,21,Job21.xsn,bob,PC2"}, rows())
        history.DaysHistory.Text = "30"
        history.AutoRefresh.PerformClick()
        Assert.True(history.timerRefreshAudit.Enabled)
        ' A 100 ms interval lets the wait see a refresh made by the timer itself.
        history.timerRefreshAudit.Interval = 100
        Assert.True(Dialogs.WaitFor(Function() rows().Length = 2))
        history.AutoRefresh.PerformClick()
        Assert.False(history.timerRefreshAudit.Enabled)

        ' Column 3 holds the source. Sorted as text, job 22's source comes before job 21's, so 22
        ' is listed first.
        CallPrivate(history, "listViewActions_ColumnClick", Nothing, New ColumnClickEventArgs(3))
        Assert.IsType(Of ListViewItemComparer)(history.listViewActions.ListViewItemSorter)
        Assert.Equal({"22", "21"}, history.listViewActions.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        ' A refresh lists every job again, in the sorted column's order.
        history.Refresh.PerformClick()
        Assert.Equal({"22,22,Job22.xsn,alice,PC1", "21,21,Job21.xsn,bob,PC2"}, rows())

        Dim details As New List(Of String)
        dialogs.OnDialog = Sub(shown As Form)
                               Dim form As FormJobDetails = shown
                               details.AddRange({form.JobID.ToString, form.txtFilename.Text, form.txtUser.Text, form.JobListView.Items.Count.ToString})
                               shown.Close()
                           End Sub
        ' Item 1 is job 21 because the list stays sorted by that column after the refresh.
        history.listViewActions.Items(1).Selected = True
        CallPrivate(history, "listViewActions_DoubleClick", Nothing, EventArgs.Empty)
        ' Job 21 has two audit rows, so its details list two entries.
        Assert.Equal({"21", "Job21.xsn", "bob", "2"}, details)
        Assert.Empty(dialogs.Messages)
    End Sub

    ' 007 as a library's caller joins it. 008 holds classes of the same full names, so 007 is loaded from its own
    ' build output and reached only through the types it exports.
    <Fact>
    Public Sub LibraryCallerGivesTheFormsItsClientAndTheyListTheJobs()
        ' Both rows use Audit's default source and computer, which the history row below shows.
        Audit(31, 1, 3)
        Audit(31, 2, 1)
        ' LoadFrom throws FileNotFoundException when that build output does not exist.
        Dim library As String = Path.Combine(TestServers.PartFolder("007_WindowsApplication1"), "src", "bin", "Debug", "net48", "007_WindowsApplication1.dll")
        Dim exported As Type() = Assembly.LoadFrom(library).GetExportedTypes
        ' Finds an exported type by its name within the WindowsApplication1 namespace. Single
        ' throws when none matches, or when more than one does.
        Dim part As Func(Of String, Type) = Function(name) exported.Single(Function(t) t.FullName = "WindowsApplication1." & name)
        ' Members of 007's types are reached late-bound through Object, since this project cannot
        ' name those types at compile time.
        Dim client As Object = Activator.CreateInstance(part("com.synovio.portal.Jobs"))
        client.Url = site & "/_Layouts/InfoPathHelper/Jobs.asmx"
        ' ClientFunctions.WSJobs is a shared field, so setting it gives each 007 form created
        ' below this client.
        part("ClientFunctions").GetField("WSJobs").SetValue(Nothing, client)

        Dim history As Form = Activator.CreateInstance(part("FormAuditHistory"))
        history.Show()
        ' Single holds because the constructor emptied the audit, leaving only job 31's rows.
        Dim job As ListViewItem = CType(history.Controls("listViewActions"), ListView).Items.Cast(Of ListViewItem).Single
        Assert.Equal({"31", "31", "Job31.xsn", "alice", "PC1"}, job.SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(5).Select(Function(s) s.Text))
        Assert.Equal({System.Drawing.Color.LightGreen, System.Drawing.Color.Magenta}, {job.SubItems(7).BackColor, job.SubItems(8).BackColor})
        Dim details As Object = Activator.CreateInstance(part("FormJobDetails"))
        details.JobID = 31
        details.Show()
        Assert.Equal({"Job31.xsn", "alice", "2"}, {details.Controls("txtFilename").Text, details.Controls("txtUser").Text, CType(details.Controls("JobListView"), ListView).Items.Count.ToString})
        ' A step that returned no text is listed too.
        Audit(32, 1, 3, results:="")
        details = Activator.CreateInstance(part("FormJobDetails"))
        details.JobID = 32
        details.Show()
        Assert.Equal(1, CType(details.Controls("JobListView"), ListView).Items.Count)

        ' Cancel leaves the caller's servers as they were.
        Dim servers As New List(Of WebServers)({Server(site)})
        Dim configure As Object = Activator.CreateInstance(part("FormConfigureClient"))
        configure.thisServers = servers
        dialogs.OnDialog = AddressOf AddDeleteAndCancel
        configure.ShowDialog()
        Assert.Equal({site}, servers.Select(Function(s) s.Sitename))

        ' Templates are listed oldest first, by date and not by month name; two written in the same second are both listed.
        Template("jan.xsn", New Date(2020, 1, 15))
        Template("feb.xsn", New Date(2020, 2, 15))
        Template("twin.xsn", New Date(2020, 2, 15))
        ' The values of the returned dictionary are full paths, in the order listed.
        Dim files As IDictionary(Of String, String) = part("ClientFunctions").GetMethod("GetFiles").Invoke(Nothing, {forms, Nothing})
        ' Sorted by name, feb.xsn would come before jan.xsn, so jan.xsn coming first shows
        ' ordering by date. twin.xsn has the same time as feb.xsn and is still listed.
        Assert.Equal({"jan.xsn", "feb.xsn", "twin.xsn"}, files.Values.Select(Function(f) Path.GetFileName(f)))
    End Sub

    <Fact>
    Public Sub MonitorFolderSetsTheFormsPathAndQuitSavesIt()
        Dim other As String = Path.Combine(forms, "other")
        Directory.CreateDirectory(other)
        Start(3, Server(site))
        ' The folder is chosen in advance, so the handler only has to press the dialog's OK
        ' button.
        startUp.FolderBrowserDialog1.SelectedPath = other
        ' First throws if the dialog shown has no button labelled OK.
        dialogs.OnDialog = Sub(shown As Form) shown.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
        Click(startUp.ContextMenuStrip1.Items("SnoopFolder"))
        Assert.Equal(other, mySettings.Client.FormsPath)
        startUp.QuitToolStripMenuItem.PerformClick()
        Assert.Equal(other, Saved.FormsPath)
    End Sub

    <Fact>
    Public Sub AuditHistorySortsTheStartColumnByDayAndTimeAndOthersAsText()
        ' The same text goes into columns 3 and 5, so one pair of items can be compared once by
        ' start time and once as text.
        Dim item As Func(Of String, ListViewItem) = Function(text) New ListViewItem({"", "1", "a.xsn", text, "PC1", text, "0:01"})
        Dim byStart As New ListViewItemComparer(5)
        ' By start, 05 Dec 10:00 comes before 15 Dec 09:00, so the day counts before the time of
        ' day.
        Assert.True(byStart.Compare(item("05 Dec 10:00:00"), item("15 Dec 09:00:00")) < 0)
        ' On the same day, the later time sorts after the earlier one.
        Assert.True(byStart.Compare(item("15 Dec 10:00:00"), item("15 Dec 09:00:00")) > 0)
        Assert.Equal(0, byStart.Compare(item("15 Dec 09:00:00"), item("15 Dec 09:00:00")))
        ' Column 3 compares as plain text, where '15' sorts after '05' because '1' comes after
        ' '0'.
        Assert.True(New ListViewItemComparer(3).Compare(item("15 Dec 09:00:00"), item("05 Dec 10:00:00")) > 0)
    End Sub

    <Fact>
    Public Sub GetFilesListsTemplatesOfAllSubfoldersNewestFirst()
        Template("old.xsn", Now.AddHours(-2))
        Template("deep/er/NEW.XSN", Now)
        Template("deep/mid.xsn", Now.AddHours(-1))
        ' notes.txt is the newest file, but it is not a template and is left out. NEW.XSN counts
        ' despite its upper-case extension, two folders down.
        Template("notes.txt", Now.AddMinutes(1))
        Assert.Equal({"NEW.XSN", "mid.xsn", "old.xsn"}, GetFiles(forms, Nothing).Values.Select(Function(f) Path.GetFileName(f)))
        ' A folder that does not exist gives Nothing, not an empty list.
        Assert.Null(GetFiles(Path.Combine(forms, "missing"), Nothing))
        ' Two templates written at the same moment are both listed.
        Template("deep/twin.xsn", File.GetLastWriteTime(Path.Combine(forms, "deep/mid.xsn")))
        ' twin.xsn has the same time as mid.xsn and is listed right after it.
        Assert.Equal({"NEW.XSN", "mid.xsn", "twin.xsn", "old.xsn"}, GetFiles(forms, Nothing).Values.Select(Function(f) Path.GetFileName(f)))
    End Sub
End Class
