' Shows one job's details and audit steps, fetched as XML from a web service for the job number
' held in JobID. Both Load and Refresh call PopulateForm. It builds the status icon list once,
' fills the header text boxes, and rebuilds the list view with one row per child of the document's
' last node. JobID must be set before the form loads; zero or negative leaves the form unfilled.
Imports System.Xml
Public Class FormJobDetails
    ''' <summary>
    ''' Set by the caller before showing the form; only positive values trigger a fetch.
    ''' </summary>
    Public JobID As Integer

    Private Sub JobDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PopulateForm()
    End Sub

    Private Sub buttonRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonRefresh.Click
        PopulateForm()
    End Sub

    Private Sub PopulateForm()
        Dim ImageList As ImageList
        Dim Item As ListViewItem
        Dim i As Integer

        ' Icons are built on the first populate only, so Refresh reuses them; their order fixes
        ' the image index: 0 error, 1 warning, 2 information.
        If JobListView.SmallImageList Is Nothing Then
            ImageList = New ImageList
            ImageList.Images.Add(Image.FromFile("Error.gif"))
            ImageList.Images.Add(Image.FromFile("Warning.bmp"))
            ImageList.Images.Add(Image.FromFile("Information.jpg"))
            JobListView.SmallImageList = ImageList
        End If
        If JobID > 0 Then
            'Back to using webserver for this (not DB), save duplicating code to get real stati.
            Dim JobDetailsString As String = ClientFunctions.WSJobs.GetAuditRecordsAndStatus(JobID)
            Dim JobDetailsXML As New XmlDocument
            JobDetailsXML.LoadXml(JobDetailsString)
            'Populate job controls from last time in
            If JobDetailsXML.LastChild.ChildNodes.Count > 0 Then
                txtJobType.Text = JobDetailsXML.SelectSingleNode("//JobTypeName").LastChild.Value
                Dim sFilename As String = JobDetailsXML.SelectSingleNode("//Filename").LastChild.Value
                ' Keeps the text after the last backslash, e.g. "C:\jobs\a.txt" gives "a.txt";
                ' with no backslash LastIndexOf is -1 and the whole string stays.
                sFilename = sFilename.Substring(sFilename.LastIndexOf("\") + 1)
                txtFilename.Text = sFilename
                txtUser.Text = JobDetailsXML.SelectSingleNode("//Source").LastChild.Value
                txtComputer.Text = JobDetailsXML.SelectSingleNode("//Server").LastChild.Value
                txtJobID.Text = JobDetailsXML.SelectSingleNode("//JobID").LastChild.Value
                If JobDetailsXML.SelectSingleNode("//JobStatus") IsNot Nothing Then
                    txtStatus.Text = JobDetailsXML.SelectSingleNode("//JobStatus").LastChild.Value
                Else
                    ' Without a JobStatus node, the status comes from the last audit record.
                    txtStatus.Text = JobDetailsXML.LastChild.ChildNodes(JobDetailsXML.LastChild.ChildNodes.Count - 1).Item("Status").LastChild.Value
                End If

            End If

            ' Clearing first keeps a refresh from appending duplicate rows.
            JobListView.Items.Clear()
            Item = New ListViewItem
            For i = 0 To JobDetailsXML.LastChild.ChildNodes.Count - 1
                Dim JobDetails As XmlNodeList = JobDetailsXML.LastChild.ChildNodes
                Dim JobStepNumStr As String = JobDetails.Item(i).Item("ActionID").LastChild.Value
                ' Notification 3 maps to image index 2, the information icon.
                Item = JobListView.Items.Add(" " & JobStepNumStr, CInt(JobDetails.Item(i).Item("Notification").LastChild.Value) - 1) 'informational = +1 from others, adjust index down.
                Item.SubItems.Add(JobStepNumStr)
                Item.SubItems.Add(JobDetails.Item(i).Item("ActionName").LastChild.Value)
                Dim AuditDateTime As Date = CDate(JobDetails.Item(i).Item("DateTime").LastChild.Value)
                Item.SubItems.Add(Format(AuditDateTime, "dd MMM HH:mm:ss"))
                Item.SubItems.Add(JobDetails.Item(i).Item("Status").LastChild.Value)
                ' The ?. yields Nothing when ActionResults is empty, so that row simply lacks a
                ' results column.
                Dim result As String = JobDetails.Item(i).Item("ActionResults").LastChild?.Value
                If Not IsNothing(result) Then
                    Item.SubItems.Add(result)
                End If
            Next


        End If

    End Sub
End Class
