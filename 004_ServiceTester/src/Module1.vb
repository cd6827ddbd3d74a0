Imports System.Xml
Imports System.Data.SqlClient

''' <summary>
''' connectionString is read by most of the data methods. GetLatestJobs and DeleteJob read
''' mySettings.Server.DBConnection directly instead, so both must be loaded before any query runs,
''' and Main does this first.
''' </summary>
Module Module1
    ''' <summary>
    ''' fileCache is the folder where batch.bat is written and logging.log is captured and read
    ''' back. Only one job's files can exist there at a time.
    ''' </summary>
    Public fileCache As String
    Public connectionString As String

    ''' <summary>
    ''' The integer value is what InsertAudit stores in the Audit Notification column. A lower
    ''' number is more severe, so Errors is 1 and All is 3.
    ''' </summary>
    Public Enum enumNotifcationLevel
        All = 3
        Warnings = 2
        Errors = 1
    End Enum

    Public mySettings As InfoPathHelperSettings.AppSettings

    ''' <summary>
    ''' Main makes a single pass: it loads the settings, copies the connection string and cache
    ''' folder into the module fields, then runs CheckJobStatus once with no loop.
    ''' </summary>
    Sub Main()
        mySettings = New InfoPathHelperSettings.AppSettings
        mySettings.LoadServerSettings()
        connectionString = mySettings.Server.DBConnection
        fileCache = mySettings.Server.FileCache
        CheckJobStatus()
    End Sub

    Public Sub CheckJobStatus()
        Dim xmlDoc As New XmlDocument
        Dim currentJobType As String
        Dim ContactNode As XmlNode
        Dim currentJobList As XmlNodeList

        currentJobType = ""
        ' The DataSet XML has a root element with one "Contact" element per query row. Each child
        ' element is named after a column, and NULL columns are left out.
        xmlDoc.LoadXml(GetLatestJobs)

        ' If the query returned no rows, there is no job to run on this pass.
        If xmlDoc.SelectNodes("//Contact").Count = 0 Then Return

        For Each ContactNode In xmlDoc.DocumentElement.ChildNodes
            'If the contact that requested this op is already 
            ' ... being serviced then lets move on
            If (currentJobType <> ContactNode.Item("name").InnerXml) Then
                currentJobType = ContactNode.Item("name").InnerXml
                ' The type name is placed inside a quoted XPath literal. Only rows whose Locked
                ' element text is exactly "false" are kept.
                currentJobList = xmlDoc.SelectNodes("//Contact[(name=""" & currentJobType & """ and Locked=""false"")]")
                If currentJobList.Count <= 0 Then Continue For

                Dim i As Integer
                Dim lastAction As Integer
                Dim started As Boolean = False
                ' ChildNodes(1) is the second column of the query, CurrentAction, as long as name
                ' is present. Because rows are sorted by step descending, lastAction is the
                ' highest step among the unlocked jobs of this type.
                lastAction = currentJobList.Item(0).ChildNodes(1).InnerText

                i = 0
                ' The first row that is either not a gatekeeper step or sits below the highest
                ' step is run. For example, with steps 3, 3, 2 where step 3 is a gatekeeper, the
                ' two step-3 rows are skipped and the step-2 row runs.
                While (Not (i >= (currentJobList.Count)) And started = False)
                    'NOTE The job ID should change...
                    If (currentJobList.Item(i).Item("GateKeeper").InnerText = "false" Or _
                       lastAction <> currentJobList.Item(i).ChildNodes(1).InnerText) Then
                        ProcessThis(currentJobList(i), currentJobType)
                        started = True
                    End If
                    i += 1
                End While
                ' The fallback is reached only when every unlocked row is at the highest step and
                ' that step is a gatekeeper. In that case the first row is run, then every job of
                ' the type is moved to the next step. For example, with lastAction 3, all jobs are
                ' set to step 4 with Status "Processing".
                If started = False Then
                    'If we didn't find a job lets process the first one.
                    ProcessThis(currentJobList(0), currentJobType)
                    UpdateAllJobSteps(currentJobType, lastAction + 1, "Processing")
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' ProcessThis expands the step's command line into batch.bat, runs it with the job locked, and
    ''' audits the outcome. On the last step it deletes the job; otherwise it advances the job by
    ''' one step. It returns True only when the command finished in time and no exception occurred.
    ''' </summary>
    Public Function ProcessThis(ByVal xmlCurrentJob As XmlNode, ByVal currentJobType As String) As Boolean
        Dim retVal As Boolean
        Dim jobTypeID As Integer
        Dim jobTypeName, actionname, JobStatus, Source, filename, Server, commandline, batchFilename As String
        Dim JobID, CurrentAction As Integer
        Dim LogFileContents As String
        Dim Notification As enumNotifcationLevel

        ' Read by name, as the dataset XML leaves out the columns that are NULL.
        jobTypeID = xmlCurrentJob.Item("ID").InnerText
        jobTypeName = xmlCurrentJob.Item("name").InnerText
        JobID = xmlCurrentJob.Item("JobID").InnerText
        CurrentAction = xmlCurrentJob.Item("CurrentAction").InnerText
        actionname = xmlCurrentJob.Item("ActionName").InnerText
        JobStatus = If(xmlCurrentJob.Item("Status")?.InnerText, "")
        Source = If(xmlCurrentJob.Item("Source")?.InnerText, "")
        filename = If(xmlCurrentJob.Item("Filename")?.InnerText, "")
        commandline = xmlCurrentJob.Item("CommandLine").InnerText
        Server = If(xmlCurrentJob.Item("Server")?.InnerText, "")

        Dim BinFolder As String = "C:\Program Files\Common Files\microsoft shared\Web Server Extensions\12\BIN"
        Dim SiteURL As String = "http://portal.intranet.example/"
        LogFileContents = ""
        Dim formCategory As String = "Dummy"
        Dim batchCommand As String

        ' The file name is pasted unquoted into a cmd batch line. A name containing a shell
        ' metacharacter is therefore audited as an error and its job deleted before anything is
        ' written.
        If HasBatchMetaCharacters(filename) Then
            InsertAudit(jobTypeID, jobTypeName, JobID, CurrentAction, actionname, "Invalid file name. Job will be deleted.", Source, filename, Server, commandline, LogFileContents, enumNotifcationLevel.Errors)
            DeleteJob(JobID)
            Return False
        End If

        ' The placeholders are replaced with case-sensitive, exact matches. For example,
        ' "%BIN%\tool.exe -filename %Filename%" with filename "a.xsn" becomes the BIN folder path
        ' followed by "\tool.exe -filename a.xsn".
        batchCommand = commandline.Replace("%BIN%", BinFolder).Replace("%Filename%", filename).Replace("%URL%", SiteURL).Replace("%Category%", formCategory)
        ' The single ">" overwrites logging.log on each run, so GetResultsInfo only ever sees this
        ' command's output.
        batchCommand = batchCommand & " > " & fileCache & "\logging.log"

        ' batch.bat is overwritten (append False) for every job, and the writer is closed before
        ' Shell runs it.
        batchFilename = fileCache & "\batch.bat"
        Dim tw As System.IO.StreamWriter
        tw = New System.IO.StreamWriter(batchFilename, False)
        tw.WriteLine(batchCommand)
        tw.Close()

        Try
            ' Setting Locked keeps this job out of CheckJobStatus's "Locked=false" selection while
            ' it runs.
            UpdateJobRunning(JobID, True)
            Dim RetCode As Integer
            ' With Wait True, Shell returns 0 when the process ends within 60000 ms and the
            ' process ID otherwise. A nonzero RetCode therefore means a timeout, not the batch's
            ' own exit code.
            RetCode = Shell(batchFilename, AppWinStyle.Hide, True, 60000)
            ' Notification is set by reference from the log text and is later passed to the
            ' success audits.
            LogFileContents = GetResultsInfo(Notification)
            If RetCode <> 0 Then
                InsertAudit(jobTypeID, jobTypeName, JobID, CurrentAction, actionname, "Could not run command. Job will be deleted.", Source, filename, Server, commandline, LogFileContents, enumNotifcationLevel.Errors)
                DeleteJob(JobID)
                UpdateJobRunning(JobID, False)
                Return False
            End If

            ' The job's step is compared with the highest RunOrder for its type. For example, with
            ' a maximum of 3, a job at step 3 is deleted and audited as completed, while a job at
            ' step 2 is audited and moved to step 3.
            Dim subActionMax As Integer = MaximumSubActionStep(currentJobType)
            If CurrentAction = subActionMax Then
                DeleteJob(JobID)
                InsertAudit(jobTypeID, jobTypeName, JobID, CurrentAction, actionname, "Job Completed Successfully", Source, filename, Server, commandline, LogFileContents, Notification)
            Else
                'Record Results on Audit
                InsertAudit(jobTypeID, jobTypeName, JobID, CurrentAction, actionname, "Successfully Run SubAction", Source, filename, Server, batchCommand, LogFileContents, Notification)
                UpdateJobStep(JobID, CurrentAction + 1, "Processing")
            End If
            retVal = True
        Catch ex As Exception
            ' This catches failures from the batch writer run, the log read, or any database call
            ' in the Try block. The job is always deleted afterwards.
            InsertAudit(jobTypeID, jobTypeName, JobID, CurrentAction, actionname, "Could not run command. Job will be deleted. " & ex.Message, Source, filename, Server, commandline, LogFileContents, enumNotifcationLevel.Errors)
            DeleteJob(JobID)
            UpdateJobRunning(JobID, False)
            retVal = False
        Finally
            ' Finally runs even after the Return inside Try, so Locked is cleared on every path
            ' that reaches the Try.
            UpdateJobRunning(JobID, False)
        End Try

        Return retVal
    End Function

    ''' <summary>
    ''' Returns True if the value contains any of the listed characters, including CR and LF. An
    ''' empty value returns False.
    ''' </summary>
    Private Function HasBatchMetaCharacters(ByVal value As String) As Boolean
        Return value.IndexOfAny(New Char() {"&"c, "|"c, "<"c, ">"c, "^"c, """"c, "%"c, ControlChars.Cr, ControlChars.Lf}) >= 0
    End Function

    ''' <summary>
    ''' Reads the whole captured log and classifies it with a case-insensitive substring search.
    ''' "ERROR" takes precedence, so a log containing both "Warning" and "error" yields Errors. A
    ''' missing log file makes the StreamReader throw.
    ''' </summary>
    Public Function GetResultsInfo(ByRef NotificationLevel As enumNotifcationLevel) As String
        Dim retVal As String
        'Reads the log file out.
        Dim tr As New System.IO.StreamReader(fileCache & "\logging.log")
        retVal = tr.ReadToEnd()
        tr.Close()

        If (retVal.ToUpper.IndexOf("ERROR") >= 0) Then
            NotificationLevel = enumNotifcationLevel.Errors
        ElseIf (retVal.ToUpper.IndexOf("WARNING") >= 0) Then
            NotificationLevel = enumNotifcationLevel.Warnings
        Else
            NotificationLevel = enumNotifcationLevel.All
        End If

        Return retVal
    End Function

    ''' <summary>
    ''' Returns every Jobs row, sorted by CurrentAction descending, in a table named "Contact", the
    ''' same table name GetLatestJobs uses.
    ''' </summary>
    Public Function GetLatestJobsDS() As DataSet
        'This opens and executes a procedure to
        ' ... get requests 
        Dim connection As New SqlConnection(connectionString)
        Dim sSQL As String
        Dim command As SqlCommand
        Dim adapter As SqlDataAdapter
        Dim ds As DataSet

        sSQL = "select * from Jobs Order by CurrentAction DESC "
        command = New SqlCommand(sSQL, connection)
        adapter = New SqlDataAdapter(command)
        ds = New DataSet()

        Using connection
            connection.Open()
            adapter.Fill(ds, "Contact")
            connection.Close()
        End Using

        Return ds
    End Function

    ''' <summary>
    ''' Returns the highest RunOrder among the sub-actions of the named job type. If the type has no
    ''' sub-actions, MAX yields NULL and converting that DBNull to Integer throws.
    ''' </summary>
    Public Function MaximumSubActionStep(ByVal JobType As String) As Integer
        'This opens and executes a procedure to
        ' ... get requests 
        Dim connection As New SqlConnection(connectionString)
        Dim sSQL As String
        Dim command As SqlCommand
        Dim adapter As SqlDataAdapter
        Dim ds As DataSet

        sSQL = "Select MAX(SA.RunOrder) From SubActions SA, JobTypes JT Where SA.JobTypeID = JT.ID And JT.Name = @JobType "
        command = New SqlCommand(sSQL, connection)
        command.Parameters.AddWithValue("@JobType", JobType)
        adapter = New SqlDataAdapter(command)
        ds = New DataSet()

        Using connection
            connection.Open()
            adapter.Fill(ds, "Maximum")
            connection.Close()
        End Using

        Return ds.Tables(0).Rows(0).Item(0)
    End Function

    ''' <summary>
    ''' Moves one job to newActionNo with the given status. It returns True only when exactly one
    ''' row changed.
    ''' </summary>
    Public Function UpdateJobStep(ByVal JobID As Integer, ByVal newActionNo As Integer, ByVal Status As String) As Boolean
        'This opens and executes a procedure to
        ' ... get requests 
        Dim connection As New SqlConnection(connectionString)
        Dim sSQL As String
        Dim command As SqlCommand
        Dim adapter As SqlDataAdapter
        Dim rows As Integer

        sSQL = "Update Jobs Set CurrentAction = " & newActionNo.ToString & ", Status = @Status Where ID = " & JobID.ToString()
        command = New SqlCommand(sSQL, connection)
        command.Parameters.AddWithValue("@Status", Status)
        adapter = New SqlDataAdapter(command)

        Using connection
            connection.Open()
            rows = command.ExecuteNonQuery
            connection.Close()
        End Using

        Return (rows = 1)
    End Function

    ''' <summary>
    ''' Updates every Jobs row whose type has this name, whatever its step or lock state. The row
    ''' count is converted to Boolean, so any nonzero count returns True.
    ''' </summary>
    Public Function UpdateAllJobSteps(ByVal currentJobType As String, ByVal newActionNo As Integer, ByVal Status As String) As Boolean
        'This opens and executes a procedure to
        ' ... get requests 
        Dim connection As New SqlConnection(connectionString)
        Dim sSQL As String
        Dim command As SqlCommand
        Dim adapter As SqlDataAdapter
        Dim rows As Integer

        sSQL = "Update Jobs Set CurrentAction = " & newActionNo.ToString & ", Status = @Status From Jobs JB, JobTypes JT Where JB.JobTypeID = JT.ID And JT.Name = @JobType"
        command = New SqlCommand(sSQL, connection)
        command.Parameters.AddWithValue("@Status", Status)
        command.Parameters.AddWithValue("@JobType", currentJobType)
        adapter = New SqlDataAdapter(command)

        Using connection
            connection.Open()
            rows = command.ExecuteNonQuery
            connection.Close()
        End Using

        Return rows
    End Function

    ''' <summary>
    ''' Writes Boolean.ToString, "True" or "False", into Locked. It returns True only when exactly
    ''' one row matched the ID.
    ''' </summary>
    Public Function UpdateJobRunning(ByVal JobID As Integer, ByVal Running As Boolean) As Boolean
        'This opens and executes a procedure to
        ' ... get requests 
        Dim connection As New SqlConnection(connectionString)
        Dim sSQL As String
        Dim command As SqlCommand
        Dim adapter As SqlDataAdapter
        Dim rows As Integer


        sSQL = "Update Jobs Set Locked = '" & Running.ToString & "' Where ID = " & JobID.ToString()
        command = New SqlCommand(sSQL, connection)
        adapter = New SqlDataAdapter(command)

        Using connection
            connection.Open()
            rows = command.ExecuteNonQuery
            connection.Close()
        End Using

        Return (rows = 1)

    End Function

    ''' <summary>
    ''' Adds one Audit row. Any exception raised once the Try starts, including a failed open or
    ''' insert, is printed and turned into a False return instead of being rethrown, and the
    ''' connection is closed in Finally.
    ''' </summary>
    Public Function InsertAudit(ByVal JobTypeID As Integer,
                            ByVal JobTypeName As String, _
                            ByVal JobID As Integer, _
                            ByVal ActionID As Integer, _
                            ByVal ActionName As String, _
                            ByVal Status As String, _
                            ByVal Source As String, _
                            ByVal Filename As String, _
                            ByVal Server As String, _
                            ByVal CommandLine As String, _
                            ByVal Results As String, _
                            ByVal Notification As enumNotifcationLevel) As Boolean
        'This opens and executes a procedure to
        ' ... get requests 
        Dim connection As New SqlConnection(connectionString)
        Dim sSQL As String
        Dim command As SqlCommand
        Dim adapter As SqlDataAdapter
        Dim rows As Integer

        ' The timestamp uses a month abbreviation from the current culture, and Notification is
        ' stored as its integer value, 1 to 3.
        sSQL = "Insert Into Audit (JobTypeID, JobTypeName, JobID, ActionID, ActionName, DateTime, Status, Source, Filename, Server, CommandLine, ActionResults, Notification) values (" & JobTypeID.ToString & _
            ", @JobTypeName, " & JobID.ToString & "," & _
            ActionID.ToString() & ", @ActionName, '" & _
            Format(Now(), "yyyy-MMM-dd HH:mm:ss") & "', @Status, @Source, @Filename, @Server, @CommandLine, @ActionResults, " & _
            Val(Notification).ToString & ")"

        Try
            command = New SqlCommand(sSQL, connection)
            command.Parameters.AddWithValue("@JobTypeName", JobTypeName)
            command.Parameters.AddWithValue("@ActionName", ActionName)
            command.Parameters.AddWithValue("@Status", Status)
            command.Parameters.AddWithValue("@Source", Source)
            command.Parameters.AddWithValue("@Filename", Filename)
            command.Parameters.AddWithValue("@Server", Server)
            command.Parameters.AddWithValue("@CommandLine", CommandLine)
            command.Parameters.AddWithValue("@ActionResults", Results)
            adapter = New SqlDataAdapter(command)

            connection.Open()
            rows = command.ExecuteNonQuery
            Return (rows = 1)
        Catch ex As Exception
            Debug.Print(ex.Message)
            rows = -1
            Return (rows = 1)
        Finally
            connection.Close()
        End Try

    End Function

    ''' <summary>
    ''' Joins each job to its type and to the sub-action whose RunOrder equals its current step.
    ''' Sorting by name and then step descending is what the grouping in CheckJobStatus and the
    ''' lastAction choice rely on.
    ''' </summary>
    Public Function GetLatestJobs() As String
        'This opens and executes a procedure to
        ' ... get requests 
        Dim connection As New SqlConnection(mySettings.Server.DBConnection)
        Dim sSQL As String
        Dim command As SqlCommand
        Dim adapter As SqlDataAdapter
        Dim ds As DataSet

        sSQL = "Select JT.name, JB.CurrentAction, JB.Status, JB.Locked, JB.Source, JB.Filename, JB.Server, SA.GateKeeper, SA.CommandLine, JB.ID as JobID, JT.ID, JT.DeleteDuplicates, SA.Name as ActionName From JobTypes JT, Jobs JB, SubActions SA Where JT.id = JB.JobTypeID And JB.CurrentAction = SA.RunOrder And JT.id = SA.JobTypeID Order by JT.name, JB.CurrentAction DESC "
        command = New SqlCommand(sSQL, connection)
        adapter = New SqlDataAdapter(command)
        ds = New DataSet()

        Using connection
            connection.Open()
            adapter.Fill(ds, "Contact")
            connection.Close()
        End Using

        Return ds.GetXml()
    End Function

    ''' <summary>
    ''' Removes the job row by ID. It returns True only when exactly one row was deleted.
    ''' </summary>
    Public Function DeleteJob(ByVal JobID As Integer) As Boolean
        'This opens and executes a procedure to
        ' ... get requests 
        Dim connection As New SqlConnection(mySettings.Server.DBConnection)
        Dim sSQL As String
        Dim command As SqlCommand
        Dim adapter As SqlDataAdapter
        Dim rows As Integer


        sSQL = "Delete From Jobs Where ID = " & JobID.ToString()
        command = New SqlCommand(sSQL, connection)
        adapter = New SqlDataAdapter(command)

        Using connection
            connection.Open()
            rows = command.ExecuteNonQuery
            connection.Close()
        End Using

        Return (rows = 1)
    End Function

    ''' <summary>
    ''' Runs eight admin commands in a fixed order: deactivate, remove, run pending admin jobs,
    ''' verify, upload, run pending admin jobs, set the category property, and activate. Each waits
    ''' up to 120000 ms, the return values are ignored, and the function always returns True.
    ''' xsnFile is inserted unquoted.
    ''' </summary>
    Public Function RunAllSTSADMCommands(ByVal xsnFile As String) As Boolean
        Dim commandline As String
        Dim STSAdm As String = "C:\Program Files\Common Files\microsoft shared\Web Server Extensions\12\BIN\stsadm.exe"
        Dim SiteURL As String = "http://portal.intranet.example/"

        commandline = STSAdm & " -o DeActivateFormTemplate -url " & SiteURL & " -filename " & xsnFile
        Shell(commandline, AppWinStyle.NormalFocus, True, 120000)
        commandline = STSAdm & " -o RemoveFormTemplate -filename " & xsnFile
        Shell(commandline, AppWinStyle.NormalFocus, True, 120000)
        commandline = STSAdm & " -o execadmsvcjobs "
        Shell(commandline, AppWinStyle.NormalFocus, True, 120000)
        commandline = STSAdm & " -o verifyformtemplate -filename " & xsnFile
        Shell(commandline, AppWinStyle.NormalFocus, True, 120000)
        commandline = STSAdm & " -o UploadFormTemplate -filename " & xsnFile
        Shell(commandline, AppWinStyle.NormalFocus, True, 120000)
        commandline = STSAdm & " -o execadmsvcjobs "
        Shell(commandline, AppWinStyle.NormalFocus, True, 120000)
        commandline = STSAdm & " -o setformtemplateproperty -filename " & xsnFile & " -pn category -pv ""iELS Forms"""
        Shell(commandline, AppWinStyle.NormalFocus, True, 120000)
        commandline = STSAdm & " -o ActivateFormTemplate -url " & SiteURL & " -filename " & xsnFile
        Shell(commandline, AppWinStyle.NormalFocus, True, 120000)

        Return True
    End Function

End Module
