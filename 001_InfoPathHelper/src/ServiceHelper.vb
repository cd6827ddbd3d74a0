Imports System.Security
Imports System.Reflection
Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Data
Imports System.Data.SqlClient
Imports InfoPathHelperSettings

''' <summary>
''' Classname: ServiceHelper
''' Module: ServiceHelper
''' Module that includes all the functions available to the web service.  
''' </summary>
''' 
Module ServiceHelper
    Public mySettings As New InfoPathHelperSettings.AppSettings
    Public Enum enumNotifcationLevel
        All = 3
        Warnings = 2
        Errors = 1
    End Enum
    ''' <summary>
    ''' Function: CheckForDuplicates
    ''' Gets the latest jobs from the database and looks for jobs that share a name and filename.
    '''   If duplicates exist, the first of them is deleted and its details are returned.
    ''' </summary>
    ''' <returns>String, details of the deleted duplicate job</returns>
    ''' <remarks></remarks>
    Public Function CheckForDuplicates() As String
        Dim objXML As New Xml.XmlDocument
        Dim thisElement As Xml.XmlNode
        Dim lastName As String = ""
        Dim latestJobs As String = GetLatestJobs()
        ' GetLatestJobs gives "" when the query fails, so there is nothing to compare.
        If latestJobs = "" Then Return ""
        objXML.LoadXml(latestJobs)
        If objXML.SelectNodes("//Contact").Count > 0 Then
            For Each thisElement In objXML.DocumentElement.ChildNodes
                If Not lastName = thisElement("name").LastChild.Value Then
                    lastName = thisElement("name").LastChild.Value
                End If
                ' Matches every Contact row with this name and Filename, so a count above one
                ' means duplicates exist. Each value is split at its apostrophes into concat()
                ' parts, as an XPath literal can't hold the quote that delimits it.
                Dim duplicates As Xml.XmlNodeList = objXML.SelectNodes("//Contact[name = concat('" & lastName.Replace("'", "', ""'"", '") & "', '') and Filename = concat('" & thisElement("Filename").LastChild.Value.Replace("'", "', ""'"", '") & "', '')]")
                If duplicates.Count > 1 Then
                    ' Item(0) is the first match in query order. Rows are sorted by name and then
                    ' CurrentAction descending, so of two matching jobs at steps 3 and 1, the one
                    ' at step 3 is deleted.
                    Dim duplicateJobID As Integer = CInt(duplicates.Item(0).Item("JobID").LastChild.Value)
                    DeleteJob(duplicateJobID)
                    ' At most one job is deleted per call. Its row XML is returned whatever
                    ' DeleteJob reports.
                    Return duplicates.Item(0).OuterXml
                End If
            Next
        End If
        ' An empty string means no duplicates were found.
        Return ""
    End Function

    ''' <summary>
    ''' Function: GetLatestJobs
    ''' Gets all jobs with their current sub action details from the database.  
    ''' </summary>
    ''' <returns>String, sub action details</returns>
    ''' <remarks></remarks>
    Public Function GetLatestJobs() As String
        Try
            Dim myConnection As New SqlConnection(mySettings.Server.DBConnection)
            Dim myCommand As SqlCommand
            Dim myDA As SqlDataAdapter
            Dim myDS As DataSet
            Dim strSQL As String

            ' Each job is paired with the sub action whose RunOrder equals its CurrentAction, so
            ' jobs with no such step are left out. JB.ID is aliased to JobID because JT.ID also
            ' appears as ID.
            strSQL = "Select JT.name, JB.CurrentAction, JB.Status, JB.Locked, JB.Source, JB.Filename, JB.Server, SA.GateKeeper, SA.CommandLine, JB.ID as JobID, JT.ID, JT.DeleteDuplicates, SA.Name as ActionName From JobTypes JT, Jobs JB, SubActions SA Where JT.id = JB.JobTypeID And JB.CurrentAction = SA.RunOrder And JT.id = SA.JobTypeID Order by JT.name, JB.CurrentAction DESC "

            myCommand = New SqlCommand(strSQL, myConnection)
            myDA = New SqlDataAdapter(myCommand)
            myDS = New DataSet
            Using myConnection
                myConnection.Open()
                ' The table name "Contact" becomes the row element name that CheckForDuplicates
                ' selects.
                myDA.Fill(myDS, "Contact")
                myConnection.Close()
            End Using
            Return myDS.GetXml
        Catch ex As Exception
            EventLog.WriteEntry("InfoPath Publisher Web Service", ex.Message & vbCrLf & "Stack Trace:" & ex.StackTrace, EventLogEntryType.Error, 6276)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Function: DeleteJob
    ''' Deletes a job from the JobID
    ''' </summary>
    ''' <param name="JobID">JobID</param>
    ''' <returns>boolean</returns>
    ''' <remarks></remarks>
    Public Function DeleteJob(ByVal JobID As Integer) As Boolean
        Try
            Dim myConnection As New SqlConnection(mySettings.Server.DBConnection)
            Dim myCommand As SqlCommand
            Dim myDA As SqlDataAdapter
            Dim result As Integer
            Dim strSQL As String

            strSQL = "Delete From Jobs Where ID = @JobID"

            myCommand = New SqlCommand(strSQL, myConnection)
            myCommand.Parameters.AddWithValue("@JobID", JobID)
            myDA = New SqlDataAdapter(myCommand)

            Using myConnection
                myConnection.Open()
                result = myCommand.ExecuteNonQuery
                myConnection.Close()
            End Using
            ' True only when exactly one row was removed. An unknown ID gives 0 and False.
            Return result = 1
        Catch ex As Exception
            EventLog.WriteEntry("InfoPath Publisher Web Service", ex.Message & vbCrLf & "Stack Trace:" & ex.StackTrace, EventLogEntryType.Error, 6276)
            Return False
        End Try
    End Function

End Module
