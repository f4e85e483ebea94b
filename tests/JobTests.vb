' One test a job of the program (shared/JOBS.md), through Form1 and the forms it opens, on the
' stand-ins of stubs/.
Public Class JobTests
    ''' <summary>
    ''' Each FlashTwrp case appends its image name to this base, so the served URL must match the
    ''' one the program builds.
    ''' </summary>
    Const Twrp = "https://github.com/obtelor/TOOL_ALL_IN_ONE_files/raw/master/TWRP/"
    ''' <summary>
    ''' The same base as Form5's update link; Version.txt and TOOL_ALL_IN_ONE.zip are served under
    ''' it.
    ''' </summary>
    Const Update = "http://tool-server.example/TOOLALLINONE2/"

    ''' <summary>
    ''' Closing the default Form1 disposes it, so the next use of My.Forms.Form1 creates a new one
    ''' and goes through start-up again; the Visible test skips a form that is not showing.
    ''' </summary>
    Friend Shared Sub CloseMainWindow()
        If TOOL_ALL_IN_ONE.My.MyProject.Forms.Form1.Visible Then TOOL_ALL_IN_ONE.My.MyProject.Forms.Form1.Close()
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Sub Start_ShowsTheMainWindowMakesTheFoldersAndChecksUpdateDeviceAndModel(updateServerAnswers As Boolean)
        SetPhone("adb")
        If Not updateServerAnswers Then Serve(Update & "Version.txt", Nothing)
        Try
            Run(Sub()
                    CloseMainWindow()
                    ' The folder is removed first so that the later folder assertions prove
                    ' start-up creates Factory_image\OPO and the other folders.
                    If Directory.Exists("Factory_image") Then Directory.Delete("Factory_image", True)
                    Dim application = TOOL_ALL_IN_ONE.My.MyProject.Application
                    ' OnCreateMainForm is the application framework's protected hook that sets
                    ' MainForm; it is called through reflection so that the test can check that
                    ' the main form is the same default Form1 instance that MainWindow returns.
                    application.GetType().GetMethod("OnCreateMainForm", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(application, Nothing)
                    Dim created = application.GetType().GetProperty("MainForm", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(application)
                    Dim main = MainWindow()
                    Assert.Same(created, main)
                    Assert.Equal("TOOL ALL IN ONE", main.Text)
                    ' The phone list is expected to hold 17 entries.
                    Assert.Equal(17, main.ComboBox1.Items.Count)
                    Assert.StartsWith("Unlock or lock the bootloader", main.Label2.Text)
                    Assert.True(Directory.Exists(Path.Combine("Factory_image", "OPO")))
                    Assert.True(Directory.Exists(Path.Combine("TWRP_recovery", "N5X")))
                    Assert.True(Directory.Exists(Path.Combine("Stock_recovery", "ZZ1")))
                    Assert.Equal("No Update Avaible", main.Button10.Text)
                    ' Start-up runs both the device check and the model check, so the status and
                    ' the model selection appear without any click.
                    Assert.Equal("Adb device ready", main.Label1.Text)
                    Assert.Equal("Nexus 5X", main.ComboBox1.SelectedItem)
                End Sub)
        Finally
            ServeThisVersion()
        End Try
    End Sub

    <Theory>
    <InlineData("fastboot", "Fastboot device ready")>
    <InlineData("adb", "Adb device ready")>
    <InlineData("recovery", "Adb device recovery")>
    <InlineData("unauthorized", "Adb device unathorized")>
    <InlineData("none", "No devices founded")>
    Sub DeviceStatus_ShowsWhatDevicesBatReports(mode As String, status As String)
        SetPhone(mode)
        Run(Sub()
                Dim main = MainWindow()
                main.Button14.PerformClick()
                Assert.Equal(status, main.Label1.Text)
                ' Reboot to fastboot (Button4) is expected to be usable only for the two modes
                ' that adb can reach, adb and recovery.
                Assert.Equal(mode = "adb" OrElse mode = "recovery", main.Button4.Enabled)
            End Sub)
    End Sub

    <Fact>
    Sub HelpOnDeviceStatus_ExplainsEachStatus()
        Run(Sub()
                ' LinkLabel3 opens Form16, whose text has to name every status that Check can
                ' write.
                ClickLink(MainWindow().LinkLabel3)
                Dim help = TOOL_ALL_IN_ONE.My.MyProject.Forms.Form16
                Assert.True(help.Visible)
                For Each status In {"Fastboot device ready", "Adb device ready", "Adb device recovery", "Adb device unathorized", "No devices founded"}
                    Assert.Contains(status, help.Label1.Text)
                Next
            End Sub)
    End Sub

    <Theory>
    <InlineData("Nexus 5X", "bullhead", "Nexus 5X", "Green")>
    <InlineData("ONE A2003", "OnePlus2", "OnePlus Two", "Green")>
    <InlineData("ONE A3000", "OnePlus3T", "OnePlus 3T", "Green")>
    <InlineData("Pixel 9", "tokay", Nothing, "Blue")>
    Sub DetectTheModel_SelectsAKnownPhoneAndShowsAnUnknownOneInBlue(model As String, device As String, phone As String, color As String)
        SetPhone("adb", model, device)
        Run(Sub()
                Dim main = MainWindow()
                ' The selection is cleared first, so for the unknown Pixel 9 the Nothing expected
                ' from SelectedItem cannot come from an earlier test.
                main.ComboBox1.SelectedIndex = -1
                main.Button12.PerformClick()
                Assert.Equal(model, main.Label3.Text)
                ' ForeColor.Name gives "Green" or "Blue" for these known colours, so a known model
                ' shows in green and an unknown one in blue.
                Assert.Equal(color, main.Label3.ForeColor.Name)
                Assert.Equal(phone, main.ComboBox1.SelectedItem)
            End Sub)
    End Sub

    <Fact>
    Sub HelpOnModelStatus_ExplainsTheColours()
        Run(Sub()
                ClickLink(MainWindow().LinkLabel4)
                Dim help = TOOL_ALL_IN_ONE.My.MyProject.Forms.Form21
                Assert.True(help.Visible)
                For Each word In {"adb", "Green", "Blue", "No Device"}
                    Assert.Contains(word, help.Label1.Text)
                Next
            End Sub)
    End Sub

    <Fact>
    Sub RebootToFastboot_RebootsAnAdbPhone()
        SetPhone("adb")
        Run(Sub()
                Dim main = MainWindow()
                ' Check runs first because Button4 is only expected to be enabled once the status
                ' shows an adb phone; the mode is then polled rather than read straight after the
                ' click.
                main.Button14.PerformClick()
                main.Button4.PerformClick()
                WaitFor(Function() PhoneValue("mode") = "fastboot", "the phone in fastboot mode")
            End Sub)
    End Sub

    <Fact>
    Sub AdbPhoneBeforeAFastbootJob_YesRebootsItAndTheJobGoesOn()
        SetPhone("adb")
        Run(Sub()
                Dim main = MainWindow("Nexus 5X")
                main.Button3.PerformClick()
                Assert.Equal("yes", main.fastyes)
                Assert.Equal({"flashing lock"}, PhoneDone())
                Assert.Equal("no", PhoneValue("unlocked"))
            End Sub)
    End Sub

    <Fact>
    Sub UnlockBootloader_RunsTheUnlockOfThePhone()
        ' The phone starts locked, so that the later "yes" proves the unlock ran.
        SetPhone("fastboot", unlocked:="no")
        Run(Sub()
                MainWindow("Nexus 5X").Button2.PerformClick()
                Assert.Equal({"flashing unlock"}, PhoneDone())
                Assert.Equal("yes", PhoneValue("unlocked"))
            End Sub)
    End Sub

    <Fact>
    Sub UnlockBootloader_ZukFlashesTheOwnersUnlockImageThenUnlocks()
        ' The arguments are mode, model, device and unlocked; a ZUK Z2 PRO opens Form13 instead of
        ' unlocking directly.
        SetPhone("fastboot", "ZUK Z2121", "z2_row", "no")
        Run(Sub()
                File.WriteAllText("unlock_bootloader.img", "unlock image")
                MainWindow("ZUK Z2 PRO").Button2.PerformClick()
                Dim unlock = TOOL_ALL_IN_ONE.My.MyProject.Forms.Form13
                Assert.True(unlock.Visible)
                ' A full path is used because the done line records the path just as Form13 hands
                ' it to fastboot.
                unlock.TextBox1.Text = Path.GetFullPath("unlock_bootloader.img")
                unlock.Button1.PerformClick()
                Assert.Equal({"flash unlock " & Path.GetFullPath("unlock_bootloader.img"), "oem unlock-go"}, PhoneDone())
                Assert.Equal("yes", PhoneValue("unlocked"))
            End Sub)
    End Sub

    <Theory>
    <InlineData("Nexus 5X", "flashing lock")>
    <InlineData("OnePlus 3", "oem lock")>
    Sub LockBootloader_RunsTheLockOfThePhone(phone As String, command As String)
        SetPhone("fastboot")
        Run(Sub()
                MainWindow(phone).Button3.PerformClick()
                Assert.Equal({command}, PhoneDone())
                Assert.Equal("no", PhoneValue("unlocked"))
            End Sub)
    End Sub

    <Fact>
    Sub BootloaderStatus_AsksThePhone()
        SetPhone("fastboot")
        Run(Sub()
                MainWindow("Nexus 5X").Button5.PerformClick()
                WaitFor(Function() PhoneDone().Contains("oem device-info"), "oem device-info")
            End Sub)
    End Sub

    <Theory>
    <InlineData("Nexus 5X", "TWRP 3.1.0 N5X", "N5X", "TWRP-3.1.0-N5X.img")>
    <InlineData("OnePlus 3", "TWRP 3.0.2 OP3 Marlo", "OP3", "TWRP-3.0.2-OP3-G.img")>
    <InlineData("LeEco Le Max 2", "TWRP 3.1.0 CN LM2", "LM2", "TWRP-3.1.0-LM2.img")>
    <InlineData("OnePlus Two", "TWRP 3.0.1 by KLR OPT", "OPT", "TWRP-3.0.1-OPT-quillmaker.img")>
    Sub FlashTwrp_DownloadsAMissingImageFlashesAndBootsIt(phone As String, label As String, folder As String, image As String)
        SetPhone("fastboot")
        ' The served content is "TWRP " plus the label, so reading the saved file back proves that
        ' the image was downloaded into the phone's folder.
        Serve(Twrp & image, "TWRP " & label)
        Run(Sub()
                MainWindow(phone).Button6.PerformClick()
                Dim flash = TOOL_ALL_IN_ONE.My.MyProject.Forms.Form2
                flash.ComboBox1.SelectedItem = label
                ' With CheckBox1 ticked, a boot of the same image follows the flash, hence the two
                ' expected done lines.
                flash.CheckBox1.Checked = True
                flash.Button1.PerformClick()
                Assert.Equal("TWRP " & label, File.ReadAllText(Path.Combine("TWRP_recovery", folder, image)))
                Assert.Equal({"flash recovery TWRP_recovery/" & folder & "/" & image, "boot TWRP_recovery/" & folder & "/" & image}, PhoneDone())
                Assert.False(flash.Visible)
            End Sub)
    End Sub

    <Fact>
    Sub FlashTwrp_ManualModeFlashesAnyImage()
        SetPhone("fastboot")
        Run(Sub()
                ' The space in the file name checks that the path stays one argument all the way
                ' to fastboot.
                File.WriteAllText("my recovery.img", "my recovery")
                MainWindow("Generic Phone").Button6.PerformClick()
                Dim flash = TOOL_ALL_IN_ONE.My.MyProject.Forms.Form2
                flash.ComboBox1.SelectedItem = "MANUAL MODE"
                flash.TextBox1.Text = Path.GetFullPath("my recovery.img")
                flash.Button1.PerformClick()
                Assert.Equal({"flash recovery " & Path.GetFullPath("my recovery.img")}, PhoneDone())
            End Sub)
    End Sub

    <Fact>
    Sub FlashStockRecovery_DownloadsTheImageOfTheZukZ1AndFlashesIt()
        SetPhone("fastboot")
        Serve("https://github.com/example-user/TOOL_ALL_IN_ONE_files/raw/master/Stock_Recovery/Stock_recovery_ZZ1.img", "stock recovery")
        Run(Sub()
                Dim main = MainWindow("ZUK Z1")
                main.CheckBox2.Checked = True
                main.Button8.PerformClick()
                ' The box is unticked again because the default Form1 instance outlives this test.
                main.CheckBox2.Checked = False
                Assert.Equal({"flash recovery Stock_recovery/ZZ1/Stock_recovery_ZZ1.img", "boot Stock_recovery/ZZ1/Stock_recovery_ZZ1.img"}, PhoneDone())
            End Sub)
    End Sub

    ''' <summary>
    ''' Form3 is closed at the end so that its default instance does not carry a selection into the
    ''' next test.
    ''' </summary>
    Friend Shared Sub FlashFactoryImage(phone As String, firmware As String)
        Dim main = MainWindow(phone)
        main.Button9.PerformClick()
        Dim flash = TOOL_ALL_IN_ONE.My.MyProject.Forms.Form3
        flash.ComboBox1.SelectedItem = firmware
        flash.Button1.PerformClick()
        flash.Close()
    End Sub

    <Theory>
    <InlineData("Nexus 5X", "N5X 7.1.1 (N4F26I)", "N5X", "bullhead-n4f26i-factory-03896e0a.zip", "bullhead-n4f26i")>
    <InlineData("Nexus 6P", "N6P 6.0.0 (MMB29N)", "N6P", "angler-mmb29n-factory-63f8243f.zip", "angler-mmb29n")>
    Sub FlashFactoryImage_NexusDownloadsExtractsAndRunsItsFlashAll(phone As String, firmware As String, device As String, zip As String, folder As String)
        SetPhone("fastboot")
        ' ServeZip takes the URL, then pairs of entry path and content; here the zip holds a
        ' one-folder firmware with its own flash-all.bat.
        ServeZip("https://dl.google.com/dl/android/aosp/" & zip,
                 folder & "/flash-all.bat", "@echo off" & vbCrLf & "fastboot flash bootloader bootloader.img" & vbCrLf & "fastboot reboot-bootloader" & vbCrLf,
                 folder & "/bootloader.img", "bootloader")
        Run(Sub() FlashFactoryImage(phone, firmware))
        ' The lone -w is a separate fastboot call recorded before the script's own two commands,
        ' and the bootloader image must sit in the extracted folder under Factory_image\N5X.
        Assert.Equal({"-w", "flash bootloader bootloader.img", "reboot-bootloader"}, PhoneDone())
        Assert.True(File.Exists(Path.Combine("Factory_image", device, folder, "bootloader.img")))
    End Sub

    <Fact>
    Sub FlashFactoryImage_ZukZ1RunsTheFlashAllOfItsFolder()
        SetPhone("fastboot")
        ServeZip("https://basketbuild.com/uploads/devs/obtelor/Stock_Firmware/ZUK_Z1_FACTORY_IMAGE.zip",
                 "flash-all.bat", "..\..\fastboot flash system system.img" & vbCrLf, "system.img", "system")
        Run(Sub() FlashFactoryImage("ZUK Z1", "ZUK Z1 FACTORY IMAGE"))
        Assert.Equal({"flash system system.img"}, PhoneDone())
    End Sub

    <Fact>
    Sub FlashFactoryImage_OnePlusOneDownloadsIntoTheFolderMadeAtStart()
        SetPhone("fastboot")
        Serve("https://builds.cyngn.com/factory/bacon/cm-13.1-ZNH2KAS254-bacon-signed-fastboot-d194f46bee.zip", "cm 13")
        Run(Sub()
                CloseMainWindow()
                ' Factory_image is removed and Form1 is reopened, so the download depends on
                ' start-up recreating Factory_image\OPO.
                If Directory.Exists("Factory_image") Then Directory.Delete("Factory_image", True)
                FlashFactoryImage("OnePlus One", "CM OS 13 ZNH2KAS254")
            End Sub)
        Assert.Equal({"-w", "update Factory_image/OPO/cm-13.1-ZNH2KAS254-bacon-signed-fastboot-d194f46bee.zip"}, PhoneDone())
    End Sub

    <Theory>
    <InlineData("Nexus 5X", "DPInst_x64.exe")>
    <InlineData("ZUK Z1", "ZUK_UsbDriver_1.0.6.exe")>
    Sub InstallDrivers_DownloadsAMissingPackage(phone As String, installer As String)
        ServeZip("https://github.com/obtelor/TOOL_ALL_IN_ONE_files/raw/master/Drivers/Drivers.zip", "DPInst_x64.exe", "installer", "DPInst_x86.exe", "installer")
        Serve("https://github.com/obtelor/TOOL_ALL_IN_ONE_files/raw/master/Drivers/ZUK_UsbDriver_1.0.6.exe", "installer")
        Run(Sub()
                Dim main = MainWindow(phone)
                ' Emptying Drivers forces Button1 to download; for the Nexus the test passes only
                ' once Drivers.zip has been unpacked there, while the ZUK installer is saved as
                ' is.
                For Each file In Directory.GetFiles("Drivers")
                    IO.File.Delete(file)
                Next
                main.Button1.PerformClick()
                Assert.True(File.Exists(Path.Combine("Drivers", installer)))
            End Sub)
    End Sub

    <Theory>
    <InlineData("TWRP Recovery", Nothing)>
    <InlineData("All", "Stock_recovery")>
    Sub DeleteDownloadedFiles_EmptiesTheCategoryFromAdvancedOptions(category As String, missingFolder As String)
        Run(Sub()
                Dim main = MainWindow()
                File.WriteAllText(Path.Combine("TWRP_recovery", "N5X", "old.img"), "old")
                ' Removing Stock_recovery checks that deleting All still completes when a folder
                ' is absent.
                If missingFolder IsNot Nothing Then Directory.Delete(missingFolder, True)
                main.Button7.PerformClick()
                TOOL_ALL_IN_ONE.My.MyProject.Forms.Form6.Button1.PerformClick()
                Dim delete = TOOL_ALL_IN_ONE.My.MyProject.Forms.Form7
                delete.ComboBox1.SelectedItem = category
                delete.Button1.PerformClick()
                ' Exactly one message is expected, and the folders must survive: only their files
                ' are deleted.
                Assert.Equal({"Delete Complete!!"}, Messages)
                Assert.False(File.Exists(Path.Combine("TWRP_recovery", "N5X", "old.img")))
                Assert.True(Directory.Exists(Path.Combine("TWRP_recovery", "N5X")))
                Assert.True(Directory.Exists(Path.Combine("TWRP_recovery", "ZE")))
            End Sub)
    End Sub

    <Fact>
    Sub Update_DownloadsTheNewVersionWhenVersionTxtDiffers()
        Try
            Run(Sub()
                    ' A Version.txt that differs from the running version is what enables
                    ' Button10; Form1 is then reopened so the check runs again at start-up.
                    Serve(Update & "Version.txt", "0.0.0.1")
                    Serve(Update & "TOOL_ALL_IN_ONE.zip", "new version")
                    CloseMainWindow()
                    Dim main = MainWindow()
                    Assert.True(main.Button10.Enabled)
                    main.Button10.PerformClick()
                    Dim updater = TOOL_ALL_IN_ONE.My.MyProject.Forms.Form5
                    WaitFor(Function() updater.Label1.Text = "Download Complete", "Download Complete")
                    Assert.Equal("Saved in " & Path.GetFullPath("TOOL_ALL_IN_ONE.zip"), updater.Label2.Text)
                    Assert.Equal("new version", File.ReadAllText("TOOL_ALL_IN_ONE.zip"))
                End Sub)
        Finally
            ServeThisVersion()
        End Try
    End Sub

    <Fact>
    Sub RememberThePhone_SavedOnCloseAndRestoredAtStart()
        ' With no phone connected, the start-up checks cannot change the selection being tested.
        SetPhone("none")
        Run(Sub()
                Dim main = MainWindow("OnePlus Two")
                main.Close()
                ' A new MySettings instance reads the stored value, so index 4 proves that closing
                ' Form1 saved OnePlus Two's position, which MainWindow then restores.
                Assert.Equal(4, New TOOL_ALL_IN_ONE.My.MySettings().ComboSelectedIndex)
                Assert.Equal("OnePlus Two", MainWindow().ComboBox1.SelectedItem)
            End Sub)
    End Sub
End Class
