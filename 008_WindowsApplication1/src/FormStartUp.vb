' Runs the program as a single-instance tray icon. On load it refuses to start a second copy,
' loads the client settings, and reads the user's open jobs from the jobs web service into
' CurrentJobs. It then builds the context menu's three dynamic parts: recent form files, job types
' and publish-to servers. The CheckNotifications timer starts last and polls each tracked job's
' audit trail, raising balloon tips and dropping failed or finished jobs. mySettings, WSJobs and
' CurrentJobs are shared by every handler, so they must be set in Load before the menus are built
' or the timer runs.
Imports System.Threading

Public Class FormStartUp

    ''' <summary>
    ''' Shown during Load and hidden there only if its finishedLoading flag is already set.
    ''' </summary>
    Private splashScreen As SplashScreen1
    ''' <summary>
    ''' Kept in a field so the byte lock taken in Load lasts as long as the form does.
    ''' </summary>
    Private appLock As IO.FileStream
    Public Function GetUserName() As String
        If TypeOf My.User.CurrentPrincipal Is Security.Principal.WindowsPrincipal Then

            Dim parts() As String = Split(My.User.Name, "\")
            Return parts(1)
        Else
            Return My.User.Name
        End If
    End Function

    ''' <summary>
    ''' The order matters: instance check, then splash, then settings, then the job list, then the
    ''' menus, and the timer last, because each later step reads state set by an earlier one.
    ''' </summary>
    Private Sub StartUp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Makes My.User reflect the Windows account before anything below reads a user name.
            My.User.InitializeWithWindowsUser()

            ' firstInstance receives the constructor's createdNew result, so it is True only when
            ' this call created the session-local mutex.
            AppMutex = New Mutex(False, "Local\" & My.Application.Info.Title, firstInstance)
            ' Mono's named mutexes are seen only inside one process, so a lock on a file finds another copy.
            appLock = New IO.FileStream(IO.Path.Combine(IO.Path.GetTempPath(), My.Application.Info.Title & ".lock"), IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
            ' FileShare.ReadWrite lets a second copy open the file, so a running copy is detected
            ' by the byte lock failing with IOException rather than by the open failing.
            Try
                appLock.Lock(0, 1)
            Catch ex As IO.IOException
                firstInstance = False
            End Try

            ' A second copy leaves before any splash, menu or timer exists.
            If firstInstance = False Then
                Application.Exit()
                Exit Sub
            End If

            'set up splashscreen:
            splashScreen = New SplashScreen1
            splashScreen.Show()

            ' A fresh User object whose Name is read below to ask for this user's jobs.
            Dim myUser As New ApplicationServices.User

            WSJobs = New com.synovio.portal.Jobs

            mySettings = New InfoPathHelperSettings.AppSettings
            ' Settings must be loaded here because SetCredentials, the menu builders and the
            ' notification level lookup all read mySettings.Client.
            mySettings.LoadClientSettings()

            ' Places the form at the bottom-right corner of the primary screen, past its edge, so
            ' only the tray icon is seen.
            Me.Top = Screen.PrimaryScreen.Bounds.Height
            Me.Left = Screen.PrimaryScreen.Bounds.Width
            ' A failure only warns; startup carries on and the menus reflect the service state
            ' through WebServiceBroken.
            If (SetCredentials() = False) Then
                MsgBox("The Server Settings are incorrect, or the server is currently unavailable." & Chr(13) & Chr(10) & "Please set the web site that the forms will be published to.", MsgBoxStyle.Critical)
            End If

            Try
                Dim jobsList As String
                ' An empty user name is sent as "User".
                jobsList = WSJobs.GetCurrentJobs(IIf(myUser.Name = "", "User", myUser.Name))
                ' A blank reply means no open jobs, so no XML is parsed.
                If (jobsList.Trim.Length > 0) Then
                    Dim jobsXML As New Xml.XmlDocument
                    jobsXML.LoadXml(jobsList)
                    ' LastChild is the root element; each of its children is one job whose ID and
                    ' CurrentAction text nodes are read.
                    For i As Integer = 0 To jobsXML.LastChild.ChildNodes.Count - 1
                        Dim newJob As New CurrentJob
                        newJob.JobID = jobsXML.LastChild.ChildNodes(i).SelectSingleNode("ID").LastChild.Value
                        newJob.Stage = jobsXML.LastChild.ChildNodes(i).SelectSingleNode("CurrentAction").LastChild.Value
                        ' Keyed by JobID so the timer can later find and remove a job by its ID;
                        ' any parse or Add failure is swallowed by the empty Catch, leaving the
                        ' jobs added so far.
                        CurrentJobs.Add(newJob, newJob.JobID)

                    Next
                End If

            Catch ex As Exception

            End Try

            NotifyIcon1.Icon = New System.Drawing.Icon(notificationIconFilename)

            NotifyIcon1.ContextMenuStrip = ContextMenuStrip1
            NotifyIcon1.Visible = True
            NotifyIcon1.Text = "InfoPath Publisher Tool"
            ' The three menu builders need mySettings and WSJobs, which were set above.
            AddFileActions()
            AddJobActions()
            AddPublishToActions()
            ShowStatusToolStripMenuItem.Enabled = Not WebServiceBroken
            'mark the correct notification level selected
            Dim optionsMenu As ToolStripMenuItem
            optionsMenu = ContextMenuStrip1.Items("NotificationOptionsToolStripMenuItem")
            Dim levelItem As ToolStripMenuItem
            ' The drop-down items run in reverse order of the level value, so the item index is 3
            ' minus the level; a level outside the items' range throws into the outer Catch.
            levelItem = optionsMenu.DropDownItems(3 - mySettings.Client.NotificationLevel)
            levelItem.Checked = True
            ' The flag is shared with the splash form: if it is already set, Load hides and
            ' releases the splash; otherwise Load sets it and leaves the splash showing.
            If splashScreen.finishedLoading = True Then
                'close down the splashscreen:
                splashScreen.Hide()
                splashScreen = Nothing
            Else
                splashScreen.finishedLoading = True
            End If

            ' Polling starts only after the job list, settings and menus are ready.
            CheckNotifications.Enabled = True
        Catch ex As Exception
            ' Any startup failure is reported with its stack trace; the form is not closed here.
            MsgBox("There was an error starting this program. " & Chr(13) & Chr(10) & ex.Message & Chr(13) & Chr(10) & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' mySettings can still be Nothing when a second copy exits early or Load fails before the
    ''' settings load, hence the check.
    ''' </summary>
    Private Sub FormStartUp_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not mySettings Is Nothing Then
            mySettings.SaveClientSettings()
        End If
        ' Mono's finaliser of a shown tray icon fails once the display connection is closed.
        NotifyIcon1.Visible = False
    End Sub
    ''' <summary>
    ''' Each tick walks CurrentJobs from index 1, fetches each job's audit XML and raises at most
    ''' one error, warning or information balloon per job, choosing in that order. It then tests
    ''' whether the job reached its last step. Any exception ends the whole tick, and the next tick
    ''' starts again from the first job.
    ''' </summary>
    Private Sub CheckNotifications_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckNotifications.Tick
        Dim lastJob As CurrentJob
        Dim auditInfo As String
        Dim notify As Xml.XmlNode
        Try
            Dim maxJobs As Integer = CurrentJobs.Count
            Dim auditXML As New Xml.XmlDocument
            ' The For bound is fixed when the loop starts, so maxJobs is refreshed after removals
            ' and re-checked on the next line.
            For i As Integer = 1 To maxJobs
                If i <= maxJobs Then
                    ' CurrentJobs is indexed from 1; a removal shifts every later job down by one
                    ' index.
                    lastJob = CurrentJobs(i) 'get the last job for the element
                    auditInfo = WSJobs.GetAuditInfo(lastJob.JobID)
                    ' The same XmlDocument is reused; LoadXml replaces its previous content.
                    auditXML.LoadXml(auditInfo)
                    If auditXML.LastChild.ChildNodes.Count > 0 Then
                        'Look for any new errors since last notify:
                        notify = auditXML.SelectSingleNode("//Contact[Notification=" & Val(enumNotifcationLevel.Errors).ToString & "]")
                        ' And evaluates both sides; the comparison relies on the enum's ordering,
                        ' so any level at or above Errors shows failures.
                        If Not IsNothing(notify) And mySettings.Client.NotificationLevel >= enumNotifcationLevel.Errors Then
                            DisplayNotification("Job Failed", "There was an error with this Job", notify("JobID").LastChild.Value, notify("ActionID").LastChild.Value, enumNotifcationLevel.Errors)
                            'We just get notified of a failed Job hence remove this job from the list of jobs to check
                            CurrentJobs.Remove(notify("JobID").LastChild.Value)

                        Else
                            'look for any warnings or sub job completions
                            'lastJob and this job are different so look for a new audit for the same jobid greater than the one already recorded for this job
                            notify = auditXML.SelectSingleNode("//Contact[(Notification=" & Val(enumNotifcationLevel.Warnings).ToString & " and ActionID > " & lastJob.Stage.ToString & ")]")
                            If Not IsNothing(notify) And mySettings.Client.NotificationLevel >= enumNotifcationLevel.Warnings Then
                                DisplayNotification("Warning", "There was a warning with one step of this Job", notify("JobID").LastChild.Value, notify("ActionID").LastChild.Value, enumNotifcationLevel.Warnings)
                                'record the highest notification seen in the currentjobs collection
                                lastJob.Stage = notify("ActionID").LastChild.Value
                            Else
                                'look for any notifications
                                notify = auditXML.SelectSingleNode("//Contact[(Notification=" & Val(enumNotifcationLevel.All).ToString & " and ActionID > " & lastJob.Stage.ToString & ")]")
                                ' Step completions are shown only when the level is exactly All.
                                If Not IsNothing(notify) And mySettings.Client.NotificationLevel = enumNotifcationLevel.All Then
                                    DisplayNotification("Information", "A step of this Job completed", notify("JobID").LastChild.Value, notify("ActionID").LastChild.Value, enumNotifcationLevel.All)
                                    'record the highest notification seen in the currentjobs collection
                                    lastJob.Stage = notify("ActionID").LastChild.Value
                                End If
                            End If

                        End If
                        'now check again for last digit being maxnumber for the job in its jobtypename
                        Dim laterAudits As Xml.XmlNodeList = auditXML.SelectNodes("//Contact[ActionID >= " & lastJob.Stage.ToString & "]")
                        If Not IsNothing(laterAudits) AndAlso laterAudits.Count > 0 AndAlso CurrentJobs.Contains(lastJob.JobID) Then
                            ' The last selected row in document order is compared with the job
                            ' type's final step, for example rows with ActionID 3 and 4 and a
                            ' maximum of 4 mean the job is complete.
                            Dim max As Integer = WSJobs.MaximumSubActionStep(laterAudits(0)("JobTypeName").LastChild.Value)
                            If laterAudits(laterAudits.Count - 1)("ActionID").LastChild.Value = max Then
                                ' ActionID 0 makes DisplayNotification leave the Step part out of
                                ' the balloon text.
                                DisplayNotification("Information", "A Job has Completed", laterAudits(0)("JobID").LastChild.Value, 0, enumNotifcationLevel.All)
                                CurrentJobs.Remove(laterAudits(0)("JobID").LastChild.Value)
                            End If
                        End If
                        ' Keeps the i <= maxJobs test in step with removals made during this pass.
                        maxJobs = CurrentJobs.Count
                    End If
                Else
                    Exit For 'have been through the collection a second time whilst completing this sub so any more collection entries discovered since this subroutine started will be looked at by the next scheduled run 
                End If
            Next
        Catch ex As Exception
            ' Failures go to the event log under the source "InfoPath Publisher" with event id
            ' 6276 instead of a message box, since this runs unattended.
            EventLog.WriteEntry("InfoPath Publisher", ex.Message & Chr(13) & Chr(10) & ex.StackTrace, System.Diagnostics.EventLogEntryType.Error, 6276)
        End Try
    End Sub
    ''' <summary>
    ''' NotifyIcon1.Tag holds the JobID written by DisplayNotification. ShowDialog blocks until the
    ''' details form closes and the field is then cleared, so a second click while it is open only
    ''' focuses the existing form.
    ''' </summary>
    Private Sub NotifyIcon1_BalloonTipClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.BalloonTipClicked
        If IsNothing(currentJobDetails) Then
            currentJobDetails = New FormJobDetails
            currentJobDetails.JobID = CInt(NotifyIcon1.Tag)
            currentJobDetails.ShowDialog()
            currentJobDetails = Nothing
        Else
            currentJobDetails.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Double-click opens the audit history only while the web service is usable; a minimised
    ''' window is restored first.
    ''' </summary>
    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        If Not WebServiceBroken Then
            If FormAuditHistory.WindowState = FormWindowState.Minimized Then FormAuditHistory.WindowState = FormWindowState.Normal
            FormAuditHistory.Show()
            FormAuditHistory.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The three level handlers keep exactly one level item checked; the new level is persisted
    ''' when SaveClientSettings runs on quit or close.
    ''' </summary>
    Private Sub ShowAllNotificationsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowAllNotificationsToolStripMenuItem.Click
        mySettings.Client.NotificationLevel = enumNotifcationLevel.All
        ShowAllNotificationsToolStripMenuItem.Checked = True
        ShowWarningNotificationsToolStripMenuItem.Checked = False
        ShowErrorNotificationsToolStripMenuItem.Checked = False


    End Sub
    Private Sub ShowWarningNotificationsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowWarningNotificationsToolStripMenuItem.Click
        mySettings.Client.NotificationLevel = enumNotifcationLevel.Warnings
        ShowAllNotificationsToolStripMenuItem.Checked = False
        ShowWarningNotificationsToolStripMenuItem.Checked = True
        ShowErrorNotificationsToolStripMenuItem.Checked = False
    End Sub
    Private Sub ShowErrorNotificationsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowErrorNotificationsToolStripMenuItem.Click
        mySettings.Client.NotificationLevel = enumNotifcationLevel.Errors
        ShowAllNotificationsToolStripMenuItem.Checked = False
        ShowWarningNotificationsToolStripMenuItem.Checked = False
        ShowErrorNotificationsToolStripMenuItem.Checked = True
    End Sub
    ''' <summary>
    ''' Unlike the double-click, no service check is made here, because the menu item is disabled
    ''' whenever WebServiceBroken is set.
    ''' </summary>
    Private Sub ShowStatusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowStatusToolStripMenuItem.Click
        If FormAuditHistory.WindowState = FormWindowState.Minimized Then FormAuditHistory.WindowState = FormWindowState.Normal
        FormAuditHistory.Show()
        FormAuditHistory.Focus()
    End Sub
    ''' <summary>
    ''' Close also raises FormClosing, which saves the settings again.
    ''' </summary>
    Private Sub QuitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuitToolStripMenuItem.Click
        mySettings.SaveClientSettings()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Radio-style behaviour for the job type drop-down: only names starting with "JobTypes" are
    ''' handled, and the clicked item becomes the only checked one.
    ''' </summary>
    Private Sub JobTypesMenu_Clicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)
        If e.ClickedItem.Name.StartsWith("JobTypes") Then
            Dim item As ToolStripMenuItem
            Dim parent As ToolStripMenuItem
            parent = ContextMenuStrip1.Items("JobTypesMenu")
            For Each item In parent.DropDownItems
                If item.Name = e.ClickedItem.Name Then
                    item.Checked = True
                Else

                    item.Checked = False
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' File items are named "1" to "5" by AddFileActions, so Val of the name picks them out; other
    ''' names such as "SnoopFolder" give 0 and fall to the Else branch. A file item's Tag holds the
    ''' template path.
    ''' </summary>
    Private Sub ContextMenuStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        Dim myProperties As New InfoPathHelperSettings.PropertyBag
        Dim Menuitem As Integer
        Menuitem = CInt(Val(e.ClickedItem.Name))

        If Menuitem > 0 And Menuitem < 6 Then
            ' AddFile returning False is treated as the template being open in InfoPath.
            If Not myProperties.AddFile(e.ClickedItem.Tag) Then
                MsgBox("The file: " + e.ClickedItem.Tag + " is locked. Please switch to InfoPath and close the file (Alt-F C) and try again.", MsgBoxStyle.Information)
                Exit Sub
            End If
            If MsgBox("Do you wish to publish the Template:" + e.ClickedItem.Tag, MsgBoxStyle.OkCancel, "Publish Form") = MsgBoxResult.Ok Then
                Dim messages As String

                messages = ""
                ' CurrentServer is an index into the Servers list, matching the Tags set by
                ' AddPublishToActions.
                myProperties.Add("URL", mySettings.Client.Servers(mySettings.Client.CurrentServer).Sitename)
                myProperties.Add("Status", "New Job")
                myProperties.Add("Source", IIf(myLogin.Name = "", "User", myLogin.Name))
                myProperties.Add("Server", myComputer.Name)
                Dim properties As String
                properties = myProperties.Serialised

                Debug.Print(properties)
                Dim newJob As New CurrentJob
                ' messages starts empty, and a non-empty value after AddJob is read as XML naming
                ' a duplicate form that was removed.
                newJob.JobID = WSJobs.AddJob(mySettings.Client.JobType, properties, messages)
                ' Stage 0 makes every audit row with a positive ActionID eligible for warning and
                ' step notifications.
                newJob.Stage = 0
                CurrentJobs.Add(newJob, newJob.JobID)

                If messages.Length > 0 Then
                    Dim messagesXML As New Xml.XmlDocument
                    messagesXML.LoadXml(messages)
                    DisplayNotification("Duplicate Removed", "Older duplicate form has been deleted as newer form being published", messagesXML.LastChild("JobID").LastChild.Value, 0, enumNotifcationLevel.All)
                End If
            End If
        Else
            If e.ClickedItem.Name = "SnoopFolder" Then
                FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.MyComputer
                FolderBrowserDialog1.Description = "Select a Folder to scan for InfoPath Form Templates. The Folders subfolders will be scanned as well."
                If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The new folder is first listed the next time the menu opens, through
                    ' ContextMenuStrip1_Opening.
                    mySettings.Client.FormsPath = FolderBrowserDialog1.SelectedPath
                End If
            End If

        End If

    End Sub
    ''' <summary>
    ''' Centres the form on the primary screen; for example, a 1080-pixel-high screen and a
    ''' 300-pixel form give Top = 390.
    ''' </summary>
    Private Sub ShowTestFormToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.Top = (Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2
        Me.Left = (Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2


    End Sub
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Rebuilt on every opening so the list follows the current contents of the forms folder.
        AddFileActions()


    End Sub
    ''' <summary>
    ''' The server list round-trips through the dialog, then the publish-to drop-down is rebuilt
    ''' from the edited list.
    ''' </summary>
    Private Sub ConfigureToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigureToolStripMenuItem.Click
        Dim dialog As New FormConfigureClient
        dialog.thisServers = mySettings.Client.Servers
        dialog.ShowDialog()
        mySettings.Client.Servers = dialog.thisServers
        AddPublishToActions()
    End Sub
    ''' <summary>
    ''' Attached by AddJobActions. sender is late-bound, and its Owner is the drop-down holding the
    ''' job types. Items that are not ToolStripMenuItem fail the cast and are skipped by the empty
    ''' Catch. The clicked Tag, a job type ID, becomes the saved JobType.
    ''' </summary>
    Private Sub JobTypesToolStripDropDownItem_Clicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        For i As Integer = 0 To sender.Owner.Items.count - 1
            Try
                Dim item As ToolStripMenuItem = sender.Owner.Items(i)
                If Not IsNothing(item.Tag) AndAlso item.Tag = sender.tag Then
                    item.Checked = True
                    mySettings.Client.JobType = item.Tag

                Else
                    item.Checked = False
                End If
            Catch ex As Exception

            End Try
        Next
    End Sub
    ''' <summary>
    ''' Attached by AddPublishToActions; Tag is the server's index. Choosing a server re-runs
    ''' SetCredentials and rebuilds the file items so their enabled state follows WebServiceBroken.
    ''' </summary>
    Private Sub PublishToToolStripDropDownItem_Clicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        For i As Integer = 0 To sender.Owner.Items.count - 1
            Try
                Dim item As ToolStripMenuItem = sender.Owner.Items(i)
                If Not IsNothing(item.Tag) AndAlso item.Tag = sender.tag Then
                    item.Checked = True
                    mySettings.Client.CurrentServer = item.Tag
                    If (SetCredentials() = False) Then
                        MsgBox("The Server Settings are incorrect, or the server is currently unavailable.", MsgBoxStyle.Critical)

                    End If
                    AddFileActions()
                    ShowStatusToolStripMenuItem.Enabled = Not WebServiceBroken
                Else
                    item.Checked = False

                End If
            Catch ex As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Raises one balloon tip. NotifyIcon1.Tag keeps the JobID for the balloon click handler, and
    ''' the level chooses the balloon icon.
    ''' </summary>
    Private Function DisplayNotification(ByVal Title As String, ByVal Description As String, ByVal JobID As Integer, ByVal ActionID As Integer, ByVal NotificationLevel As enumNotifcationLevel) As Integer
        Dim message As String
        message = "Last Message:" & Title & " - " & Description
        ' NotifyIcon.Text accepts at most 63 characters, so a longer text is cut to 60 characters
        ' plus "..", giving 62.
        If message.Length > 63 Then message = message.Substring(0, 60) & ".."
        NotifyIcon1.BalloonTipTitle = Title
        ' A JobID or ActionID of 0 is left out; for example, JobID 12 and ActionID 3 add ".
        ' JobID=12. Step=3".
        NotifyIcon1.BalloonTipText = Description & IIf(JobID > 0, ". JobID=" + JobID.ToString, "") & IIf(ActionID > 0, ". Step=" + ActionID.ToString, "") & ". Click here for more details."
        NotifyIcon1.Text = message
        NotifyIcon1.Icon = New System.Drawing.Icon(notificationIconFilename) 'reset icon
        NotifyIcon1.Tag = JobID
        Select Case NotificationLevel
            Case enumNotifcationLevel.Errors
                NotifyIcon1.BalloonTipIcon = ToolTipIcon.Error
            Case enumNotifcationLevel.Warnings
                NotifyIcon1.BalloonTipIcon = ToolTipIcon.Warning
            Case enumNotifcationLevel.All

                NotifyIcon1.BalloonTipIcon = ToolTipIcon.Info
        End Select

        NotifyIcon1.ShowBalloonTip(100)
    End Function
  
    ''' <summary>
    ''' Rebuilds the dynamic section below ToolStripSeparator1 with up to five form files from the
    ''' configured folder, followed by the "Monitor Folder..." entry. Each file item is named after
    ''' its position number, which ContextMenuStrip1_ItemClicked reads back with Val.
    ''' </summary>
    Private Sub AddFileActions()
        'this will reset the context menu to the default:
        Dim files As SortedDictionary(Of String, String)
        Dim accel As String = ""
        Const maxitems As Integer = 5

        'dynamic piece of the menu consists of files in the Forms folder and a way of adding more:
        'remove any previous forms added from the Forms folder:

        files = GetFiles(mySettings.Client.FormsPath, Nothing)
        Dim colFiles As SortedDictionary(Of String, String).ValueCollection = files.Values
        Dim i As Integer = IIf(colFiles.Count > maxitems, colFiles.Count - maxitems, 0)
        Dim separatorIndex As Integer = ContextMenuStrip1.Items.IndexOfKey("ToolStripSeparator1")
        ' Walks backwards so removals do not shift the positions still to be visited; only tagged
        ' items are removed, which are the file entries and SnoopFolder.
        For pos As Integer = ContextMenuStrip1.Items.Count - 3 To separatorIndex + 1 Step -1 'skip the last 2 menu items (SeparatorToolStripMenuItem and QuitToolStripMenuItem)
            If Not IsNothing(ContextMenuStrip1.Items(pos).Tag) Then
                ContextMenuStrip1.Items.Remove(ContextMenuStrip1.Items(pos))
            End If

        Next
        Dim fileEnumerator As System.Collections.Generic.SortedDictionary(Of String, String).ValueCollection.Enumerator = colFiles.GetEnumerator()
        ' accel is a String, so it holds "0" here and later the number of the last file item
        ' added.
        accel = 0
        ' Only the first five values in sorted key order are considered.
        For j As Integer = 1 To maxitems
            fileEnumerator.MoveNext()
            ' A blank value adds no item, so accel keeps the number of the last item actually
            ' added.
            If Not fileEnumerator.Current = "" Then
                Debug.Print(fileEnumerator.Current)
                accel = j
                Dim item As New ToolStripMenuItem
                item.Name = accel
                item.Text = accel & ") " & fileEnumerator.Current
                item.Tag = fileEnumerator.Current
                ' File items stay visible but cannot be clicked while the service is unusable.
                If WebServiceBroken Then item.Enabled = False

                ' Entry j goes at separatorIndex + j, which keeps the files in sorted order directly
                ' below ToolStripSeparator1.
                ContextMenuStrip1.Items.Insert(separatorIndex + accel, item)

            End If
        Next
        Dim item2 As New ToolStripMenuItem
        item2.Name = "SnoopFolder"
        item2.Text = "Monitor Folder..."
        ' A non-Nothing Tag lets the removal loop above delete this entry on the next rebuild.
        item2.Tag = 99

        ' Val(accel) + 1 places the entry just after the last file; with three files it goes at
        ' separatorIndex + 4.
        ContextMenuStrip1.Items.Insert(separatorIndex + Val(accel) + 1, item2)

    End Sub
    ''' <summary>
    ''' Replaces the numbered job type items at the top of the JobTypes drop-down with those
    ''' returned by the web service. Fixed items whose Tag is not numeric are kept. If the call or
    ''' the parse fails, the menu keeps only the fixed items.
    ''' </summary>
    Private Sub AddJobActions()

        Dim xmlDocument As New Xml.XmlDocument
        Dim menuItem As ToolStripMenuItem
        Dim item As Xml.XmlNode

        'First Remove any previous Jobs:
        Dim parent As ToolStripMenuItem = ContextMenuStrip1.Items("JobTypesMenu")
        For j As Integer = parent.DropDownItems.Count - 1 To 0 Step -1
            ' Counts down so each removal leaves the indexes still to be visited unchanged.
            If IsNumeric(parent.DropDownItems(j).Tag) Then parent.DropDownItems.Remove(parent.DropDownItems(j))
        Next

        Try
            Dim allJobs = WSJobs.GetJobsTypes
            xmlDocument.LoadXml(allJobs)
            Dim counter As Integer = 1
            For Each item In xmlDocument.LastChild.ChildNodes
                menuItem = New ToolStripMenuItem
                menuItem.Name = "JobTypes" & counter.ToString
                menuItem.Text = counter.ToString & ") " & item("Name").LastChild.Value
                ' The Tag holds the job type ID, which is what IsNumeric removes on the next
                ' rebuild and what JobType is compared with.
                menuItem.Tag = item("ID").LastChild.Value
                AddHandler menuItem.Click, AddressOf JobTypesToolStripDropDownItem_Clicked
                If menuItem.Tag = mySettings.Client.JobType Then menuItem.Checked = True
                ' counter - 1 inserts the types in service order ahead of the fixed items.
                parent.DropDownItems.Insert(counter - 1, menuItem)
                counter = counter + 1
            Next
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Rebuilds the numbered server items of the PublishTo drop-down from mySettings. Each item's
    ''' Tag is its index in Servers, which both the removal test and the click handler depend on.
    ''' </summary>
    Private Sub AddPublishToActions()

        Dim parent As ToolStripMenuItem = ContextMenuStrip1.Items("PublishToMenu")
        Dim menuItem As ToolStripMenuItem

        'First Remove any previous servers:
        For j As Integer = parent.DropDownItems.Count - 1 To 0 Step -1
            If IsNumeric(parent.DropDownItems(j).Tag) Then parent.DropDownItems.Remove(parent.DropDownItems(j))
        Next

        'Add servers from mysettings
        For i As Integer = 0 To mySettings.Client.Servers.Count - 1
            Dim Server As InfoPathHelperSettings.WebServers = mySettings.Client.Servers(i)
            menuItem = New ToolStripMenuItem
            menuItem.Name = Server.Sitename
            menuItem.Text = (i + 1).ToString & ") " & Server.Sitename
            menuItem.ToolTipText = "Clicking this item will check to see if the " & Server.Sitename & " server is available."
            menuItem.Tag = i
            AddHandler menuItem.Click, AddressOf PublishToToolStripDropDownItem_Clicked
            ' The item whose index equals CurrentServer is shown checked.
            If i = mySettings.Client.CurrentServer Then menuItem.Checked = True
            parent.DropDownItems.Insert(i, menuItem)
        Next
    End Sub
End Class
