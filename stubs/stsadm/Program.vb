' Stands in for SharePoint's stsadm.exe (admin tool of a whole SharePoint host) for the form template
' operations the scheduler's sub actions run. Uploaded templates are kept in FormTemplates beside this program;
' an upload or removal takes effect at the next execadmsvcjobs. Template properties (and "activated", the URL)
' are kept as name=value lines in <template>.properties.
Imports System.IO

Module Program
    Function Main(ByVal args As String()) As Integer
        Dim options As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For i As Integer = 0 To args.Length - 1
            If args(i).StartsWith("-") Then options(args(i).Substring(1)) = If(i + 1 < args.Length AndAlso Not args(i + 1).StartsWith("-"), args(i + 1), "")
        Next
        Dim operation As String = If(options.ContainsKey("o"), options("o").ToLowerInvariant(), "")
        Dim store As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FormTemplates")
        Directory.CreateDirectory(store)
        Dim fileName As String = If(options.ContainsKey("filename"), options("filename"), Nothing)
        Dim template As String = If(fileName Is Nothing, Nothing, Path.Combine(store, Path.GetFileName(fileName.Replace("\", "/"))))
        Dim properties As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        If operation <> "execadmsvcjobs" Then
            If fileName Is Nothing Then Return Failed("Missing required parameter: filename")
            If Not File.Exists(fileName) Then Return Failed("File not found: " & fileName)
            If operation <> "verifyformtemplate" AndAlso operation <> "uploadformtemplate" Then
                If Not File.Exists(template) Then Return Failed("Form template is not uploaded: " & Path.GetFileName(template))
                For Each line As String In If(File.Exists(template & ".properties"), File.ReadAllLines(template & ".properties"), New String() {})
                    properties(line.Split("="c)(0)) = line.Substring(line.IndexOf("="c) + 1)
                Next
            End If
        End If
        Select Case operation
            Case "verifyformtemplate"
                ' Verification only rejects an empty file, whereas stsadm checks the content of
                ' the form template.
                If New FileInfo(fileName).Length = 0 Then Return Failed("The form template is empty: " & fileName)
            Case "uploadformtemplate"
                File.Copy(fileName, template & ".upload", True)
            Case "removeformtemplate"
                File.WriteAllText(template & ".remove", "")
            Case "execadmsvcjobs"
                For Each pending As String In Directory.GetFiles(store, "*.remove")
                    Dim installed As String = pending.Substring(0, pending.Length - 7)
                    File.Delete(installed) : File.Delete(installed & ".properties") : File.Delete(pending)
                Next
                For Each pending As String In Directory.GetFiles(store, "*.upload")
                    Dim installed As String = pending.Substring(0, pending.Length - 7)
                    File.Delete(installed) : File.Move(pending, installed)
                Next
            Case "setformtemplateproperty"
                If Not options.ContainsKey("pn") OrElse Not options.ContainsKey("pv") Then Return Failed("Missing required parameter: pn or pv")
                properties(options("pn")) = options("pv")
                Save(template, properties)
            Case "activateformtemplate", "deactivateformtemplate"
                If Not options.ContainsKey("url") Then Return Failed("Missing required parameter: url")
                If operation = "activateformtemplate" Then properties("activated") = options("url") Else properties.Remove("activated")
                Save(template, properties)
            Case Else
                Return Failed("Unknown operation: " & operation)
        End Select
        Console.WriteLine("Operation completed successfully.")
        Return 0
    End Function

    Private Sub Save(ByVal template As String, ByVal properties As Dictionary(Of String, String))
        File.WriteAllLines(template & ".properties", properties.Select(Function(p) p.Key & "=" & p.Value).ToArray())
    End Sub

    Private Function Failed(ByVal message As String) As Integer
        Console.WriteLine("Error: " & message)
        Return 1
    End Function
End Module
