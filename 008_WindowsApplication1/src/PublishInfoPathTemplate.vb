''' <summary>
''' Submits a local InfoPath template as a new job to the currently selected server through the
''' shared web service client and returns a status code. Publish serialises a property bag holding
''' the file, site URL, status, submitting user and machine name, then passes it to AddJob.
''' </summary>
Public Class PublishInfoPathTemplate
    Enum enumPublishStatus
        Submitted = 0
        FileLocked = 1
        ServerUnavailable = 2
        DuplicateOnServer = -1
    End Enum

    Public Function Publish(ByVal LocalTemplateFilename As String) As Integer

        Dim myBag As New InfoPathHelperSettings.PropertyBag
        Dim duplicate As String
        ' If AddFile fails, FileLocked is returned before any server call is made.
        If myBag.AddFile(LocalTemplateFilename) = False Then Return enumPublishStatus.FileLocked

        myBag.Add("URL", ClientFunctions.mySettings.Client.Servers(ClientFunctions.mySettings.Client.CurrentServer).Sitename)
        myBag.Add("Status", "New Job")
        ' Falls back to "User" when the login name is empty.
        myBag.Add("Source", IIf(ClientFunctions.myLogin.Name = "", "User", ClientFunctions.myLogin.Name))
        myBag.Add("Server", ClientFunctions.myComputer.Name)
        Dim propBag As String = myBag.Serialised
        Dim myJob As New ClientFunctions.CurrentJob

        Try
            myJob.JobID = ClientFunctions.WSJobs.AddJob(ClientFunctions.mySettings.Client.JobType, propBag, duplicate)
        Catch ex As Exception
            ' Any exception from AddJob is reported as ServerUnavailable.
            Return enumPublishStatus.ServerUnavailable
        End Try

        ' Any non-empty duplicate text from AddJob is reported as DuplicateOnServer, whatever it says.
        If duplicate.Length > 0 Then
            Return enumPublishStatus.DuplicateOnServer
        End If

        Return enumPublishStatus.Submitted


    End Function

End Class
