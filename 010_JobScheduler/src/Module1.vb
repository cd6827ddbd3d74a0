Imports System.Text.RegularExpressions

Module Module1
    ''' <summary>
    ''' fileCache is the folder that holds the generated batch.bat and logging.log. connectionString
    ''' is used by most database methods, but GetLatestJobs and DeleteJob open
    ''' mySettings.Server.DBConnection instead, so the two settings must name the same database.
    ''' </summary>
    Public fileCache, connectionString As String
    Public mySettings As InfoPathHelperSettings.AppSettings
    Public serverURL As String
    ''' <summary>
    ''' Substituted for %BIN% in sub-action command lines by ProcessThis.
    ''' </summary>
    Public SharePointBINPath As String
    ''' <summary>
    ''' Substituted for %Category% in sub-action command lines by ProcessThis.
    ''' </summary>
    Public FormCategory As String
    ''' <summary>
    ''' InsertAudit writes these to the Audit table as their numbers. GetResultsInfo only ever
    ''' yields Warnings or All, while ProcessThis passes Errors on its failure paths.
    ''' </summary>
    Public Enum enumNotifcationLevel
        All = 3
        Warnings = 2
        Errors = 1
    End Enum

    ''' <summary>
    ''' Processes at most one job per job type on each call. It relies on GetLatestJobs ordering the
    ''' rows by type name and then by CurrentAction descending. Within a type, the first unlocked
    ''' row whose GateKeeper is "false", or whose action differs from the top row's, is run. If no
    ''' row qualifies, the top row is run anyway and every job of the type is moved to the next
    ''' action.
    ''' </summary>
    Public Sub CheckJobStatus()
        Dim xmlJobs As New Xml.XmlDocument
        Dim allJobs As String
        Dim xmlCurrentJobType As Xml.XmlNode
        Dim xmlJobList As Xml.XmlNodeList
        Dim intJobIndex As Integer
        Dim currentJobType As String = ""
        allJobs = GetLatestJobs()
        ' GetLatestJobs gives "" when the query fails.
        If allJobs = "" Then Exit Sub
        xmlJobs.LoadXml(allJobs)
        ' DataSet.GetXml writes one Contact element per row, so no Contact elements means the Jobs
        ' join returned nothing.
        If xmlJobs.SelectNodes("//Contact").Count = 0 Then Exit Sub
        ' The children are the Contact rows in query order. Rows of one type are adjacent, so the
        ' name check below handles each type once.
        For Each xmlCurrentJobType In xmlJobs.DocumentElement.ChildNodes
            If currentJobType <> xmlCurrentJobType("name").InnerXml Then
                currentJobType = xmlCurrentJobType("name").InnerXml
                ' Only unlocked rows are candidates. ProcessThis sets Locked while a job's command
                ' runs.
                xmlJobList = xmlJobs.SelectNodes("//Contact[(name=""" & currentJobType & """ and Locked=""false"")]")
                If xmlJobList.Count > 0 Then
                    'Says which job we last checked
                    intJobIndex = 0
                    'Says where the last action processed in that job..
                    'So, we need to remember which job and which action so we can mark it as processed.
                    Dim lastAction As Integer
                    Dim jobHandledAlready As Boolean = False
                    ' ChildNodes(1) is the second column, CurrentAction, as long as name is
                    ' present. Because of the descending order, row 0 holds the highest action of
                    ' this type.
                    lastAction = CInt(xmlJobList.Item(0).ChildNodes(1).InnerText)
                    'Loop Through all the jobs in this jobtype until we find one to Process
                    Do While (intJobIndex < xmlJobList.Count) And Not jobHandledAlready
                        ' The InnerText is converted to a number for the inequality. For example,
                        ' with rows at actions 3, 3 and 2, all with GateKeeper "true", the third
                        ' row is picked because 2 <> 3.
                        If xmlJobList.Item(intJobIndex)("GateKeeper").InnerText = "false" Or lastAction <> xmlJobList.Item(intJobIndex).ChildNodes(1).InnerText Then
                            'Job Wasn't marked as running then process it for the next step
                            'Or since we checked the other time another service mucked with it and changed the Action No
                            Call ProcessThis(xmlJobList(intJobIndex), currentJobType)
                            ' Stops the loop, so only one job of this type runs per call.
                            jobHandledAlready = True
                        End If
                        intJobIndex += 1
                    Loop
                    ' Every candidate was a gatekeeper step at the top action. For example, three
                    ' jobs all at action 2 with GateKeeper true: row 0 runs, then all jobs of the
                    ' type are set to action 3 with Status "Processing", whether locked or not.
                    If Not jobHandledAlready Then
                        Call ProcessThis(xmlJobList(0), currentJobType)
                        UpdateAllJobSteps(currentJobType, lastAction + 1, "Processing")
                    End If
                End If
            End If
        Next xmlCurrentJobType
    End Sub

    ''' <summary>
    ''' Builds the command from the row's CommandLine by substituting placeholders, writes it to
    ''' batch.bat and runs it hidden, waiting up to 240000 ms. It then reads the log and writes an
    ''' audit row. Afterwards the job is advanced one action, deleted after its last action, or
    ''' deleted on failure. Returns True only on the success paths.
    ''' </summary>
    Public Function ProcessThis(ByVal xmlCurrentJob As Xml.XmlNode, ByVal currentJobType As String) As Boolean
        Dim batchFilename, batchCommand As String
        Dim NotificationLevel As enumNotifcationLevel
        Dim runResult As Integer
        ' Columns are read by name, as the dataset XML leaves out those that are NULL.
        Dim jobTypeID As Integer = CInt(xmlCurrentJob("ID").InnerText)
        Dim jobTypeName As String = xmlCurrentJob("name").InnerText
        Dim jobID As Integer = CInt(xmlCurrentJob("JobID").InnerText)
        Dim actionID As Integer = CInt(xmlCurrentJob("CurrentAction").InnerText)
        Dim actionName As String = xmlCurrentJob("ActionName").InnerText

        ' If(...?.InnerText, "") turns a missing column element into "".
        Dim jobStatus As String = If(xmlCurrentJob("Status")?.InnerText, "")
        Dim jobSource As String = If(xmlCurrentJob("Source")?.InnerText, "")
        Dim jobFileName As String = If(xmlCurrentJob("Filename")?.InnerText, "")
        ' CommandLine has no fallback. A row without it throws here, before the Try, so the
        ' exception reaches CheckJobStatus.
        Dim subActionCommandLine As String = xmlCurrentJob("CommandLine").InnerText
        Dim jobServer As String = If(xmlCurrentJob("Server")?.InnerText, "")
        Dim results As String = ""

        ' substitute appropriate values from settings file (eventually configuration)
        batchCommand = (subActionCommandLine.Replace("%LOCALBIN%", My.Application.Info.DirectoryPath).Replace("%BIN%", SharePointBINPath).Replace("%Filename%", jobFileName).Replace("%URL%", jobServer).Replace("%Category%", FormCategory))
        ' Add execution command here:
        ' before each execution create the bat file.
        batchCommand = batchCommand & " > " & fileCache & "\logging.log"

        batchFilename = fileCache & "\batch.bat"

        ' Append is False, so each run replaces the single shared batch.bat in fileCache.
        Dim sw As New System.IO.StreamWriter(batchFilename, False)
        sw.WriteLine(batchCommand)
        sw.Close()

        Try
            ' Sets Locked before the run, so CheckJobStatus's Locked="false" filter skips this job
            ' until the Finally block clears it.
            UpdateJobRunning(jobID, True)
            ' With Wait True, Shell returns 0 if the process ends within the timeout and its
            ' process ID if it is still running. The batch's own exit code is not read.
            runResult = Shell(batchFilename, AppWinStyle.Hide, True, 240000)
            ' NotificationLevel is filled in ByRef from the log contents and later passed to
            ' InsertAudit.
            results = GetResultsInfo(NotificationLevel)

            If runResult <> 0 Then
                ' This audit records the unsubstituted CommandLine, while the success audits
                ' record the built batchCommand.
                InsertAudit(jobTypeID, jobTypeName, jobID, actionID, actionName, "Could not run command. Job will be deleted.", _
                        jobSource, jobFileName, jobServer, subActionCommandLine, results, enumNotifcationLevel.Errors)
                ' or don't delete - keep it around for someone to figure out why it failed and run it again per config
                DeleteJob(jobID)
                UpdateJobRunning(jobID, False)
                Return False
            End If

            ' if we have processed the last action step, delete the job.
            Dim subActionMax As Integer = MaximumSubActionStep(currentJobType)
            If actionID = subActionMax Then
                DeleteJob(jobID)
                InsertAudit(jobTypeID, jobTypeName, jobID, actionID, actionName, "Job Completed Successfully", _
                            jobSource, jobFileName, jobServer, batchCommand, results, NotificationLevel)
            Else
                InsertAudit(jobTypeID, jobTypeName, jobID, actionID, actionName, "Successfully Run SubAction", _
                            jobSource, jobFileName, jobServer, batchCommand, results, NotificationLevel)
                ' The next GetLatestJobs only sees this job if some sub-action of its type has
                ' RunOrder equal to the new action. The inner join on RunOrder drops it otherwise.
                UpdateJobStep(jobID, actionID + 1, "Processing")
            End If
            Return True
        Catch ex As Exception
            InsertAudit(jobTypeID, jobTypeName, jobID, actionID, actionName, "Could not run command. Job will be deleted. " & ex.Message, _
                        jobSource, jobFileName, jobServer, batchCommand, results, enumNotifcationLevel.Errors)
            ' or don't delete - keep it around for someone to figure out why it failed and run it again per config
            DeleteJob(jobID)
            UpdateJobRunning(jobID, False)
            Return False
        Finally
            ' Finally runs after every Return above. Locked is therefore cleared again even after
            ' DeleteJob, when the update finds no row.
            UpdateJobRunning(jobID, False)
        End Try
    End Function
    ''' <summary>
    ''' Reads the whole log and upper-cases it for matching. It sets NotificationLevel to Warnings
    ''' on signs of errors, failures or warnings and to All otherwise, and returns the log text
    ''' unchanged.
    ''' </summary>
    Public Function GetResultsInfo(ByRef NotificationLevel As enumNotifcationLevel) As String
        ' attempts to gather results information from the log file produced by the command.
        Dim strResults As String

        Dim sr As New System.IO.StreamReader(fileCache & "\logging.log")
        strResults = sr.ReadToEnd()
        Dim strCaseInvariantResults As String = strResults.ToUpper
        sr.Close()
        ' A failed Match has Index 0, so Index > 0 means a match after the first character. If the
        ' char at the match start is "0", as in "0 ERROR", the other checks run. If it is anything
        ' else, as in "2 ERRORS" or a space when \d* matched nothing, the result is Warnings.
        Dim mcErr As Match = Regex.Match(strCaseInvariantResults, "\d*\s+ERROR")
        If (mcErr.Index > 0 AndAlso strCaseInvariantResults.Substring(mcErr.Index, 1) <> "0") Then
            NotificationLevel = enumNotifcationLevel.Warnings
        Else
            ' "FAILED" anywhere, or a log that starts with "ERROR", also counts as Warnings.
            If strCaseInvariantResults.ToUpper.IndexOf("FAILED") >= 0 Or strCaseInvariantResults.StartsWith("ERROR") Then
                NotificationLevel = enumNotifcationLevel.Warnings
            Else
                ' Uses the same leading-digit test as the ERROR check above, applied to WARNING.
                Dim warn As Match = Regex.Match(strCaseInvariantResults, "\d*\s+WARNING")
                If (warn.Index > 0 AndAlso strCaseInvariantResults.Substring(warn.Index, 1) <> "0") Then
                    NotificationLevel = enumNotifcationLevel.Warnings
                Else
                    NotificationLevel = enumNotifcationLevel.All
                End If
            End If
        End If
        Return strResults
    End Function
    ''' <summary>
    ''' Fills table "Contact" with every Jobs row, highest CurrentAction first. Returns Nothing
    ''' after logging any failure.
    ''' </summary>
    Public Function GetLatestJobsDS() As DataSet
        Try
            Dim objConnection As New SqlClient.SqlConnection(connectionString)
            Dim strSQL As String = "select * from Jobs Order by CurrentAction DESC "
            Dim dbCommand As New SqlClient.SqlCommand(strSQL, objConnection)
            Dim dbAdapter As New SqlClient.SqlDataAdapter(dbCommand)

            Dim ds As New DataSet()
            Using objConnection
                objConnection.Open()
                dbAdapter.Fill(ds, "Contact")
                objConnection.Close()
            End Using

            Return ds
        Catch ex As Exception
            EventLog.WriteEntry("InfoPath Publisher Job Scheduler", ex.Message & vbCrLf & "Stack Trace:" & ex.StackTrace, _
                                EventLogEntryType.Error, 6276)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' When no sub-action matches, MAX yields NULL. CInt then throws and the Catch returns -1.
    ''' </summary>
    Public Function MaximumSubActionStep(ByVal JobType As String) As Integer
        Try
            Dim objConnection As New SqlClient.SqlConnection(connectionString)
            Dim strSQL As String = "Select MAX(SA.RunOrder) From SubActions SA, JobTypes JT Where SA.JobTypeID = JT.ID And JT.Name = @JobType "
            Dim dbCommand As New SqlClient.SqlCommand(strSQL, objConnection)
            dbCommand.Parameters.AddWithValue("@JobType", If(JobType, String.Empty))
            Dim dbAdapter As New SqlClient.SqlDataAdapter(dbCommand)

            Dim ds As New DataSet()
            Using objConnection
                objConnection.Open()
                dbAdapter.Fill(ds, "Maximum")
                objConnection.Close()
            End Using

            Return CInt(ds.Tables(0).Rows(0).Item(0))
        Catch ex As Exception
            EventLog.WriteEntry("InfoPath Publisher Job Scheduler", ex.Message & vbCrLf & "Stack Trace:" & ex.StackTrace, _
                                EventLogEntryType.Error, 6276)

            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Integers are concatenated into the SQL and Status is passed as a parameter. Returns True
    ''' only when exactly one row changed.
    ''' </summary>
    Public Function UpdateJobStep(ByVal JobID As Integer, ByVal newActionNo As Integer, ByVal Status As String) As Boolean
        Try
            Dim db As New SqlClient.SqlConnection(connectionString)
            Dim strSQL As String = "Update Jobs Set CurrentAction = " & newActionNo.ToString & ", Status = @Status Where ID = " & JobID.ToString
            Dim dbCommand As New SqlClient.SqlCommand(strSQL, db)
            dbCommand.Parameters.AddWithValue("@Status", If(Status, String.Empty))
            Dim dbAdapter As New SqlClient.SqlDataAdapter(dbCommand)
            Dim rowsAffected As Integer
            Using db
                db.Open()
                rowsAffected = dbCommand.ExecuteNonQuery
                db.Close()
            End Using
            Return (rowsAffected = 1)
        Catch ex As Exception
            EventLog.WriteEntry("InfoPath Publisher Job Scheduler", ex.Message & vbCrLf & "Stack Trace:" & ex.StackTrace, _
                                EventLogEntryType.Error, 6276)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The UPDATE ... FROM join sets CurrentAction and Status on every job whose type has this
    ''' name. Returns True if at least one row changed.
    ''' </summary>
    Public Function UpdateAllJobSteps(ByVal currentJobType As String, ByVal newActionNo As Integer, ByVal Status As String) As Boolean
        Try
            Dim db As New SqlClient.SqlConnection(connectionString)
            Dim strSQL As String = "Update Jobs Set CurrentAction = " & newActionNo.ToString & ", Status = @Status From Jobs JB, JobTypes JT Where JB.JobTypeID = JT.ID And JT.Name = @JobType"
            Dim dbCommand As New SqlClient.SqlCommand(strSQL, db)
            dbCommand.Parameters.AddWithValue("@Status", If(Status, String.Empty))
            dbCommand.Parameters.AddWithValue("@JobType", If(currentJobType, String.Empty))
            Dim dbAdapter As New SqlClient.SqlDataAdapter(dbCommand)
            Dim rowsAffected As Integer
            Using db
                db.Open()
                rowsAffected = dbCommand.ExecuteNonQuery
                db.Close()
            End Using
            Return (rowsAffected <> 0)
        Catch ex As Exception
            EventLog.WriteEntry("InfoPath Publisher Job Scheduler", ex.Message & vbCrLf & "Stack Trace:" & ex.StackTrace, _
                    EventLogEntryType.Error, 6276)
            Return False
        End Try
    End Function
    Public Function UpdateJobRunning(ByVal JobID As Integer, ByVal Running As Boolean) As Boolean
        Try
            Dim db As New SqlClient.SqlConnection(connectionString)
            ' Boolean.ToString gives "True" or "False", which is written as a quoted string into
            ' Locked.
            Dim strSQL As String = "Update Jobs Set Locked = '" & Running.ToString & "' Where ID = " & JobID.ToString
            Dim dbCommand As New SqlClient.SqlCommand(strSQL, db)
            Dim dbAdapter As New SqlClient.SqlDataAdapter(dbCommand)
            Dim rowsAffected As Integer
            Using db
                db.Open()
                rowsAffected = dbCommand.ExecuteNonQuery
                db.Close()
            End Using
            Return (rowsAffected = 1)
        Catch ex As Exception
            EventLog.WriteEntry("InfoPath Publisher Job Scheduler", ex.Message & vbCrLf & "Stack Trace:" & ex.StackTrace, _
        EventLogEntryType.Error, 6276)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Numeric values and the timestamp are inlined into the SQL, and the strings go in as
    ''' parameters. The connection has no Using block, so the Finally block closes it.
    ''' </summary>
    Public Function InsertAudit(ByVal JobTypeID As Integer, ByVal JobTypeName As String, ByVal JobID As Integer, ByVal ActionID As Integer, ByVal ActionName As String, ByVal Status As String, _
                                ByVal Source As String, ByVal Filename As String, ByVal Server As String, ByVal CommandLine As String, ByVal Results As String, ByVal Notification As enumNotifcationLevel) As Boolean
        Dim db As New SqlClient.SqlConnection(connectionString)
        Dim rowsAffected As Integer
        ' Format(Now, "yyyy-MMM-dd HH:mm:ss") writes the month as the current culture's
        ' abbreviated name. Val(Notification) inlines the enum's number, for example 2 for
        ' Warnings.
        Dim sqlQuery As String = "Insert Into Audit (JobTypeID, JobTypeName, JobID, ActionID, ActionName, DateTime, Status, Source, Filename, Server, CommandLine, ActionResults, Notification) " & _
                "values (" & JobTypeID.ToString & ", @JobTypeName, " & JobID.ToString & "," & ActionID.ToString & ", @ActionName, '" & Format(Now, "yyyy-MMM-dd HH:mm:ss") & "', @Status, " _
                & "@Source, @Filename, @Server, @CommandLine, @ActionResults, " & Val(Notification).ToString & ")"

        Try
            Dim sqlCommand As New SqlClient.SqlCommand(sqlQuery, db)
            sqlCommand.Parameters.AddWithValue("@JobTypeName", If(JobTypeName, String.Empty))
            sqlCommand.Parameters.AddWithValue("@ActionName", If(ActionName, String.Empty))
            sqlCommand.Parameters.AddWithValue("@Status", Status)
            sqlCommand.Parameters.AddWithValue("@Source", If(Source, String.Empty))
            sqlCommand.Parameters.AddWithValue("@Filename", If(Filename, String.Empty))
            sqlCommand.Parameters.AddWithValue("@Server", If(Server, String.Empty))
            sqlCommand.Parameters.AddWithValue("@CommandLine", If(CommandLine, String.Empty))
            sqlCommand.Parameters.AddWithValue("@ActionResults", Results)
            Dim dbAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
            db.Open()
            rowsAffected = sqlCommand.ExecuteNonQuery
            Return (rowsAffected = 1)
        Catch ex As Exception
            EventLog.WriteEntry("InfoPath Publisher Job Scheduler", ex.Message & vbCrLf & ex.StackTrace, _
        EventLogEntryType.Error, 6276)
            rowsAffected = -1
            ' Forces a False result after a failure.
            Return (rowsAffected = 1)
        Finally
            db.Close()
        End Try
    End Function
    ''' <summary>
    ''' The three-way join yields one row per job, carrying the current sub-action's GateKeeper,
    ''' CommandLine and name. CheckJobStatus depends on the order by type name, then CurrentAction
    ''' descending. Rows are returned as DataSet XML with table "Contact", or as "" after logging
    ''' any failure.
    ''' </summary>
    Public Function GetLatestJobs() As String
        Try
            ' initialize objects for data access
            Dim db As New SqlClient.SqlConnection(mySettings.Server.DBConnection)
            ' JB.ID is aliased JobID so it does not clash with JT.ID. ProcessThis reads both by
            ' these names.
            Dim sqlQuery As String = "Select JT.name, JB.CurrentAction, JB.Status, JB.Locked, JB.Source, JB.Filename, JB.Server, " & _
            "SA.GateKeeper, SA.CommandLine, JB.ID as JobID, JT.ID, JT.DeleteDuplicates, SA.Name as ActionName From JobTypes JT, Jobs JB, SubActions SA Where JT.id = JB.JobTypeID And JB.CurrentAction = SA.RunOrder And JT.id = SA.JobTypeID Order by JT.name, JB.CurrentAction DESC "

            ' create command and adapter
            Dim sqlCommand As New SqlClient.SqlCommand(sqlQuery, db)
            Dim dtAdapter As New SqlClient.SqlDataAdapter(sqlCommand)

            'create dataset and fill with schema and data
            Dim dataset As New DataSet()
            Using db
                db.Open()


                dtAdapter.Fill(dataset, "Contact")
                db.Close()
            End Using
            Return dataset.GetXml

        Catch ex As Exception
            EventLog.WriteEntry("InfoPath Publisher Job Scheduler", ex.Message & vbCrLf & "Stack Trace:" & ex.StackTrace, _
                                EventLogEntryType.Error, 6276)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Returns True only when exactly one Jobs row was removed.
    ''' </summary>
    Public Function DeleteJob(ByVal JobID As Integer) As Boolean
        Try
            Dim db As New SqlClient.SqlConnection(mySettings.Server.DBConnection)
            Dim strSQL As String = "Delete From Jobs Where ID = " & JobID.ToString
            Dim dbCommand As New SqlClient.SqlCommand(strSQL, db)
            Dim dbAdapter As New SqlClient.SqlDataAdapter(dbCommand)
            Dim rowsAffected As Integer
            Using db
                db.Open()
                rowsAffected = dbCommand.ExecuteNonQuery
                db.Close()
            End Using
            Return (rowsAffected = 1)
        Catch ex As Exception
            EventLog.WriteEntry("InfoPath Publisher Job Scheduler", ex.Message & vbCrLf & "Stack Trace:" & ex.StackTrace, _
                    EventLogEntryType.Error, 6276)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Runs eight admin commands in a fixed order against the file, each with NormalFocus and a
    ''' 120000 ms wait: deactivate, remove, run admin jobs, verify, upload, run admin jobs, set the
    ''' category property, activate. Shell's results are ignored, so it always returns True.
    ''' </summary>
    Public Function RunAllSTSADMCommands(ByVal xsnFile As String) As Boolean

        Dim commandline As String
        Dim STSAdm As String = "C:\Program Files\Common Files\microsoft shared\Web Server Extensions\12\BIN\stsadm.exe"
        Dim SiteURL As String = "http://portal.example/"

        commandline = STSAdm & " -o DeActivateFormTemplate -url " & SiteURL & " -filename " & xsnFile

        Shell(commandline, AppWinStyle.NormalFocus, True, 120000)

        commandline = STSAdm & " -o RemoveFormTemplate -filename " & xsnFile
        Shell(commandline, AppWinStyle.NormalFocus, True, 120000)

        ' Runs queued administrative jobs so the removal completes before the template is verified
        ' and uploaded.
        commandline = STSAdm & " -o execadmsvcjobs "
        Shell(commandline, AppWinStyle.NormalFocus, True, 120000)

        commandline = STSAdm & " -o verifyformtemplate -filename " & xsnFile
        Shell(commandline, AppWinStyle.NormalFocus, True, 120000)

        commandline = STSAdm & " -o UploadFormTemplate -filename " & xsnFile
        Shell(commandline, AppWinStyle.NormalFocus, True, 120000)

        ' Runs queued administrative jobs again so the upload completes before the property is set
        ' and the template activated.
        commandline = STSAdm & " -o execadmsvcjobs "
        Shell(commandline, AppWinStyle.NormalFocus, True, 120000)

        commandline = STSAdm & " -o setformtemplateproperty -filename " & xsnFile & " -pn category -pv ""iELS Forms"""
        Shell(commandline, AppWinStyle.NormalFocus, True, 120000)

        commandline = STSAdm & " -o ActivateFormTemplate -url " & SiteURL & " -filename " & xsnFile
        Shell(commandline, AppWinStyle.NormalFocus, True, 120000)


        Return True
    End Function

End Module
