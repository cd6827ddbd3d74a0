Imports InfoPathHelperSettings

Public Class SettingsTests

    <Fact>
    Public Sub PropertyBagCarriesPropertiesAndFileThroughItsText()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "ipp-bag-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        Dim template As String = Path.Combine(folder, "Expenses.xsn")
        Dim bytes As Byte() = {0, 1, 2, 250, 60, 38}
        File.WriteAllBytes(template, bytes)

        Dim bag As New PropertyBag
        bag.Add("Status", "New Job")
        Assert.True(bag.AddFile(template))

        Dim received As New PropertyBag
        received.Deserialise(bag.Serialised)
        Assert.Equal("New Job", received.Value("Status"))
        Assert.Null(received.Value("Source"))
        Dim written As String = received.ExtractFile(Path.Combine(folder, "cache"))
        Assert.Equal(Path.Combine(folder, "cache", "Expenses.xsn"), written)
        Assert.Equal(bytes, File.ReadAllBytes(written))
    End Sub

    <Fact>
    Public Sub AddFileReturnsFalseForAFileHeldOpenWithoutSharing()
        Dim template As String = Path.GetTempFileName()
        Using holder As New FileStream(template, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            Assert.False(New PropertyBag().AddFile(template))
        End Using
    End Sub
End Class
