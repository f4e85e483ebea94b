' The rules and error paths that the jobs rest on.
Public Class RuleTests
    ''' <summary>
    ''' With the phone in fastboot mode, only the empty phone choice can stop Button6 and Button2.
    ''' </summary>
    <Fact>
    Sub NoPhoneChosen_JobsStopWithAnError()
        SetPhone("fastboot")
        Run(Sub()
                Dim main = MainWindow()
                ' An index of -1 clears the choice.
                main.ComboBox1.SelectedIndex = -1
                main.Button6.PerformClick()
                ' Form2 staying hidden shows that Button6 stops before it opens the flash window.
                Assert.False(TOOL_ALL_IN_ONE.My.MyProject.Forms.Form2.Visible)
                main.Button2.PerformClick()
                ' One message per click: the dialog timer records each message box and closes it.
                Assert.Equal({"Error, please choose a phone!!!", "Error, please choose a phone!!!"}, Messages)
                ' No "done=" line in the phone file means no fastboot command reached the phone.
                Assert.Empty(PhoneDone())
            End Sub)
    End Sub

    <Fact>
    Sub FastbootJob_StopsWhenForm17IsAnsweredNo()
        ' The phone reports adb mode, so the job asks through Form17. An answer of "no" makes the
        ' timer press Button2.
        SetPhone("adb")
        Run(Sub()
                Answer17 = "no"
                Dim main = MainWindow("Nexus 5X")
                main.Button3.PerformClick()
                ' The phone file still reads adb, so nothing switched the phone's mode after the
                ' refusal.
                Assert.Equal("no", main.fastyes)
                Assert.Equal("adb", PhoneValue("mode"))
                Assert.Empty(PhoneDone())
            End Sub)
    End Sub

    <Fact>
    Sub FastbootJob_StopsWhenNoPhoneIsSeen()
        ' With mode "none", the job finds no phone to work on.
        SetPhone("none")
        Run(Sub()
                MainWindow("Nexus 5X").Button3.PerformClick()
                ' Exactly one message is expected, with the text exactly as the program writes it.
                Assert.Equal({"Your phone is not properly relevated, please check if it is in fastboot mode"}, Messages)
                Assert.Empty(PhoneDone())
            End Sub)
    End Sub

    <Fact>
    Sub ImagePaths_AnythingButImgIsRefused()
        ' A locked ZUK phone is used, so the refusal has to come from the file type.
        SetPhone("fastboot", "ZUK Z2121", "z2_row", "no")
        Run(Sub()
                File.WriteAllText("recovery.zip", "not an image")
                Dim main = MainWindow("ZUK Z2 PRO")
                ' The .zip is offered on two paths: Form13 through Button2, and Form2's manual
                ' mode through Button6. Each path raises its own message, which gives the two
                ' entries below.
                main.Button2.PerformClick()
                TOOL_ALL_IN_ONE.My.MyProject.Forms.Form13.TextBox1.Text = Path.GetFullPath("recovery.zip")
                TOOL_ALL_IN_ONE.My.MyProject.Forms.Form13.Button1.PerformClick()
                main.Button6.PerformClick()
                Dim flash = TOOL_ALL_IN_ONE.My.MyProject.Forms.Form2
                flash.ComboBox1.SelectedItem = "MANUAL MODE"
                flash.TextBox1.Text = Path.GetFullPath("recovery.zip")
                flash.Button1.PerformClick()
                Assert.Equal({"You can only flash .img file", "You can only flash .img file"}, Messages)
                Assert.Empty(PhoneDone())
            End Sub)
    End Sub

    <Fact>
    Sub FlashRecovery_RefusedWhileTheBootloaderIsLocked()
        ' Only the bootloader state differs from a phone that would accept a manual flash.
        SetPhone("fastboot", unlocked:="no")
        Run(Sub()
                File.WriteAllText("locked.img", "recovery")
                MainWindow("Nexus 5X").Button6.PerformClick()
                Dim flash = TOOL_ALL_IN_ONE.My.MyProject.Forms.Form2
                flash.ComboBox1.SelectedItem = "MANUAL MODE"
                flash.TextBox1.Text = Path.GetFullPath("locked.img")
                flash.Button1.PerformClick()
                ' Only the absence of fastboot commands is checked here, not any message.
                Assert.Empty(PhoneDone())
            End Sub)
    End Sub

    <Fact>
    Sub Downloads_AFileTheServerLacksIsReportedAndNotFlashed()
        SetPhone("fastboot")
        ' Serving Nothing deletes the file from the served folder, so each of these downloads
        ' fails with 404.
        Serve("https://github.com/obtelor/TOOL_ALL_IN_ONE_files/raw/master/TWRP/TWRP-2.8.7-N5X.img", Nothing)
        Serve("https://github.com/obtelor/TOOL_ALL_IN_ONE_files/raw/master/Drivers/Drivers.zip", Nothing)
        Serve("http://tool-server.example/TOOLALLINONE2/TOOL_ALL_IN_ONE.zip", Nothing)
        Run(Sub()
                MainWindow("Nexus 5X").Button6.PerformClick()
                Dim flash = TOOL_ALL_IN_ONE.My.MyProject.Forms.Form2
                flash.ComboBox1.SelectedItem = "TWRP 2.8.7 N5X"
                flash.Button1.PerformClick()
                ' The flash window stays open after its download fails.
                Assert.True(flash.Visible)
                MainWindow("OnePlus X").Button8.PerformClick()
                JobTests.FlashFactoryImage("Nexus 6P", "N6P 6.0.0 (MDB08M)")
                Assert.Empty(PhoneDone())
                ' The local Drivers.zip is removed before the Generic Phone job runs, so that job
                ' meets the missing download.
                File.Delete(Path.Combine("Drivers", "Drivers.zip"))
                MainWindow("Generic Phone").Button1.PerformClick()
                ' Four failed downloads, each with a message mentioning 404, are expected from the
                ' jobs above.
                Assert.Equal(4, Messages.Where(Function(m) m.StartsWith("Download Failed!!!") AndAlso m.Contains("404")).Count())
                Dim update = TOOL_ALL_IN_ONE.My.MyProject.Forms.Form5
                update.Show()
                ' Form5 fills its labels as the download proceeds, so WaitFor pumps messages until
                ' the failure text shows.
                WaitFor(Function() update.Label1.Text = "Download Failed", "Download Failed")
                Assert.Contains("404", update.Label2.Text)
            End Sub)
    End Sub

    <Fact>
    Sub FactoryImage_ADamagedImageStopsBeforeTheWipe()
        SetPhone("fastboot")
        ' Content that is not a zip makes each factory image fail its check.
        Serve("https://dl.google.com/dl/android/aosp/bullhead-nmf26f-factory-7ad6b52c.zip", "not a zip")
        Serve("https://basketbuild.com/uploads/devs/obtelor/Stock_Firmware/OnePlus2Oxygen_14_OTA_011_all_1512111634_fastboot.zip", "not a zip")
        Run(Sub()
                JobTests.FlashFactoryImage("Nexus 5X", "N5X 7.1.1 (NMF26F)")
                JobTests.FlashFactoryImage("OnePlus Two", "Oxygen OS 2.2.1")
                ' One "damaged" message is expected per image, and no phone command follows.
                Assert.Equal(2, Messages.Where(Function(m) m.StartsWith("The image is damaged!!!")).Count())
                Assert.Empty(PhoneDone())
            End Sub)
    End Sub

    <Fact>
    Sub FactoryImage_ASecondDownloadTakesItsOwnServer()
        SetPhone("fastboot")
        Serve("https://builds.cyngn.com/factory/bacon/cm-12.1-YOG7DAS2K1-bacon-signed-fastboot-bed37f2e18.zip", "cm 12.1")
        ' The two images come from different hosts.
        Serve("https://dl.google.com/dl/android/aosp/bullhead-nrd91p-factory-3fd99923.zip", "nexus")
        Run(Sub()
                JobTests.FlashFactoryImage("OnePlus One", "CM OS 12.1 YOG7DAS2K1")
                JobTests.FlashFactoryImage("Nexus 5X", "N5X 7.0.0 (NRD91P)")
                ' The second file holds "nexus", its own server's content, and not the "cm 12.1"
                ' of the first download.
                Assert.Equal("nexus", File.ReadAllText(Path.Combine("Factory_image", "N5X", "bullhead-nrd91p-factory-3fd99923.zip")))
            End Sub)
    End Sub

    <Fact>
    Sub DeleteFiles_NothingChosenIsRefused()
        ' No phone is set, since the delete window works on local files only.
        Run(Sub()
                TOOL_ALL_IN_ONE.My.MyProject.Forms.Form7.Show()
                TOOL_ALL_IN_ONE.My.MyProject.Forms.Form7.Button1.PerformClick()
                Assert.Equal({"No item selected, please choose an item"}, Messages)
            End Sub)
    End Sub
End Class
