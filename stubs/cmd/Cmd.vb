' Stand-in for Windows' command interpreter (cmd.exe), which this machine lacks. It runs what the
' program hands it: /c and /k command lines, .bat scripts such as devices.bat and flash-all.bat,
' with &, ||, > and >>, %var% and %%a, @echo off, echo, echo., title, set, if a==b, goto, labels,
' exit, del, cd, pause, find and for /f. Other commands are programs found in the current folder,
' then on PATH, with .exe or .bat added as Windows does. Backslashes become the machine's slashes.
Module Cmd
    Private ReadOnly Exited As New Exception("exit")
    Private ErrorLevel As Integer = 0
    Private JumpTo As String = Nothing

    Function Main(args As String()) As Integer
        Dim line = String.Join(" ", args.Select(Function(a) If(a.Contains(" "), """" & a & """", a)))
        Dim switchLetter = If(line.Length >= 2 AndAlso line(0) = "/"c, Char.ToLower(line(1)), " "c)
        ' Without /c or /k nothing runs and the stub exits, while the real cmd.exe would start
        ' reading commands interactively.
        If switchLetter = "c"c OrElse switchLetter = "k"c Then line = line.Substring(2) Else line = ""
        Try
            Run(Expand(line), Console.Out, False)
            ' /k keeps reading commands until its input ends.
            If switchLetter = "k"c Then
                Dim more = Console.In.ReadLine()
                While more IsNot Nothing
                    Run(Expand(more), Console.Out, False)
                    more = Console.In.ReadLine()
                End While
            End If
        Catch ex As Exception When ex Is Exited
        End Try
        Return ErrorLevel
    End Function

    ''' <summary>Runs a .bat file line by line, following goto to its labels.</summary>
    Sub RunBatch(path As String, output As TextWriter)
        Dim lines = File.ReadAllLines(path)
        Dim i = 0
        While i < lines.Length
            Dim text = lines(i).Trim()
            i += 1
            If text = "" OrElse text.StartsWith(":") Then Continue While
            Run(Expand(text), output, True)
            If JumpTo IsNot Nothing Then
                ' If the label is missing, the batch just ends here in silence, whereas cmd.exe
                ' reports that it cannot find the batch label.
                i = Array.FindIndex(lines, Function(l) l.Trim().ToLower() = ":" & JumpTo.ToLower()) + 1
                JumpTo = Nothing
                If i = 0 Then Exit While
            End If
        End While
    End Sub

    ''' <summary>Replaces each %name% with the variable's value; an unknown one becomes empty.</summary>
    Function Expand(line As String) As String
        ' Here an undefined variable always becomes empty; cmd.exe does that only inside batch
        ' files and leaves %name% unchanged on a /c command line.
        Return Regex.Replace(line, "%([^%\s]+)%", Function(m) If(Environment.GetEnvironmentVariable(m.Groups(1).Value), ""))
    End Function

    ''' <summary>Runs one line: a for or if takes the rest of the line, else a chain of &amp; and ||.</summary>
    Sub Run(line As String, output As TextWriter, inBatch As Boolean)
        line = line.Trim()
        If line.StartsWith("@") Then line = line.Substring(1).Trim()
        Dim lower = line.ToLower()
        If lower.StartsWith("for ") Then
            RunFor(line, output, inBatch)
            Return
        End If
        If lower.StartsWith("if ") Then
            Dim condition = Regex.Match(line, "^if\s+(""[^""]*""|\S*?)==(""[^""]*""|\S*)\s+(.*)$", RegexOptions.IgnoreCase)
            If condition.Success AndAlso condition.Groups(1).Value = condition.Groups(2).Value Then Run(condition.Groups(3).Value, output, inBatch)
            Return
        End If
        Dim onlyIfFailed = False
        For Each part In Split(line)
            If part = "&" Then
                onlyIfFailed = False
            ElseIf part = "||" Then
                onlyIfFailed = True
            ElseIf Not onlyIfFailed OrElse ErrorLevel <> 0 Then
                RunSimple(part, output, inBatch)
                If JumpTo IsNot Nothing Then Return
            End If
        Next
    End Sub

    ''' <summary>Cuts a line at &amp; and || outside quotes; the separators stay as their own parts.</summary>
    Function Split(line As String) As List(Of String)
        Dim parts As New List(Of String)
        Dim current As New System.Text.StringBuilder
        Dim quoted = False
        Dim i = 0
        While i < line.Length
            Dim c = line(i)
            If c = """"c Then quoted = Not quoted
            If Not quoted AndAlso (c = "&"c OrElse (c = "|"c AndAlso i + 1 < line.Length AndAlso line(i + 1) = "|"c)) Then
                parts.Add(current.ToString().Trim())
                parts.Add(If(c = "&"c, "&", "||"))
                current.Clear()
                If c = "|"c OrElse (i + 1 < line.Length AndAlso line(i + 1) = "&"c) Then i += 1
            Else
                current.Append(c)
            End If
            i += 1
        End While
        parts.Add(current.ToString().Trim())
        Return parts
    End Function

    ''' <summary>Splits a command into words; quotes group words and are taken off.</summary>
    Function Words(command As String) As List(Of String)
        Return Regex.Matches(command, "(""[^""]*""|[^\s""]+)+").Cast(Of Match)().
            Select(Function(m) m.Value.Replace("""", "")).ToList()
    End Function

    Function LocalPath(path As String) As String
        Return path.Trim().Trim(""""c).Replace("\"c, "/"c)
    End Function

    ''' <summary>Runs one command with its > or >> redirection.</summary>
    Sub RunSimple(command As String, output As TextWriter, inBatch As Boolean)
        If command = "" Then Return
        Dim redirect = Regex.Match(command, "(>>?)\s*(""[^""]+""|\S+)\s*$")
        If redirect.Success Then
            Dim target = LocalPath(redirect.Groups(2).Value)
            command = command.Substring(0, redirect.Index)
            If target.ToLower() = "nul" Then target = "/dev/null"
            Using file As New StreamWriter(target, redirect.Groups(1).Value = ">>")
                RunCommand(command, file, inBatch)
            End Using
        Else
            RunCommand(command, output, inBatch)
        End If
    End Sub

    Sub RunCommand(command As String, output As TextWriter, inBatch As Boolean)
        Dim name = Regex.Match(command, "^[^\s.]*").Value.ToLower()
        Dim rest = command.Substring(name.Length).Trim()
        Select Case name
            Case "echo"
                If command.Length > 4 AndAlso command(4) = "."c Then
                    output.WriteLine(command.Substring(5))
                ElseIf rest.ToLower() = "off" OrElse rest.ToLower() = "on" Then
                Else
                    ' This always prints "ECHO is off.", whereas cmd.exe reports the current echo
                    ' state.
                    output.WriteLine(If(rest = "", "ECHO is off.", command.Substring(5)))
                End If
            Case "title"
            ' The stub ignores title, while cmd.exe sets the console window's title.
            Case "set"
                Dim equals = rest.IndexOf("="c)
                If equals > 0 Then Environment.SetEnvironmentVariable(rest.Substring(0, equals), If(equals + 1 < rest.Length, rest.Substring(equals + 1), Nothing))
            Case "goto"
                If inBatch Then JumpTo = rest.TrimStart(":"c).Trim()
            Case "exit"
                ' Any exit code written after exit is ignored here; the last ErrorLevel is
                ' returned instead, unlike cmd.exe, where exit N returns N.
                Throw Exited
            Case "del"
                For Each target In Words(rest)
                    If File.Exists(LocalPath(target)) Then File.Delete(LocalPath(target))
                Next
                ErrorLevel = 0
            Case "cd"
                If rest <> "" Then Environment.CurrentDirectory = LocalPath(rest)
                ErrorLevel = 0
            Case "pause"
                ' The prompt always goes to the console, so pause > nul still shows it here;
                ' cmd.exe would send it to the redirect target.
                Console.Out.WriteLine("Press any key to continue . . .")
                Console.In.Read()
            Case "find"
                Dim arguments = Words(rest)
                ' With only a search string, this fails on the missing second word; the real find
                ' reads standard input instead.
                If Not File.Exists(LocalPath(arguments(1))) Then
                    Console.Error.WriteLine("File not found - " & arguments(1))
                    ErrorLevel = 1
                    Return
                End If
                Dim found = File.ReadAllLines(LocalPath(arguments(1))).Where(Function(l) l.Contains(arguments(0))).ToList()
                output.WriteLine()
                output.WriteLine("---------- " & arguments(1).ToUpper())
                found.ForEach(Sub(l) output.WriteLine(l))
                ErrorLevel = If(found.Count > 0, 0, 1)
            Case Else
                RunProgram(Words(command), output)
        End Select
    End Sub

    ''' <summary>for /f ["delims=… tokens=…"] %%a in ('command') or ("string") do command</summary>
    Sub RunFor(line As String, output As TextWriter, inBatch As Boolean)
        Dim parts = Regex.Match(line, "^for\s+/f\s+(""[^""]*""\s+)?%%?(\w)\s+in\s+\((.*)\)\s+do\s+(.*)$", RegexOptions.IgnoreCase)
        If Not parts.Success Then
            Console.Error.WriteLine("The syntax of the command is incorrect.")
            ErrorLevel = 1
            Return
        End If
        Dim options = parts.Groups(1).Value.Trim().Trim(""""c)
        Dim delims = " " & vbTab
        Dim delimsAt = options.IndexOf("delims=")
        If delimsAt >= 0 Then delims = options.Substring(delimsAt + 7)
        Dim tokens = {1}
        Dim tokensAt = Regex.Match(options, "tokens=([\d,\s]+)")
        ' Only plain numbers are understood here, so ranges such as 1-3 and * are not, and unlike
        ' cmd.exe no eol=; skipping of lines is done.
        If tokensAt.Success Then tokens = tokensAt.Groups(1).Value.Split(","c).Where(Function(t) t.Trim() <> "").Select(Function(t) CInt(t.Trim())).ToArray()
        Dim source = parts.Groups(3).Value.Trim()
        Dim text As String
        If source.StartsWith("'") Then
            Dim captured As New StringWriter
            Run(source.Trim("'"c), captured, inBatch)
            text = captured.ToString()
        Else
            text = source.Trim(""""c)
        End If
        Dim letter = parts.Groups(2).Value
        For Each item In text.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim fields = If(delims = "", {item}, item.Split(delims.ToCharArray(), StringSplitOptions.RemoveEmptyEntries))
            Dim body = parts.Groups(4).Value
            For t = 0 To tokens.Length - 1
                Dim variable = ChrW(AscW(letter) + t)
                body = body.Replace("%%" & variable, If(tokens(t) <= fields.Length, fields(tokens(t) - 1), ""))
            Next
            Run(body, output, inBatch)
            If JumpTo IsNot Nothing Then Return
        Next
    End Sub

    ''' <summary>Finds a program in the current folder, then on PATH, adding .exe or .bat.</summary>
    Function Locate(name As String) As String
        Dim folders = {Environment.CurrentDirectory}.Concat(If(Environment.GetEnvironmentVariable("PATH"), "").Split(IO.Path.PathSeparator))
        For Each folder In folders
            For Each candidate In {name, name & ".exe", name & ".bat"}
                Dim full = IO.Path.Combine(folder, candidate)
                If File.Exists(full) Then Return full
            Next
        Next
        Return Nothing
    End Function

    Sub RunProgram(words As List(Of String), output As TextWriter)
        Dim program = Locate(LocalPath(words(0)))
        If program Is Nothing Then
            Console.Error.WriteLine("'" & words(0) & "' is not recognized as an internal or external command," & vbCrLf & "operable program or batch file.")
            ErrorLevel = 9009
            Return
        End If
        If program.ToLower().EndsWith(".bat") Then
            ' The batch returns to its caller here; cmd.exe runs a batch that is started without
            ' call in place of the rest of the calling script.
            RunBatch(program, output)
            Return
        End If
        Dim start As New ProcessStartInfo(program, String.Join(" ", words.Skip(1).Select(Function(w) """" & LocalPath(w) & """"))) With {
            .UseShellExecute = False, .RedirectStandardOutput = output IsNot Console.Out}
        Using child = Process.Start(start)
            If start.RedirectStandardOutput Then output.Write(child.StandardOutput.ReadToEnd())
            child.WaitForExit()
            ErrorLevel = child.ExitCode
        End Using
    End Sub
End Module
