Imports System.Drawing
Imports System.Windows.Forms
Imports System.Xml

Public Class FormAuditHistory

    Private Sub AuditHistory_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.listViewActions.Items.Clear()
    End Sub

    Private Sub AuditHistory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strResult As String
        Dim intPos As Integer
        Dim strJobTypes As String
        Dim xmlDoc As XmlDocument
        Dim xmlNode As XmlNode
        Dim oMyComputer As New Microsoft.VisualBasic.Devices.Computer
        Dim oMyUser As Microsoft.VisualBasic.ApplicationServices.User

        xmlDoc = New XmlDocument

        'gets usernames from audit
        oMyUser = New Microsoft.VisualBasic.ApplicationServices.User

        strResult = ClientFunctions.WSJobs.GetUsersFromAudit
        xmlDoc.LoadXml(strResult)
        For Each xmlNode In xmlDoc.SelectNodes("//Source")
            ' Each name is the text of the element's last child. An empty element has none, and
            ' the exception is not caught in Load.
            Me.comboUsers.Items.Add(xmlNode.LastChild.Value.ToString)
        Next
        ' Add appends, so "All" is the last entry and its returned index becomes the default
        ' filter.
        intPos = Me.comboUsers.Items.Add("All")
        Me.comboUsers.SelectedIndex = intPos

        'gets the computer names from the audit
        strResult = ClientFunctions.WSJobs.GetComputersFromAudit
        xmlDoc.LoadXml(strResult)
        For Each xmlNode In xmlDoc.SelectNodes("//Server")
            Me.comboClients.Items.Add(xmlNode.LastChild.Value.ToString)
        Next
        intPos = Me.comboClients.Items.Add("All")
        Me.comboClients.SelectedIndex = intPos

        'loads all jobtypes into dropdown
        strJobTypes = ClientFunctions.WSJobs.GetJobTypesFromAudit
        xmlDoc.LoadXml(strJobTypes)
        For Each xmlNode In xmlDoc.SelectNodes("//JobTypeName")
            Me.comboJobType.Items.Add(xmlNode.LastChild.Value.ToString)
        Next
        intPos = Me.comboJobType.Items.Add("All")
        Me.comboJobType.SelectedIndex = intPos

        Me.listViewActions.Sorting = SortOrder.Ascending

        'loads the default criteria
        LoadView(Me.comboUsers.Text, Me.comboClients.Text, Me.comboJobType.Text)


    End Sub


    ''' <summary>
    ''' Attempts to load jobs into the listview based on certain criteria
    ''' </summary>
    ''' <param name="User">Filter Criteria</param>
    ''' <param name="Computer">Filter Criteria</param>
    ''' <param name="JobTypeName">Filter Criteria</param>
    ''' <returns>Returns if jobs were loaded.</returns>
    ''' <remarks>Returns true if records were loaded.</remarks>
    Private Function LoadView(ByVal User As String, ByVal [Computer] As String, ByVal JobTypeName As String) As Boolean
        Try
            Dim strResult As String
            Dim strDetails As String
            Dim xmlDoc As XmlDocument
            Dim colxmlNode As XmlNodeList
            Dim intJobCount As Integer
            Dim intResponseCount As Integer
            Dim intID As Integer
            Dim intOldID As Integer
            Dim itm As ListViewItem
            Dim itmsub As ListViewItem.ListViewSubItem
            Dim ImageList As ImageList
            Dim level As ClientFunctions.enumNotifcationLevel
            Dim strStatus As String
            Dim timeStart As DateTime
            Dim timeSpan As TimeSpan
            Dim timeEnd As DateTime
            Dim columnhead As ColumnHeader

            'populates xml document with the audit records
            strResult = ClientFunctions.WSJobs.GetAuditRecords(User, [Computer], JobTypeName)

            xmlDoc = New XmlDocument
            ' Each child of the document's last node is one audit record. A JobID is only compared
            ' with the previous record's, so a job's records must arrive together or the job is
            ' listed twice. All of a job's records are then gathered by JobID.
            xmlDoc.LoadXml(strResult)

            'clears out all listview
            listViewActions.Items.Clear()

            'sets up small icons with the listview to show notification levels
            If listViewActions.SmallImageList Is Nothing Then
                ImageList = New ImageList
                ' The order of these images sets the icon indexes used below: 0 Error, 1 Warning,
                ' 2 Information. A missing file throws and ends in the False return.
                ImageList.Images.Add(Image.FromFile("Error.gif"))
                ImageList.Images.Add(Image.FromFile("Warning.bmp"))
                ImageList.Images.Add(Image.FromFile("Information.jpg"))
                listViewActions.SmallImageList = ImageList
            End If

            'read through the xml document to setup and get each node of jobs in the audit
            For intJobCount = 0 To xmlDoc.LastChild.ChildNodes.Count - 1
                'get the current job number
                intID = xmlDoc.LastChild.ChildNodes(intJobCount)("JobID").LastChild.Value

                'check if looking at duplicated values
                If intID <> intOldID Then

                    'record job id
                    intOldID = intID

                    'get all the audit reports for the current job id
                    colxmlNode = xmlDoc.LastChild.SelectNodes("//AuditRecords[JobID=" & intID.ToString & "]")
                    'setup the listview item
                    itm = New ListViewItem

                    'if there is atleast one response
                    If colxmlNode.Count > 0 Then
                        'setup the overall status of the job
                        level = ClientFunctions.enumNotifcationLevel.All

                        For intResponseCount = 0 To colxmlNode.Count - 1
                            ' The lowest Notification value across the job's records becomes its
                            ' overall level. The icon index is that value minus one, so 1 picks
                            ' Error.gif and 3 picks Information.jpg.
                            If Val(colxmlNode(intResponseCount)("Notification").LastChild.Value) < level Then
                                level = Val(colxmlNode(intResponseCount)("Notification").LastChild.Value)
                            End If
                        Next

                        'adds the initial listview item
                        itm = listViewActions.Items.Add(intID.ToString, CType(level, Integer) - 1)
                        ' Must be False, otherwise the per-cell ForeColor and BackColor set below
                        ' are ignored.
                        itm.UseItemStyleForSubItems = False
                        itm.SubItems(0).ForeColor = System.Drawing.Color.White

                        'adds the first four fields for a job
                        itm.SubItems.Add(intID.ToString) ' id field
                        ' The first matching record supplies file, user, server and start time,
                        ' and the last supplies the end time, so records are taken to be in time
                        ' order.
                        strDetails = colxmlNode(0)("Filename").LastChild.Value
                        ' With no backslash, LastIndexOf gives -1 and the whole name is kept;
                        ' "C:\in\a.txt" becomes "a.txt".
                        strDetails = strDetails.Substring(strDetails.LastIndexOf("\") + 1)
                        itm.SubItems.Add(strDetails) 'filename
                        itm.SubItems.Add(colxmlNode(0)("Source").LastChild.Value) ' user
                        itm.SubItems.Add(colxmlNode(0)("Server").LastChild.Value) ' source

                        'gets the start time for the job
                        timeStart = CDate(colxmlNode(0)("DateTime").LastChild.Value)
                        itm.SubItems.Add(Format(timeStart, "dd MMM HH:mm:ss"))

                        'gets the end time and calcuates the duration
                        timeEnd = CDate(colxmlNode(colxmlNode.Count - 1)("DateTime").LastChild.Value)
                        timeSpan = timeEnd - timeStart
                        ' The whole minutes and the Seconds part are shown, so 1 h 2 min 5 s
                        ' displays as "62:05".
                        itm.SubItems.Add(Format(Int(timeSpan.TotalMinutes), "") + ":" + Format(timeSpan.Seconds, "00"))

                    End If

                    'goes through each response to be placed on the item
                    For intResponseCount = 0 To colxmlNode.Count - 1

                        'ensures there is a column to hold the all the responses
                        If listViewActions.Columns.Count - 8 < intResponseCount Then
                            ' The item already holds seven cells, matching the seven designer
                            ' columns, so response n lands in cell 7 + n. A column is added only
                            ' when a job has more responses than any earlier job, and added
                            ' columns stay after later reloads. The string argument is the
                            ' header's image key, not its text.
                            columnhead = New ColumnHeader(intResponseCount.ToString)
                            columnhead.Width = 10
                            columnhead.TextAlign = HorizontalAlignment.Center
                            listViewActions.Columns.Add(columnhead)
                        End If

                        'adds the notifcation status to the listview
                        itmsub = itm.SubItems.Add("")

                        'handles the potential for the complete status so always green
                        strStatus = colxmlNode(intResponseCount)("Status").LastChild.Value
                        ' A final record reporting completion is green whatever its Notification
                        ' value.
                        If intResponseCount = colxmlNode.Count - 1 And strStatus.IndexOf("Job Completed Successfully") > -1 Then
                            itmsub.BackColor = System.Drawing.Color.Green
                        Else
                            'converts the notifcation statuses to colors
                            Select Case colxmlNode(intResponseCount)("Notification").LastChild.Value
                                ' Notification values other than 1, 2 and 3 leave the cell
                                ' uncoloured.
                                Case "1"
                                    itmsub.BackColor = System.Drawing.Color.Magenta
                                Case "2"
                                    itmsub.BackColor = System.Drawing.Color.Yellow
                                Case "3"
                                    itmsub.BackColor = System.Drawing.Color.LightGreen
                            End Select
                        End If
                    Next

                End If
            Next

            listViewActions.View = View.Details
            ' Sorting uses the item text, which is the job ID as a string, so "10" sorts before
            ' "9".
            listViewActions.Sorting = SortOrder.Ascending
            Return True
        Catch ex As Exception
            ' Any failure lands here, including bad XML or a missing image, and the list may
            ' already be cleared or partly filled.
            Return False
        End Try
    End Function

    Private Sub commandGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles commandGo.Click
        ' "All" is passed to the service as the literal text from the list.
        If LoadView(Me.comboUsers.Items(Me.comboUsers.SelectedIndex), Me.comboClients.Items(Me.comboClients.SelectedIndex), Me.comboJobType.Items(Me.comboJobType.SelectedIndex)) = False Then
            MsgBox("Cannot access the server at the moment. Please try again later.", MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub listViewActions_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles listViewActions.DoubleClick
        Dim frmJobDetails As New FormJobDetails

        ' The ID is read from SubItems(1), the visible ID column, not from the item text.
        frmJobDetails.JobID = Val(listViewActions.Items(listViewActions.SelectedItems(0).Index).SubItems(1).Text)

        frmJobDetails.ShowDialog()
    End Sub

    Private Sub timerRefreshAudit_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerRefreshAudit.Tick
        Dim intSelectedItem As Integer

        intSelectedItem = Me.listViewActions.SelectedItems(0).Index
    End Sub
End Class
