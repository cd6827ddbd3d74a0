Imports InfoPathHelperSettings

Public Class SettingsTests

    ' Runs the action with the settings file moved aside, and puts the file back afterwards.
    Private Shared Sub WithoutFile(ByVal fileName As String, ByVal action As Action)
        ' This holds the file's bytes, or Nothing if there was no file; Nothing later means
        ' deleting whatever the action wrote instead of restoring it.
        Dim saved As Byte() = If(File.Exists(fileName), File.ReadAllBytes(fileName), Nothing)
        Try
            If saved IsNot Nothing Then File.Delete(fileName)
            action()
        Finally
            ' This restores the saved bytes or removes a file the action created, even when an
            ' assertion inside the action failed.
            If saved IsNot Nothing Then File.WriteAllBytes(fileName, saved) Else File.Delete(fileName)
        End Try
    End Sub

    <Fact>
    Public Sub ServerSettingsAreSavedForTheMachineAndReadOnEveryLoad()
        ' CommonApplicationData is one folder shared by all users, which is why these settings
        ' belong to the machine.
        Dim fileName As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "InfoPath Publisher", "ServerSettings.xml")
        WithoutFile(fileName,
            Sub()
                Dim reader As New AppSettings
                reader.LoadServerSettings()
                ' With no file, loading leaves DBConnection as an empty string, not Nothing.
                Assert.Equal("", reader.Server.DBConnection)

                Dim writer As New AppSettings
                writer.Server.DBConnection = "Data Source=127.0.0.1,1433;Initial Catalog=InfoPathFormsPublisher"
                writer.Server.FileCache = "/tmp/cache"
                writer.Server.SharePointBINDirectory = "/opt/bin"
                writer.Server.FormGroup = "Forms"
                writer.SaveServerSettings()

                ' The same reader is loaded a second time, which checks that LoadServerSettings
                ' reads the file again instead of keeping its first result.
                reader.LoadServerSettings()
                Assert.Equal(writer.Server.DBConnection, reader.Server.DBConnection)
                Assert.Equal("/tmp/cache", reader.Server.FileCache)
                Assert.Equal("/opt/bin", reader.Server.SharePointBINDirectory)
                Assert.Equal("Forms", reader.Server.FormGroup)
            End Sub)
    End Sub

    <Fact>
    Public Sub ClientSettingsDefaultLetTheClientStartAndAreSavedPerUser()
        ' ApplicationData is per user, unlike the folder that holds the server file.
        Dim fileName As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "InfoPath Publisher", "ClientSettings.xml")
        WithoutFile(fileName,
            Sub()
                Dim settings As New AppSettings
                settings.LoadClientSettings()
                ' Defaults with no file are no servers, current index 0, job type 1, notification
                ' level 3, and a FormsPath folder that already exists on disk.
                Assert.Empty(settings.Client.Servers)
                Assert.Equal(0, settings.Client.CurrentServer)
                Assert.Equal(1, settings.Client.JobType)
                Assert.Equal(3, settings.Client.NotificationLevel)
                Assert.True(Directory.Exists(settings.Client.FormsPath))

                settings.Client.Servers.Add(New WebServers With {.Sitename = "http://localhost:8080", .Username = "DOMAIN\user", .Password = "secret"})
                settings.Client.CurrentServer = 0
                settings.Client.JobType = 2
                settings.Client.NotificationLevel = 1
                ' One instance saves and a fresh instance reads, so nothing can pass through
                ' memory.
                settings.SaveClientSettings()

                Dim reader As New AppSettings
                reader.LoadClientSettings()
                Assert.Equal("DOMAIN\user", reader.Client.Servers.Single.Username)
                Assert.Equal("secret", reader.Client.Servers.Single.Password)
                Assert.Equal(2, reader.Client.JobType)
                Assert.Equal(1, reader.Client.NotificationLevel)
            End Sub)
    End Sub

    <Fact>
    Public Sub PropertyBagCarriesPropertiesAndFileThroughItsText()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "ipp-bag-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        Dim template As String = Path.Combine(folder, "Expenses.xsn")
        ' A mix of zero, low and high byte values, compared byte for byte after the round trip.
        Dim bytes As Byte() = {0, 1, 2, 250, 60, 38}
        File.WriteAllBytes(template, bytes)

        Dim bag As New PropertyBag
        bag.Add("Status", "New Job")
        Assert.True(bag.AddFile(template))

        Dim received As New PropertyBag
        ' Only the serialised text passes to the receiving bag, as it does when a job travels
        ' through the web service.
        received.Deserialise(bag.Serialised)
        Assert.Equal("New Job", received.Value("Status"))
        ' A name that was never added reads as Nothing, not as an empty string or an exception.
        Assert.Null(received.Value("Source"))
        ' The cache folder does not exist before this call, so ExtractFile must create it; it
        ' keeps the original file name and returns the full path.
        Dim written As String = received.ExtractFile(Path.Combine(folder, "cache"))
        Assert.Equal(Path.Combine(folder, "cache", "Expenses.xsn"), written)
        Assert.Equal(bytes, File.ReadAllBytes(written))
    End Sub

    <Fact>
    Public Sub AddFileReturnsFalseForAFileHeldOpenWithoutSharing()
        Dim template As String = Path.GetTempFileName()
        ' FileShare.None blocks any other open while holder lives, so AddFile cannot read the file
        ' and must return False rather than throw.
        Using holder As New FileStream(template, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            Assert.False(New PropertyBag().AddFile(template))
        End Using
    End Sub
End Class
