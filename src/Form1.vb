Imports System.Net
Imports System.IO
Imports System.IO.Compression.ZipFile
''' <summary>
''' Main window: it checks for updates, builds the image folder layout, detects a connected phone
''' through a generated batch script and adb, and runs fastboot commands for the phone picked in
''' ComboBox1. Most action handlers first call Button14.PerformClick so that Label1 holds a fresh
''' connection state, and then branch on its exact text. Button12 also runs that detection, then
''' sets ComboBox1 from the model the phone reports.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' The batch path is wrapped in escaped double quotes so that a StartupPath containing spaces
    ''' still reaches cmd as a single argument. The file itself is rewritten on every check by
    ''' Button14_Click.
    ''' </summary>
    Dim devicesbat As New ProcessStartInfo("cmd.exe", "/c """ + Application.StartupPath + "\devices.bat""")
    ''' <summary>
    ''' Read right after Form17.ShowDialog returns. The value "no" makes the calling handler stop
    ''' before any fastboot command runs. It is public so that code outside this class can set it.
    ''' </summary>
    Public fastyes As String = ""
    Private device As String
    Private model As String
    ''' <summary>
    ''' Holds the first line of the devices file written by the script. It is one of the tokens
    ''' fastok, nodev, adbok, adbu or recovery, or something else when the script output is
    ''' unexpected.
    ''' </summary>
    Private status As String

    ''' <summary>
    ''' The batch tries fastboot first. The for loop leaves the last line of `fastboot devices` in
    ''' s, and if that line contains "fastboot" it appends fastok. Otherwise it runs `adb devices`
    ''' and keeps its last line. If only the header line with "attached" was printed, no device is
    ''' listed and nodev is written. Otherwise the line is split at the tab into serial and state,
    ''' so "ABC123&lt;tab&gt;unauthorized" gives adbu, a recovery state gives recovery, and anything
    ''' else gives adbok. Doubled quotes are VB escapes, and &gt;&gt; appends, which is why the
    ''' reader deletes the file afterwards.
    ''' </summary>
    Private script As String = "@echo off
title Device recognizer by Alex Sample
fastboot devices
for /f ""delims="" %%a in ('fastboot devices ') do set s=%%a
echo %s% > result
find ""fastboot"" result||goto check2
del result
echo.fastok>>devices
exit

:check2
del result
goto adb
exit

:adb
adb devices
for /f ""delims="" %%a in ('adb devices ') do set s=%%a
echo %s% > result
find ""attached"" result||goto check1
del result
echo.nodev>>devices
exit

:check1
del result
for /f ""tokens=1, 2 delims=		"" %%a in (""%s%"") do set id=%%a&set important=%%b
if %important%==unauthorized goto problem
if %important%==recovery goto problem2
echo.adbok>>devices
exit

:problem
echo.adbu>>devices
exit

:problem2
echo.recovery>>devices
exit"
    ''' <summary>
    ''' Startup sequence: update check, restore the saved phone choice, create the folder tree, then
    ''' run automatic detection last through Button12.
    ''' </summary>
    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        'CONTROLLO UPDATE
        If My.Computer.Network.IsAvailable Then
            Dim request As HttpWebRequest
            Dim response As Net.HttpWebResponse
            Dim reader As StreamReader
            Dim containerText As String
            ' An update server that cannot be reached leaves the button as the designer made it.
            Try
                request = WebRequest.Create("http://tool-server.example/TOOLALLINONE2/Version.txt")
                response = request.GetResponse()
                reader = New StreamReader(response.GetResponseStream())
                containerText = reader.ReadToEnd()
                response.Close()
                If containerText.Contains(My.Application.Info.Version.ToString) = True Then
                    Button10.Enabled = False
                    Button10.Text = "No Update Avaible"
                Else
                    Button10.Enabled = True
                    Button10.Text = "Update Avaible"
                    Button10.ForeColor = Color.DarkGreen
                    Button10.Font = New Font("Microsoft Sans Serif", 9.5, FontStyle.Bold)
                End If
            Catch ex As WebException
            End Try
        End If
        'CARICAMENTO STATO COMBOBOX
        Try
            ' An index that is out of range for the combo's items makes the setter throw. The
            ' exception is swallowed so startup continues with the designer's selection, while -1
            ' simply clears the selection.
            ComboBox1.SelectedIndex = My.Settings.ComboSelectedIndex
        Catch
        End Try
        'CREAZIONE CARTELLA DRIVERS
        If My.Computer.FileSystem.DirectoryExists("Drivers") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Drivers")
        End If
        'CREAZIONE CARTELLA FACTORY IMAGE
        If My.Computer.FileSystem.DirectoryExists("Factory_image\ZZ1") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Factory_image\ZZ1")
        End If
        If My.Computer.FileSystem.DirectoryExists("Factory_image\N6P") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Factory_image\N6P")
        End If
        If My.Computer.FileSystem.DirectoryExists("Factory_image\N5X") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Factory_image\N5X")
        End If
        If My.Computer.FileSystem.DirectoryExists("Factory_image\N6") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Factory_image\N6")
        End If
        If My.Computer.FileSystem.DirectoryExists("Factory_image\N5") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Factory_image\N5")
        End If
        If My.Computer.FileSystem.DirectoryExists("Factory_image\N4") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Factory_image\N4")
        End If
        If My.Computer.FileSystem.DirectoryExists("Factory_image\OPO") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Factory_image\OPO")
        End If
        If My.Computer.FileSystem.DirectoryExists("Factory_image\OPT") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Factory_image\OPT")
        End If
        If My.Computer.FileSystem.DirectoryExists("Factory_image\OP3") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Factory_image\OP3")
        End If
        If My.Computer.FileSystem.DirectoryExists("Factory_image\OP3T") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Factory_image\OP3T")
        End If
        If My.Computer.FileSystem.DirectoryExists("Factory_image\LP3") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Factory_image\LP3")
        End If
        If My.Computer.FileSystem.DirectoryExists("Factory_image\LM2") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Factory_image\LM2")
        End If
        'CREAZIONE CARTELLA TWRP_RECOVERY
        If My.Computer.FileSystem.DirectoryExists("TWRP_recovery\OPT") Then

        Else
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\OPT")
        End If
        If My.Computer.FileSystem.DirectoryExists("TWRP_recovery\OPO") Then

        Else
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\OPO")
        End If
        If My.Computer.FileSystem.DirectoryExists("TWRP_recovery\OP3") Then

        Else
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\OP3")
        End If
        If My.Computer.FileSystem.DirectoryExists("TWRP_recovery\OP3T") Then

        Else
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\OP3T")
        End If
        If My.Computer.FileSystem.DirectoryExists("TWRP_recovery\OPX") Then

        Else
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\OPX")
        End If
        If My.Computer.FileSystem.DirectoryExists("TWRP_recovery\ZZ1") Then

        Else
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\ZZ1")
        End If
        If My.Computer.FileSystem.DirectoryExists("TWRP_recovery\ZZ2") Then

        Else
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\ZZ2")
        End If
        If My.Computer.FileSystem.DirectoryExists("TWRP_recovery\ZZ2P") Then

        Else
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\ZZ2P")
        End If
        If My.Computer.FileSystem.DirectoryExists("TWRP_recovery\ZE") Then

        Else
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\ZE")
        End If
        If My.Computer.FileSystem.DirectoryExists("TWRP_recovery\N6P") Then

        Else
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\N6P")
        End If
        If My.Computer.FileSystem.DirectoryExists("TWRP_recovery\N5X") Then

        Else
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\N5X")
        End If
        If My.Computer.FileSystem.DirectoryExists("TWRP_recovery\N6") Then

        Else
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\N6")
        End If
        If My.Computer.FileSystem.DirectoryExists("TWRP_recovery\N5") Then

        Else
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\N5")
        End If
        If My.Computer.FileSystem.DirectoryExists("TWRP_recovery\N4") Then

        Else
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\N4")
        End If
        If My.Computer.FileSystem.DirectoryExists("TWRP_recovery\LP3") Then

        Else
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\LP3")
        End If
        If My.Computer.FileSystem.DirectoryExists("TWRP_recovery\LM2") Then

        Else
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\LM2")
        End If
        'CREAZIONE STOCK_RECOVERY IMAGE
        If My.Computer.FileSystem.DirectoryExists("Stock_recovery\OPT") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\OPT")
        End If
        If My.Computer.FileSystem.DirectoryExists("Stock_recovery\OPO") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\OPO")
        End If
        If My.Computer.FileSystem.DirectoryExists("Stock_recovery\OP3") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\OP3")
        End If
        If My.Computer.FileSystem.DirectoryExists("Stock_recovery\OP3T") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\OP3T")
        End If
        If My.Computer.FileSystem.DirectoryExists("Stock_recovery\OPX") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\OPX")
        End If
        If My.Computer.FileSystem.DirectoryExists("Stock_recovery\ZZ1") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\ZZ1")
        End If
        If My.Computer.FileSystem.DirectoryExists("Stock_recovery\N6P") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\N6P")
        End If
        If My.Computer.FileSystem.DirectoryExists("Stock_recovery\N5X") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\N5X")
        End If
        If My.Computer.FileSystem.DirectoryExists("Stock_recovery\N6") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\N6")
        End If
        If My.Computer.FileSystem.DirectoryExists("Stock_recovery\N5") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\N5")
        End If
        If My.Computer.FileSystem.DirectoryExists("Stock_recovery\N4") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\N4")
        End If
        If My.Computer.FileSystem.DirectoryExists("Stock_recovery\LP3") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\LP3")
        End If
        If My.Computer.FileSystem.DirectoryExists("Stock_recovery\LM2") Then

        Else
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\LM2")
        End If
        ' Runs connection detection and model lookup. A recognised model overrides the combo index
        ' that was just restored from settings.
        Button12.PerformClick()


    End Sub

    ''' <summary>
    ''' Unlock flow. Three entries go straight to Form13 with no detection. For the rest, detection
    ''' runs first: a fastboot state proceeds, adb states require Form17 to finish without fastyes
    ''' being "no", and any other state aborts with a message. The unlock command is then chosen by
    ''' entry: two use "flashing unlock", two use "oem unlock-go", and all others use "oem unlock".
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If ComboBox1.SelectedItem = "ZUK Z2" Or ComboBox1.SelectedItem = "ZUK Z2 PRO" Or ComboBox1.SelectedItem = "ZUK Edge" Then
            Form13.Show()
        Else
            Button14.PerformClick()
            ' A fastboot connection needs no extra step, so the branch is empty and execution
            ' falls through to the command selection.
            If Label1.Text = "Fastboot device ready" Then
            ElseIf Label1.Text = "Adb device ready" Or Label1.Text = "Adb device recovery" Then
                Form17.ShowDialog()
                If fastyes = "no" Then
                    Exit Sub
                End If
            Else
                MsgBox("Your phone is not properly relevated, please check if it is in fastboot mode")
                Exit Sub
            End If
            If ComboBox1.SelectedItem = "Nexus 5X" Or ComboBox1.SelectedItem = "Nexus 6P" Then
                ' With Wait set to True the UI thread blocks until the console closes, and "&
                ' pause" keeps it open until the user presses a key, so the result stays readable.
                Shell("cmd.exe /cfastboot flashing unlock & pause", vbNormalFocus, True)
            ElseIf ComboBox1.SelectedItem = "ZUK Z1" Or ComboBox1.SelectedItem Is "LeEco Le Pro 3" Then
                Shell("cmd.exe /cfastboot oem unlock-go & pause", vbNormalFocus, True)
            ElseIf ComboBox1.SelectedItem = "ZUK Z2" Or ComboBox1.SelectedItem = "ZUK Z2 PRO" Or ComboBox1.SelectedItem = "ZUK Edge" Then
                Form13.Show()
            ElseIf ComboBox1.SelectedItem = "" Then
                MsgBox("Error, please choose a phone!!!")
            Else
                Shell("cmd.exe /cfastboot oem unlock & pause", vbNormalFocus, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Persists the selection so Form1_Shown can restore it next time. Save writes the settings to
    ''' disk now, and -1 is stored when nothing is selected.
    ''' </summary>
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.ComboSelectedIndex = ComboBox1.SelectedIndex
        My.Settings.Save()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs)
        If ComboBox1.SelectedItem = "" Then
            MsgBox("Error, please choose a phone!!!")
        Else
            Shell("cmd.exe /cfastboot devices & pause", vbNormalFocus)
        End If
    End Sub

    ''' <summary>
    ''' Relock flow with the same detection gate as Button2_Click. Two entries use "flashing lock"
    ''' and every other entry uses "oem lock".
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Button14.PerformClick()
        If Label1.Text = "Fastboot device ready" Then
        ElseIf Label1.Text = "Adb device ready" Or Label1.Text = "Adb device recovery" Then
            Form17.ShowDialog()
            If fastyes = "no" Then
                Exit Sub
            End If
        Else
            MsgBox("Your phone is not properly relevated, please check if it is in fastboot mode")
            Exit Sub
        End If
        If ComboBox1.SelectedItem = "Nexus 5X" Or ComboBox1.SelectedItem = "Nexus 6P" Then
            Shell("cmd.exe /cfastboot flashing lock & pause", vbNormalFocus, True)
        ElseIf ComboBox1.SelectedItem = "" Then
            MsgBox("Error, please choose a phone!!!")
        Else
            Shell("cmd.exe /cfastboot oem lock & pause", vbNormalFocus, True)
        End If
    End Sub

    ''' <summary>
    ''' Same detection gate, then shows bootloader info. Shell is called without Wait, so the
    ''' handler returns while the console window is still open.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Button14.PerformClick()
        If Label1.Text = "Fastboot device ready" Then
        ElseIf Label1.Text = "Adb device ready" Or Label1.Text = "Adb device recovery" Then
            Form17.ShowDialog()
            If fastyes = "no" Then
                Exit Sub
            End If
        Else
            MsgBox("Your phone is not properly relevated, please check if it is in fastboot mode")
            Exit Sub
        End If
        If ComboBox1.SelectedItem = "" Then
            MsgBox("Error, please choose a phone!!!")
        Else
            Shell("cmd.exe /cfastboot oem device-info & pause", vbNormalFocus)
        End If
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        System.Diagnostics.Process.Start("https://www.paypal.me/AlexSample")
    End Sub

    ''' <summary>
    ''' Form2 opens only once a phone is chosen in the combo.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        If ComboBox1.SelectedItem = "" Then
            MsgBox("Error, please choose a phone!!!")
        Else
            Form2.Show()
        End If
    End Sub

    ''' <summary>
    ''' The listed entries have no stock firmware package, and every other non-empty entry opens
    ''' Form3.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        If ComboBox1.SelectedItem = "" Then
            MsgBox("Error, please choose a phone!!!")
        ElseIf ComboBox1.SelectedItem = "OnePlus X" Or ComboBox1.SelectedItem = "ZUK Z2" Or ComboBox1.SelectedItem = "ZUK Z2 PRO" Or ComboBox1.SelectedItem = "ZUK Edge" Or ComboBox1.SelectedItem = "OnePlus 3" Or ComboBox1.SelectedItem = "OnePlus 3T" Or ComboBox1.SelectedItem = "LeEco Le Pro 3" Or ComboBox1.SelectedItem = "LeEco Le Max 2" Or ComboBox1.SelectedItem = "Generic Phone" Then
            MsgBox("No stock firmware found for now!!")
        Else
            Form3.Show()
        End If
    End Sub
    ''' <summary>
    ''' Driver install. The four entries in the first test run a dedicated installer executable.
    ''' Every other entry extracts Drivers.zip and runs the DPInst build that matches the OS. When
    ''' the file is missing and the network is up, Form11 is shown modally, and the start is
    ''' attempted afterwards whatever Form11 did. A failed start only shows a message.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If ComboBox1.SelectedItem Is "ZUK Z1" Or ComboBox1.SelectedItem Is "ZUK Z2" Or ComboBox1.SelectedItem Is "ZUK Z2 PRO" Or ComboBox1.SelectedItem Is "ZUK Edge" Then
            If File.Exists("Drivers\ZUK_UsbDriver_1.0.6.exe") Then
            Else
                If My.Computer.Network.IsAvailable Then
                    Form11.ShowDialog()
                Else
                    MsgBox("No computer network Available!!!")
                    Exit Sub
                End If
            End If
            Try
                System.Diagnostics.Process.Start("Drivers\ZUK_UsbDriver_1.0.6.exe")
            Catch
                MsgBox("Impossibile install Drivers")
            End Try
        Else
            If File.Exists("Drivers\Drivers.zip") Then
            Else
                If My.Computer.Network.IsAvailable Then
                    Form11.ShowDialog()
                Else
                    MsgBox("No computer network Available!!!")
                    Exit Sub
                End If
            End If
            Try
                ' ZipFile.ExtractToDirectory throws when a target file already exists, so on later
                ' runs this catch lets the already extracted files be reused. A missing zip is
                ' swallowed here too, and the DPInst start below then fails with its message.
                ExtractToDirectory("Drivers\Drivers.zip", "Drivers\")
            Catch
            End Try
            ' Tests the OS bitness rather than the process bitness, so a 32-bit build of this app
            ' on 64-bit Windows still starts the x64 installer.
            If Environment.Is64BitOperatingSystem Then
                'Install 64bit driver
                MsgBox("64")
                Try
                    System.Diagnostics.Process.Start("Drivers\DPInst_x64.exe")
                Catch
                    MsgBox("Impossible install Drivers")
                End Try

            Else
                'Install 32bit driver
                MsgBox("32")
                Try
                    System.Diagnostics.Process.Start("Drivers\DPInst_x86.exe")
                Catch
                    MsgBox("Impossibile install Drivers")
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stock recovery restore. The combo entry is mapped to an image path under Stock_recovery, and
    ''' unmapped entries get a message and exit before any detection runs. After the detection gate,
    ''' a missing image requires Form8 to return OK, and with no network the handler stops. It then
    ''' flashes the image, optionally boots it, and finally shows Form9 modally.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        If ComboBox1.SelectedItem = "OnePlus Two" Then
            recovery = ("Stock_recovery\OPT\OP2_recovery.img")
        ElseIf ComboBox1.SelectedItem = "OnePlus X" Then
            recovery = ("Stock_recovery\OPX\OPX_recovery.img")
        ElseIf ComboBox1.SelectedItem = "ZUK Z1" Then
            recovery = ("Stock_recovery\ZZ1\Stock_recovery_ZZ1.img")
        ElseIf ComboBox1.SelectedItem = "OnePlus 3" Then
            recovery = ("Stock_recovery\OP3\OP3_recovery.img")
        ElseIf ComboBox1.SelectedItem = "OnePlus 3T" Then
            recovery = ("Stock_recovery\OP3T\OP3T_recovery.img")
        ElseIf ComboBox1.SelectedItem = "LeEco Le Pro 3" Then
            recovery = ("Stock_recovery\LP3\Stock_recovery_LP3.img")
        Else
            If ComboBox1.SelectedItem = "" Then
                MsgBox("No Device selected!!!")
            ElseIf ComboBox1.SelectedItem = "ZUK Z2" Or ComboBox1.SelectedItem = "ZUK Z2 PRO" Or ComboBox1.SelectedItem = "ZUK Edge" Or ComboBox1.SelectedItem = "LeEco Le Max 2" Or ComboBox1.SelectedItem = "Generic Phone" Then
                MsgBox("Error, no stock recovery found, if have a stock recovery image you can flash it through Flash TWRP in MANUAL MODE")
            Else
                MsgBox("Your device doesn't need to restore a recovery stock!!!")
            End If
            ' Every unmapped entry, including the empty selection, leaves here, so recovery is
            ' always set when execution reaches the Shell calls.
            Exit Sub
        End If
        Button14.PerformClick()
        If Label1.Text = "Fastboot device ready" Then
        ElseIf Label1.Text = "Adb device ready" Or Label1.Text = "Adb device recovery" Then
            Form17.ShowDialog()
            If fastyes = "no" Then
                Exit Sub
            End If
        Else
            MsgBox("Your phone is not properly relevated, please check if it is in fastboot mode")
            Exit Sub
        End If
        If File.Exists(recovery) Then
        Else
            If My.Computer.Network.IsAvailable Then
                If Form8.ShowDialog() <> DialogResult.OK Then Exit Sub
            Else
                MsgBox("No computer network Available!!!")
                Exit Sub
            End If
        End If
        ' Builds, for example, cmd.exe /cfastboot flash recovery
        ' "Stock_recovery\OPT\OP2_recovery.img". The quotes keep the path as one argument, and the
        ' relative path resolves against the working directory cmd inherits from this process.
        Shell(frecovery & virgolette & recovery & virgolette, vbNormalFocus, True)
        If CheckBox2.Checked Then
            ' With both calls waiting, booting the image starts only after the flash console has
            ' been closed by the user.
            Shell(brecovery & virgolette & recovery & virgolette, vbNormalFocus, True)

        Else

        End If
        Form9.ShowDialog()
    End Sub
    ''' <summary>
    ''' These fields are class-level but used only by Button8_Click. virgolette is a single
    ''' double-quote character, and the two command prefixes end with a space so the quoted path can
    ''' be appended directly.
    ''' </summary>
    Dim recovery As String
    Dim virgolette As String = """"
    Dim frecovery As String = "cmd.exe /cfastboot flash recovery "
    Dim brecovery As String = "cmd.exe /cfastboot boot "
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Form6.Show()
    End Sub

    ''' <summary>
    ''' Only network availability is checked here. The update itself is left entirely to Form5.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        'CONTROLLO UPDATE
        If My.Computer.Network.IsAvailable Then
            Form5.Show()
        Else
            MsgBox("No Internet Connection Available")
        End If
    End Sub
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        System.Diagnostics.Process.Start("http://forum.xda-developers.com/android/software/tool-tool-one-driversunlocktwrpfactory-t3358711")
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        System.Diagnostics.Process.Start("https://forum.xda-developers.com/android/software/windows-adb-fastboot-installer-sdk-t3516898")
    End Sub

    ''' <summary>
    ''' Reboots to the bootloader through adb, hidden and without waiting. The button is enabled
    ''' only while Label1 shows an adb state, and the label keeps that text until Check is run
    ''' again.
    ''' </summary>
    Private Sub Button4_Click_1(sender As Object, e As EventArgs) Handles Button4.Click
        Shell("cmd.exe /cadb reboot-bootloader", vbHide, False)
    End Sub
    ''' <summary>
    ''' Connection check, which other handlers call through PerformClick. The script is rewritten,
    ''' run hidden, and waited for. The batch writes "devices" relative to its working directory,
    ''' which is inherited from this process, and File.Exists resolves "devices" against the same
    ''' current directory, so both agree as long as it is not changed. When the file is missing,
    ''' Label1 keeps its previous text, and callers branch on that old state.
    ''' </summary>
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        Button14.Enabled = False
        Button14.Text = "Checking..."
        System.IO.File.WriteAllText(Application.StartupPath + "\devices.bat", script)
        devicesbat.WindowStyle = ProcessWindowStyle.Hidden
        System.Diagnostics.Process.Start(devicesbat).WaitForExit()
        If Not File.Exists("devices") Then
            MessageBox.Show("Error")
            Button14.Enabled = True
            Button14.Text = "Check"
            Exit Sub
        End If
        Dim devicesReader As New StreamReader("devices")
        status = devicesReader.ReadLine()
        devicesReader.Close()
        ' Deleting matters because the script appends with >>. A leftover file would make the next
        ' check read this run's stale first line.
        Try
            My.Computer.FileSystem.DeleteFile("devices")
        Catch

        End Try
        ' Callers compare Label1 against these exact strings, so rewording any of them requires
        ' the same change in Button2, 3, 5, 8 and 12 and in Label1_TextChanged.
        If status = "fastok" Then
            Label1.Text = "Fastboot device ready"
            Label1.ForeColor = Color.Green
        ElseIf status = "adbok" Then
            Label1.Text = "Adb device ready"
            Label1.ForeColor = Color.Green
        ElseIf status = "nodev" Then
            Label1.Text = "No devices founded"
            Label1.ForeColor = Color.Red
        ElseIf status = "adbu" Then
            Label1.Text = "Adb device unathorized"
            Label1.ForeColor = Color.Gray
        ElseIf status = "recovery" Then
            Label1.Text = "Adb device recovery"
            Label1.ForeColor = Color.Blue
        Else
            MsgBox("Error")
            Label1.Text = "No devices Found"
            Label1.ForeColor = Color.Red
        End If
        Button14.Enabled = True
        Button14.Text = "Check"

    End Sub
    ''' <summary>
    ''' adb reboot-bootloader needs an adb connection, so Button4 is enabled only for the two adb
    ''' states. This runs on every Label1 text change, including the ones Button14 makes.
    ''' </summary>
    Private Sub Label1_TextChanged(sender As Object, e As EventArgs) Handles Label1.TextChanged
        If Label1.Text = "Adb device ready" Or Label1.Text = "Adb device recovery" Then
            Button4.Enabled = True
        Else
            Button4.Enabled = False
        End If
    End Sub

    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        Form16.Show()
    End Sub

    ''' <summary>
    ''' Model lookup. It continues only for adb states, because getprop needs a running adb
    ''' connection. The model is read from a redirected output file and mapped to a combo entry with
    ''' Label3 turned green. An unknown non-empty model leaves the combo unchanged and turns the
    ''' label blue. An empty model reports no device.
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        Button14.PerformClick()
        If Label1.Text = "Adb device ready" Or Label1.Text = "Adb device recovery" Then
        Else
            Exit Sub
        End If
        Button12.Text = "Checking..."
        Button12.Enabled = False
        ' cmd's redirection writes getprop output to "model" in the current directory. Wait is
        ' True, so the file is complete before it is read.
        Shell("cmd.exe /cadb shell getprop ro.product.model > model", vbHide, True)
        If Not File.Exists("model") Then
            MessageBox.Show("Error")
            Button12.Text = "Check"
            Button12.Enabled = True
            Exit Sub
        End If
        Dim modelReader As New StreamReader("model")
        model = modelReader.ReadLine()
        modelReader.Close()
        Try
            My.Computer.FileSystem.DeleteFile("model")
        Catch

        End Try
        If model = "LEX720" Or model = "LEX727" Then
            Label3.ForeColor = Color.Green
            ComboBox1.SelectedItem = ("LeEco Le Pro 3")
        ElseIf model = "Le X820" Or model = "Le X821" Or model = "Le X822" Or model = "Le X829" Then
            Label3.ForeColor = Color.Green
            ComboBox1.SelectedItem = ("LeEco Le Max 2")
        ElseIf model = "ZUK Z2151" Or model = "ZUK Edge" Or model = "Z2151" Then
            Label3.ForeColor = Color.Green
            ComboBox1.SelectedItem = ("ZUK Edge")
        ElseIf model = "Z2 Plus" Or model = "Z2" Or model = "Z2Plus" Or model = "z2 plus" Or model = "ZUK Z2131" Or model = "ZUK Z2132" Or model = "Z2131" Or model = "Z2132" Then
            Label3.ForeColor = Color.Green
            ComboBox1.SelectedItem = ("ZUK Z2")
        ElseIf model = "Z2 Z2121" Or model = "Z2 Pro" Or model = "ZUK Z2121" Or model = "Z2121" Then
            Label3.ForeColor = Color.Green
            ComboBox1.SelectedItem = ("ZUK Z2 PRO")
        ElseIf model = "Z1 Z1221" Or model = "Z1221" Or model = "ZUK Z1" Or model = "Z1" Or model = "Zuk Z1" Then
            Label3.ForeColor = Color.Green
            ComboBox1.SelectedItem = ("ZUK Z1")
        ElseIf model = "A3000" Or model = "A3003" Or model = "ONE A3000" Or model = "ONE A3003" Then
            Shell("cmd.exe /cadb shell getprop ro.product.device > dev", vbHide, True)
            Dim deviceReader As New StreamReader("dev")
            device = LCase(deviceReader.ReadLine())
            deviceReader.Close()
            Try
                My.Computer.FileSystem.DeleteFile("dev")
            Catch

            End Try
            If device = "oneplus3" Then
                Label3.ForeColor = Color.Green
                ComboBox1.SelectedItem = ("OnePlus 3")
            ElseIf device = "oneplus3t" Then
                Label3.ForeColor = Color.Green
                ComboBox1.SelectedItem = ("OnePlus 3T")
            End If
        ElseIf model = "A3005" Or model = "A3010" Or model = "ONE A3005" Or model = "ONE A3010" Then
            Label3.ForeColor = Color.Green
            ComboBox1.SelectedItem = ("OnePlus 3T")
        ElseIf model = "A0001" Or model = "A1001" Or model = "ONE A0001" Or model = "ONE A1001" Then
            Label3.ForeColor = Color.Green
            ComboBox1.SelectedItem = ("OnePlus One")
        ElseIf model = "A2001" Or model = "A2003" Or model = "A2005" Or model = "ONE A2001" Or model = "ONE A2003" Or model = "ONE A2005" Then
            Label3.ForeColor = Color.Green
            ComboBox1.SelectedItem = ("OnePlus Two")
        ElseIf model = "E1001" Or model = "E1003" Or model = "ONE E1001" Or model = "ONE E1003" Then
            Label3.ForeColor = Color.Green
            ComboBox1.SelectedItem = ("OnePlus X")
        ElseIf model = "Nexus 4" Then
            Label3.ForeColor = Color.Green
            ComboBox1.SelectedItem = ("Nexus 4")
        ElseIf model = "Nexus 5" Then
            Label3.ForeColor = Color.Green
            ComboBox1.SelectedItem = ("Nexus 5")
        ElseIf model = "Nexus 6" Then
            Label3.ForeColor = Color.Green
            ComboBox1.SelectedItem = ("Nexus 6")
        ElseIf model = "Nexus 5X" Then
            Label3.ForeColor = Color.Green
            ComboBox1.SelectedItem = ("Nexus 5X")
        ElseIf model = "Nexus 6P" Then
            Label3.ForeColor = Color.Green
            ComboBox1.SelectedItem = ("Nexus 6P")
        Else
            ' An empty first line, for example when getprop printed nothing, resets Label3 and
            ' leaves before the label is overwritten with the model.
            If model = "" Then
                MsgBox("No device detected")
                Label3.Text = "No Device"
                Label3.ForeColor = Color.Red
                Button12.Text = "Check"
                Button12.Enabled = True
                Exit Sub
            Else
                Label3.ForeColor = Color.Blue
            End If
        End If
        ' Label3 shows the raw model string for recognised and unrecognised phones alike.
        Label3.Text = model
        Button12.Text = "Check"
        Button12.Enabled = True
    End Sub

    Private Sub LinkLabel4_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        Form21.Show()
    End Sub
End Class
