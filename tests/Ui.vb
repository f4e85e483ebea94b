' Test helper. The program's default forms (Form1, Form2...) belong to the thread that made them, so
' every test body runs on one thread of its own with a message loop, as the program does. A timer
' there answers the dialogs the program opens: it notes and closes each message box, presses OK on
' Form9, and gives Form17 the answer the test chose. The phone and the served folder are those of
' the stand-ins (stubs/stand-ins.sh), named by TOOL_PHONE and TOOL_SERVED.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Ui
    Public ReadOnly Messages As New List(Of String)
    Public Answer17 As String = "yes"
    Private Pump As Control
    Private ReadOnly PhoneFile As String = Environment.GetEnvironmentVariable("TOOL_PHONE")
    Private ReadOnly Served As String = Environment.GetEnvironmentVariable("TOOL_SERVED")

    Private Sub Start()
        ' The runner moves to the tests' folder: back to the working folder that test.sh started it in.
        Environment.CurrentDirectory = Environment.GetEnvironmentVariable("PWD")
        ServeThisVersion()
        Dim ready As New Threading.ManualResetEventSlim
        Dim thread As New Threading.Thread(
            Sub()
                Pump = New Control()
                Pump.CreateControl()
                Dim timer As New Timer With {.Interval = 100}
                AddHandler timer.Tick, AddressOf AnswerDialogs
                timer.Start()
                ready.Set()
                Application.Run()
            End Sub) With {.IsBackground = True}
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()
        ready.Wait()
    End Sub

    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        For Each form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not form.Visible Then Continue For
            If form.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(form.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form)))
                form.Close()
            ElseIf TypeOf form Is Form9 Then
                DirectCast(form, Form9).Button1.PerformClick()
            ElseIf TypeOf form Is Form17 Then
                If Answer17 = "yes" Then DirectCast(form, Form17).Button1.PerformClick() Else DirectCast(form, Form17).Button2.PerformClick()
            End If
        Next
    End Sub

    ''' <summary>Runs a test body on the forms' thread, then closes every window but the main one.</summary>
    Public Sub Run(body As Action)
        Dim failure As Exception = Nothing
        Dim done As New Threading.ManualResetEventSlim
        If Pump Is Nothing Then Start()
        Messages.Clear()
        Answer17 = "yes"
        Pump.BeginInvoke(Sub()
                             Try
                                 body()
                             Catch ex As Exception
                                 failure = ex
                             Finally
                                 For Each form In Application.OpenForms.Cast(Of Form)().Where(Function(f) Not TypeOf f Is Form1).ToList()
                                     form.Close()
                                 Next
                                 done.Set()
                             End Try
                         End Sub)
        If Not done.Wait(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("the test body did not end")
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>Lets the forms work until the condition holds, or fails after some seconds.</summary>
    Public Sub WaitFor(condition As Func(Of Boolean), what As String, Optional seconds As Integer = 30)
        Dim until = DateTime.Now.AddSeconds(seconds)
        While Not condition()
            If DateTime.Now > until Then Throw New TimeoutException("waited in vain for " & what)
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>The main window as the program makes it (My.Forms.Form1), shown, its start done.</summary>
    Public Function MainWindow() As Form1
        Dim main = TOOL_ALL_IN_ONE.My.MyProject.Forms.Form1
        If Not main.Visible Then
            Dim started = False
            AddHandler main.Shown, Sub() started = True
            main.Show()
            WaitFor(Function() started, "Form1_Shown")
        End If
        Return main
    End Function

    ''' <summary>The main window with a phone chosen.</summary>
    Public Function MainWindow(phone As String) As Form1
        Dim main = MainWindow()
        main.ComboBox1.SelectedItem = phone
        Return main
    End Function

    Public Sub ClickLink(link As LinkLabel)
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
    End Sub

    Public Sub SetPhone(mode As String, Optional model As String = "Nexus 5X", Optional device As String = "bullhead", Optional unlocked As String = "yes")
        File.WriteAllLines(PhoneFile, {"mode=" & mode, "serial=0123456789ABCDEF", "ro.product.model=" & model, "ro.product.device=" & device, "unlocked=" & unlocked})
    End Sub

    Public Function PhoneValue(key As String) As String
        Return File.ReadAllLines(PhoneFile).Where(Function(l) l.StartsWith(key & "=")).Select(Function(l) l.Substring(key.Length + 1)).LastOrDefault()
    End Function

    ''' <summary>The fastboot commands the phone carried out.</summary>
    Public Function PhoneDone() As List(Of String)
        Return File.ReadAllLines(PhoneFile).Where(Function(l) l.StartsWith("done=")).Select(Function(l) l.Substring(5)).ToList()
    End Function

    ''' <summary>The update server's Version.txt names the version that runs: no update.</summary>
    Public Sub ServeThisVersion()
        Serve("http://tool-server.example/TOOLALLINONE2/Version.txt", TOOL_ALL_IN_ONE.My.MyProject.Application.Info.Version.ToString())
    End Sub

    ''' <summary>Puts a file on the download servers, or takes it away when the content is Nothing.</summary>
    Public Sub Serve(url As String, content As String)
        Dim address As New Uri(url)
        Dim target = Path.Combine(Served, address.Host & address.AbsolutePath)
        If content Is Nothing Then
            File.Delete(target)
        Else
            Directory.CreateDirectory(Path.GetDirectoryName(target))
            File.WriteAllText(target, content)
        End If
    End Sub

    ''' <summary>Puts a zip of the given files (name, text) on the download servers.</summary>
    Public Sub ServeZip(url As String, ParamArray files As String())
        Dim folder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        For i = 0 To files.Length - 1 Step 2
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(folder, files(i))))
            File.WriteAllText(Path.Combine(folder, files(i)), files(i + 1))
        Next
        Dim address As New Uri(url)
        Dim target = Path.Combine(Served, address.Host & address.AbsolutePath)
        Directory.CreateDirectory(Path.GetDirectoryName(target))
        File.Delete(target)
        IO.Compression.ZipFile.CreateFromDirectory(folder, target)
    End Sub
End Module
