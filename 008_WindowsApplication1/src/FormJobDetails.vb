''' <summary>
''' Shows the audit history of one job. On load and on every refresh click, it asks the jobs web
''' service for the audit records and status of JobID as XML. It fills the summary text boxes from
''' the first matching elements, then rebuilds the list view with one row per audit record. JobID
''' must be positive before the form loads, otherwise nothing is fetched. Any failure while fetching
''' or parsing is caught and shown in a message box, and whatever was already filled stays on the
''' form.
''' </summary>
Public Class FormJobDetails
    ''' <summary>
    ''' Set by the caller before the form is shown; zero or a negative value skips the lookup
    ''' entirely.
    ''' </summary>
    Public JobID As Integer

    Private Sub JobDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PopulateForm()
    End Sub

    Private Sub buttonRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonRefresh.Click
        PopulateForm()
    End Sub

    Private Sub PopulateForm()
        Try
            ' The image list is built only on the first populate. Its order (error, warning,
            ' information) matches Notification values 1, 2 and 3 used below.
            If JobListView.SmallImageList Is Nothing Then
                Dim ImageList As New ImageList
                ImageList.Images.Add(Image.FromFile("Error.gif"))
                ImageList.Images.Add(Image.FromFile("Warning.bmp"))
                ImageList.Images.Add(Image.FromFile("Information.jpg"))
                JobListView.SmallImageList = ImageList
            End If

            If JobID > 0 Then
                'Get status info for previous Audit entries
                Dim xmlText As String
                xmlText = ClientFunctions.WSJobs.GetAuditRecordsAndStatus(CStr(JobID))
                Dim xmlDoc As New Xml.XmlDocument
                xmlDoc.LoadXml(xmlText)
                ' LastChild is the root element, and each of its children is one audit record.
                If xmlDoc.LastChild.ChildNodes.Count > 0 Then
                    txtJobType.Text = xmlDoc.SelectSingleNode("//JobTypeName").LastChild.Value
                    Dim filename As String = xmlDoc.SelectSingleNode("//Filename").LastChild.Value
                    ' Keeps only the part after the last backslash, so "C:\jobs\a.txt" gives
                    ' "a.txt"; a name with no backslash stays whole because LastIndexOf returns
                    ' -1.
                    filename = filename.Substring(filename.LastIndexOf("\") + 1)
                    txtFilename.Text = filename
                    txtUser.Text = xmlDoc.SelectSingleNode("//Source").LastChild.Value
                    txtComputer.Text = xmlDoc.SelectSingleNode("//Server").LastChild.Value
                    txtJobID.Text = xmlDoc.SelectSingleNode("//JobID").LastChild.Value

                    'The "JobStatus" node can be blank if the job is still in the queue
                    If Not xmlDoc.SelectSingleNode("//JobStatus") Is Nothing Then
                        txtStatus.Text = xmlDoc.SelectSingleNode("//JobStatus").LastChild.Value
                    Else
                        ' Without a JobStatus element, the Status of the last audit record is
                        ' shown instead.
                        txtStatus.Text = xmlDoc.LastChild.ChildNodes(xmlDoc.LastChild.ChildNodes.Count - 1)("Status").LastChild.Value
                    End If
                End If

                'When the jobs queue runs, it starts with the status info and adds 
                'in all audit record entries after that point
                JobListView.Items.Clear()

                Dim AuditNodes As Xml.XmlNodeList
                Dim AuditActionID As String
                Dim AuditDateTime As Date
                Dim AuditActionResults As String
                Dim Item As New ListViewItem
                For i As Integer = 0 To xmlDoc.LastChild.ChildNodes.Count - 1
                    AuditNodes = xmlDoc.LastChild.ChildNodes
                    AuditActionID = AuditNodes.Item(i)("ActionID").LastChild.Value
                    ' The image index is Notification minus one, so Notification 1 shows the error
                    ' image. The row text is the action ID with a leading space.
                    Item = JobListView.Items.Add(" " & AuditActionID, _
                            CInt(AuditNodes.Item(i)("Notification").LastChild.Value) - 1)
                    Item.SubItems.Add(AuditActionID)
                    Item.SubItems.Add(AuditNodes.Item(i)("ActionName").LastChild.Value)
                    AuditDateTime = CType(AuditNodes.Item(i)("DateTime").LastChild.Value, Date)
                    ' The year is dropped and the time uses the 24-hour clock.
                    Item.SubItems.Add(Format(AuditDateTime, "dd MMM HH:mm:ss"))
                    Item.SubItems.Add(AuditNodes.Item(i)("Status").LastChild.Value)
                    ' An empty ActionResults element has no child node, so that row gets no
                    ' results column.
                    If Not AuditNodes.Item(i)("ActionResults").LastChild Is Nothing Then
                        AuditActionResults = AuditNodes.Item(i)("ActionResults").LastChild.Value
                        If Not IsNothing(AuditActionResults) Then
                            Item.SubItems.Add(AuditActionResults)
                        End If
                    End If
                    AuditNodes = Nothing
                Next
            End If
        Catch ex As Exception
            MsgBox("There was an Error populating this page. This can happen if the " & vbCrLf & _
            "database audit table was not written to properly, or the server/database are busy." & vbCrLf & vbCrLf & _
            "You can try agin by clicking on the refresh button." & vbCrLf & vbCrLf & _
            "(Error:" & ex.Message & ")", MsgBoxStyle.Exclamation)
        End Try
    End Sub
End Class
