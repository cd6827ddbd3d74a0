' Exposes a SOAP web service that records jobs in a SQL Server database and reads job, job-type
' and audit data back for clients. The constructor loads server settings into mySettings, and each
' method builds a fresh SqlConnection from mySettings.Server.DBConnection, so those settings are
' the only state the methods share. AddJob inserts a Jobs row from a serialized property bag and
' returns the new ID. The Get methods fill a DataSet and return it as XML through GetXml. Errors
' raised inside a method's Try block are written to the event log and turned into a sentinel
' result instead of reaching the caller: -1 for the integer methods and an empty string for the
' XML ones.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Data
Imports System.Data.SqlClient
Imports InfoPathHelperSettings

''' <summary>
''' ASP.NET creates an instance of an ASMX service class for each request, so the constructor and
''' its settings load run on every call.
''' </summary>
<System.Web.Services.WebService(Namespace:="http://tempuri.org/")> _
<ToolboxItem(False)> _
<WebServiceBinding(ConformsTo:=WsiProfiles.BasicProfile1_1)> _
<System.Security.Permissions.PermissionSet(Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
Public Class Jobs
    Inherits System.Web.Services.WebService

    Public Sub New()

        ' A failed load is only printed to the debug output and the service still starts. Methods
        ' that then touch mySettings.Server fail inside their own Try blocks and return their
        ' sentinel values.
        Try
            ' Load up a set of import settings
            mySettings = New AppSettings
            mySettings.LoadServerSettings()
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

    ' Test web service method
    <WebMethod()> _
    Public Function HelloWorld() As String
        ' Returns a fixed greeting. Its only other effect is reloading the server settings into
        ' mySettings, which every other method reads for its connection string.
        Dim myuser As New ApplicationServices.User

        ' Use the ServerSettings File
        mySettings.LoadServerSettings()

        ' Settings are reloaded on every call, so later calls use the saved ones. The
        ' connection string may hold a password, so it is not what a caller gets back.
        HelloWorld = "Hello World"
    End Function

    <WebMethod()> _
    Public Function AddJob(ByVal JobType As Integer, ByVal Properties As String, ByRef Duplicate As String) As Integer
        Dim propbag As New PropertyBag
        Dim myfile As String

        ' Properties is the serialized bag sent by the client. Deserialise and ExtractFile run
        ' before the Try, so an exception from either reaches the caller as a fault rather than as
        ' -1.
        propbag.Deserialise(Properties)

        ' ExtractFile is given the file cache folder from the settings, and its result is stored
        ' as the job's Filename. A Nothing result becomes an empty string further down.
        myfile = propbag.ExtractFile(mySettings.Server.FileCache)


        ' Connect to database and save details
        ' Store the values in the database
        Dim mycon As SqlConnection = New SqlConnection(mySettings.Server.DBConnection)


        ' One batch does the insert and then selects the row whose ID equals SCOPE_IDENTITY(), so
        ' the only result set is the new job's ID from this scope. New jobs start with
        ' CurrentAction 1 and Locked 0. JobType is an Integer, so its text is digits only.
        Dim sqlstr As String = "Insert Into Jobs (JobTypeID, CurrentAction, Status, Locked, Source, " & _
                        "Filename, Server, Started) " & _
                        "values (" & JobType.ToString & ", 1, @Status, 0, @Source, @Filename, @Server, @Started) " & _
                        "SELECT ID FROM Jobs WHERE (ID = SCOPE_IDENTITY())"


        Try

            ' Retrieve a Dataset with the new generated contactid
            Dim selectcmd As SqlCommand = New SqlCommand(sqlstr, mycon)
            ' Each bag value falls back to an empty string, because SqlClient treats a parameter
            ' whose value is Nothing as not supplied and the command would fail.
            selectcmd.Parameters.AddWithValue("@Status", If(propbag.Value("Status"), ""))
            selectcmd.Parameters.AddWithValue("@Source", If(propbag.Value("Source"), ""))
            selectcmd.Parameters.AddWithValue("@Filename", If(myfile, ""))
            selectcmd.Parameters.AddWithValue("@Server", If(propbag.Value("Server"), ""))
            ' Started is sent as text carrying an abbreviated month name, so the server parses it
            ' into the column.
            selectcmd.Parameters.AddWithValue("@Started", Format(Now, "yyyy-MMM-dd HH:mm:ss"))
            Dim dataadapter As SqlDataAdapter = New SqlDataAdapter(selectcmd)

            Dim contactdataset As DataSet = New DataSet()
            mycon.Open()
            ' The connection is already open, and Fill leaves it in the state it found it, so the
            ' Finally block is what closes it on every path.
            dataadapter.Fill(contactdataset, "Contact")

            ' Now check that this is not a duplicate
            Duplicate = CheckForDuplicates()


            ' The duplicate check runs only after a successful insert, so on failure Duplicate
            ' keeps whatever value the caller passed in. Item(0) is the new ID, converted to
            ' Integer on return.
            Return contactdataset.Tables(0).Rows(0).Item(0)

        Catch ex As Exception
            ' Every handler in this class logs under the same source and event ID, so entries from
            ' different methods are told apart only by message and stack trace.
            EventLog.WriteEntry("InfoPath Publisher Web Service", ex.Message & vbCrLf & "Stack Trace:" & ex.StackTrace, EventLogEntryType.Error, 6276)
            Return -1
        Finally
            ' Close the connection.
            mycon.Close()

        End Try

    End Function

    <WebMethod()> _
    Public Function GetAuditInfo(ByVal JobID As Integer) As String
        Try
            Dim mycon As SqlConnection
            Dim sqlstr As String
            Dim selectcmd As SqlCommand
            Dim dataadapter As SqlDataAdapter
            Dim jobdataset As DataSet

            mycon = New SqlConnection(mySettings.Server.DBConnection)
            ' Returns every audit row for one job, ordered by action, as DataSet XML with rows
            ' named Contact. JobID is an Integer, so only digits enter the SQL text.
            sqlstr = "Select JobID, ActionID , ActionResults, Notification, JobTypeName From Audit WHERE JobID = " & JobID.ToString & " order by JobID, ActionID "

            selectcmd = New SqlCommand(sqlstr, mycon)
            dataadapter = New SqlDataAdapter(selectcmd)
            jobdataset = New DataSet()

            ' Using disposes the connection even when Fill throws. The explicit Close only ends it
            ' earlier on success.
            Using mycon
                mycon.Open()
                dataadapter.Fill(jobdataset, "Contact")
                mycon.Close()
            End Using

            Return (jobdataset.GetXml)

        Catch ex As Exception
            EventLog.WriteEntry("InfoPath Publisher Web Service", ex.Message & vbCrLf & "Stack Trace:" & ex.StackTrace, EventLogEntryType.Error, 6276)

            ' A result with no rows still serialises to an XML document, so the empty string
            ' returned here marks a failure rather than an empty result.
            Return ("")
        End Try
    End Function

    <WebMethod()> _
    Public Function GetUsersFromAudit() As String
        Try
            Dim mycon As SqlConnection
            Dim sqlstr As String
            Dim selectcmd As SqlCommand
            Dim dataadapter As SqlDataAdapter
            Dim jobdataset As DataSet

            mycon = New SqlConnection(mySettings.Server.DBConnection)
            ' The cutoff is midnight at the start of the day 30 days before today, and only
            ' strictly later rows count. Called at any hour, the window therefore covers those 30
            ' whole days plus today so far. Distinct removes repeats, so each Source appears once.
            sqlstr = "Select Distinct Source From Audit Where DateTime > '" & Format(DateAdd(DateInterval.Day, -30, Now), "yyyy-MM-dd 00:00:00") & "'"

            selectcmd = New SqlCommand(sqlstr, mycon)
            dataadapter = New SqlDataAdapter(selectcmd)
            jobdataset = New DataSet()

            Using mycon
                mycon.Open()
                dataadapter.Fill(jobdataset, "AuditUsers")
                mycon.Close()
            End Using

            Return (jobdataset.GetXml)

        Catch ex As Exception
            EventLog.WriteEntry("InfoPath Publisher Web Service", ex.Message & vbCrLf & "Stack Trace:" & ex.StackTrace, EventLogEntryType.Error, 6276)

            Return ("")
        End Try

    End Function

    <WebMethod()> _
    Public Function GetComputersFromAudit() As String
        Try
            Dim mycon As SqlConnection
            Dim sqlstr As String
            Dim selectcmd As SqlCommand
            Dim dataadapter As SqlDataAdapter
            Dim jobdataset As DataSet

            mycon = New SqlConnection(mySettings.Server.DBConnection)
            ' Uses the same 30-day midnight cutoff as the user list, returning each distinct
            ' Server once under the AuditComputer table name.
            sqlstr = "Select Distinct Server From Audit Where DateTime > '" & Format(DateAdd(DateInterval.Day, -30, Now), "yyyy-MM-dd 00:00:00") & "'"

            selectcmd = New SqlCommand(sqlstr, mycon)
            dataadapter = New SqlDataAdapter(selectcmd)
            jobdataset = New DataSet()

            Using mycon
                mycon.Open()
                dataadapter.Fill(jobdataset, "AuditComputer")
                mycon.Close()
            End Using

            Return (jobdataset.GetXml)

        Catch ex As Exception
            EventLog.WriteEntry("InfoPath Publisher Web Service", ex.Message & vbCrLf & "Stack Trace:" & ex.StackTrace, EventLogEntryType.Error, 6276)

            Return ("")
        End Try

    End Function

    <WebMethod()> _
    Public Function GetJobTypesFromAudit() As String
        Try
            Dim mycon As SqlConnection
            Dim sqlstr As String
            Dim selectcmd As SqlCommand
            Dim dataadapter As SqlDataAdapter
            Dim jobdataset As DataSet

            mycon = New SqlConnection(mySettings.Server.DBConnection)
            ' Uses the same 30-day window again, returning each distinct job type name once, for
            ' use as a filter value in GetAuditRecords.
            sqlstr = "Select Distinct JobTypeName From Audit Where DateTime > '" & Format(DateAdd(DateInterval.Day, -30, Now), "yyyy-MM-dd 00:00:00") & "'"

            selectcmd = New SqlCommand(sqlstr, mycon)
            dataadapter = New SqlDataAdapter(selectcmd)
            jobdataset = New DataSet()

            Using mycon
                mycon.Open()
                dataadapter.Fill(jobdataset, "AuditJobTypes")
                mycon.Close()
            End Using

            Return (jobdataset.GetXml)

        Catch ex As Exception
            EventLog.WriteEntry("InfoPath Publisher Web Service", ex.Message & vbCrLf & "Stack Trace:" & ex.StackTrace, EventLogEntryType.Error, 6276)

            Return ("")
        End Try

    End Function

    <WebMethod()> _
    Public Function GetAuditRecords(ByVal User As String, ByVal Computer As String, ByVal JobTypeName As String, ByVal Days As Integer) As String
        Try
            Dim mycon As SqlConnection
            Dim sqlstr As String
            Dim selectcmd As SqlCommand
            Dim dataadapter As SqlDataAdapter
            Dim jobdataset As DataSet

            mycon = New SqlConnection(mySettings.Server.DBConnection)
            ' Days moves the same midnight cutoff. Days = 7 gives midnight seven days back, and
            ' Days = 0 gives midnight today. A negative value puts the cutoff in the future, so no
            ' rows match.
            sqlstr = "Select  JobID, ActionID , ActionResults, Notification, JobTypeName, Filename, DateTime, Source, Server, Status From Audit Where DateTime > '" & Format(DateAdd(DateInterval.Day, -Days, Now), "yyyy-MM-dd 00:00:00") & "' "

            ' A filter is added only when its argument is non-blank and not exactly "All". And
            ' evaluates both sides, so a Nothing argument throws in Trim and the method returns an
            ' empty string.
            If User.Trim.Length > 0 And User <> "All" Then
                sqlstr = sqlstr & "And Source=@Source "
            End If

            If Computer.Trim.Length > 0 And Computer <> "All" Then
                sqlstr = sqlstr & "And Server=@Server "
            End If

            If JobTypeName.Trim.Length > 0 And JobTypeName <> "All" Then
                sqlstr = sqlstr & "And JobTypeName=@JobTypeName "
            End If

            ' Rows come grouped by job type, then job, then action order within each job.
            sqlstr = sqlstr & "Order By JobTypeName, JobID ASC, ActionID ASC "

            selectcmd = New SqlCommand(sqlstr, mycon)
            ' All three parameters are always added, even when the text omits their filter. The
            ' server ignores parameters the statement does not reference.
            selectcmd.Parameters.AddWithValue("@Source", User)
            selectcmd.Parameters.AddWithValue("@Server", Computer)
            selectcmd.Parameters.AddWithValue("@JobTypeName", JobTypeName)
            dataadapter = New SqlDataAdapter(selectcmd)
            jobdataset = New DataSet()

            Using mycon
                mycon.Open()
                dataadapter.Fill(jobdataset, "AuditRecords")
                mycon.Close()
            End Using

            Return (jobdataset.GetXml)

        Catch ex As Exception
            EventLog.WriteEntry("InfoPath Publisher Web Service", ex.Message & vbCrLf & "Stack Trace:" & ex.StackTrace, EventLogEntryType.Error, 6276)

            Return ("")
        End Try
    End Function

    <WebMethod()> _
    Public Function GetAuditRecordsAndStatus(ByVal JobID As String) As String
        Try
            Dim mycon As SqlConnection
            Dim sqlstr As String
            Dim selectcmd As SqlCommand
            Dim dataadapter As SqlDataAdapter
            Dim jobdataset As DataSet

            mycon = New SqlConnection(mySettings.Server.DBConnection)
            ' The LEFT OUTER JOIN keeps audit rows whose job has no matching Jobs row, and
            ' JobStatus is then null. Status comes from Audit and JobStatus from Jobs, so each row
            ' carries both the audit entry's status and the job's current one.
            sqlstr = "Select AU.JobID, AU.ActionID, AU.ActionResults, AU.Notification, AU.JobTypeName, AU.ActionName, AU.Filename, AU.DateTime, AU.Source, AU.Server, AU.Status, JB.Status As JobStatus From Audit AU LEFT OUTER JOIN Jobs JB On AU.JobID = JB.ID Where AU.JobId = @JobID Order By ActionID "

            selectcmd = New SqlCommand(sqlstr, mycon)
            ' JobID arrives as a string and is sent as text, so the comparison with AU.JobId
            ' relies on the server converting it.
            selectcmd.Parameters.AddWithValue("@JobID", JobID)
            dataadapter = New SqlDataAdapter(selectcmd)
            jobdataset = New DataSet()

            Using mycon
                mycon.Open()
                dataadapter.Fill(jobdataset, "AuditRecords")
                mycon.Close()
            End Using

            Return (jobdataset.GetXml)

        Catch ex As Exception
            EventLog.WriteEntry("InfoPath Publisher Web Service", ex.Message & vbCrLf & "Stack Trace:" & ex.StackTrace, EventLogEntryType.Error, 6276)

            Return ("")
        End Try

    End Function

    <WebMethod()> _
    Public Function GetCurrentJobs(ByVal Source As String) As String
        ' Get the jobs created by this machine
        Try
            Dim mycon As SqlConnection
            Dim sqlstr As String
            Dim selectcmd As SqlCommand
            Dim dataadapter As SqlDataAdapter
            Dim jobdataset As DataSet

            mycon = New SqlConnection(mySettings.Server.DBConnection)
            sqlstr = "Select ID, CurrentAction From Jobs WHERE Source = @Source order by ID, CurrentAction "

            selectcmd = New SqlCommand(sqlstr, mycon)
            ' A Nothing Source becomes an empty string, so it matches only jobs stored with an
            ' empty Source, such as those AddJob saves when the bag has no Source value.
            selectcmd.Parameters.AddWithValue("@Source", If(Source, ""))
            dataadapter = New SqlDataAdapter(selectcmd)
            jobdataset = New DataSet()

            Using mycon
                mycon.Open()
                dataadapter.Fill(jobdataset, "CurrentJobs")
                mycon.Close()
            End Using

            Return (jobdataset.GetXml)

        Catch ex As Exception
            EventLog.WriteEntry("InfoPath Publisher Web Service", ex.Message & vbCrLf & "Stack Trace:" & ex.StackTrace, EventLogEntryType.Error, 6276)

            Return ("")
        End Try
    End Function

    <WebMethod()> _
    Public Function GetJobsTypes() As String
        ' Get the list of job types
        Try
            Dim mycon As SqlConnection
            Dim sqlstr As String
            Dim selectcmd As SqlCommand
            Dim dataadapter As SqlDataAdapter
            Dim jobdataset As DataSet

            mycon = New SqlConnection(mySettings.Server.DBConnection)
            ' Returns every job type, ordered by ID, as XML rows named JobTypes carrying ID and
            ' Name.
            sqlstr = "Select ID, Name From JobTypes Order by ID "

            selectcmd = New SqlCommand(sqlstr, mycon)
            dataadapter = New SqlDataAdapter(selectcmd)
            jobdataset = New DataSet()

            Using mycon
                mycon.Open()
                dataadapter.Fill(jobdataset, "JobTypes")
                mycon.Close()
            End Using

            Return (jobdataset.GetXml)

        Catch ex As Exception
            EventLog.WriteEntry("InfoPath Publisher Web Service", ex.Message & vbCrLf & "Stack Trace:" & ex.StackTrace, EventLogEntryType.Error, 6276)

            Return ("")
        End Try

    End Function

    <WebMethod()> _
    Public Function MaximumSubActionStep(ByVal JobType As String) As Integer
        ' Get the Maximum Sub Action Step for a JobType
        Try
            Dim mycon As SqlConnection
            Dim sqlstr As String
            Dim selectcmd As SqlCommand
            Dim dataadapter As SqlDataAdapter
            Dim jobdataset As DataSet

            mycon = New SqlConnection(mySettings.Server.DBConnection)
            ' MAX always yields exactly one row. When no sub-action matches the job type name,
            ' that value is DBNull, its conversion to Integer on return throws, and the caller
            ' gets -1, the same as for a database error.
            sqlstr = "Select MAX(SA.RunOrder) From SubActions SA, JobTypes JT Where SA.JobTypeID = JT.ID And JT.Name = @JobType "

            selectcmd = New SqlCommand(sqlstr, mycon)
            selectcmd.Parameters.AddWithValue("@JobType", If(JobType, ""))
            dataadapter = New SqlDataAdapter(selectcmd)
            jobdataset = New DataSet()

            Using mycon
                mycon.Open()
                dataadapter.Fill(jobdataset, "Maximum")
                mycon.Close()
            End Using

            Return (jobdataset.Tables(0).Rows(0).Item(0))

        Catch ex As Exception
            EventLog.WriteEntry("InfoPath Publisher Web Service", ex.Message & vbCrLf & "Stack Trace:" & ex.StackTrace, EventLogEntryType.Error, 6276)

            Return -1
        End Try

    End Function

End Class
