''' <summary>
''' Lets the user pick a TWRP recovery image for the phone model chosen in Form1's combo box, or any
''' .img file in manual mode, and runs fastboot through cmd.exe to flash it to the recovery
''' partition and, if CheckBox1 is ticked, to boot it as well. Form2_Load fills ComboBox1 with the
''' image labels for that model. Button1_Click checks the connection state shown in Form1.Label1,
''' turns the model into a folder under TWRP_recovery and the label into a file name, then builds
''' and runs the commands. Form1, Form9, Form10 and Form17 are reached through Visual Basic's
''' default form instances, so their state is shared with the rest of the program. Each fastboot
''' command runs to completion before the next step starts, so the boot command begins only after
''' flashing has finished.
''' </summary>
Public Class Form2
    ''' <summary>
    ''' recovery and directory keep their values between clicks. Button1_Click sets them from the
    ''' two combo boxes and joins them as directory &amp; recovery, a path relative to the current
    ''' working directory.
    ''' </summary>
    Dim recovery As String
    Dim directory As String
    ''' <summary>
    ''' Holds a single double-quote character, written as a doubled quote inside a VB literal. It is
    ''' wrapped around image paths so that a path containing spaces reaches fastboot as one
    ''' argument.
    ''' </summary>
    Dim virgolette As String = """"
    ''' <summary>
    ''' cmd's /c switch runs the rest of the line and then exits; cmd accepts fastboot written
    ''' straight after /c with no space. The image path is appended after the trailing space.
    ''' </summary>
    Dim frecovery As String = "cmd.exe /cfastboot flash recovery "
    ''' <summary>
    ''' Same prefix for fastboot boot, which starts the image on the phone without writing it to a
    ''' partition.
    ''' </summary>
    Dim brecovery As String = "cmd.exe /cfastboot boot "
    ''' <summary>
    ''' complete and completeboot hold the full flash and boot command lines that Button1_Click
    ''' builds for a preset image.
    ''' </summary>
    Dim complete As String
    Dim completeboot As String
    ''' <summary>
    ''' Holds the manual-mode path, copied from TextBox1 just before flashing.
    ''' </summary>
    Dim percorso As String

    ''' <summary>
    ''' Runs when the form loads and reads Form1's selected model once, so the list does not follow
    ''' later changes in Form1. Each label added here must match a branch in Button1_Click's
    ''' file-name chain exactly, because that chain compares the whole text.
    ''' </summary>
    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If Form1.ComboBox1.SelectedItem = "OnePlus One" Then
            Me.ComboBox1.Items.Add("TWRP 3.1.0 OPO")
            Me.ComboBox1.Items.Add("TWRP 3.0.2 OPO")
            Me.ComboBox1.Items.Add("TWRP 2.8.7 OPO")
            'ONEPLUS 3T
        ElseIf Form1.ComboBox1.SelectedItem = "OnePlus 3T" Then
            Me.ComboBox1.Items.Add("TWRP 3.1.0 OP3T")
            Me.ComboBox1.Items.Add("TWRP 3.0.3-0 OP3T")
            Me.ComboBox1.Items.Add("TWRP 3.0.2-0 OP3T")
            Me.ComboBox1.Items.Add("TWRP 3.0.2-1 OP3T")
            'ONEPLUS 3
        ElseIf Form1.ComboBox1.SelectedItem = "OnePlus 3" Then
            Me.ComboBox1.Items.Add("TWRP 3.1.0 OP3")
            Me.ComboBox1.Items.Add("TWRP 3.0.2-1.28 OP3")
            Me.ComboBox1.Items.Add("TWRP 3.0.2 OP3")
            Me.ComboBox1.Items.Add("TWRP 3.0.2 OP3 Marlo")
            'ONEPLUS 2
        ElseIf Form1.ComboBox1.SelectedItem = "OnePlus Two" Then
            Me.ComboBox1.Items.Add("TWRP 3.1.0 OPT")
            Me.ComboBox1.Items.Add("TWRP 3.0.2 OPT Hybrid")
            Me.ComboBox1.Items.Add("TWRP 3.0.2 OPT")
            Me.ComboBox1.Items.Add("TWRP 3.0.1 by KLR OPT")
            Me.ComboBox1.Items.Add("TWRP 3.0.0 OPT")
            Me.ComboBox1.Items.Add("TWRP 3.0 by KM OPT")
            Me.ComboBox1.Items.Add("TWRP 2.8.7 OPT")
            'ONEPLUS X
        ElseIf Form1.ComboBox1.SelectedItem = "OnePlus X" Then
            Me.ComboBox1.Items.Add("TWRP 3.1.0 OPX")
            Me.ComboBox1.Items.Add("TWRP 3.0.3 OPX")
            Me.ComboBox1.Items.Add("TWRP 3.0.2 OPX")
            Me.ComboBox1.Items.Add("TWRP 3.0.0 OPX")
            'ZUK EDGE
        ElseIf Form1.ComboBox1.SelectedItem = "ZUK Edge" Then
            ' These two builds are told apart only by GS and GZ. Button1_Click maps them to
            ' TWRP-3.0.2-GS-ZE.img and TWRP-3.0.2-GZ-ZE.img.
            Me.ComboBox1.Items.Add("TWRP 3.0.2 GS ZE")
            Me.ComboBox1.Items.Add("TWRP 3.0.2 GZ ZE")
            'ZUK Z2
        ElseIf Form1.ComboBox1.SelectedItem = "ZUK Z2" Then
            Me.ComboBox1.Items.Add("TWRP 3.1.0 ZZ2")
            Me.ComboBox1.Items.Add("TWRP 3.0.3 EDL ZZ2")
            Me.ComboBox1.Items.Add("TWRP 3.0.3 OFFICIAL ZZ2")
            Me.ComboBox1.Items.Add("TWRP 3.0.2 ZZ2")
            ' ZUK Z2 PRO
        ElseIf Form1.ComboBox1.SelectedItem = "ZUK Z2 PRO" Then
            Me.ComboBox1.Items.Add("TWRP 3.0.2 ZZ2P")
            'ZUK Z1
        ElseIf Form1.ComboBox1.SelectedItem = "ZUK Z1" Then
            Me.ComboBox1.Items.Add("TWRP 3.1.0 ZZ1")
            Me.ComboBox1.Items.Add("TWRP 3.0.2 OFFICIAL ZZ1")
            Me.ComboBox1.Items.Add("TWRP 3.0.2 ZZ1")
            Me.ComboBox1.Items.Add("TWRP 3.0.0 ZZ1")
            Me.ComboBox1.Items.Add("TWRP 2.8.7 ZZ1")
            'LEEPRO 3
        ElseIf Form1.ComboBox1.SelectedItem Is "LeEco Le Pro 3" Then
            Me.ComboBox1.Items.Add("TWRP 3.0.0 CN LP3")
            Me.ComboBox1.Items.Add("TWRP 3.0.2 GS LP3")
            'LE MAX 2
        ElseIf Form1.ComboBox1.SelectedItem Is "LeEco Le Max 2" Then
            Me.ComboBox1.Items.Add("TWRP 3.1.0 CN LM2")
            ' NEXUS 4
        ElseIf Form1.ComboBox1.SelectedItem = "Nexus 4" Then
            Me.ComboBox1.Items.Add("TWRP 3.1.0 N4")
            Me.ComboBox1.Items.Add("TWRP 3.0.2 N4")
            Me.ComboBox1.Items.Add("TWRP 2.8.7 N4")
            Me.ComboBox1.Items.Add("TWRP 2.6.3 N4")
            ' NEXUS 5
        ElseIf Form1.ComboBox1.SelectedItem = "Nexus 5" Then
            Me.ComboBox1.Items.Add("TWRP 3.1.0 N5")
            Me.ComboBox1.Items.Add("TWRP 3.0.3 N5")
            Me.ComboBox1.Items.Add("TWRP 3.0.2 N5")
            Me.ComboBox1.Items.Add("TWRP 2.8.7 N5")
            Me.ComboBox1.Items.Add("TWRP 2.6.3 N5")
            ' This label maps to TWRP-3.0.2-N5-C.img, so editing its text here also means editing
            ' the matching branch in Button1_Click.
            Me.ComboBox1.Items.Add("TWRP 3.0.2 N5 CAF")
            'NEXUS 6
        ElseIf Form1.ComboBox1.SelectedItem = "Nexus 6" Then
            Me.ComboBox1.Items.Add("TWRP 3.1.0 N6")
            Me.ComboBox1.Items.Add("TWRP 3.0.3 N6")
            Me.ComboBox1.Items.Add("TWRP 3.0.2 N6")
            Me.ComboBox1.Items.Add("TWRP 2.8.7 N6")
            'NEXUS 5X
        ElseIf Form1.ComboBox1.SelectedItem = "Nexus 5X" Then
            Me.ComboBox1.Items.Add("TWRP 3.1.0 N5X")
            Me.ComboBox1.Items.Add("TWRP 3.0.2 N5X")
            Me.ComboBox1.Items.Add("TWRP 2.8.7 N5X")
            'NEXUS 6P
        ElseIf Form1.ComboBox1.SelectedItem = "Nexus 6P" Then
            Me.ComboBox1.Items.Add("TWRP 3.1.0 N6P")
            Me.ComboBox1.Items.Add("TWRP 3.0.3 N6P")
            Me.ComboBox1.Items.Add("TWRP 3.0.2 N6P")
            Me.ComboBox1.Items.Add("TWRP 2.8.7 N6P")
        End If


    End Sub

    ''' <summary>
    ''' Flashes the chosen image. Control passes three gates in order: the connection check, then
    ''' either manual-mode path validation or the model and image lookup, then the fastboot
    ''' commands. Each failed gate shows a message or returns quietly before any command runs.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click


        ' PerformClick runs Button14's Click handler on Form1 synchronously, so Label1 is read
        ' only after that handler has finished.
        Form1.Button14.PerformClick()
        ' A fastboot-ready device needs nothing more, so the empty branch falls through to the
        ' flashing code.
        If Form1.Label1.Text = "Fastboot device ready" Then
        ElseIf Form1.Label1.Text = "Adb device ready" Or Form1.Label1.Text = "Adb device recovery" Then
            ' In the adb or adb-recovery state, Form17 is shown modally and its outcome is read
            ' back through Form1.fastyes. Only the exact value "no" stops here; any other value
            ' continues to flashing.
            Form17.ShowDialog()
            If Form1.fastyes = "no" Then
                Exit Sub
            End If
        Else
            ' Any other label text stops the click before anything is run.
            MsgBox("Your phone is not properly relevated, please check if it is in fastboot mode")
            Exit Sub
        End If

        ' Manual mode flashes TextBox1's path directly. It skips the model folder, the download
        ' step and Form9, and the form stays open afterwards.
        If Me.ComboBox1.SelectedItem = "MANUAL MODE" Then
            ' The comparison ignores case, as the dialog's filter does, so "C:\r.IMG" is taken too.
            If IO.Path.GetExtension(TextBox1.Text).ToLower <> ".img" Then
                ' Nothing is run and the form stays open, so another file can be picked.
                MsgBox("You can only flash .img file")
            Else
                percorso = TextBox1.Text
                ' Example: C:\imgs\my twrp.img becomes cmd.exe /cfastboot flash recovery
                ' "C:\imgs\my twrp.img". Wait=True makes Shell block until cmd exits, so the boot
                ' command below starts only after the flash ends.
                Shell(frecovery & virgolette & percorso & virgolette, AppWinStyle.NormalFocus, True)
                If CheckBox1.Checked = True Then
                    Shell(brecovery & virgolette & percorso & virgolette, AppWinStyle.NormalFocus, True)
                Else

                End If
            End If
        Else

            If Form1.ComboBox1.SelectedItem = "" Then
                MsgBox("No phone selected!!")
            Else

                ' Maps Form1's model to its image folder. Every folder string ends with a
                ' backslash so the file name can be appended directly.
                If Form1.ComboBox1.SelectedItem = "OnePlus 3" Then
                    Directory = "TWRP_recovery\OP3\"
                ElseIf Form1.ComboBox1.SelectedItem = "OnePlus 3T" Then
                    Directory = "TWRP_recovery\OP3T\"
                ElseIf Form1.ComboBox1.SelectedItem = "OnePlus X" Then
                    Directory = "TWRP_recovery\OPX\"
                ElseIf Form1.ComboBox1.SelectedItem = "OnePlus Two" Then
                    Directory = "TWRP_recovery\OPT\"
                ElseIf Form1.ComboBox1.SelectedItem = "OnePlus One" Then
                    Directory = "TWRP_recovery\OPO\"
                ElseIf Form1.ComboBox1.SelectedItem = "ZUK Z1" Then
                    Directory = "TWRP_recovery\ZZ1\"
                ElseIf Form1.ComboBox1.SelectedItem = "ZUK Z2" Then
                    Directory = "TWRP_recovery\ZZ2\"
                ElseIf Form1.ComboBox1.SelectedItem = "ZUK Z2 PRO" Then
                    Directory = "TWRP_recovery\ZZ2P\"
                ElseIf Form1.ComboBox1.SelectedItem = "ZUK Edge" Then
                    Directory = "TWRP_recovery\ZE\"
                ElseIf Form1.ComboBox1.SelectedItem = "Nexus 6P" Then
                    Directory = "TWRP_recovery\N6P\"
                ElseIf Form1.ComboBox1.SelectedItem = "Nexus 5X" Then
                    Directory = "TWRP_recovery\N5X\"
                ElseIf Form1.ComboBox1.SelectedItem = "Nexus 6" Then
                    Directory = "TWRP_recovery\N6\"
                ElseIf Form1.ComboBox1.SelectedItem = "Nexus 4" Then
                    Directory = "TWRP_recovery\N4\"
                ElseIf Form1.ComboBox1.SelectedItem = "Nexus 5" Then
                    Directory = "TWRP_recovery\N5\"
                ElseIf Form1.ComboBox1.SelectedItem = "LeEco Le Pro 3" Then
                    Directory = "TWRP_recovery\LP3\"
                ElseIf Form1.ComboBox1.SelectedItem = "LeEco Le Max 2" Then
                    Directory = "TWRP_recovery\LM2\"
                End If
                If Me.ComboBox1.SelectedItem = "" Then
                    MsgBox("No recovery selected!!!")
                Else
                    ' Maps the label to the image file name. Most names are the label with spaces
                    ' turned into dashes plus .img, but several differ: the Marlo build maps to
                    ' TWRP-3.0.2-OP3-G.img and the official ZZ1 build to TWRP-3.0.2-ZZ1-O.img.
                    ' Because of this the name can't be derived from the label, and each entry is
                    ' listed.
                    If Me.ComboBox1.SelectedItem = "TWRP 3.1.0 OPO" Then
                        recovery = "TWRP-3.1.0-OPO.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.2 OPO" Then
                        recovery = "TWRP-3.0.2-OPO.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 2.8.7 OPO" Then
                        recovery = "TWRP-2.8.7-OPO.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.1.0 OP3" Then
                        recovery = "TWRP-3.1.0-OP3.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.2 OP3" Then
                        recovery = "TWRP-3.0.2-OP3.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.2-1.28 OP3" Then
                        recovery = "TWRP-3.0.2-1.28-OP3.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.2 OP3 Marlo" Then
                        recovery = "TWRP-3.0.2-OP3-G.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.1.0 OP3T" Then
                        recovery = "TWRP-3.1.0-OP3T.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.2-1 OP3T" Then
                        recovery = "TWRP-3.0.2-1-OP3T.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.2-0 OP3T" Then
                        recovery = "TWRP-3.0.2-0-OP3T.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.3-0 OP3T" Then
                        recovery = "TWRP-3.0.3-0-OP3T.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.1.0 OPT" Then
                        recovery = "TWRP-3.1.0-OPT.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.2 OPT Hybrid" Then
                        recovery = "TWRP-3.0.2-OPT-Hybrid.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.2 OPT" Then
                        recovery = "TWRP-3.0.2-OPT.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.1 by KLR OPT" Then
                        recovery = "TWRP-3.0.1-OPT-quillmaker.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.0 OPT" Then
                        recovery = "TWRP-3.0.0-OPT.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0 by KM OPT" Then
                        recovery = "TWRP-3.0.K-OPT.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 2.8.7 OPT" Then
                        recovery = "TWRP-2.8.7-OPT.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.1.0 OPX" Then
                        recovery = "TWRP-3.1.0-OPX.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.3 OPX" Then
                        recovery = "TWRP-3.0.3-OPX.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.2 OPX" Then
                        recovery = "TWRP-3.0.2-OPX.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.0 OPX" Then
                        recovery = "TWRP-3.0.0-OPX.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.2 GS ZE" Then
                        recovery = "TWRP-3.0.2-GS-ZE.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.2 GZ ZE" Then
                        recovery = "TWRP-3.0.2-GZ-ZE.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.1.0 ZZ2" Then
                        recovery = "TWRP-3.1.0-ZZ2.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.2 ZZ2" Then
                        recovery = "TWRP-3.0.2-ZZ2.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.3 EDL ZZ2" Then
                        recovery = "TWRP-3.0.3-EDL-ZZ2.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.3 OFFICIAL ZZ2" Then
                        recovery = "TWRP-3.0.3-ZZ2.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.2 ZZ2P" Then
                        recovery = "TWRP-3.0.2-ZZ2P.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.1.0 ZZ1" Then
                        recovery = "TWRP-3.1.0-ZZ1.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.2 OFFICIAL ZZ1" Then
                        recovery = "TWRP-3.0.2-ZZ1-O.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.2 ZZ1" Then
                        recovery = "TWRP-3.0.2-ZZ1.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.0 ZZ1" Then
                        recovery = "TWRP-3.0.0-ZZ1.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 2.8.7 ZZ1" Then
                        recovery = "TWRP-2.8.7-ZZ1.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.0 CN LP3" Then
                        recovery = "TWRP-3.0.0-CN-LP3.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.2 GS LP3" Then
                        recovery = "TWRP-3.0.2-GS-LP3.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.1.0 CN LM2" Then
                        recovery = "TWRP-3.1.0-LM2.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.1.0 N4" Then
                        recovery = "TWRP-3.1.0-N4.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.2 N4" Then
                        recovery = "TWRP-3.0.2-N4.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 2.8.7 N4" Then
                        recovery = "TWRP-2.8.7-N4.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 2.6.3 N4" Then
                        recovery = "TWRP-2.6.3-N4.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.1.0 N5" Then
                        recovery = "TWRP-3.1.0-N5.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.3 N5" Then
                        recovery = "TWRP-3.0.3-N5.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.2 N5" Then
                        recovery = "TWRP-3.0.2-N5.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 2.8.7 N5" Then
                        recovery = "TWRP-2.8.7-N5.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 2.6.3 N5" Then
                        recovery = "TWRP-2.6.3-N5.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.2 N5 CAF" Then
                        recovery = "TWRP-3.0.2-N5-C.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.1.0 N6" Then
                        recovery = "TWRP-3.1.0-N6.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.3 N6" Then
                        recovery = "TWRP-3.0.3-N6.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.2 N6" Then
                        recovery = "TWRP-3.0.2-N6.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 2.8.7 N6" Then
                        recovery = "TWRP-2.8.7-N6.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.1.0 N5X" Then
                        recovery = "TWRP-3.1.0-N5X.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.2 N5X" Then
                        recovery = "TWRP-3.0.2-N5X.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 2.8.7 N5X" Then
                        recovery = "TWRP-2.8.7-N5X.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.1.0 N6P" Then
                        recovery = "TWRP-3.1.0-N6P.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.3 N6P" Then
                        recovery = "TWRP-3.0.3-N6P.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 3.0.2 N6P" Then
                        recovery = "TWRP-3.0.2-N6P.img"
                    ElseIf Me.ComboBox1.SelectedItem = "TWRP 2.8.7 N6P" Then
                        recovery = "TWRP-2.8.7-N6P.img"
                    End If
                    ' When the file is missing, Form10 is shown only if a network is available.
                    ' Once Form10 closes, the flash goes ahead on the same path, unless the
                    ' download failed.
                    If System.IO.File.Exists(Directory & recovery) Then
                    Else
                        ' My.Computer.Network.IsAvailable reports only whether some network
                        ' connection exists, not whether the download source can be reached.
                        If My.Computer.Network.IsAvailable Then
                            ' The file's existence is not checked again after Form10 returns OK;
                            ' fastboot receives the same path either way.
                            If Form10.ShowDialog() <> DialogResult.OK Then Exit Sub
                        Else
                            MsgBox("No computer network Available!!!")
                            Exit Sub
                        End If
                    End If
                    ' Example: OnePlus 3 with "TWRP 3.0.2 OP3 Marlo" gives cmd.exe /cfastboot
                    ' flash recovery "TWRP_recovery\OP3\TWRP-3.0.2-OP3-G.img". completeboot
                    ' differs only in its fastboot boot prefix.
                    complete = frecovery & virgolette & Directory & recovery & virgolette
                    completeboot = brecovery & virgolette & Directory & recovery & virgolette
                    ' Both Shell calls wait for cmd to exit, so Form9 is reached only after the
                    ' commands finish, whatever fastboot printed.
                    Shell(complete, AppWinStyle.NormalFocus, True)
                    If CheckBox1.Checked = True Then
                        Shell(completeboot, AppWinStyle.NormalFocus, True)
                    End If
                    ' Form9 is shown modally, and this form closes only after Form9 is dismissed.
                    Form9.ShowDialog()
                    Me.Close()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Picking any preset disables the path controls again. TextBox1 keeps its text, which is read
    ''' again if MANUAL MODE is chosen later.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        If Me.ComboBox1.SelectedItem = "MANUAL MODE" Then
            Me.Button13.Enabled = True
            Me.TextBox1.Enabled = True
        Else
            Me.Button13.Enabled = False
            Me.TextBox1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The filter pairs a display name with the pattern *.img, so the dialog lists only .img files.
    ''' Button1_Click still checks the extension, because TextBox1 can also be filled by typing or
    ''' by drag and drop.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        OpenFileDialog1.DefaultExt = ".img"
        OpenFileDialog1.Filter = "File Image|*.img"
        OpenFileDialog1.ShowDialog()
        TextBox1.Text = OpenFileDialog1.FileName
    End Sub

    ''' <summary>
    ''' GetData returns the dropped paths, and the loop overwrites TextBox1 each time. Dropping
    ''' a.img and b.img together therefore leaves b.img's path.
    ''' </summary>
    Private Sub TextBox1_DragDrop(sender As Object, e As DragEventArgs) Handles TextBox1.DragDrop
        Dim files() As String = e.Data.GetData(DataFormats.FileDrop)
        For Each F As String In files
            TextBox1.Text = F
        Next
    End Sub

    Private Sub TextBox1_DragEnter(sender As Object, e As DragEventArgs) Handles TextBox1.DragEnter
        ' Copy is offered only for file drops. Any other data keeps the default effect None, so
        ' DragDrop does not fire for it.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
    End Sub
End Class
