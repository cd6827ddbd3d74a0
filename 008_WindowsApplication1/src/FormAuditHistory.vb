Imports System.Xml

Public Class FormAuditHistory

    Dim PreviousDays As Integer

    Private Sub AuditHistory_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        listViewActions.Items.Clear()
    End Sub

    Private Sub AuditHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim sourceList As String
            Dim xmlDoc As New XmlDocument
            Dim ComputerName As New Microsoft.VisualBasic.Devices.Computer
            Dim auditUsername As New Microsoft.VisualBasic.ApplicationServices.User

            'get all the users for filtering the list view
            sourceList = ClientFunctions.WSJobs.GetUsersFromAudit

            xmlDoc.LoadXml(sourceList)
            Dim cboitem As Int32
            ' An element with no child node has a null LastChild, which throws and lands in the
            ' Catch.
            For Each node As XmlNode In xmlDoc.SelectNodes("//Source")
                UsersCombo.Items.Add(node.LastChild.Value.ToString)
            Next
            ' "All" is added after the server values and is selected as the default.
            cboitem = UsersCombo.Items.Add("All")
            UsersCombo.SelectedIndex = cboitem

            ''get a list of computers of which to see audit logs for.
            'load the sourcelist into the combobox

            'get all the computers for filtering the list view
            sourceList = ClientFunctions.WSJobs.GetComputersFromAudit

            xmlDoc.LoadXml(sourceList)
            For Each node As XmlNode In xmlDoc.SelectNodes("//Server")
                ClientCombo.Items.Add(node.LastChild.Value.ToString)
            Next
            cboitem = ClientCombo.Items.Add("All")
            ClientCombo.SelectedIndex = cboitem


            'get all the Job Types for filtering the list view
            sourceList = ClientFunctions.WSJobs.GetJobTypesFromAudit

            xmlDoc.LoadXml(sourceList)
            For Each node As XmlNode In xmlDoc.SelectNodes("//JobTypeName")
                JobTypeCombo.Items.Add(node.LastChild.Value.ToString)
            Next
            cboitem = JobTypeCombo.Items.Add("All")
            JobTypeCombo.SelectedIndex = cboitem
            LoadView(UsersCombo.Text, ClientCombo.Text, JobTypeCombo.Text, DaysHistory.Text)

        Catch ex As Exception
            MsgBox("There was an Error populating this page. This can happen if the " & vbCrLf & _
                        "database audit table was not written to properly, or the server/database are busy." & _
                        vbCrLf & vbCrLf & "You can try agin by clicking on the refresh button." & vbCrLf & _
                        vbCrLf & "(Error:" & ex.Message & ")", MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Function LoadView(ByVal User As String, ByVal Computer As String, ByVal JobTypeName As String, ByVal Days As Integer) As Boolean
        'Process column heads..then find details

        ' The sorter is off while the rows are filled: each Add sorts, before the item has its sub items.
        Dim sorter As IComparer = listViewActions.ListViewItemSorter
        Try
            Dim JobList As String
            JobList = ClientFunctions.WSJobs.GetAuditRecords(User, Computer, JobTypeName, Days)

            'Creating variables
            Dim JobID As Integer, lastJobID As Integer, j As Integer, k As Integer
            Dim xmlDoc As New XmlDocument
            'on the server, the ID field is 0 based...notification will always have a value of 0-3..not NULL.
            xmlDoc.LoadXml(JobList)
            ' The list is cleared only after the XML parses, so a bad response leaves the old rows
            ' on screen.
            listViewActions.Items.Clear()
            listViewActions.ListViewItemSorter = Nothing
            ' The image order must match level - 1: Error, Warning, Information. The files are
            ' read from the current directory, and a missing file ends the load with False.
            If listViewActions.SmallImageList Is Nothing Then
                Dim il As New ImageList
                il.Images.Add(System.Drawing.Image.FromFile("Error.gif"))
                il.Images.Add(System.Drawing.Image.FromFile("Warning.bmp"))
                il.Images.Add(System.Drawing.Image.FromFile("Information.jpg"))
                listViewActions.SmallImageList = il
            End If
            For i As Integer = 0 To xmlDoc.LastChild.ChildNodes.Count - 1
                JobID = xmlDoc.LastChild.ChildNodes(i).Item("JobID").LastChild.Value
                ' A job is added when its JobID differs from the previous row's, so each job's
                ' rows are expected to be next to each other.
                If JobID <> lastJobID Then
                    lastJobID = JobID
                    Dim jobRows As XmlNodeList
                    Dim Itm As ListViewItem
                    ' The // path searches the whole document, so every row for this JobID is
                    ' found in document order. Row 0 gives the start time and the last row gives
                    ' the end time.
                    jobRows = xmlDoc.LastChild.SelectNodes("//AuditRecords[JobID=" & JobID.ToString & "]")
                    Itm = New ListViewItem
                    If jobRows.Count > 0 Then
                        'It can have more than one log
                        'figure out the worse case condition of the log
                        'if job notifcation level was Information in some and Error in others, error wins and alert level will be on error.
                        Dim NotificationLevel As ClientFunctions.enumNotifcationLevel = ClientFunctions.enumNotifcationLevel.All
                        For j = 0 To jobRows.Count - 1
                            ' The lowest Notification value wins. Rows with 3, 1, 3 give level 1,
                            ' which becomes image index 0 (Error.gif). The scan only ever lowers
                            ' the value from All, so All must be greater than every level.
                            If Val(jobRows(j).Item("Notification").LastChild.Value) < NotificationLevel Then NotificationLevel = Val(jobRows(j).Item("Notification").LastChild.Value)
                        Next
                        'Add a new listview...with the image passed as a parameter
                        'these correspond to the the enumerated values of Information, Warning, and Error.
                        Itm = listViewActions.Items.Add(JobID.ToString, NotificationLevel - 1)
                        'separate the colors of the imagelist and the backcolor
                        Itm.UseItemStyleForSubItems = False
                        Itm.SubItems(0).ForeColor = Color.White
                        'add JobID as the 2nd column
                        Itm.SubItems.Add(JobID.ToString)
                        'add the filename
                        Dim FullFilename As String
                        FullFilename = jobRows(0).Item("Filename").LastChild.Value
                        ' LastIndexOf returns -1 when there is no backslash, so the whole name is
                        ' kept. "C:\jobs\a.doc" becomes "a.doc".
                        FullFilename = FullFilename.Substring(FullFilename.LastIndexOf("\") + 1)
                        Itm.SubItems.Add(FullFilename)
                        Itm.SubItems.Add(jobRows(0).Item("Source").LastChild.Value)
                        'add the computer
                        Itm.SubItems.Add(jobRows(0).Item("Server").LastChild.Value)
                        Dim StartDate As Date
                        StartDate = jobRows(0).Item("DateTime").LastChild.Value
                        'add the start date as the last column
                        Itm.SubItems.Add(Format(StartDate, "dd MMM HH:mm:ss"))
                        'add the duration as the last column
                        Dim joblength As TimeSpan
                        Dim EndDate As Date
                        EndDate = jobRows(jobRows.Count - 1).Item("DateTime").LastChild.Value
                        joblength = EndDate - StartDate
                        ' The whole minutes and the seconds part are shown, so 1h 2m 5s displays as
                        ' "62:05".
                        Itm.SubItems.Add(Format(Int(joblength.TotalMinutes), "") & ":" & Format(joblength.Seconds, "00"))
                    End If

                    'Now add each step of the process to the list view
                    'determine when the step was completed successfully or not
                    'when complete, color the block of the listview item.
                    For k = 0 To jobRows.Count - 1
                        ' The designer defines 7 fixed columns, so step k needs column 7 + k; a
                        ' column is added when the count is 7 + k or less. A 3-step job on a fresh
                        ' list grows the count from 7 to 10. Step columns are never removed, so
                        ' they stay after later loads with shorter jobs.
                        If listViewActions.Columns.Count - 8 < k Then
                            Dim newColumn As New ColumnHeader(k.ToString)
                            newColumn.Width = 10
                            newColumn.TextAlign = HorizontalAlignment.Center
                            listViewActions.Columns.Add(newColumn)
                        End If
                        Dim lvs As ListViewItem.ListViewSubItem

                        'Add an empty subitem for the cell
                        lvs = Itm.SubItems.Add("")
                        Dim notificationStatus As String
                        notificationStatus = jobRows(k).Item("Status").LastChild.Value

                        'Color the cell
                        'Check for successful Completion
                        If k = jobRows.Count - 1 And notificationStatus.IndexOf("Job Completed Successfully") > -1 Then
                            lvs.BackColor = System.Drawing.Color.Green
                        Else
                            'Check for Failure
                            Select Case jobRows(k).Item("Notification").LastChild.Value
                                ' Any Notification value other than 1 to 3 leaves the cell
                                ' uncoloured.
                                Case "1"
                                    lvs.BackColor = System.Drawing.Color.Magenta
                                Case "2"
                                    lvs.BackColor = System.Drawing.Color.Yellow
                                Case "3"
                                    lvs.BackColor = System.Drawing.Color.LightGreen
                            End Select
                        End If

                    Next
                End If
                'jobs
            Next
            listViewActions.View = View.Details
            Return True
        Catch ex As Exception
            'what was the message?
            Return False
        Finally
            listViewActions.ListViewItemSorter = sorter
        End Try
    End Function

    Private sortColumn As Integer

    Private Sub listViewActions_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles listViewActions.ColumnClick

        ' Determine whether the column is the same as the last column clicked.
        If sortColumn = e.Column Then
            ' Reverse the current sort direction for this column.
            listViewActions.Sorting = 1 + (1 - (listViewActions.Sorting - 1))
            listViewActions.Sort()
        Else
            ' Set the column number that is to be sorted; default to ascending.
            ' Init the column sorter.
            ' Use default sort - pass the column number.x
            ' Class that provides specialized sorting.
            If e.Column < 7 Then listViewActions.ListViewItemSorter = New WindowsApplication1.ListViewItemComparer(e.Column)
        End If

        ' Save the new sort column.
        sortColumn = e.Column
    End Sub

    'Handles the opening of the FormAuditHistoryDetails (previously formJobDetails) from the listview.
    Private Sub listViewActions_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles listViewActions.DoubleClick

        Try
            Dim AuditDetails As New FormJobDetails

            ' SubItems(1) holds the JobID. With nothing selected, SelectedItems(0) throws, and the
            ' message below is shown.
            AuditDetails.JobID = Val(listViewActions.Items(listViewActions.SelectedItems(0).Index).SubItems(1).Text)

            AuditDetails.ShowDialog()
        Catch ex As Exception
            MsgBox("The List was busy when you double clicked it. This can happen if you autorefresh it. " & vbCrLf _
            & "Please try again.", MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub timerRefreshAudit_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerRefreshAudit.Tick
        Refresh.Enabled = False
        ' The result is ignored, so a failed tick shows no message.
        LoadView(UsersCombo.Items(UsersCombo.SelectedIndex), ClientCombo.Items(ClientCombo.SelectedIndex), JobTypeCombo.Items(JobTypeCombo.SelectedIndex), DaysHistory.Text)
        Refresh.Enabled = True
    End Sub

    Private Sub Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Refresh.Click
        Refresh.Enabled = False
        If LoadView(UsersCombo.Items(UsersCombo.SelectedIndex), ClientCombo.Items(ClientCombo.SelectedIndex), JobTypeCombo.Items(JobTypeCombo.SelectedIndex), DaysHistory.Text) = False Then
            MsgBox("Cannot access the server at the moment. Please try again later.", MsgBoxStyle.Exclamation)
        End If
        Refresh.Enabled = True
    End Sub

    Private Sub AutoRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoRefresh.Click
        AutoRefresh.Checked = Not AutoRefresh.Checked
        ' The timer fires every 15000 ms (15 s) while the button is checked.
        timerRefreshAudit.Enabled = AutoRefresh.Checked
    End Sub

    Private Sub DaysHistory_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DaysHistory.GotFocus
        ' The text is converted to Integer, so non-numeric text throws here. MaxLength 3 caps the
        ' value at 999 days.
        PreviousDays = DaysHistory.Text
    End Sub

    Private Sub DaysHistory_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DaysHistory.LostFocus
        ' The comparison is numeric, so changing "30" to "030" does not reload.
        If DaysHistory.Text <> PreviousDays Then
            LoadView(UsersCombo.Items(UsersCombo.SelectedIndex), ClientCombo.Items(ClientCombo.SelectedIndex), JobTypeCombo.Items(JobTypeCombo.SelectedIndex), DaysHistory.Text)
        End If
    End Sub
End Class
