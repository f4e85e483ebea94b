' Stand-in for the phone and for the tools that talk to it, adb.exe and fastboot.exe. Copied under
' either name, it acts as that tool. The phone is a small text file named by the environment
' variable TOOL_PHONE, one "key=value" a line: mode (fastboot, adb, unauthorized, recovery or none),
' serial, ro.product.model, ro.product.device and unlocked (yes or no). Each fastboot command that
' the phone carries out (flash, boot, erase, update, lock, device-info...) is added as a "done=" line.
Module Phone
    Private ReadOnly StateFile As String = Environment.GetEnvironmentVariable("TOOL_PHONE")
    Private State As List(Of String)

    Function Main(args As String()) As Integer
        State = If(File.Exists(StateFile), File.ReadAllLines(StateFile).ToList(), New List(Of String))
        Dim tool = Path.GetFileNameWithoutExtension(Reflection.Assembly.GetEntryAssembly().Location).ToLower()
        Dim code = If(tool = "adb", Adb(args), Fastboot(args.ToList()))
        File.WriteAllLines(StateFile, State)
        Return code
    End Function

    Function Value(key As String) As String
        Dim line = State.FirstOrDefault(Function(l) l.StartsWith(key & "="))
        Return If(line Is Nothing, "", line.Substring(key.Length + 1).Trim())
    End Function

    Sub SetValue(key As String, newValue As String)
        State.RemoveAll(Function(l) l.StartsWith(key & "="))
        State.Add(key & "=" & newValue)
    End Sub

    Function Adb(args As String()) As Integer
        Dim mode = Value("mode")
        Dim command = If(args.Length > 0, args(0), "")
        If command = "devices" Then
            Console.WriteLine("List of devices attached")
            If mode = "adb" OrElse mode = "unauthorized" OrElse mode = "recovery" Then
                Console.WriteLine(Value("serial") & vbTab & If(mode = "adb", "device", mode))
            End If
            Console.WriteLine()
            Return 0
        End If
        If mode = "unauthorized" Then
            Console.Error.WriteLine("error: device unauthorized.")
            Return 1
        ElseIf mode <> "adb" AndAlso mode <> "recovery" Then
            Console.Error.WriteLine("error: no devices/emulators found")
            Return 1
        End If
        If command = "shell" AndAlso args.Length = 3 AndAlso args(1) = "getprop" Then
            Console.WriteLine(Value(args(2)))
        ElseIf command = "reboot-bootloader" Then
            SetValue("mode", "fastboot")
        Else
            Console.Error.WriteLine("adb: unknown command " & String.Join(" ", args))
            Return 1
        End If
        Return 0
    End Function

    Function Fastboot(args As List(Of String)) As Integer
        If Value("mode") <> "fastboot" Then
            If args.FirstOrDefault() = "devices" Then Return 0
            Console.Error.WriteLine("< waiting for any device >")
            Return 1
        End If
        Dim unlocked = Value("unlocked") = "yes"
        Dim done = "done=" & String.Join(" ", args)
        If args.FirstOrDefault() = "-w" Then
            If Not unlocked Then Return Failed("Erase is not allowed in Lock State")
            args.RemoveAt(0)
            If args.Count = 0 Then Return Okay(done)
        End If
        Dim command = String.Join(" ", args.Take(2))
        Select Case command
            Case "devices"
                Console.WriteLine(Value("serial") & vbTab & "fastboot")
                Return 0
            Case "flashing unlock", "oem unlock", "oem unlock-go"
                SetValue("unlocked", "yes")
            Case "flashing lock", "oem lock"
                SetValue("unlocked", "no")
            Case "oem device-info"
                ' The tampered line is fixed here, while a real bootloader reports its own state.
                Console.Error.WriteLine("(bootloader) Device tampered: false")
                Console.Error.WriteLine("(bootloader) Device unlocked: " & unlocked.ToString().ToLower())
            Case "reboot"
                SetValue("mode", "adb")
            Case "reboot-bootloader"
            Case Else
                Dim verb = args.FirstOrDefault()
                Dim image = args.LastOrDefault()
                If Not {"flash", "boot", "update"}.Contains(verb) OrElse args.Count <> If(verb = "flash", 3, 2) Then
                    Console.Error.WriteLine("fastboot: usage: unknown command " & String.Join(" ", args))
                    Return 1
                End If
                ' The unlock image of a ZUK phone is the one partition a locked bootloader takes.
                If Not unlocked AndAlso Not (verb = "flash" AndAlso args(1) = "unlock") Then
                    Return Failed(If(verb = "flash", "Partition flashing is not allowed", "not allowed in locked state"))
                End If
                If Not File.Exists(image) Then
                    Console.Error.WriteLine("error: cannot load '" & image & "': No such file or directory")
                    Return 1
                End If
                ' The timings are fixed, and the image is only checked for existence, never read.
                Console.Error.WriteLine("Sending '" & If(verb = "flash", args(1), verb) & "' (" & (New FileInfo(image).Length \ 1024) & " KB)  OKAY [  0.010s]")
                If verb = "boot" Then SetValue("mode", "recovery")
        End Select
        Return Okay(done)
    End Function

    Function Okay(done As String) As Integer
        State.Add(done)
        Console.Error.WriteLine("OKAY [  0.010s]")
        Console.Error.WriteLine("Finished. Total time: 0.010s")
        Return 0
    End Function

    Function Failed(reason As String) As Integer
        Console.Error.WriteLine("FAILED (remote: '" & reason & "')")
        Console.Error.WriteLine("fastboot: error: Command failed")
        Return 1
    End Function
End Module
