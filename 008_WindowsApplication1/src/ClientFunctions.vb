Imports InfoPathHelperSettings

Module ClientFunctions
    Public Const notificationIconFilename As String = "INFOPATH 001.ico"
    Public WSJobs As com.synovio.portal.Jobs

    Public CurrentJobs As New Collection
    Public mySettings As AppSettings
    Public currentJobDetails As FormJobDetails
    Public myComputer As New Microsoft.VisualBasic.Devices.Computer()
    Public myLogin As New Microsoft.VisualBasic.ApplicationServices.User()
    Enum enumNotifcationLevel
        All = 3
        Warnings = 2
        Errors = 1
    End Enum

    Class CurrentJob
        Public JobID As Integer
        Public Stage As Integer
    End Class
    Public AppMutex As System.Threading.Mutex
    Public firstInstance As Boolean
    Public WebServiceBroken As Boolean

    Public Sub Main()
    End Sub
    ''' <summary>
    ''' Collects .xsn files under currentPath and all subfolders into one dictionary keyed by
    ''' reversed write time, then path. Subfolder calls fill the same dictionary, and one that throws returns
    ''' Nothing there while the caller keeps its entries. A failure at the top level returns
    ''' Nothing.
    ''' </summary>
    Public Function GetFiles(ByVal currentPath As String, ByVal collectionFiles As SortedDictionary(Of String, String)) As SortedDictionary(Of String, String)
        Dim directories() As String
        Dim files() As String
        Dim currentDate As Date
        Try
            files = IO.Directory.GetFiles(currentPath)
            If collectionFiles Is Nothing Then
                collectionFiles = New SortedDictionary(Of String, String)
            End If
            'Add all files in the current path to the collection
            For Each file As String In files
                ' Compares the text after the last dot case-insensitively, so "Form.XSN" counts as
                ' a template.
                If file.Substring(file.LastIndexOf(".") + 1).ToLower() = "xsn" Then
                    ' The key is Date.MaxValue ticks minus the write time, so a later file gets a
                    ' smaller number: a file written one tick later gets a value one lower. The
                    ' path follows, so two files written at the same tick are both kept.
                    currentDate = System.IO.File.GetLastWriteTime(file)
                    'Reverse order so most recent date goes to the top
                    collectionFiles.Add((Date.MaxValue.Ticks - currentDate.Ticks) & file, file)
                End If
            Next

            'Recursively list all of the sub directory files
            directories = IO.Directory.GetDirectories(currentPath)
            'Loop through all of the sub directories in the path
            For Each directory As String In directories
                'Add the items from the subdirectory to the primary colleciton
                GetFiles(directory, collectionFiles)
            Next

            Return collectionFiles
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Sets WSJobs' login and URL for the current server, then probes it. WebServiceBroken and the
    ''' result both reflect whether the probe succeeded.
    ''' </summary>
    Public Function SetCredentials() As Boolean
        Try
            Dim myServer As WebServers = mySettings.Client.Servers(mySettings.Client.CurrentServer)
            Dim offset As Integer

            ' An empty username uses the process's own Windows credentials.
            If myServer.Username = "" Then
                WSJobs.UseDefaultCredentials = True
            Else
                ' "DOMAIN\name" becomes user "name" in domain "DOMAIN". A leading backslash
                ' (offset 0) keeps the whole string as the username.
                offset = myServer.Username.IndexOf("\")
                If offset > 0 Then
                    WSJobs.Credentials = New System.Net.NetworkCredential(myServer.Username.Substring(offset + 1), myServer.Password, myServer.Username.Substring(0, offset))
                Else
                    WSJobs.Credentials = New System.Net.NetworkCredential(myServer.Username, myServer.Password)
                End If
            End If
            WSJobs.Url = myServer.Sitename & "/_Layouts/InfoPathHelper/Jobs.asmx"
            ' This call only tests that the service answers with these credentials. Any exception
            ' marks it broken.
            System.Diagnostics.Debug.Print(WSJobs.HelloWorld())
            WebServiceBroken = False
            Return True
        Catch ex As Exception
            WebServiceBroken = True
            Return False
        End Try
    End Function


End Module
