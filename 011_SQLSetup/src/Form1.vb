' Attaches a bundled SQL Server database to the local default instance, or detaches it again, by
' running generated T-SQL scripts through the OSQL utility. Load finds OSQL and the instance data
' folder in the registry, loads the server settings and sets which buttons start enabled. Deploy
' copies the data and log files from the program folder into the chosen folder and attaches them.
' Detach stops the scheduler service, detaches the database, deletes the files and starts the
' service again. Both depend on OSQLPath, mySettings and DatabasePath set up in Load, and on exit
' the form can relaunch ConfigureServerSettings.exe.
Imports System.IO

Public Class Form1

    Dim instanceName As String
    ''' <summary>
    ''' Set by FormClosing so that FormClosed does not launch ConfigureServerSettings.exe a second
    ''' time.
    ''' </summary>
    Dim configRestarted As Boolean
    Dim mySettings As InfoPathHelperSettings.AppSettings
    Dim OSQLPath As String
    Dim sourcePath As String = Application.StartupPath
    Const DBName = "InfoPathFormsPublisher"
    Const DBFile = "InfoPathFormsPublisher_Data.MDF"
    Const DBLog = "InfoPathFormsPublisher_Log.LDF"

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim regKey As Microsoft.Win32.RegistryKey
        regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Microsoft SQL Server\100\Tools\Setup", False)
        ' The registry value is joined to "Binn\OSQL.EXE" with no separator, so it must already
        ' end with one. If the key is missing, OSQLPath stays Nothing, File.Exists returns False
        ' and the warning branch runs.
        If regKey IsNot Nothing Then OSQLPath = regKey.GetValue("SQLPath").ToString + "Binn\OSQL.EXE"
        If Not IO.File.Exists(OSQLPath) Then
            'Cannot find osql executable to attach databases automatically
            MsgBox("Cannot find the OSQL utility, used for attaching databases." & vbCrLf & _
                "Ensure this computer has SQL Server 2005/2008, and manually attach the databases in SQL Management Studio.", MsgBoxStyle.Exclamation)
            DeployAutomaticOption.Enabled = False
        Else
            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Microsoft SQL Server\Instance Names\SQL", False)
            If regKey Is Nothing OrElse regKey.GetValue("XXX") IsNot Nothing OrElse regKey.GetValue("MSSQLSERVER") Is Nothing Then
                ' Without a default instance the data folder is left for the user to browse to.

            Else
                'Deployment not found
                regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Microsoft SQL Server\Instance Names\SQL", False)
                ' The value under MSSQLSERVER is the instance's internal key name, which is used
                ' below to open that instance's Setup key.
                instanceName = regKey.GetValue("MSSQLSERVER").ToString
                regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Microsoft SQL Server\" & instanceName & "\Setup", False)
                DatabasePath.Text = regKey.GetValue("SQLDataRoot").ToString
                ' A data root such as "X\MSSQL" becomes "X\MSSQL\Data". Any other value is used
                ' unchanged.
                If DatabasePath.Text.EndsWith("MSSQL") Then DatabasePath.Text += "\Data"
            End If
            ' Deploy_Click and Detach_Click read Server.FileCache from these settings to decide
            ' where the OSQL script files are written.
            mySettings = New InfoPathHelperSettings.AppSettings
            mySettings.LoadServerSettings()

            ' Deploy is disabled when either installer file is missing.
            If Not IO.File.Exists(sourcePath & "\" & DBFile) Or Not IO.File.Exists(sourcePath & "\" & DBLog) Then
                MsgBox("Cannot find the installer copy of the databases, therefore the deployment option is unavailable.", MsgBoxStyle.Exclamation)
                Deploy.Enabled = False
            End If
            ' When both files already sit in the target folder, the database is treated as
            ' deployed, so only Detach is offered.
            If IO.File.Exists(DatabasePath.Text & "\" & DBFile) And IO.File.Exists(DatabasePath.Text & "\" & DBLog) Then
                Detach.Enabled = True
                Deploy.Enabled = False
            End If
        End If
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Check to see if command-line option "/RestartConfigServerSettings" is set.
        If Command.IndexOf("/RestartConfigServerSettings") >= 0 Then
            ' Restart ConfigServerSettings.EXE.
            Shell("ConfigureServerSettings.exe", AppWinStyle.NormalFocus)
            configRestarted = True
        End If
    End Sub

    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Check to see if command-line option "/RestartConfigServerSettings" is set and FormClosing has not restarted it.
        If Command.IndexOf("/RestartConfigServerSettings") >= 0 And Not configRestarted Then
            ' Restart ConfigServerSettings.EXE.
            Shell("ConfigureServerSettings.exe", AppWinStyle.NormalFocus)
        End If
    End Sub

    Private Sub DeployManualOption_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeployManualOption.CheckedChanged
        If DeployManualOption.Checked Then
            ' In manual mode the controls for automatic deployment are locked.
            GroupBox1.Enabled = False
        End If
    End Sub

    Private Sub DeployAutomaticOption_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeployAutomaticOption.CheckedChanged
        If DeployAutomaticOption.Checked Then
            GroupBox1.Enabled = True
        End If
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Application.Exit()
    End Sub

    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        ' The dialog opens on the current path, so the registry-derived folder is the default
        ' choice.
        FolderBrowserDialog1.SelectedPath = DatabasePath.Text
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            DatabasePath.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub Deploy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Deploy.Click
        ' Both buttons are disabled while the work runs, and Detach's earlier state is saved so
        ' that failure and early-exit paths can restore it.
        Deploy.Enabled = False
        Dim detachEnabled As Boolean = Detach.Enabled
        Detach.Enabled = False
        Try
            ' Both files present means an earlier copy happened. Copying again would fail or
            ' overwrite files that may already be attached, so the user is sent to check manually
            ' instead.
            If IO.File.Exists(DatabasePath.Text & "\" & DBFile) And IO.File.Exists(DatabasePath.Text & "\" & DBLog) Then
                'Dbs already copied
                MsgBox("The Databases have already been copied. Check in SQL Server Management Studio to ensure the databases have been attached.", MsgBoxStyle.Information)
                Detach.Enabled = detachEnabled
                DeployManualOption.Checked = True
                Deploy.Enabled = True
                Exit Sub
            End If
            FileCopy(sourcePath & "\" & DBFile, DatabasePath.Text & "\" & DBFile)
            FileCopy(sourcePath & "\" & DBLog, DatabasePath.Text & "\" & DBLog)
            ' Single quotes are doubled so the path stays a valid T-SQL string literal. For
            ' example, a path "D:\O'Data" becomes "D:\O''Data".
            Dim sqlPath As String = DatabasePath.Text.Replace("'", "''")
            Dim sql As String = "EXEC sp_attach_db '" & DBName & "', '" & sqlPath & _
                "\" & DBFile & "', '" & sqlPath & "\" & DBLog & "'" & vbCrLf & "GO"
            Dim fs As System.IO.FileStream = Nothing
            Dim sw As StreamWriter
            Dim osqlFile As String = mySettings.Server.FileCache & "\OSQL-DBAttach.sql"
            ' FileMode.Create truncates any earlier script, so only this command is written.
            fs = New IO.FileStream(osqlFile, IO.FileMode.Create)
            sw = New StreamWriter(fs)
            sw.Write(sql)
            sw.Close()
            ' -E connects with Windows authentication and -i runs the script file. With Wait set
            ' to True, Shell returns 0 when OSQL exits within 60000 ms and a process ID when it is
            ' still running, so a nonzero result is treated as a timeout.
            If Shell("""" & OSQLPath & """ -E -i """ & osqlFile & """", vbNormalFocus, True, 60000) <> 0 Then Throw New TimeoutException("OSQL did not finish within 60 seconds.")
            MsgBox("Database Attached.", MsgBoxStyle.Information)
            Detach.Enabled = True
        Catch ex As Exception
            MsgBox("Unable to attach database: " & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical)
            ' Any failure, including a failed file copy, switches the form to manual mode.
            DeployManualOption.Checked = True
            Detach.Enabled = detachEnabled
        Finally
        End Try

    End Sub

    Private Sub Detach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detach.Click
        Dim deployState As Boolean = Deploy.Enabled
        Deploy.Enabled = False
        Detach.Enabled = False
        Try
            ' This stops early only when neither file exists. If just one is present, the detach
            ' still goes ahead.
            If Not IO.File.Exists(DatabasePath.Text & "\" & DBFile) And Not IO.File.Exists(DatabasePath.Text & "\" & DBLog) Then
                'Dbs dont exist
                MsgBox("The databases could not be found. Have they been attached properly?" & vbCrLf & _
                    "Please check in SQL Serverv Management Studio.", MsgBoxStyle.Information)
                Deploy.Enabled = deployState
                Detach.Enabled = True
                DeployManualOption.Checked = True
                Exit Sub
            End If
            Dim sql As String = "EXEC sp_detach_db '" & DBName & "', 'false'" & vbCrLf & "GO"
            Dim fs As System.IO.FileStream = Nothing
            Dim sw As StreamWriter
            Dim osqlFile As String = mySettings.Server.FileCache & "\OSQL-DBDetach.sql"
            fs = New IO.FileStream(osqlFile, IO.FileMode.OpenOrCreate)
            sw = New StreamWriter(fs)
            sw.Write(sql)
            sw.Close()
            ' The scheduler service is stopped first so that it is not using the database while it
            ' is detached and its files are deleted.
            Shell("Net Stop InfoPathPublishingScheduler", vbNormalFocus, True, 60000)
            If Shell("""" & OSQLPath & """ -E -i """ & osqlFile & """", vbNormalFocus, True, 60000) <> 0 Then Throw New TimeoutException("OSQL did not finish within 60 seconds.")
            ' The files are deleted only after OSQL has finished in time. A timeout throws first,
            ' so the files stay in place.
            System.IO.File.Delete(DatabasePath.Text & "\" & DBFile)
            System.IO.File.Delete(DatabasePath.Text & "\" & DBLog)
            MsgBox("Database Detached.", MsgBoxStyle.Information)
            Deploy.Enabled = True
        Catch ex As Exception
            MsgBox("Unable to attach database: " & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical)
            Deploy.Enabled = deployState
            DeployManualOption.Checked = True
        Finally
            ' Finally also runs after the early Exit Sub above, so Net Start is issued even when
            ' the service was never stopped.
            Shell("Net Start InfoPathPublishingScheduler", vbNormalFocus, True, 60000)
        End Try
    End Sub
End Class
