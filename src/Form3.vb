Imports System.IO
''' <summary>
''' Form that offers the firmware entries for the device chosen on Form1. Its four fields carry one
''' click's choice from the long selection chain in Button1_Click to the extract-and-flash steps at
''' the end of that handler.
''' </summary>
Public Class Form3
    ''' <summary>
    ''' Folder holding the selected archive, relative to the process working directory. Each
    ''' firmware branch sets it with a trailing backslash, because it is joined to rom and
    ''' directoryg by plain concatenation: "Factory_image\N5\" + "hammerhead-mmb29k\" gives
    ''' "Factory_image\N5\hammerhead-mmb29k\". The value stays in the field between clicks.
    ''' </summary>
    Dim directoryd As String
    ''' <summary>
    ''' Subfolder inside directoryd that the factory-image branches expect the archive to unpack
    ''' into. The flashing step copies the helper tools there and changes into it before running
    ''' flash-all.bat. Branches for other devices do not assign it, so it keeps whatever an earlier
    ''' click left; none of those branches reads it.
    ''' </summary>
    Dim directoryg As String = ""
    ''' <summary>
    ''' File name of the archive inside directoryd. It is used by the existence check, by every
    ''' extraction, and, for one device, directly as the argument to fastboot update.
    ''' </summary>
    Dim rom As String
    Dim rom2 As String

    ''' <summary>
    ''' Fills the firmware list from the device text selected in Form1.ComboBox1. Each entry string
    ''' here is matched later only by exact, case-sensitive equality in Button1_Click, so an entry
    ''' added here without an identical branch there gets no file. Items are appended without
    ''' clearing the list. If Form1 shows a device not tested below, the list stays empty.
    ''' </summary>
    Private Sub Form3_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' SelectedItem is an Object, so comparing it with a string uses late-bound string
        ' comparison. When Form1 has no selection, Nothing compares as an empty string, matches
        ' none of the device names, and adds nothing.
        If Form1.ComboBox1.SelectedItem = "OnePlus One" Then

            ' Four builds whose archives are flashed whole with fastboot update in Button1_Click.
            ' That device branch does not extract the archive.
            ComboBox1.Items.Add("CM OS 13.1.2 ZNH2KAS3P0")
            ComboBox1.Items.Add("CM OS 13 ZNH2KAS254")
            ComboBox1.Items.Add("CM OS 13 ZNH2KAS1KN")
            ComboBox1.Items.Add("CM OS 12.1 YOG7DAS2K1")

        ElseIf Form1.ComboBox1.SelectedItem = "OnePlus Two" Then
            ' This entry and the one for the next device share a single extract-and-flash path in
            ' Button1_Click, which runs flash-all_64GB.bat from directoryd itself.
            ComboBox1.Items.Add("Oxygen OS 2.2.1")
        ElseIf Form1.ComboBox1.SelectedItem = "OnePlus 3" Then
            ComboBox1.Items.Add("Oxygen OS 3 007")
        ElseIf Form1.ComboBox1.SelectedItem = "ZUK Z1" Then
            ' Both entries for this device resolve to the same folder. Button1_Click checks for
            ' these two firmware names before it looks at the device name, so they get their own
            ' flashing steps and not the factory-image path.
            ComboBox1.Items.Add("ZUK Z1 FACTORY IMAGE")
            ComboBox1.Items.Add("CM OS 12.1 STOCK BOOTLOGO")


        ElseIf Form1.ComboBox1.SelectedItem = "Nexus 4" Then
            ' Trailing remarks on these entries are notes only. Every entry in this group and the
            ' groups below uses the same factory-image path: extract, copy tools, wipe, run
            ' flash-all.bat.
            ComboBox1.Items.Add("N4 5.1.1 (LMY48T)") 'OTA
            ComboBox1.Items.Add("N4 5.1.1 (LMY48M)")
            ComboBox1.Items.Add("N4 5.1.1 (LMY48I)")
            ComboBox1.Items.Add("N4 5.1.1 (LMY47V)") 'OTA
            ComboBox1.Items.Add("N4 5.1.0 (LMY47O)") 'OTA
            ComboBox1.Items.Add("N4 5.0.1 (LRX22C)") 'OTA
            ComboBox1.Items.Add("N4 5.0 (LRX21T)") 'OTA
            ComboBox1.Items.Add("N4 4.4.4 (KTU84P)")
            ComboBox1.Items.Add("N4 4.4.3 (KTU84L)") 'OTA
            ComboBox1.Items.Add("N4 4.4.2 (KOT49H)")
            ComboBox1.Items.Add("N4 4.4 (KRT16S)") 'OTA
            ComboBox1.Items.Add("N4 4.3 (JWR66Y)") 'OTA
            ComboBox1.Items.Add("N4 4.2.2 (JDQ39)") 'OTA

        ElseIf Form1.ComboBox1.SelectedItem = "Nexus 5" Then
            ' Entry text embeds a short device tag and the build code. Button1_Click maps each
            ' code to an archive named after that build and to a subfolder named after it in lower
            ' case. For example, "N5 6.0.1 (MMB29K)" resolves to subfolder "hammerhead-mmb29k\".
            ComboBox1.Items.Add("N5 6.0.1 (M4B30X)") 'OTA 
            ComboBox1.Items.Add("N5 6.0.1 (MOB31E)") 'Dev preview 1
            ComboBox1.Items.Add("N5 6.0.1 (MOB30Y)")
            ComboBox1.Items.Add("N5 6.0.1 (MOB30P)") 'Dev preview 4
            ComboBox1.Items.Add("N5 6.0.1 (MOB30M)") 'Dev preview 3
            ComboBox1.Items.Add("N5 6.0.1 (MOB30H)") 'Dev preview 2
            ComboBox1.Items.Add("N5 6.0.1 (MOB30D)") 'Dev preview 1
            ComboBox1.Items.Add("N5 6.0.1 (MMB29X)")
            ComboBox1.Items.Add("N5 6.0.1 (MMB29V)") 'OTA
            ComboBox1.Items.Add("N5 6.0.1 (MMB29Q)") 'OTA
            ComboBox1.Items.Add("N5 6.0.1 (MMB29S)") 'OTA
            ComboBox1.Items.Add("N5 6.0.1 (MMB29K)")
            ComboBox1.Items.Add("N5 6.0.0 (MRA58N)")
            ComboBox1.Items.Add("N5 6.0.0 (MRA58K)")
            ComboBox1.Items.Add("N5 5.1.1 (LMY48M)") 'ota
            ComboBox1.Items.Add("N5 5.1.1 (LMY48I)")
            ComboBox1.Items.Add("N5 5.1.1 (LMY48B)") 'ota
            ComboBox1.Items.Add("N5 5.1.0 (LMY47I)") 'Ota
            ComboBox1.Items.Add("N5 5.1.0 (LMY47D)")
            ComboBox1.Items.Add("N5 5.0.1 (LRX22C)") 'ota
            ComboBox1.Items.Add("N5 5.0 (LRX21O)")
            ComboBox1.Items.Add("N5 4.4.4 (KTU84P)") 'ota
            ComboBox1.Items.Add("N5 4.4.3 (KTU84M)")
            ComboBox1.Items.Add("N5 4.4.2 (KOT49H)") 'ota
            ComboBox1.Items.Add("N5 4.4 (KRT16M)") 'ota

        ElseIf Form1.ComboBox1.SelectedItem = "Nexus 6" Then
            ' The order of Add calls is only the order shown to the user. Matching in
            ' Button1_Click does not depend on list position, so entries can be reordered here
            ' freely.
            ComboBox1.Items.Add("N6 7.1.1 (N6F26Q)") 'ota
            ComboBox1.Items.Add("N6 7.0.0 (NBD91X)") 'ota
            ComboBox1.Items.Add("N6 7.0.0 (NBD91U)") 'ota
            ComboBox1.Items.Add("N6 7.0.0 (NBD91S)") 'ota
            ComboBox1.Items.Add("N6 7.0.0 (NBD91P)") 'Dev preview
            ComboBox1.Items.Add("N6 6.0.1 (MOB31K)") 'ota
            ComboBox1.Items.Add("N6 6.0.1 (MMB31C)") 'Dev preview 2
            ComboBox1.Items.Add("N6 7.0.0 (NBD90Z)") 'Dev preview 4
            ComboBox1.Items.Add("N6 6.0.1 (MOB31H)") 'Dev preview 2
            ComboBox1.Items.Add("N6 6.0.1 (MMB30Y)") 'Dev preview 1
            ComboBox1.Items.Add("N6 6.0.1 (MOB31E)") 'ota 
            ComboBox1.Items.Add("N6 6.0.1 (MMB30W)") 'Dev preview 4
            ComboBox1.Items.Add("N6 6.0.1 (MOB30W)") 'Dev preview 3
            ComboBox1.Items.Add("N6 6.0.1 (MMB30R)") 'Dev preview 2
            ComboBox1.Items.Add("N6 6.0.1 (MOB30O)") 'Dev preview 2
            ComboBox1.Items.Add("N6 6.0.1 (MMB30K)")
            ComboBox1.Items.Add("N6 6.0.1 (MOB30M)")
            ComboBox1.Items.Add("N6 6.0.1 (MMB30J)")
            ComboBox1.Items.Add("N6 6.0.1 (MOB30I)") 'Dev preview 1
            ComboBox1.Items.Add("N6 6.0.1 (MMB30G)") 'Dev preview 1
            ComboBox1.Items.Add("N6 6.0.1 (MOB30D)") 'Dev preview 1
            ComboBox1.Items.Add("N6 6.0.1 (MMB29X)") 'ota
            ComboBox1.Items.Add("N6 6.0.1 (MMB29V)")
            ComboBox1.Items.Add("N6 6.0.1 (MMB29Q)") 'ota
            ComboBox1.Items.Add("N6 6.0.1 (MMB29S)") 'ota
            ComboBox1.Items.Add("N6 6.0.1 (MMB29K)") 'ota
            ComboBox1.Items.Add("N6 6.0.0 (MRA58X)") 'Ota
            ComboBox1.Items.Add("N6 6.0.0 (MRA58R)") 'Ota
            ComboBox1.Items.Add("N6 6.0.0 (MRA58N)") 'Ota
            ComboBox1.Items.Add("N6 6.0.0 (MRA58K)") 'Ota
            ComboBox1.Items.Add("N6 5.1.1 (LMY48Y)") 'Dev preview 2
            ComboBox1.Items.Add("N6 5.1.1 (LMY48X)") 'Dev preview 1
            ComboBox1.Items.Add("N6 5.1.1 (LMY48W)")
            ComboBox1.Items.Add("N6 5.1.1 (LMY48T)")
            ComboBox1.Items.Add("N6 5.1.1 (LMY48M)")
            ComboBox1.Items.Add("N6 5.1.1 (LMY48I)")
            ComboBox1.Items.Add("N6 5.1.0 (LMY47I)")
            ComboBox1.Items.Add("N6 5.1.0 (LMY47E)")
            ComboBox1.Items.Add("N6 5.1.0 (LMY47D)")
            ComboBox1.Items.Add("N6 5.0.1 (LRX22C)")
            ComboBox1.Items.Add("N6 5.0 (LRX21O)")

        ElseIf Form1.ComboBox1.SelectedItem = "Nexus 5X" Then
            ' Entries for this device resolve to directoryd "Factory_image\N5X\". Adding a build
            ' means adding both an entry here and an identical ElseIf branch in Button1_Click.
            ComboBox1.Items.Add("N5X 7.1.1 (N4F26I)") 'ota
            ComboBox1.Items.Add("N5X 7.1.1 (NMF26F)") 'Dev preview 3
            ComboBox1.Items.Add("N5X 7.0.0 (NRD91P)") 'ota
            ComboBox1.Items.Add("N5X 7.0.0 (N5D91L)") 'Dev preview 4_2
            ComboBox1.Items.Add("N5X 7.0.0 (NRD91N)") 'ota
            ComboBox1.Items.Add("N5X 7.0.0 (NBD90W)") 'Dev preview 3
            ComboBox1.Items.Add("N5X 7.0.0 (NRD90S)") 'ota
            ComboBox1.Items.Add("N5X 7.0.0 (NRD90R)") 'ota
            ComboBox1.Items.Add("N5X 7.0.0 (NRD90M)") 'ota
            ComboBox1.Items.Add("N5X 6.0.1 (MTC20K)") 'ota
            ComboBox1.Items.Add("N5X 6.0.1 (MTC20F)") 'Dev preview 2 
            ComboBox1.Items.Add("N5X 6.0.1 (MTC19Z)") 'Dev preview 2
            ComboBox1.Items.Add("N5X 6.0.1 (MTC19V)") 'Dev preview 1
            ComboBox1.Items.Add("N5X 6.0.1 (MTC19T)")
            ComboBox1.Items.Add("N5X 6.0.1 (MHC19Q)") 'ota
            ComboBox1.Items.Add("N5X 6.0.1 (MHC19J)") 'Dev preview 4
            ComboBox1.Items.Add("N5X 6.0.1 (MMB29V)") 'ota
            ComboBox1.Items.Add("N5X 6.0.1 (MMB29Q)") 'ota
            ComboBox1.Items.Add("N5X 6.0.1 (MMB29P)") 'ota
            ComboBox1.Items.Add("N5X 6.0.1 (MMB29K)") 'ota
            ComboBox1.Items.Add("N5X 6.0.0 (MDB08M)")
            ComboBox1.Items.Add("N5X 6.0.0 (MDB08L)") 'Dev preview 3
            ComboBox1.Items.Add("N5X 6.0.0 (MDB08I)") 'Dev preview 2
            ComboBox1.Items.Add("N5X 6.0.0 (MDA89E)") 'Dev preview 1

        ElseIf Form1.ComboBox1.SelectedItem = "Nexus 6P" Then
            ' The last device group. Any device name not matched above leaves ComboBox1 empty, so
            ' Button1_Click reaches the "Select a firmware!!!" branch.
            ComboBox1.Items.Add("N6P 7.1.1 (N4F26J)") 'ota
            ComboBox1.Items.Add("N6P 7.1.1 (N4F26I)") 'ota
            ComboBox1.Items.Add("N6P 7.0.0 (NBD91K)") 'ota
            ComboBox1.Items.Add("N6P 7.0.0 (NBD90X)") 'ota
            ComboBox1.Items.Add("N6P 7.0.0 (NRD90U)") 'First september 2016 security update
            ComboBox1.Items.Add("N6P 7.0.0 (NRD90T)") 'ota
            ComboBox1.Items.Add("N6P 6.0.1 (MTC20L)") 'ota
            ComboBox1.Items.Add("N6P 6.0.1 (MTC20F)") 'ota
            ComboBox1.Items.Add("N6P 6.0.1 (MTC19X)") 'ota
            ComboBox1.Items.Add("N6P 6.0.1 (MTC19V)") 'ota
            ComboBox1.Items.Add("N6P 6.0.1 (MTC19T)") 'ota
            ComboBox1.Items.Add("N6P 6.0.1 (MHC19Q)") 'ota
            ComboBox1.Items.Add("N6P 6.0.1 (MHC19I)") 'Dev preview 3
            ComboBox1.Items.Add("N6P 6.0.1 (MMB29V)") 'ota
            ComboBox1.Items.Add("N6P 6.0.1 (MMB29Q)") 'UNLOCKED
            ComboBox1.Items.Add("N6P 6.0.1 (MMB29P)") 'UNLOCKED
            ComboBox1.Items.Add("N6P 6.0.1 (MMB29M)") 'UNLOCKED
            ComboBox1.Items.Add("N6P 6.0.0 (MMB29N)") 'Dev preview 6
            ComboBox1.Items.Add("N6P 6.0.0 (MDB08M)") 'Dev preview 3
            ComboBox1.Items.Add("N6P 6.0.0 (MDB08L)") 'Dev preview 2
            ComboBox1.Items.Add("N6P 6.0.0 (MDB08K)") 'Dev preview 2
            ComboBox1.Items.Add("N6P 6.0.0 (MDA89D)") 'Dev preview 1

        End If
    End Sub


    ''' <summary>
    ''' Flashes the selected firmware in four stages. First it confirms the phone's mode through
    ''' Form1's status label. Then it maps the entry text to directoryd, rom and directoryg. Next it
    ''' makes sure the archive exists, offering Form12 when it does not. Finally it extracts the
    ''' archive and runs a command window for the flash. Each stage can end the handler early, and
    ''' the Shell calls block until their command window closes.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' PerformClick runs Button14's click handler synchronously. Form1.Label1 is read right
        ' after, so the status text that handler leaves is what the tests below see.
        Form1.Button14.PerformClick()
        ' In fastboot mode the empty branch lets execution continue straight to firmware
        ' resolution. Only the two adb states go through Form17 first.
        If Form1.Label1.Text = "Fastboot device ready" Then
        ElseIf Form1.Label1.Text = "Adb device ready" Or Form1.Label1.Text = "Adb device recovery" Then

            ' Modal dialog shown while the phone is in adb or recovery mode. After it closes,
            ' Form1.fastyes decides whether to continue.
            Form17.ShowDialog()
            ' The value "no" in Form1.fastyes cancels the flash. Any other value continues with
            ' the current device state.
            If Form1.fastyes = "no" Then
                Exit Sub
            End If
        Else
            ' Reached for any label text other than the three exact strings above, including an
            ' empty label, so nothing is resolved or flashed.
            MsgBox("Your phone is not properly relevated, please check if it is in fastboot mode")
            Exit Sub
        End If

        ' Long If/ElseIf chain keyed on the exact entry text added in Form3_Load. The first equal
        ' string wins. A non-empty entry with no branch falls into the empty Else at the end,
        ' leaving the fields as an earlier click set them.
        If ComboBox1.SelectedItem = "CM OS 13 ZNH2KAS254" Then
            ' For this device only rom and directoryd matter, because the flashing step passes the
            ' zip straight to fastboot update.
            rom = "cm-13.1-ZNH2KAS254-bacon-signed-fastboot-d194f46bee.zip"
            directoryd = "Factory_image\OPO\"

        ElseIf ComboBox1.SelectedItem = "CM OS 13.1.2 ZNH2KAS3P0" Then
            rom = "cm-13.1.2-ZNH2KAS3P0-bacon-signed-fastboot-76d803f730.zip"
            directoryd = "Factory_image\OPO\"

        ElseIf ComboBox1.SelectedItem = "CM OS 13 ZNH2KAS1KN" Then
            rom = "cm-13.1-ZNH2KAS1KN-bacon-signed-fastboot-a03c8dbbd0.zip"
            directoryd = "Factory_image\OPO\"

        ElseIf ComboBox1.SelectedItem = "CM OS 12.1 YOG7DAS2K1" Then
            rom = "cm-12.1-YOG7DAS2K1-bacon-signed-fastboot-bed37f2e18.zip"
            directoryd = "Factory_image\OPO\"
        ElseIf ComboBox1.SelectedItem = "Oxygen OS 3 007" Then
            ' The two builds sharing the 64GB batch path are extracted directly into their own
            ' directoryd. Their tools are copied there too, so no directoryg is set.
            rom = "OnePlus3Oxygen_16_OTA_007_all.zip"
            directoryd = "Factory_image\OP3\"
        ElseIf ComboBox1.SelectedItem = "Oxygen OS 2.2.1" Then
            rom = "OnePlus2Oxygen_14_OTA_011_all_1512111634_fastboot.zip"
            directoryd = "Factory_image\OPT\"
        ElseIf ComboBox1.SelectedItem = "ZUK Z1 FACTORY IMAGE" Then
            ' The archive is expected to unpack a flash-all.bat at the top of
            ' "Factory_image\ZZ1\", since the flashing step runs that batch file from directoryd.
            rom = "ZUK_Z1_FACTORY_IMAGE.zip"
            directoryd = "Factory_image\ZZ1\"
        ElseIf ComboBox1.SelectedItem = "CM OS 12.1 STOCK BOOTLOGO" Then
            ' Same folder as the factory image. Its flashing step names emmc_appsboot.mbn and
            ' sbl1.mbn under "Factory_image\ZZ1\" by fixed path, so the archive must unpack them
            ' there.
            rom = "STOCK_BOOT_LOGO.zip"
            directoryd = "Factory_image\ZZ1\"

        ElseIf ComboBox1.SelectedItem = "N4 5.1.1 (LMY48T)" Then
            ' Factory-image pattern: rom is the downloaded zip in directoryd, and directoryg is
            ' the folder that unzipping rom must create inside directoryd. The tools are copied
            ' into it and flash-all.bat is run from it.
            rom = "occam-lmy48t-factory-c43c7cfd.zip"
            directoryd = "Factory_image\N4\"
            directoryg = "occam-image-lmy48t\"
            rom2 = "image-occam-lmy48t.zip"

        ElseIf ComboBox1.SelectedItem = "N4 5.1.1 (LMY48M)" Then
            rom = "occam-lmy48m-factory-791d6c4a.zip"
            directoryd = "Factory_image\N4\"
            directoryg = "occam-lmy48m\"
            rom2 = "image-occam-lmy48m.zip"
        ElseIf ComboBox1.SelectedItem = "N4 5.1.1 (LMY48I)" Then
            rom = "occam-lmy48i-factory-f0ac517a.zip"
            directoryd = "Factory_image\N4\"
            directoryg = "occam-lmy48i\"
            rom2 = "image-occam-lmy48i.zip"
        ElseIf ComboBox1.SelectedItem = "N4 5.1.1 (LMY47V)" Then
            rom = "occam-lmy47v-factory-85f8c9ff.zip"
            directoryd = "Factory_image\N4\"
            directoryg = "occam-lmy47v\"
            rom2 = "image-occam-lmy47v.zip"
        ElseIf ComboBox1.SelectedItem = "N4 5.1.0 (LMY47O)" Then
            rom = "occam-lmy47o-factory-41497579.zip"
            directoryd = "Factory_image\N4\"
            directoryg = "occam-lmy47o\"
            rom2 = "image-occam-lmy47o.zip"
        ElseIf ComboBox1.SelectedItem = "N4 5.0.1 (LRX22C)" Then
            rom = "occam-lrx22c-factory-3657b013.zip"
            directoryd = "Factory_image\N4\"
            directoryg = "occam-lrx22c\"
            rom2 = "image-occam-lrx22c.zip"

        ElseIf ComboBox1.SelectedItem = "N4 5.0 (LRX21T)" Then
            rom = "occam-lrx21t-factory-96341e4d.zip"
            directoryd = "Factory_image\N4\"
            directoryg = "occam-lrx21t\"
            rom2 = "image-occam-lrx21t.zip"

        ElseIf ComboBox1.SelectedItem = "N4 4.4.4 (KTU84P)" Then
            rom = "occam-ktu84p-factory-2373a541.zip"
            directoryd = "Factory_image\N4\"
            directoryg = "occam-ktu84p\"
            rom2 = "image-occam-ktu84p.zip"
        ElseIf ComboBox1.SelectedItem = "N4 4.4.3 (KTU84L)" Then
            rom = "occam-ktu84l-factory-6e75c072.zip"
            directoryd = "Factory_image\N4\"
            directoryg = "occam-ktu84l\"
            rom2 = "image-occam-ktu84l"

        ElseIf ComboBox1.SelectedItem = "N4 4.4.2 (KOT49H)" Then
            rom = "occam-kot49h-factory-e859c810.zip"
            directoryd = "Factory_image\N4\"
            directoryg = "occam-kot49h\"
            rom2 = "image-occam-kot49h.zip"
        ElseIf ComboBox1.SelectedItem = "N4 4.4 (KRT16S)" Then
            rom = "occam-krt16s-factory-3fb36835.zip"
            directoryd = "Factory_image\N4\"
            directoryg = "occam-krt16s\"
            rom2 = "image-occam-krt16s.zip"
        ElseIf ComboBox1.SelectedItem = "N4 4.3 (JWR66Y)" Then
            rom = "occam-jwr66y-factory-2b869d2f.zip"
            directoryd = "Factory_image\N4\"
            directoryg = "occam-jwr66y\"
            rom2 = "image-occam-jwr66y.zip"

        ElseIf ComboBox1.SelectedItem = "N4 4.2.2 (JDQ39)" Then
            rom = "occam-jdq39-factory-5880aa93.zip"
            directoryd = "Factory_image\N4\"
            directoryg = "occam-jdq39\"
            rom2 = "image-occam-jdq39.zip"

        ElseIf ComboBox1.SelectedItem = "N5 6.0.1 (M4B30X)" Then
            ' Same pattern for the N5 folder. If the archive unpacks under a different folder name
            ' than directoryg, the tool copies fail and the cd in the command window does not
            ' reach flash-all.bat.
            rom = "hammerhead-m4b30x-factory-10cfaa5c.zip"
            directoryd = "Factory_image\N5\"
            directoryg = "hammerhead-m4b30x\"
            rom2 = ""
        ElseIf ComboBox1.SelectedItem = "N5 6.0.1 (MOB31E)" Then
            rom = "hammerhead-mob31e-factory-90504514.zip"
            directoryd = "Factory_image\N5\"
            directoryg = "hammerhead-mob31e\"
            rom2 = ""
        ElseIf ComboBox1.SelectedItem = "N5 6.0.1 (MOB30Y)" Then
            rom = "hammerhead-mob30y-factory-5bea6457.zip"
            directoryd = "Factory_image\N5\"
            directoryg = "hammerhead-mob30y\"
            rom2 = ""

        ElseIf ComboBox1.SelectedItem = "N5 6.0.1 (MOB30P)" Then
            rom = "hammerhead-mob30p-factory-8d36be0c.zip"
            directoryd = "Factory_image\N5\"
            directoryg = "hammerhead-mob30p\"
            rom2 = ""
        ElseIf ComboBox1.SelectedItem = "N5 6.0.1 (MOB30M)" Then
            rom = "hammerhead-mob30m-factory-af019693.zip"
            directoryd = "Factory_image\N5\"
            directoryg = "hammerhead-mob30m\"
            rom2 = ""
        ElseIf ComboBox1.SelectedItem = "N5 6.0.1 (MOB30H)" Then
            rom = "hammerhead-mob30h-factory-2c178ff7.zip"
            directoryd = "Factory_image\N5\"
            directoryg = "hammerhead-mob30h\"
            rom2 = ""
        ElseIf ComboBox1.SelectedItem = "N5 6.0.1 (MOB30D)" Then
            rom = "hammerhead-mob30d-factory-43d1482d.zip"
            directoryd = "Factory_image\N5\"
            directoryg = "hammerhead-mob30d\"
            rom2 = "image-hammerhead-mob30d.zip"

        ElseIf ComboBox1.SelectedItem = "N5 6.0.1 (MMB29X)" Then
            rom = "hammerhead-mmb29x-factory-9ebfbf54.zip"
            directoryd = "Factory_image\N5\"
            directoryg = "hammerhead-mmb29x\"
            rom2 = "image-hammerhead-mmb29x.zip"
        ElseIf ComboBox1.SelectedItem = "N5 6.0.1 (MMB29V)" Then
            rom = "hammerhead-mmb29v-factory-7f1b9c7e.zip"
            directoryd = "Factory_image\N5\"
            directoryg = "hammerhead-mmb29v\"
            rom2 = "image-hammerhead-mmb29v.zip"
        ElseIf ComboBox1.SelectedItem = "N5 6.0.1 (MMB29Q)" Then
            rom = "hammerhead-mmb29q-factory-27d8a4a5.zip"
            directoryd = "Factory_image\N5\"
            directoryg = "hammerhead-mmb29q\"
            rom2 = "image-hammerhead-mmb29q.zip"
        ElseIf ComboBox1.SelectedItem = "N5 6.0.1 (MMB29S)" Then
            rom = "hammerhead-mmb29s-factory-82c3474f.zip"
            directoryd = "Factory_image\N5\"
            directoryg = "hammerhead-mmb29s\"
            rom2 = "image-hammerhead-mmb29s.zip"
        ElseIf ComboBox1.SelectedItem = "N5 6.0.1 (MMB29K)" Then
            rom = "hammerhead-mmb29k-factory-e5796b14.zip"
            directoryd = "Factory_image\N5\"
            directoryg = "hammerhead-mmb29k\"
            rom2 = "image-hammerhead-mmb29k.zip"
        ElseIf ComboBox1.SelectedItem = "N5 6.0.0 (MRA58N)" Then
            rom = "hammerhead-mra58n-factory-30da525d.zip"
            directoryd = "Factory_image\N5\"
            directoryg = "hammerhead-mra58n\"
            rom2 = "image-hammerhead-mra58n.zip"
        ElseIf ComboBox1.SelectedItem = "N5 6.0.0 (MRA58K)" Then
            rom = "hammerhead-mra58k-factory-ccbc4611.zip"
            directoryd = "Factory_image\N5\"
            directoryg = "hammerhead-mra58k\"
            rom2 = "image-hammerhead-mra58k.zip"
            '********************5.1.1*********************************************

        ElseIf ComboBox1.SelectedItem = "N5 5.1.1 (LMY48M)" Then
            rom = "hammerhead-lmy48m-factory-e01ca3b7.zip"
            directoryd = "Factory_image\N5\"
            directoryg = "hammerhead-lmy48m\"
            rom2 = "image-hammerhead-lmy48m.zip"
        ElseIf ComboBox1.SelectedItem = "N5 5.1.1 (LMY48I)" Then
            rom = "hammerhead-lmy48i-factory-67766277.zip"
            directoryd = "Factory_image\N5\"
            directoryg = "hammerhead-lmy48i\"
            rom2 = "image-hammerhead-lmy48i.zip"
        ElseIf ComboBox1.SelectedItem = "N5 5.1.1 (LMY48B)" Then
            rom = "hammerhead-lmy48b-factory-e90640d2.zip"
            directoryd = "Factory_image\N5\"
            directoryg = "hammerhead-lmy48b\"
            rom2 = "image-hammerhead-lmy48b.zip"

        ElseIf ComboBox1.SelectedItem = "N5 5.1.0 (LMY47I)" Then
            rom = "hammerhead-lmy47i-factory-f1734da1.zip"
            directoryd = "Factory_image\N5\"
            directoryg = "hammerhead-lmy47i\"
            rom2 = "image-hammerhead-lmy47i.zip"
        ElseIf ComboBox1.SelectedItem = "N5 5.1.0 (LMY47D)" Then
            rom = "hammerhead-lmy47d-factory-7df990ed.zip"
            directoryd = "Factory_image\N5\"
            directoryg = "hammerhead-lmy47d\"
            rom2 = "image-hammerhead-lmy47d.zip"

            '    ********************5.0.1*********************************************

        ElseIf ComboBox1.SelectedItem = "N5 5.0.1 (LRX22C)" Then
            rom = "hammerhead-lrx22c-factory-3b22f481.zip"
            directoryd = "Factory_image\N5\"
            directoryg = "hammerhead-lrx22c\"
            rom2 = "image-hammerhead-lrx22c.zip"

        ElseIf ComboBox1.SelectedItem = "N5 5.0 (LRX21O)" Then
            rom = "hammerhead-lrx21o-factory-56a09d43.zip"
            directoryd = "Factory_image\N5\"
            directoryg = "hammerhead-lrx21o\"
            rom2 = "image-hammerhead-lrx21o.zip"

            '  ********************4.4.4*********************************************

        ElseIf ComboBox1.SelectedItem = "N5 4.4.4 (KTU84P)" Then
            rom = "hammerhead-ktu84p-factory-1f5f26b1.zip"
            directoryd = "Factory_image\N5\"
            directoryg = "hammerhead-ktu84p\"
            rom2 = "image-hammerhead-ktu84p.zip"

        ElseIf ComboBox1.SelectedItem = "N5 4.4.3 (KTU84M)" Then
            rom = "hammerhead-ktu84m-factory-9c4610fb.zip"
            directoryd = "Factory_image\N5\"
            directoryg = "hammerhead-ktu84m\"
            rom2 = "image-hammerhead-ktu84m.zip"
        ElseIf ComboBox1.SelectedItem = "N5 4.4.2 (KOT49H)" Then
            rom = "hammerhead-kot49h-factory-3c5d358b.zip"
            directoryd = "Factory_image\N5\"
            directoryg = "hammerhead-kot49h\"
            rom2 = "image-hammerhead-kot49h.zip"
        ElseIf ComboBox1.SelectedItem = "N5 4.4 (KRT16M)" Then
            rom = "hammerhead-krt16m-factory-fb4041cc.zip"
            directoryd = "Factory_image\N5\"
            directoryg = "hammerhead-krt16m\"
            rom2 = "image-hammerhead-krt16m.zip"

        ElseIf ComboBox1.SelectedItem = "N6 7.1.1 (N6F26Q)" Then
            ' Same factory-image pattern under "Factory_image\N6\". As with every branch, only
            ' rom, directoryd and directoryg affect what is extracted and flashed.
            rom = "shamu-n6f26q-factory-460b565b.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-n6f26q\"
            rom2 = ""

            '7.1.0 non va bene 

        ElseIf ComboBox1.SelectedItem = "N6 7.0.0 (NBD91X)" Then
            rom = "shamu-nbd91x-factory-f653ffea.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-nbd91x\"
            rom2 = ""
        ElseIf ComboBox1.SelectedItem = "N6 7.0.0 (NBD91U)" Then
            rom = "shamu-nbd91u-factory-1aca1562.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-nbd91u\"
            rom2 = ""
        ElseIf ComboBox1.SelectedItem = "N6 7.0.0 (NBD91S)" Then
            rom = "shamu-nbd91s-factory-b0844cc7.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-nbd91s\"
            rom2 = ""
        ElseIf ComboBox1.SelectedItem = "N6 7.0.0 (NBD91P)" Then
            rom = "shamu-nbd91p-factory-987282ff.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-nbd91p\"
            rom2 = ""

        ElseIf ComboBox1.SelectedItem = "N6 6.0.1 (MOB31K)" Then
            rom = "shamu-mob31k-factory-49a4de6b.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-mob31k\"
            rom2 = ""
        ElseIf ComboBox1.SelectedItem = "N6 6.0.1 (MMB31C)" Then
            rom = "shamu-mmb31c-factory-dd075f34.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-mmb31c\"
            rom2 = ""

        ElseIf ComboBox1.SelectedItem = "N6 7.0.0 (NBD90Z)" Then
            rom = "shamu-nbd90z-factory-92e7bb05.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-nbd90z\"
            rom2 = ""
        ElseIf ComboBox1.SelectedItem = "N6 6.0.1 (MOB31H)" Then
            rom = "shamu-mob31h-factory-5ef08d52.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-mob31h\"
            rom2 = ""
        ElseIf ComboBox1.SelectedItem = "N6 6.0.1 (MMB30Y)" Then
            rom = "shamu-mmb30y-factory-95eac974.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-mmb30y\"
            rom2 = ""

            '6.0.1 MARSHMALLOW

        ElseIf ComboBox1.SelectedItem = "N6 6.0.1 (MOB31E)" Then
            rom = "shamu-mob31e-factory-051e2d25.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-mob31e\"
            rom2 = ""
        ElseIf ComboBox1.SelectedItem = "N6 6.0.1 (MMB30W)" Then
            rom = "shamu-mmb30w-factory-9a710d33.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-mmb30w\"
            rom2 = ""

        ElseIf ComboBox1.SelectedItem = "N6 6.0.1 (MOB30W)" Then
            rom = "shamu-mob30w-factory-21715256.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-mob30w\"
            rom2 = ""

        ElseIf ComboBox1.SelectedItem = "N6 6.0.1 (MMB30R)" Then
            rom = "shamu-mmb30r-factory-d5878426.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-mmb30r\"
            rom2 = ""

        ElseIf ComboBox1.SelectedItem = "N6 6.0.1 (MOB30O)" Then
            rom = "shamu-mob30o-factory-5d20bd38.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-mob30o\"
            rom2 = ""

        ElseIf ComboBox1.SelectedItem = "N6 6.0.1 (MMB30K)" Then
            rom = "shamu-mmb30k-factory-3db93497.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-mmb30k\"
            rom2 = ""

        ElseIf ComboBox1.SelectedItem = "N6 6.0.1 (MOB30M)" Then
            rom = "shamu-mob30m-factory-e0a74382.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-mob30m\"
            rom2 = ""

        ElseIf ComboBox1.SelectedItem = "N6 6.0.1 (MMB30J)" Then
            rom = "shamu-mmb30j-factory-dc940f6b.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-mmb30j\"
            rom2 = ""

        ElseIf ComboBox1.SelectedItem = "N6 6.0.1 (MOB30I)" Then
            rom = "shamu-mob30i-factory-3692dac3.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-mob30i\"
            rom2 = "image-shamu-mob30i.zip"
        ElseIf ComboBox1.SelectedItem = "N6 6.0.1 (MMB30G)" Then
            rom = "shamu-mmb30g-factory-d5d540ed.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-mmb30g\"
            rom2 = "image-shamu-mmb30g.zip"
        ElseIf ComboBox1.SelectedItem = "N6 6.0.1 (MOB30D)" Then
            rom = "shamu-mob30d-factory-df7014f9.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-mob30d\"
            rom2 = "image-shamu-mob30d.zip"
        ElseIf ComboBox1.SelectedItem = "N6 6.0.1 (MMB29X)" Then
            rom = "shamu-mmb29x-factory-64449878.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-mmb29x\"
            rom2 = "image-shamu-mmb29x.zip"
        ElseIf ComboBox1.SelectedItem = "N6 6.0.1 (MMB29V)" Then
            rom = "shamu-mmb29v-factory-eb823e76.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-mmb29v\"
            rom2 = "image-shamu-mmb29v.zip"
        ElseIf ComboBox1.SelectedItem = "N6 6.0.1 (MMB29Q)" Then
            rom = "shamu-mmb29q-factory-b6c05f68.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-mmb29q\"
            rom2 = "image-shamu-mmb29q.zip"
        ElseIf ComboBox1.SelectedItem = "N6 6.0.1 (MMB29S)" Then
            rom = "shamu-mmb29s-factory-a593f97c.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-mmb29s\"
            rom2 = "image-shamu-mmb29s.zip"
        ElseIf ComboBox1.SelectedItem = "N6 6.0.1 (MMB29K)" Then
            rom = "shamu-mmb29k-factory-374c4c6a.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-mmb29k\"
            rom2 = "image-shamu-mmb29k.zip"

        ElseIf ComboBox1.SelectedItem = "N6 6.0.0 (MRA58X)" Then
            rom = "shamu-mra58x-factory-9a184014.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-mra58x\"
            rom2 = "image-shamu-mra58x.zip"
        ElseIf ComboBox1.SelectedItem = "N6 6.0.0 (MRA58R)" Then
            rom = "shamu-mra58r-factory-0c3e2d0b.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-mra58r\"
            rom2 = "shamu-mra58r.zip"
        ElseIf ComboBox1.SelectedItem = "N6 6.0.0 (MRA58N)" Then
            rom = "shamu-mra58n-factory-330ade99.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-mra58n\"
            rom2 = "image-shamu-mra58n.zip"
        ElseIf ComboBox1.SelectedItem = "N6 6.0.0 (MRA58K)" Then
            rom = "shamu-mra58k-factory-0c8cee76.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-mra58k\"
            rom2 = "image-shamu-mra58k.zip"

            '********************5.1.1*********************************************
        ElseIf ComboBox1.SelectedItem = "N6 5.1.1 (LMY48Y)" Then
            rom = "shamu-lmy48y-factory-505ed306.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-lmy48y\"
            rom2 = "image-shamu-lmy48y.zip"

        ElseIf ComboBox1.SelectedItem = "N6 5.1.1 (LMY48X)" Then
            rom = "shamu-lmy48x-factory-2bf8d6fd.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-lmy48x\"
            rom2 = "image-shamu-lmy48x.zip"

        ElseIf ComboBox1.SelectedItem = "N6 5.1.1 (LMY48W)" Then
            rom = "shamu-lmy48w-factory-403fe322.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-lmy48w\"
            rom2 = "image-shamu-lmy48w.zip"
        ElseIf ComboBox1.SelectedItem = "N6 5.1.1 (LMY48T)" Then
            rom = "shamu-lmy48t-factory-afc4b8b7.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-lmy48t\"
            rom2 = "shamu-lmy48t.zip"
        ElseIf ComboBox1.SelectedItem = "N6 5.1.1 (LMY48M)" Then
            rom = "shamu-lmy48m-factory-25210911.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-lmy48m\"
            rom2 = "image-shamu-lmy48m.zip"
        ElseIf ComboBox1.SelectedItem = "N6 5.1.1 (LMY48I)" Then
            rom = "shamu-lmy48i-factory-70635eea.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-lmy48i\"
            rom2 = "image-shamu-lmy48i.zip"

            '   ********************5.1.0*********************************************
        ElseIf ComboBox1.SelectedItem = "N6 5.1.0 (LMY47I)" Then
            rom = "shamu-lmy47i-factory-3a0545d8.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-lmy47i\"
            rom2 = "image-shamu-lmy47i.zip"
        ElseIf ComboBox1.SelectedItem = "N6 5.1.0 (LMY47E)" Then
            rom = "shamu-lmy47e-factory-9aeac3ca.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-lmy47e\"
            rom2 = "image-shamu-lmy47e.zip"
        ElseIf ComboBox1.SelectedItem = "N6 5.1.0 (LMY47D)" Then
            rom = "shamu-lmy47d-factory-228e9d64.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-lmy47d\"
            rom2 = "image-shamu-lmy47d.zip"


            '   ********************5.0.1*********************************************
        ElseIf ComboBox1.SelectedItem = "N6 5.0.1 (LRX22C)" Then
            rom = "shamu-lrx22c-factory-2b930c37.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-lrx22c\"
            rom2 = "image-shamu-lrx22c.zip"

        ElseIf ComboBox1.SelectedItem = "N6 5.0 (LRX21O)" Then
            rom = "shamu-lrx21o-factory-ef423ec5.zip"
            directoryd = "Factory_image\N6\"
            directoryg = "shamu-lrx21o\"
            rom2 = "image-shamu-lrx21o.zip"

        ElseIf ComboBox1.SelectedItem = "N5X 7.1.1 (N4F26I)" Then
            ' Factory-image pattern under "Factory_image\N5X\"; the same three fields drive
            ' extraction and flashing.
            rom = "bullhead-n4f26i-factory-03896e0a.zip"
            directoryd = "Factory_image\N5X\"
            directoryg = "bullhead-n4f26i\"
            rom2 = ""
        ElseIf ComboBox1.SelectedItem = "N5X 7.1.1 (NMF26F)" Then
            rom = "bullhead-nmf26f-factory-7ad6b52c.zip"
            directoryd = "Factory_image\N5X\"
            directoryg = "bullhead-nmf26f\"
            rom2 = ""


        ElseIf ComboBox1.SelectedItem = "N5X 7.0.0 (NRD91P)" Then
            rom = "bullhead-nrd91p-factory-3fd99923.zip"
            directoryd = "Factory_image\N5X\"
            directoryg = "bullhead-nrd91p\"
            rom2 = ""
        ElseIf ComboBox1.SelectedItem = "N5X 7.0.0 (N5D91L)" Then
            rom = "bullhead-n5d91l-factory-7151a923.zip"
            directoryd = "Factory_image\N5X\"
            directoryg = "bullhead-n5d91l\"
            rom2 = ""
        ElseIf ComboBox1.SelectedItem = "N5X 7.0.0 (NRD91N)" Then
            rom = "bullhead-nrd91n-factory-7a2e3942.zip"
            directoryd = "Factory_image\N5X\"
            directoryg = "bullhead-nrd91n\"
            rom2 = ""

        ElseIf ComboBox1.SelectedItem = "N5X 7.0.0 (NBD90W)" Then
            rom = "bullhead-nbd90w-factory-d2f11c5f.zip"
            directoryd = "Factory_image\N5X\"
            directoryg = "bullhead-nbd90w\"
            rom2 = ""

        ElseIf ComboBox1.SelectedItem = "N5X 7.0.0 (NRD90S)" Then
            rom = "bullhead-nrd90s-factory-d6bf1f56.zip"
            directoryd = "Factory_image\N5X\"
            directoryg = "bullhead-nrd90s\"
            rom2 = ""
        ElseIf ComboBox1.SelectedItem = "N5X 7.0.0 (NRD90R)" Then
            rom = "bullhead-nrd90r-factory-dc60b38f.zip"
            directoryd = "Factory_image\N5X\"
            directoryg = "bullhead-nrd90r\"
            rom2 = ""
        ElseIf ComboBox1.SelectedItem = "N5X 7.0.0 (NRD90M)" Then
            rom = "bullhead-nrd90m-factory-61495c8b.zip"
            directoryd = "Factory_image\N5X\"
            directoryg = "bullhead-nrd90m\"
            rom2 = ""

        ElseIf ComboBox1.SelectedItem = "N5X 6.0.1 (MTC20K)" Then
            rom = "bullhead-mtc20k-factory-4a950470.zip"
            directoryd = "Factory_image\N5X\"
            directoryg = "bullhead-mtc20k\"
            rom2 = ""
        ElseIf ComboBox1.SelectedItem = "N5X 6.0.1 (MTC20F)" Then
            rom = "bullhead-mtc20f-factory-fa466167.zip"
            directoryd = "Factory_image\N5X\"
            directoryg = "bullhead-mtc20f\"
            rom2 = ""

        ElseIf ComboBox1.SelectedItem = "N5X 6.0.1 (MTC19Z)" Then
            rom = "bullhead-mtc19z-factory-953a60d3.zip"
            directoryd = "Factory_image\N5X\"
            directoryg = "bullhead-mtc19z\"
            rom2 = ""

        ElseIf ComboBox1.SelectedItem = "N5X 6.0.1 (MTC19V)" Then
            rom = "bullhead-mtc19v-factory-61de3a6f.zip"
            directoryd = "Factory_image\N5X\"
            directoryg = "bullhead-mtc19v\"
            rom2 = ""
        ElseIf ComboBox1.SelectedItem = "N5X 6.0.1 (MTC19T)" Then
            rom = "bullhead-mtc19t-factory-dea1dfba.zip"
            directoryd = "Factory_image\N5X\"
            directoryg = "bullhead-mtc19t\"
            rom2 = "image-bullhead-mtc19t.zip"

        ElseIf ComboBox1.SelectedItem = "N5X 6.0.1 (MHC19Q)" Then
            rom = "bullhead-mhc19q-factory-2e43836c.zip"
            directoryd = "Factory_image\N5X\"
            directoryg = "bullhead-mhc19q\"
            rom2 = "image-bullhead-mhc19q.zip"

        ElseIf ComboBox1.SelectedItem = "N5X 6.0.1 (MHC19J)" Then
            rom = "bullhead-mhc19j-factory-8083681d.zip"
            directoryd = "Factory_image\N5X\"
            directoryg = "bullhead-mhc19j\"
            rom2 = "image-bullhead-mhc19j.zip"

            'mhc19i non sembra essere proprio factory image

        ElseIf ComboBox1.SelectedItem = "N5X 6.0.1 (MMB29V)" Then
            rom = "bullhead-mmb29v-factory-09b6d3d2.zip"
            directoryd = "Factory_image\N5X\"
            directoryg = "bullhead-mmb29v\"
            rom2 = "image-bullhead-mmb29v.zip"
        ElseIf ComboBox1.SelectedItem = "N5X 6.0.1 (MMB29Q)" Then
            rom = "bullhead-mmb29q-factory-f8228950.zip"
            directoryd = "Factory_image\N5X\"
            directoryg = "bullhead-mmb29q\"
            rom2 = "image-bullhead-mmb29q.zip"
        ElseIf ComboBox1.SelectedItem = "N5X 6.0.1 (MMB29P)" Then
            rom = "bullhead-mmb29p-factory-806ea72b.zip"
            directoryd = "Factory_image\N5X\"
            directoryg = "bullhead-mmb29p\"
            rom2 = "image-bullhead-mmb29p.zip"
        ElseIf ComboBox1.SelectedItem = "N5X 6.0.1 (MMB29K)" Then
            rom = "bullhead-mmb29k-factory-c3b91ce3.zip"
            directoryd = "Factory_image\N5X\"
            directoryg = "bullhead-mmb29k\"
            rom2 = "bullhead-mmb29k.zip"

        ElseIf ComboBox1.SelectedItem = "N5X 6.0.0 (MDB08M)" Then
            rom = "bullhead-mdb08m-factory-9f8fb666.zip"
            directoryd = "Factory_image\N5X\"
            directoryg = "bullhead-mdb08m\"
            rom2 = "image-bullhead-mdb08m.zip"
        ElseIf ComboBox1.SelectedItem = "N5X 6.0.0 (MDB08L)" Then
            rom = "bullhead-mdb08l-factory-69995ae9.zip"
            directoryd = "Factory_image\N5X\"
            directoryg = "bullhead-mdb08l\"
            rom2 = "image-bullhead-mdb08l.zip"
        ElseIf ComboBox1.SelectedItem = "N5X 6.0.0 (MDB08I)" Then
            rom = "bullhead-mdb08i-factory-329f6582.zip"
            directoryd = "Factory_image\N5X\"
            directoryg = "bullhead-mdb08i\"
            rom2 = "image-bullhead-mdb08i.zip"
        ElseIf ComboBox1.SelectedItem = "N5X 6.0.0 (MDA89E)" Then
            rom = "bullhead-mda89e-factory-d716b566.zip"
            directoryd = "Factory_image\N5X\"
            directoryg = "bullhead-mda89e\"
            rom2 = "image-bullhead-mda89e.zip"

        ElseIf ComboBox1.SelectedItem = "N6P 7.1.1 (N4F26J)" Then
            ' Factory-image pattern under "Factory_image\N6P\". After the chain, the file test
            ' uses directoryd + rom, for example
            ' "Factory_image\N6P\angler-n4f26j-factory-01874fd6.zip".
            rom = "angler-n4f26j-factory-01874fd6.zip"
            directoryd = "Factory_image\N6P\"
            directoryg = "angler-n4f26j\"
            rom2 = ""
        ElseIf ComboBox1.SelectedItem = "N6P 7.1.1 (N4F26I)" Then
            rom = "angler-n4f26i-factory-ff60a465.zip"
            directoryd = "Factory_image\N6P\"
            directoryg = "angler-n4f26i\"
            rom2 = ""

        ElseIf ComboBox1.SelectedItem = "N6P 7.0.0 (NBD91K)" Then
            rom = "angler-nbd91k-factory-6f206c95.zip"
            directoryd = "Factory_image\N6P\"
            directoryg = "angler-nbd91k\"
            rom2 = ""
        ElseIf ComboBox1.SelectedItem = "N6P 7.0.0 (NBD90X)" Then
            rom = "angler-nbd90x-factory-4e17ed23.zip"
            directoryd = "Factory_image\N6P\"
            directoryg = "angler-nbd90x\"
            rom2 = ""

        ElseIf ComboBox1.SelectedItem = "N6P 7.0.0 (NRD90U)" Then
            rom = "angler-nrd90u-factory-7c9b6a2b.zip"
            directoryd = "Factory_image\N6P\"
            directoryg = "angler-nrd90u\"
            rom2 = ""
        ElseIf ComboBox1.SelectedItem = "N6P 7.0.0 (NRD90T)" Then
            rom = "angler-nrd90t-factory-75edc1f7.zip"
            directoryd = "Factory_image\N6P\"
            directoryg = "angler-nrd90t\"
            rom2 = ""

        ElseIf ComboBox1.SelectedItem = "N6P 6.0.1 (MTC20L)" Then
            rom = "angler-mtc20l-factory-b7864fdb.zip"
            directoryd = "Factory_image\N6P\"
            directoryg = "angler-mtc20l\"
            rom2 = ""
        ElseIf ComboBox1.SelectedItem = "N6P 6.0.1 (MTC20F)" Then
            rom = "angler-mtc20f-factory-4355fe06.zip"
            directoryd = "Factory_image\N6P\"
            directoryg = "angler-mtc20f\"
            rom2 = ""

        ElseIf ComboBox1.SelectedItem = "N6P 6.0.1 (MTC19X)" Then
            rom = "angler-mtc19x-factory-ee8f6cd9.zip"
            directoryd = "Factory_image\N6P\"
            directoryg = "angler-mtc19x\"
            rom2 = ""
        ElseIf ComboBox1.SelectedItem = "N6P 6.0.1 (MTC19V)" Then
            rom = "angler-mtc19v-factory-b322694c.zip"
            directoryd = "Factory_image\N6P\"
            directoryg = "angler-mtc19v\"
            rom2 = ""
        ElseIf ComboBox1.SelectedItem = "N6P 6.0.1 (MTC19T)" Then
            rom = "angler-mtc19t-factory-095027d5.zip"
            directoryd = "Factory_image\N6P\"
            directoryg = "angler-mtc19t\"
            rom2 = "image-angler-mtc19t.zip"

        ElseIf ComboBox1.SelectedItem = "N6P 6.0.1 (MHC19Q)" Then
            rom = "angler-mhc19q-factory-e49fbdfd.zip"
            directoryd = "Factory_image\N6P\"
            directoryg = "angler-mhc19q\"
            rom2 = "image-angler-mhc19q.zip"

        ElseIf ComboBox1.SelectedItem = "N6P 6.0.1 (MHC19I)" Then
            rom = "angler-mhc19i-factory-545ef106.zip"
            directoryd = "Factory_image\N6P\"
            directoryg = "angler-mhc19i\"
            rom2 = "image-angler-mhc19i.zip"

        ElseIf ComboBox1.SelectedItem = "N6P 6.0.1 (MMB29V)" Then
            rom = "angler-mmb29v-factory-17366b60.zip"
            directoryd = "Factory_image\N6P\"
            directoryg = "angler-mmb29v\"
            rom2 = "image-angler-mmb29v.zip"
        ElseIf ComboBox1.SelectedItem = "N6P 6.0.1 (MMB29Q)" Then
            rom = "angler-mmb29q-factory-24a6e02f.zip"
            directoryd = "Factory_image\N6P\"
            directoryg = "angler-mmb29q\"
            rom2 = "image-angler-mmb29q.zip"
        ElseIf ComboBox1.SelectedItem = "N6P 6.0.1 (MMB29P)" Then
            rom = "angler-mmb29p-factory-ba26af97.zip"
            directoryd = "Factory_image\N6P\"
            directoryg = "angler-mmb29p\"
            rom2 = "image-angler-mmb29p.zip"
        ElseIf ComboBox1.SelectedItem = "N6P 6.0.1 (MMB29M)" Then
            rom = "angler-mmb29m-factory-616cf265.zip"
            directoryd = "Factory_image\N6P\"
            directoryg = "angler-mmb29m\"
            rom2 = "image-angler-mmb29m.zip"

        ElseIf ComboBox1.SelectedItem = "N6P 6.0.0 (MMB29N)" Then
            rom = "angler-mmb29n-factory-63f8243f.zip"
            directoryd = "Factory_image\N6P\"
            directoryg = "angler-mmb29n\"
            rom2 = "image-angler-mmb29n.zip"
        ElseIf ComboBox1.SelectedItem = "N6P 6.0.0 (MDB08M)" Then
            rom = "angler-mdb08m-factory-5690aabf.zip"
            directoryd = "Factory_image\N6P\"
            directoryg = "angler-mdb08m\"
            rom2 = "image-angler-mdb08m.zip"
        ElseIf ComboBox1.SelectedItem = "N6P 6.0.0 (MDB08L)" Then
            rom = "angler-mdb08l-factory-bb060be5.zip"
            directoryd = "Factory_image\N6P\"
            directoryg = "angler-mdb08l\"
            rom2 = "image-angler-mdb08l.zip"
        ElseIf ComboBox1.SelectedItem = "N6P 6.0.0 (MDB08K)" Then
            rom = "angler-mdb08k-factory-46550886.zip"
            directoryd = "Factory_image\N6P\"
            directoryg = "angler-mdb08k\"
            rom2 = "image-angler-mdb08k.zip"
        ElseIf ComboBox1.SelectedItem = "N6P 6.0.0 (MDA89D)" Then
            rom = "angler-mda89d-factory-9f001626.zip"
            directoryd = "Factory_image\N6P\"
            directoryg = "angler-mda89d\"
            rom2 = "image-angler-mda89d.zip"

        ElseIf ComboBox1.SelectedItem = "" Then
            ' ComboBox1.SelectedItem is Nothing when no entry is picked, and VB compares Nothing
            ' equal to an empty string, so this branch stops the handler before any file access.
            MsgBox("Select a firmware!!!")
            Exit Sub
        Else
        End If

        ' Relative path check, resolved against the working directory. With the archive present
        ' the handler goes straight to extraction. Otherwise it either offers Form12 or stops.
        If IO.File.Exists(directoryd + rom) = True Then


        Else
            ' Form12 is only offered when a network connection is reported. Without one, the
            ' missing archive ends the handler.
            If My.Computer.Network.IsAvailable Then
                ' Any result other than OK from Form12 cancels. On OK the handler goes on to
                ' extract directoryd + rom without checking again that the file exists.
                If Form12.ShowDialog() <> DialogResult.OK Then Exit Sub

            Else
                ' Shown only when the archive is missing and no network is available.
                MsgBox("No computer network Available!!!")

                Exit Sub
            End If
        End If


        ' Flashing dispatch. The two firmware names for the same device are tested first, then the
        ' device name from Form1, then the two 64GB firmware names. A firmware name wins over its
        ' device's generic path only because of this order.
        If ComboBox1.SelectedItem = "ZUK Z1 FACTORY IMAGE" Then
            ' ExtractToDirectory throws InvalidDataException for a corrupt archive, which is
            ' reported before anything is flashed. Any other exception, such as an IOException
            ' because files from an earlier extraction already exist, is caught with no message,
            ' and the flash below still runs.
            Try
                IO.Compression.ZipFile.ExtractToDirectory(directoryd + rom, directoryd)
            Catch ex As IO.InvalidDataException
                MsgBox("The image is damaged!!! " & ex.Message)
                Exit Sub
            Catch


            End Try

            ' /k keeps the command window open after flash-all.bat and pause. Because Wait is
            ' True, Shell returns only when the user closes that window, so the click handler
            ' blocks until then.
            Shell("cmd.exe /kcd " + directoryd + " & flash-all.bat & pause", AppWinStyle.NormalFocus, True)
        ElseIf ComboBox1.SelectedItem = "CM OS 12.1 STOCK BOOTLOGO" Then
            Try
                ' Unpacks the boot logo files into "Factory_image\ZZ1\". The next two commands
                ' read emmc_appsboot.mbn and sbl1.mbn from that fixed folder.
                IO.Compression.ZipFile.ExtractToDirectory(directoryd + rom, directoryd)
            Catch ex As IO.InvalidDataException
                MsgBox("The image is damaged!!! " & ex.Message)
                Exit Sub
            Catch


            End Try
            ' Flashes the aboot partition first. /k keeps this window open, so with Wait True the
            ' sbl1 command below starts only after the user closes it.
            Shell("cmd.exe /kfastboot flash aboot Factory_image\ZZ1\emmc_appsboot.mbn", AppWinStyle.NormalFocus, True)
            ' Second partition write. The trailing exit closes this window by itself once fastboot
            ' returns, so the handler ends without waiting for the user.
            Shell("cmd.exe /kfastboot flash sbl1 Factory_image\ZZ1\sbl1.mbn & exit", AppWinStyle.NormalFocus, True)

        ElseIf Form1.ComboBox1.SelectedItem = "Nexus 4" Or Form1.ComboBox1.SelectedItem = "Nexus 5" Or Form1.ComboBox1.SelectedItem = "Nexus 6" Or Form1.ComboBox1.SelectedItem = "Nexus 6P" Or Form1.ComboBox1.SelectedItem = "Nexus 5X" Then
            ' Generic path for the five factory-image device names. It runs only for firmware that
            ' did not match the earlier firmware-specific branches.
            Try
                ' Unzips into directoryd; the tool copies below then target directoryd +
                ' directoryg, the folder this extraction is expected to create.
                IO.Compression.ZipFile.ExtractToDirectory(directoryd + rom, directoryd)
                ' Copies the program's own fastboot.exe and adb helpers, found relative to the
                ' working directory, into the unpacked folder. flash-all.bat runs after a cd
                ' there, so it can find them. The copies do not overwrite, so a second run on an
                ' already unpacked folder throws, and the bare Catch silently skips the remaining
                ' copies.
                My.Computer.FileSystem.CopyFile("fastboot.exe", directoryd + directoryg + "fastboot.exe")
                My.Computer.FileSystem.CopyFile("adb.exe", directoryd + directoryg + "adb.exe")
                My.Computer.FileSystem.CopyFile("AdbWinApi.dll", directoryd + directoryg + "AdbWinApi.dll")
                My.Computer.FileSystem.CopyFile("AdbWinUsbApi.dll", directoryd + directoryg + "AdbWinUsbApi.dll")
            Catch ex As IO.InvalidDataException
                MsgBox("The image is damaged!!! " & ex.Message)
                Exit Sub
            Catch


            End Try

            ' /c closes the window when the chain ends, but the pause waits for a key first. The
            ' wipe with fastboot -w runs before the cd, from the program's working directory.
            ' Commands joined by & run in order whether or not the previous one succeeded, so
            ' flash-all.bat runs even if the wipe fails.
            Shell("cmd.exe /cfastboot -w & cd " + directoryd + directoryg + " & flash-all.bat & pause", AppWinStyle.NormalFocus, True)

        ElseIf Form1.ComboBox1.SelectedItem = "OnePlus One" Then
            ' No extraction here. The zip path is handed to fastboot update after a wipe with
            ' fastboot -w. The path stays relative to the working directory because no cd comes
            ' first, and with & the update runs even if the wipe fails.
            Shell("cmd.exe /cfastboot -w & fastboot update " + directoryd + rom + " & pause & exit", AppWinStyle.NormalFocus, True)

        ElseIf ComboBox1.SelectedItem = "Oxygen OS 2.2.1" Or ComboBox1.SelectedItem = "Oxygen OS 3 007" Then
            ' Same pattern as the factory-image path, except the archive is unpacked and the tools
            ' copied straight into directoryd, with no subfolder.
            Try
                IO.Compression.ZipFile.ExtractToDirectory(directoryd + rom, directoryd)
                ' Non-overwriting copies into directoryd. On a repeat run the first copy that
                ' finds an existing file throws; the bare Catch hides it and the flash command
                ' still runs.
                My.Computer.FileSystem.CopyFile("fastboot.exe", directoryd + "fastboot.exe")
                My.Computer.FileSystem.CopyFile("adb.exe", directoryd + "adb.exe")
                My.Computer.FileSystem.CopyFile("AdbWinApi.dll", directoryd + "AdbWinApi.dll")
                My.Computer.FileSystem.CopyFile("AdbWinUsbApi.dll", directoryd + "AdbWinUsbApi.dll")
            Catch ex As IO.InvalidDataException
                MsgBox("The image is damaged!!! " & ex.Message)
                Exit Sub
            Catch


            End Try

            ' Wipes with fastboot -w from the working directory, then changes into directoryd and
            ' runs flash-all_64GB.bat, which the archive must unpack at the top of that folder.
            Shell("cmd.exe /cfastboot -w & cd " + directoryd + " & flash-all_64GB.bat & pause", AppWinStyle.NormalFocus, True)

        Else
            ' Reached when neither the firmware name nor Form1's device matches any flashing
            ' branch, for example a device added to Form3_Load without a case here. Nothing is
            ' extracted or run.
            MsgBox("error!!!")
        End If

    End Sub
End Class
