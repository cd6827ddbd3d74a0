' Stands in for cmd.exe behind Microsoft.VisualBasic's Interaction.Shell, which under Mono cannot run a .bat.
' In the global namespace, this Shell binds ahead of Interaction.Shell for every project that references it.
Imports System.Diagnostics
Imports System.IO
Imports System.Text.RegularExpressions

Public Module ShellStandIn
    Public Function Shell(ByVal PathName As String, Optional ByVal Style As AppWinStyle = AppWinStyle.MinimizedFocus, Optional ByVal Wait As Boolean = False, Optional ByVal Timeout As Integer = -1) As Integer
        Dim program As String = Split(PathName)(0)
        If Regex.IsMatch(program, "\.bat$", RegexOptions.IgnoreCase) Then
            Dim lines As String() = File.ReadAllLines(program.Replace("\", "/"))
            Return RunLines(lines, Timeout)
        End If
        If (Not File.Exists(program.Replace("\", "/")) OrElse program.EndsWith(".exe", StringComparison.OrdinalIgnoreCase)) AndAlso Find(program) IsNot Nothing Then
            Return RunLines({PathName}, If(Wait, Timeout, 0))
        End If
        Return Interaction.Shell(PathName, Style, Wait, Timeout)
    End Function

    ' The program of a command line: a quoted path, an unquoted path up to .exe/.bat, or the first word.
    Private Function Split(ByVal line As String) As String()
        Dim m As Match = Regex.Match(line.Trim(), "^(?:""([^""]*)""|(.*?\.(?:exe|bat))(?=\s|$)|(\S+))\s*(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        Return {m.Groups(1).Value & m.Groups(2).Value & m.Groups(3).Value, m.Groups(4).Value}
    End Function

    ' A program at its own path, or else by its file name in the program's folder, the current folder or PATH.
    Private Function Find(ByVal program As String) As String
        program = program.Replace("\", "/")
        If File.Exists(program) Then Return program
        Dim folders As New List(Of String) From {AppDomain.CurrentDomain.BaseDirectory, Environment.CurrentDirectory}
        folders.AddRange(Environment.GetEnvironmentVariable("PATH").Split(Path.PathSeparator))
        For Each folder As String In folders
            Dim candidate As String = Path.Combine(folder, Path.GetFileName(program))
            If folder <> "" AndAlso File.Exists(candidate) Then Return candidate
        Next
        Return Nothing
    End Function

    ' Runs each line as cmd.exe would; 0 when all ended within the timeout, else the id of the process still running.
    Private Function RunLines(ByVal lines As String(), ByVal timeout As Integer) As Integer
        Dim watch As Stopwatch = Stopwatch.StartNew()
        For Each text As String In lines
            Dim parts As String() = Split(text)
            Dim words As New List(Of String) From {parts(0)}
            Dim output As String = Nothing, append As Boolean = False
            For Each m As Match In Regex.Matches(parts(1).Replace("\", "/"), "(>>?)\s*(""[^""]*""|[^\s>]+)|(?:""[^""]*""|[^\s"">]+)+")
                If m.Groups(1).Success Then
                    append = m.Groups(1).Value = ">>"
                    output = m.Groups(2).Value.Replace("""", "")
                Else
                    words.Add(m.Value.Replace("""", ""))
                End If
            Next
            If parts(0) = "" Then Continue For
            If output IsNot Nothing Then Using created As New StreamWriter(output, append) : End Using
            Dim program As String = Find(words(0))
            If program Is Nothing Then Throw New FileNotFoundException("File not found: " & words(0))
            words(0) = program
            If program.EndsWith(".exe", StringComparison.OrdinalIgnoreCase) Then words.Insert(0, "mono")
            Dim start As New ProcessStartInfo(words(0), String.Join(" ", words.Skip(1).Select(Function(w) """" & w & """"))) With {.UseShellExecute = False, .RedirectStandardOutput = output IsNot Nothing}
            Using process As Process = Process.Start(start)
                Dim reading As Threading.Tasks.Task(Of String) = If(output Is Nothing, Nothing, process.StandardOutput.ReadToEndAsync())
                Dim left As Integer = If(timeout < 0, -1, CInt(Math.Max(0, timeout - watch.ElapsedMilliseconds)))
                If Not process.WaitForExit(left) Then Return process.Id
                If reading IsNot Nothing Then File.AppendAllText(output, reading.Result)
            End Using
        Next
        Return 0
    End Function
End Module
