' Holds the client's shared state (the jobs web service proxy, loaded settings, open jobs) and the
' helpers that use it. GetFiles walks a folder tree and collects InfoPath template (.xsn) paths
' into one sorted dictionary. SetCredentials points WSJobs at the server currently selected in
' mySettings and records success or failure in WebServiceBroken. mySettings and WSJobs must be
' assigned before SetCredentials runs; otherwise the call fails and returns False.
Imports InfoPathHelperSettings
Imports System.Xml.Serialization

Public Module ClientFunctions

    'Declarations

    Public enum enumNotifcationLevel
        All = 3
        Warnings = 2
        Errors = 1
    End enum

    Public Class CurrentJob
        Public JobID As Integer
        Public Stage As Integer
    End Class

    'Global variables
    Public CurrentJobs As New Collection
    Public myComputer As New Microsoft.VisualBasic.Devices.Computer
    Public myLogin As New Microsoft.VisualBasic.ApplicationServices.User
    Public WSJobs As com.synovio.portal.Jobs
    Public mySettings As InfoPathHelperSettings.AppSettings
    Public RootPath As String
    Public currentJobDetails As FormJobDetails
    Public WebServiceBroken As Boolean

    'Functions
    Public Sub Main()

    End Sub

    Public Function GetFiles(ByVal currentPath As String, ByVal collectionFiles As SortedDictionary(Of String, String)) As SortedDictionary(Of String, String)
        Dim listxsn() As String
        listxsn = System.IO.Directory.GetFiles(currentPath)

        ' Only the top-level call passes Nothing; the recursive calls below reuse this dictionary,
        ' so every entry lands in one collection.
        If collectionFiles Is Nothing Then
            collectionFiles = New SortedDictionary(Of String, String)
        End If

        Dim entry As String
        Dim FileDate As DateTime
        For Each entry In listxsn
            ' Takes the text after the last dot, so "C:\t\Form.XSN" gives "xsn" and matches.
            If entry.Substring(entry.LastIndexOf(".") + 1).ToLower = "xsn" Then
                FileDate = System.IO.File.GetLastWriteTime(entry)
                ' The key is the write time to the second, month as a number, then the path, so
                ' templates list oldest first and two saved in the same second are both kept.
                collectionFiles.Add(Format(FileDate, "yyyy-MM-dd HH:mm:ss") & entry, entry)
            End If
        Next

        'Add subfolders to collection
        
        Dim listfolders() As String
        listfolders = System.IO.Directory.GetDirectories(currentPath)

        Dim entryFolders As String
        For Each entryFolders In listfolders
            ' The return value is ignored because the shared dictionary is filled in place.
            GetFiles(entryFolders, collectionFiles)
        Next

        Return collectionFiles
    End Function

    Public Function SetCredentials() As Boolean
        Try
            Dim CurrentServer As WebServers
            CurrentServer = mySettings.Client.Servers(mySettings.Client.CurrentServer)
            ' An empty username means the process's own Windows credentials are sent.
            If CurrentServer.Username = "" Then
                WSJobs.UseDefaultCredentials = True
            Else
                ' "DOMAIN\jsmith" gives offset 6, so the user is "jsmith" and the domain is
                ' "DOMAIN". A leading backslash gives offset 0 and takes the else branch.
                Dim offset As Integer = CurrentServer.Username.IndexOf("\")
                If offset > 0 Then
                    WSJobs.Credentials = New System.Net.NetworkCredential( _
                    CurrentServer.Username.Substring(offset + 1), CurrentServer.Password, CurrentServer.Username.Substring(0, offset))
                Else
                    WSJobs.Credentials = New System.Net.NetworkCredential( _
                    CurrentServer.Username, CurrentServer.Password)
                End If
            End If
            WSJobs.Url = CurrentServer.Sitename & "/_Layouts/InfopathHelper/Jobs.asmx"
            WebServiceBroken = False
            Return True
        Catch ex As Exception
            ' Any failure, such as a missing server entry or an unset proxy, lands here.
            WebServiceBroken = True
            Return False
        End Try
    End Function


End Module
