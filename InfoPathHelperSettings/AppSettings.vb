Imports System.Xml.Serialization

''' <summary>
''' The server settings, one XML file for the machine (CommonApplicationData\InfoPath Publisher),
''' and the client settings, one XML file per user (ApplicationData\InfoPath Publisher).
''' Each Load reads its file again, so a saved change shows at the next call.
''' </summary>
Public Class AppSettings
    Public Server As New ServerSettings
    Public Client As New ClientSettings

    Private Shared ReadOnly Property ServerSettingsFile() As String
        Get
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "InfoPath Publisher", "ServerSettings.xml")
        End Get
    End Property

    Private Shared ReadOnly Property ClientSettingsFile() As String
        Get
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "InfoPath Publisher", "ClientSettings.xml")
        End Get
    End Property

    Public Sub LoadServerSettings()
        Server = CType(Load(ServerSettingsFile, GetType(ServerSettings)), ServerSettings)
    End Sub

    Public Sub SaveServerSettings()
        Save(ServerSettingsFile, Server)
    End Sub

    Public Sub LoadClientSettings()
        Client = CType(Load(ClientSettingsFile, GetType(ClientSettings)), ClientSettings)
    End Sub

    Public Sub SaveClientSettings()
        Save(ClientSettingsFile, Client)
    End Sub

    ' With no file yet the defaults of a new object are returned.
    Private Function Load(ByVal fileName As String, ByVal settingsType As Type) As Object
        If Not File.Exists(fileName) Then Return Activator.CreateInstance(settingsType)
        Using reader As New StreamReader(fileName)
            Return New XmlSerializer(settingsType).Deserialize(reader)
        End Using
    End Function

    Private Sub Save(ByVal fileName As String, ByVal settings As Object)
        Directory.CreateDirectory(Path.GetDirectoryName(fileName))
        Using writer As New StreamWriter(fileName, False)
            Call New XmlSerializer(settings.GetType).Serialize(writer, settings)
        End Using
    End Sub
End Class

Public Class ServerSettings
    Public DBConnection As String = ""
    Public FileCache As String = ""
    Public SharePointBINDirectory As String = ""
    Public FormGroup As String = ""
End Class

Public Class ClientSettings
    Public Servers As New List(Of WebServers)
    ' Index into Servers.
    Public CurrentServer As Integer = 0
    ' Job type ID.
    Public JobType As Integer = 1
    ' Folder scanned for .xsn templates.
    Public FormsPath As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
    ' 3 all, 2 warnings, 1 errors.
    Public NotificationLevel As Integer = 3
End Class

Public Class WebServers
    Public Sitename As String = ""
    Public Username As String = ""
    Public Password As String = ""
End Class
