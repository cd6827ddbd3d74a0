''' <summary>
''' Named text values and at most one file (its name and bytes), carried as XML text through a
''' SOAP string parameter from the tray client to the web service.
''' </summary>
Public Class PropertyBag
    Private ReadOnly properties As New Dictionary(Of String, String)
    Private fileName As String
    Private fileBytes As Byte()

    Public Sub Add(ByVal name As String, ByVal value As String)
        properties(name) = value
    End Sub

    ''' <summary>Nothing for a name the bag lacks.</summary>
    Public Function Value(ByVal name As String) As String
        Dim found As String = Nothing
        properties.TryGetValue(name, found)
        Return found
    End Function

    ''' <summary>False where the file can't be read, as when another program holds it open.</summary>
    Public Function AddFile(ByVal filePath As String) As Boolean
        Try
            fileBytes = File.ReadAllBytes(filePath)
            fileName = Path.GetFileName(filePath)
            Return True
        Catch ex As IOException
            Return False
        Catch ex As UnauthorizedAccessException
            Return False
        End Try
    End Function

    Public ReadOnly Property Serialised() As String
        Get
            Dim document As New XmlDocument
            Dim root As XmlElement = document.AppendChild(document.CreateElement("PropertyBag"))
            For Each pair As KeyValuePair(Of String, String) In properties
                Dim element As XmlElement = root.AppendChild(document.CreateElement("Property"))
                element.SetAttribute("Name", pair.Key)
                If pair.Value IsNot Nothing Then element.InnerText = pair.Value
            Next
            If fileName IsNot Nothing Then
                Dim element As XmlElement = root.AppendChild(document.CreateElement("File"))
                element.SetAttribute("Name", fileName)
                element.InnerText = Convert.ToBase64String(fileBytes)
            End If
            Return document.OuterXml
        End Get
    End Property

    Public Sub Deserialise(ByVal text As String)
        Dim document As New XmlDocument
        document.LoadXml(text)
        properties.Clear()
        fileName = Nothing
        fileBytes = Nothing
        For Each element As XmlElement In document.DocumentElement.SelectNodes("Property")
            properties(element.GetAttribute("Name")) = element.InnerText
        Next
        Dim fileElement As XmlElement = document.DocumentElement.SelectSingleNode("File")
        If fileElement IsNot Nothing Then
            fileName = fileElement.GetAttribute("Name")
            fileBytes = Convert.FromBase64String(fileElement.InnerText)
        End If
    End Sub

    ''' <summary>Writes the carried file into the folder under its own name; returns the full path.</summary>
    Public Function ExtractFile(ByVal folder As String) As String
        Dim target As String = Path.Combine(folder, Path.GetFileName(fileName))
        Directory.CreateDirectory(folder)
        File.WriteAllBytes(target, fileBytes)
        Return target
    End Function
End Class
