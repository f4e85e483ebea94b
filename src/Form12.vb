Imports System.Net
''' <summary>
''' Form12 turns the label currently chosen in Form3's list into a download address and a relative
''' save path, fetches that one file with a WebClient and closes itself once the transfer ends.
''' Control runs from Load, which picks the strings and starts the transfer, through any number of
''' DownloadProgressChanged events that move the bar and label, to a single DownloadFileCompleted
''' event that sets DialogResult and closes the window. rom and directoryd are shared across that
''' path: Load joins them to name the target file, and the completion handler joins them again to
''' find that file and delete it after a failure.
''' </summary>
Public Class Form12
    ''' <summary>
    ''' Each base URL ends with "/", so appending the optional subfolder and the file name yields a
    ''' well-formed address with no extra separator.
    ''' </summary>
    Dim cmlink As String = "https://builds.cyngn.com/factory/"
    ''' <summary>
    ''' glink is the base for the largest group: every branch whose label begins with N4, N5, N5X,
    ''' N6 or N6P uses it, as does the branch for an empty selection. The host is picked explicitly
    ''' in each branch of Load, not worked out from the label text, so a new entry must name its
    ''' base in its own branch.
    ''' </summary>
    Dim glink As String = "https://dl.google.com/dl/android/aosp/"
    ''' <summary>
    ''' basketlink is used by exactly four branches: the two entries saved to OP3 and OPT, the
    ''' factory image saved to ZZ1 and the STOCK BOOTLOGO entry. That last label opens with the same
    ''' words as the four cmlink entries, yet it takes basketlink and never sets nome, so its file
    ''' lies directly under this folder rather than in a subfolder.
    ''' </summary>
    Dim basketlink As String = "https://basketbuild.com/uploads/devs/obtelor/Stock_Firmware/"
    ''' <summary>
    ''' nome is emptied at each Load and only the CM OS branches set it, always to "bacon/". Every
    ''' other branch builds base &amp; "" &amp; rom, so those files sit directly under their base URL.
    ''' The window is shown again for each download, so an earlier CM OS download must not leave it set.
    ''' </summary>
    Dim nome As String = ""
    ''' <summary>
    ''' rom, directoryd and completelink are set only inside a matching branch. The selected text
    ''' has to be one of the labels below for them to hold a file name, folder and URL when the
    ''' download starts.
    ''' </summary>
    Dim rom As String
    ''' <summary>
    ''' Always a relative folder ending in a backslash, so that rom can be appended to it directly.
    ''' </summary>
    Dim directoryd As String
    ''' <summary>
    ''' completelink is read only once, when Load builds the Uri for the download. The completion
    ''' handler does not use it; it rebuilds the local path from directoryd and rom instead, so
    ''' those two must keep the values Load gave them until the download has ended.
    ''' </summary>
    Dim completelink As String
    ''' <summary>
    ''' WithEvents is what lets the Handles clauses below attach to this client. The download is
    ''' started from the UI thread, so WebClient raises its progress and completion events back on
    ''' that thread, and the handlers can set control properties directly.
    ''' </summary>
    WithEvents downloader As New WebClient

    ''' <summary>
    ''' Form3 here is the Visual Basic default instance, so the choice is read from that instance's
    ''' ComboBox1. Load runs once per window, so the selection is read only when the window opens;
    ''' changing the list afterwards does not affect a download already started.
    ''' </summary>
    Private Sub Form12_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        nome = ""
        ' Each test compares SelectedItem, typed Object, with a String literal through =, a
        ' late-bound comparison that Visual Basic accepts only with Option Strict Off. The chain
        ' stops at the first label that matches, so at most one branch assigns the fields. If none
        ' matches, rom, directoryd and completelink keep whatever values they already held, and a
        ' completelink of Nothing makes the New Uri call at the end of Load throw
        ' ArgumentNullException.
        If Form3.ComboBox1.SelectedItem = "CM OS 13 ZNH2KAS254" Then
            ' The four cmlink branches differ only in rom: each sets nome to the same subfolder
            ' and saves under Factory_image\OPO\. For this entry completelink is cmlink, then
            ' "bacon/", then this rom name, and the file is written to Factory_image\OPO\ followed
            ' by the same rom name.
            rom = "cm-13.1-ZNH2KAS254-bacon-signed-fastboot-d194f46bee.zip"
            nome = "bacon/"
            ' All four cmlink entries share the OPO save folder; their rom names all differ, so no
            ' two of them target the same file there.
            directoryd = "Factory_image\OPO\"
            ' The address is built from three parts, and the slash at the end of nome is what
            ' separates the subfolder from the file name; a nome without it would run the folder
            ' and rom together into one path segment.
            completelink = cmlink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "CM OS 13.1.2 ZNH2KAS3P0" Then
            rom = "cm-13.1.2-ZNH2KAS3P0-bacon-signed-fastboot-76d803f730.zip"
            nome = "bacon/"
            directoryd = "Factory_image\OPO\"
            completelink = cmlink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "CM OS 13 ZNH2KAS1KN" Then
            rom = "cm-13.1-ZNH2KAS1KN-bacon-signed-fastboot-a03c8dbbd0.zip"
            nome = "bacon/"
            directoryd = "Factory_image\OPO\"
            completelink = cmlink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "CM OS 12.1 YOG7DAS2K1" Then
            ' This is the only cmlink entry with a 12.1 label, yet it takes the same subfolder and
            ' the same OPO save folder as the 13.x entries above it.
            rom = "cm-12.1-YOG7DAS2K1-bacon-signed-fastboot-bed37f2e18.zip"
            nome = "bacon/"
            directoryd = "Factory_image\OPO\"
            completelink = cmlink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "Oxygen OS 3 007" Then
            ' The Stock_Firmware entries use basketlink with an empty nome. Here that is
            ' basketlink & "OnePlus3Oxygen_16_OTA_007_all.zip", saved under "Factory_image\OP3\".
            rom = "OnePlus3Oxygen_16_OTA_007_all.zip"
            directoryd = "Factory_image\OP3\"

            completelink = basketlink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "Oxygen OS 2.2.1" Then
            ' Unlike the 3 007 entry above, this one saves to Factory_image\OPT\, so the two
            ' Stock_Firmware images never share a folder. No basketlink branch assigns nome, so it
            ' keeps the empty value Load gave it at the start.
            rom = "OnePlus2Oxygen_14_OTA_011_all_1512111634_fastboot.zip"
            directoryd = "Factory_image\OPT\"

            completelink = basketlink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "ZUK Z1 FACTORY IMAGE" Then
            ' The basketlink group fills three save folders in all, OP3, OPT and ZZ1, with ZZ1
            ' taking two of the four entries under different file names.
            rom = "ZUK_Z1_FACTORY_IMAGE.zip"
            directoryd = "Factory_image\ZZ1\"

            completelink = basketlink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "CM OS 12.1 STOCK BOOTLOGO" Then
            rom = "STOCK_BOOT_LOGO.zip"
            ' This entry saves into the same ZZ1 folder as the ZUK Z1 image above. The two file
            ' names differ, so neither download replaces the other.
            directoryd = "Factory_image\ZZ1\"

            completelink = basketlink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N4 5.1.1 (LMY48T)" Then
            ' The N4 branches all follow one pattern: glink plus the rom name for the address and
            ' Factory_image\N4\ for the folder, so only the rom string changes from one to the
            ' next. Traced for this label, the target path is
            ' Factory_image\N4\occam-lmy48t-factory-c43c7cfd.zip.
            rom = "occam-lmy48t-factory-c43c7cfd.zip"
            directoryd = "Factory_image\N4\"

            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N4 5.1.1 (LMY48M)" Then
            rom = "occam-lmy48m-factory-791d6c4a.zip"
            directoryd = "Factory_image\N4\"

            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N4 5.1.1 (LMY48I)" Then
            rom = "occam-lmy48i-factory-f0ac517a.zip"
            directoryd = "Factory_image\N4\"

            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N4 5.1.1 (LMY47V)" Then
            rom = "occam-lmy47v-factory-85f8c9ff.zip"
            directoryd = "Factory_image\N4\"

            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N4 5.1.0 (LMY47O)" Then
            rom = "occam-lmy47o-factory-41497579.zip"
            directoryd = "Factory_image\N4\"

            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N4 5.0.1 (LRX22C)" Then
            rom = "occam-lrx22c-factory-3657b013.zip"
            directoryd = "Factory_image\N4\"

            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N4 5.0 (LRX21T)" Then
            rom = "occam-lrx21t-factory-96341e4d.zip"
            directoryd = "Factory_image\N4\"

            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N4 4.4.4 (KTU84P)" Then
            rom = "occam-ktu84p-factory-2373a541.zip"
            directoryd = "Factory_image\N4\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N4 4.4.3 (KTU84L)" Then
            rom = "occam-ktu84l-factory-6e75c072.zip"
            directoryd = "Factory_image\N4\"

            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N4 4.4.2 (KOT49H)" Then
            rom = "occam-kot49h-factory-e859c810.zip"
            directoryd = "Factory_image\N4\"

            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N4 4.4 (KRT16S)" Then
            rom = "occam-krt16s-factory-3fb36835.zip"
            directoryd = "Factory_image\N4\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N4 4.3 (JWR66Y)" Then
            rom = "occam-jwr66y-factory-2b869d2f.zip"
            directoryd = "Factory_image\N4\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N4 4.2.2 (JDQ39)" Then
            rom = "occam-jdq39-factory-5880aa93.zip"
            directoryd = "Factory_image\N4\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5 6.0.1 (M4B30X)" Then
            ' From here the N5 branches follow the same pattern as N4, with rom names that share
            ' one prefix and Factory_image\N5\ as the folder. A label must match character for
            ' character, so an entry copied from another group needs its label, rom and folder
            ' changed together.
            rom = "hammerhead-m4b30x-factory-10cfaa5c.zip"
            directoryd = "Factory_image\N5\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5 6.0.1 (MOB31E)" Then
            rom = "hammerhead-mob31e-factory-90504514.zip"
            directoryd = "Factory_image\N5\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5 6.0.1 (MOB30Y)" Then
            rom = "hammerhead-mob30y-factory-5bea6457.zip"
            directoryd = "Factory_image\N5\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5 6.0.1 (MOB30P)" Then
            rom = "hammerhead-mob30p-factory-8d36be0c.zip"
            directoryd = "Factory_image\N5\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5 6.0.1 (MOB30M)" Then
            rom = "hammerhead-mob30m-factory-af019693.zip"
            directoryd = "Factory_image\N5\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5 6.0.1 (MOB30H)" Then
            rom = "hammerhead-mob30h-factory-2c178ff7.zip"
            directoryd = "Factory_image\N5\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5 6.0.1 (MOB30D)" Then
            rom = "hammerhead-mob30d-factory-43d1482d.zip"
            directoryd = "Factory_image\N5\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5 6.0.1 (MMB29X)" Then
            rom = "hammerhead-mmb29x-factory-9ebfbf54.zip"
            directoryd = "Factory_image\N5\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5 6.0.1 (MMB29V)" Then
            rom = "hammerhead-mmb29v-factory-7f1b9c7e.zip"
            directoryd = "Factory_image\N5\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5 6.0.1 (MMB29Q)" Then
            rom = "hammerhead-mmb29q-factory-27d8a4a5.zip"
            directoryd = "Factory_image\N5\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5 6.0.1 (MMB29S)" Then
            rom = "hammerhead-mmb29s-factory-82c3474f.zip"
            directoryd = "Factory_image\N5\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5 6.0.1 (MMB29K)" Then
            rom = "hammerhead-mmb29k-factory-e5796b14.zip"
            directoryd = "Factory_image\N5\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5 6.0.0 (MRA58N)" Then
            rom = "hammerhead-mra58n-factory-30da525d.zip"
            directoryd = "Factory_image\N5\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5 6.0.0 (MRA58K)" Then
            rom = "hammerhead-mra58k-factory-ccbc4611.zip"
            directoryd = "Factory_image\N5\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5 5.1.1 (LMY48M)" Then
            rom = "hammerhead-lmy48m-factory-e01ca3b7.zip"
            directoryd = "Factory_image\N5\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5 5.1.1 (LMY48I)" Then
            rom = "hammerhead-lmy48i-factory-67766277.zip"
            directoryd = "Factory_image\N5\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5 5.1.1 (LMY48B)" Then
            rom = "hammerhead-lmy48b-factory-e90640d2.zip"
            directoryd = "Factory_image\N5\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5 5.1.0 (LMY47I)" Then
            rom = "hammerhead-lmy47i-factory-f1734da1.zip"
            directoryd = "Factory_image\N5\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5 5.1.0 (LMY47D)" Then
            rom = "hammerhead-lmy47d-factory-7df990ed.zip"
            directoryd = "Factory_image\N5\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5 5.0.1 (LRX22C)" Then
            rom = "hammerhead-lrx22c-factory-3b22f481.zip"
            directoryd = "Factory_image\N5\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5 5.0 (LRX21O)" Then
            rom = "hammerhead-lrx21o-factory-56a09d43.zip"
            directoryd = "Factory_image\N5\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5 4.4.4 (KTU84P)" Then
            rom = "hammerhead-ktu84p-factory-1f5f26b1.zip"
            directoryd = "Factory_image\N5\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5 4.4.3 (KTU84M)" Then
            rom = "hammerhead-ktu84m-factory-9c4610fb.zip"
            directoryd = "Factory_image\N5\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5 4.4.2 (KOT49H)" Then
            rom = "hammerhead-kot49h-factory-3c5d358b.zip"
            directoryd = "Factory_image\N5\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5 4.4 (KRT16M)" Then
            rom = "hammerhead-krt16m-factory-fb4041cc.zip"
            directoryd = "Factory_image\N5\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 7.1.1 (N6F26Q)" Then
            ' The N6 branches save to Factory_image\N6\. They are not in build order, since NBD90Z
            ' below sits between two 6.0.1 entries, but the order has no effect because each label
            ' can match only its own test.
            rom = "shamu-n6f26q-factory-460b565b.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 7.0.0 (NBD91X)" Then
            rom = "shamu-nbd91x-factory-f653ffea.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 7.0.0 (NBD91U)" Then
            rom = "shamu-nbd91u-factory-1aca1562.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 7.0.0 (NBD91S)" Then
            rom = "shamu-nbd91s-factory-b0844cc7.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 7.0.0 (NBD91P)" Then
            rom = "shamu-nbd91p-factory-987282ff.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 6.0.1 (MOB31K)" Then
            rom = "shamu-mob31k-factory-49a4de6b.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 6.0.1 (MMB31C)" Then
            rom = "shamu-mmb31c-factory-dd075f34.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 7.0.0 (NBD90Z)" Then
            rom = "shamu-nbd90z-factory-92e7bb05.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 6.0.1 (MOB31H)" Then
            rom = "shamu-mob31h-factory-5ef08d52.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 6.0.1 (MMB30Y)" Then
            rom = "shamu-mmb30y-factory-95eac974.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 6.0.1 (MOB31E)" Then
            rom = "shamu-mob31e-factory-051e2d25.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 6.0.1 (MMB30W)" Then
            rom = "shamu-mmb30w-factory-9a710d33.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 6.0.1 (MOB30W)" Then
            rom = "shamu-mob30w-factory-21715256.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 6.0.1 (MMB30R)" Then
            rom = "shamu-mmb30r-factory-d5878426.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 6.0.1 (MOB30O)" Then
            rom = "shamu-mob30o-factory-5d20bd38.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 6.0.1 (MMB30K)" Then
            rom = "shamu-mmb30k-factory-3db93497.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 6.0.1 (MOB30M)" Then
            rom = "shamu-mob30m-factory-e0a74382.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 6.0.1 (MMB30J)" Then
            rom = "shamu-mmb30j-factory-dc940f6b.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 6.0.1 (MOB30I)" Then
            rom = "shamu-mob30i-factory-3692dac3.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 6.0.1 (MMB30G)" Then
            rom = "shamu-mmb30g-factory-d5d540ed.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 6.0.1 (MOB30D)" Then
            rom = "shamu-mob30d-factory-df7014f9.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 6.0.1 (MMB29X)" Then
            rom = "shamu-mmb29x-factory-64449878.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 6.0.1 (MMB29V)" Then
            rom = "shamu-mmb29v-factory-eb823e76.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 6.0.1 (MMB29Q)" Then
            rom = "shamu-mmb29q-factory-b6c05f68.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 6.0.1 (MMB29S)" Then
            rom = "shamu-mmb29s-factory-a593f97c.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 6.0.1 (MMB29K)" Then
            rom = "shamu-mmb29k-factory-374c4c6a.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 6.0.0 (MRA58X)" Then
            rom = "shamu-mra58x-factory-9a184014.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 6.0.0 (MRA58R)" Then
            rom = "shamu-mra58r-factory-0c3e2d0b.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 6.0.0 (MRA58N)" Then
            rom = "shamu-mra58n-factory-330ade99.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 6.0.0 (MRA58K)" Then
            rom = "shamu-mra58k-factory-0c8cee76.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 5.1.1 (LMY48Y)" Then
            rom = "shamu-lmy48y-factory-505ed306.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 5.1.1 (LMY48X)" Then
            rom = "shamu-lmy48x-factory-2bf8d6fd.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 5.1.1 (LMY48W)" Then
            rom = "shamu-lmy48w-factory-403fe322.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 5.1.1 (LMY48T)" Then
            rom = "shamu-lmy48t-factory-afc4b8b7.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 5.1.1 (LMY48M)" Then
            rom = "shamu-lmy48m-factory-25210911.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 5.1.1 (LMY48I)" Then
            rom = "shamu-lmy48i-factory-70635eea.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 5.1.0 (LMY47I)" Then
            rom = "shamu-lmy47i-factory-3a0545d8.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 5.1.0 (LMY47E)" Then
            rom = "shamu-lmy47e-factory-9aeac3ca.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 5.1.0 (LMY47D)" Then
            rom = "shamu-lmy47d-factory-228e9d64.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 5.0.1 (LRX22C)" Then
            rom = "shamu-lrx22c-factory-2b930c37.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6 5.0 (LRX21O)" Then
            rom = "shamu-lrx21o-factory-ef423ec5.zip"
            directoryd = "Factory_image\N6\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5X 7.1.1 (N4F26I)" Then
            rom = "bullhead-n4f26i-factory-03896e0a.zip"
            directoryd = "Factory_image\N5X\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5X 7.1.1 (NMF26F)" Then
            rom = "bullhead-nmf26f-factory-7ad6b52c.zip"
            directoryd = "Factory_image\N5X\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5X 7.0.0 (NRD91P)" Then
            rom = "bullhead-nrd91p-factory-3fd99923.zip"
            directoryd = "Factory_image\N5X\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5X 7.0.0 (N5D91L)" Then
            rom = "bullhead-n5d91l-factory-7151a923.zip"
            directoryd = "Factory_image\N5X\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5X 7.0.0 (NRD91N)" Then
            rom = "bullhead-nrd91n-factory-7a2e3942.zip"
            directoryd = "Factory_image\N5X\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5X 7.0.0 (NBD90W)" Then
            rom = "bullhead-nbd90w-factory-d2f11c5f.zip"
            directoryd = "Factory_image\N5X\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5X 7.0.0 (NRD90S)" Then
            rom = "bullhead-nrd90s-factory-d6bf1f56.zip"
            directoryd = "Factory_image\N5X\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5X 7.0.0 (NRD90R)" Then
            rom = "bullhead-nrd90r-factory-dc60b38f.zip"
            directoryd = "Factory_image\N5X\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5X 7.0.0 (NRD90M)" Then
            rom = "bullhead-nrd90m-factory-61495c8b.zip"
            directoryd = "Factory_image\N5X\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5X 6.0.1 (MTC20K)" Then
            rom = "bullhead-mtc20k-factory-4a950470.zip"
            directoryd = "Factory_image\N5X\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5X 6.0.1 (MTC20F)" Then
            rom = "bullhead-mtc20f-factory-fa466167.zip"
            directoryd = "Factory_image\N5X\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5X 6.0.1 (MTC19Z)" Then
            rom = "bullhead-mtc19z-factory-953a60d3.zip"
            directoryd = "Factory_image\N5X\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5X 6.0.1 (MTC19V)" Then
            rom = "bullhead-mtc19v-factory-61de3a6f.zip"
            directoryd = "Factory_image\N5X\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5X 6.0.1 (MTC19T)" Then
            rom = "bullhead-mtc19t-factory-dea1dfba.zip"
            directoryd = "Factory_image\N5X\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5X 6.0.1 (MHC19Q)" Then
            rom = "bullhead-mhc19q-factory-2e43836c.zip"
            directoryd = "Factory_image\N5X\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5X 6.0.1 (MHC19J)" Then
            rom = "bullhead-mhc19j-factory-8083681d.zip"
            directoryd = "Factory_image\N5X\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5X 6.0.1 (MMB29V)" Then
            rom = "bullhead-mmb29v-factory-09b6d3d2.zip"
            directoryd = "Factory_image\N5X\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5X 6.0.1 (MMB29Q)" Then
            rom = "bullhead-mmb29q-factory-f8228950.zip"
            directoryd = "Factory_image\N5X\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5X 6.0.1 (MMB29P)" Then
            rom = "bullhead-mmb29p-factory-806ea72b.zip"
            directoryd = "Factory_image\N5X\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5X 6.0.1 (MMB29K)" Then
            rom = "bullhead-mmb29k-factory-c3b91ce3.zip"
            directoryd = "Factory_image\N5X\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5X 6.0.0 (MDB08M)" Then
            rom = "bullhead-mdb08m-factory-9f8fb666.zip"
            directoryd = "Factory_image\N5X\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5X 6.0.0 (MDB08L)" Then
            rom = "bullhead-mdb08l-factory-69995ae9.zip"
            directoryd = "Factory_image\N5X\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5X 6.0.0 (MDB08I)" Then
            rom = "bullhead-mdb08i-factory-329f6582.zip"
            directoryd = "Factory_image\N5X\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N5X 6.0.0 (MDA89E)" Then
            rom = "bullhead-mda89e-factory-d716b566.zip"
            directoryd = "Factory_image\N5X\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6P 7.1.1 (N4F26J)" Then
            rom = "angler-n4f26j-factory-01874fd6.zip"
            directoryd = "Factory_image\N6P\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6P 7.1.1 (N4F26I)" Then
            rom = "angler-n4f26i-factory-ff60a465.zip"
            directoryd = "Factory_image\N6P\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6P 7.0.0 (NBD91K)" Then
            rom = "angler-nbd91k-factory-6f206c95.zip"
            directoryd = "Factory_image\N6P\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6P 7.0.0 (NBD90X)" Then
            rom = "angler-nbd90x-factory-4e17ed23.zip"
            directoryd = "Factory_image\N6P\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6P 7.0.0 (NRD90U)" Then
            rom = "angler-nrd90u-factory-7c9b6a2b.zip"
            directoryd = "Factory_image\N6P\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6P 7.0.0 (NRD90T)" Then
            rom = "angler-nrd90t-factory-75edc1f7.zip"
            directoryd = "Factory_image\N6P\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6P 6.0.1 (MTC20L)" Then
            rom = "angler-mtc20l-factory-b7864fdb.zip"
            directoryd = "Factory_image\N6P\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6P 6.0.1 (MTC20F)" Then
            rom = "angler-mtc20f-factory-4355fe06.zip"
            directoryd = "Factory_image\N6P\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6P 6.0.1 (MTC19X)" Then
            rom = "angler-mtc19x-factory-ee8f6cd9.zip"
            directoryd = "Factory_image\N6P\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6P 6.0.1 (MTC19V)" Then
            rom = "angler-mtc19v-factory-b322694c.zip"
            directoryd = "Factory_image\N6P\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6P 6.0.1 (MTC19T)" Then
            rom = "angler-mtc19t-factory-095027d5.zip"
            directoryd = "Factory_image\N6P\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6P 6.0.1 (MHC19Q)" Then
            rom = "angler-mhc19q-factory-e49fbdfd.zip"
            directoryd = "Factory_image\N6P\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6P 6.0.1 (MHC19I)" Then
            rom = "angler-mhc19i-factory-545ef106.zip"
            directoryd = "Factory_image\N6P\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6P 6.0.1 (MMB29V)" Then
            rom = "angler-mmb29v-factory-17366b60.zip"
            directoryd = "Factory_image\N6P\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6P 6.0.1 (MMB29Q)" Then
            rom = "angler-mmb29q-factory-24a6e02f.zip"
            directoryd = "Factory_image\N6P\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6P 6.0.1 (MMB29P)" Then
            rom = "angler-mmb29p-factory-ba26af97.zip"
            directoryd = "Factory_image\N6P\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6P 6.0.1 (MMB29M)" Then
            rom = "angler-mmb29m-factory-616cf265.zip"
            directoryd = "Factory_image\N6P\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6P 6.0.0 (MMB29N)" Then
            rom = "angler-mmb29n-factory-63f8243f.zip"
            directoryd = "Factory_image\N6P\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6P 6.0.0 (MDB08M)" Then
            rom = "angler-mdb08m-factory-5690aabf.zip"
            directoryd = "Factory_image\N6P\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6P 6.0.0 (MDB08L)" Then
            rom = "angler-mdb08l-factory-bb060be5.zip"
            directoryd = "Factory_image\N6P\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6P 6.0.0 (MDB08K)" Then
            rom = "angler-mdb08k-factory-46550886.zip"
            directoryd = "Factory_image\N6P\"
            completelink = glink & nome & rom
        ElseIf Form3.ComboBox1.SelectedItem = "N6P 6.0.0 (MDA89D)" Then
            rom = "angler-mda89d-factory-9f001626.zip"
            directoryd = "Factory_image\N6P\"
            completelink = glink & nome & rom

        ElseIf Form3.ComboBox1.SelectedItem = "" Then
            rom = ""
            directoryd = ""
            completelink = glink & nome & rom

        ElseIf Form3.ComboBox1.SelectedItem = "" Then

        End If


        ' DownloadFileAsync returns at once, so Load finishes and the window appears while the
        ' file is still arriving. The target is directoryd & rom, a path relative to the process's
        ' current directory. The folder is not created here, so it has to exist already. Every
        ' folder string ends with a backslash, so the join needs no separator: "Factory_image\N5\"
        ' & "hammerhead-mra58n-factory-30da525d.zip" gives
        ' "Factory_image\N5\hammerhead-mra58n-factory-30da525d.zip".
        downloader.DownloadFileAsync(New Uri(completelink), directoryd & rom)
    End Sub
    ''' <summary>
    ''' ProgressPercentage runs from 0 to 100, which matches the bar's default Minimum of 0 and
    ''' Maximum of 100. The designer leaves both unchanged, so changing the range there would mean
    ''' scaling the value here.
    ''' </summary>
    Private Sub downloader_DownloadProgressChanged(ByVal sender As Object, ByVal e As DownloadProgressChangedEventArgs) Handles downloader.DownloadProgressChanged
        ' The bar is updated before the label because the next statement builds its text from
        ' ProgressBar1.Value, not from e; with the two lines swapped the label would trail the bar
        ' by one event. A percentage outside the bar's Minimum to Maximum range would make this
        ' setter throw ArgumentOutOfRangeException.
        ProgressBar1.Value = e.ProgressPercentage
        ' For a percentage of 42 the label reads "42 %". Label2 is AutoSize with its left edge
        ' fixed over the middle of the bar, so longer text grows to the right rather than staying
        ' centred.
        Label2.Text = ProgressBar1.Value & " %"
    End Sub
    ''' <summary>
    ''' WebClient raises this event once, whether the download finished, failed or was cancelled.
    ''' This handler closes the window in all three cases. A failed download is reported, and what
    ''' it left is deleted so that a later flash does not take it for the image; Abort tells Form3
    ''' to flash nothing.
    ''' </summary>
    Private Sub downloader_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles downloader.DownloadFileCompleted
        ' This reset runs on every completion, before the result is examined, so the bar is back
        ' at 0 whether the message box below appears or the window simply closes.
        ProgressBar1.Value = 0
        ' Only e.Error decides between the two outcomes; any exception carried by the event sends
        ' the handler down the failure path.
        If e.Error IsNot Nothing Then
            ' MsgBox is modal, so the handler stops here until the message is dismissed; only then
            ' is the partial file removed and the window closed. The text shown is the fixed
            ' prefix followed by the exception's own Message.
            MsgBox("Download Failed!!! " & e.Error.Message)
            ' The path is rebuilt from the same directoryd and rom that Load joined for
            ' DownloadFileAsync, so it names the file the failed download was writing. Being
            ' relative, it resolves against the current directory at the time of this call.
            If IO.File.Exists(directoryd & rom) Then IO.File.Delete(directoryd & rom)
            ' If the window was opened with ShowDialog, the value set here is what ShowDialog
            ' returns to its caller once the window closes.
            Me.DialogResult = DialogResult.Abort
        Else
            ' OK is set only when the event carries no error, the one outcome in which the file at
            ' directoryd & rom was written without a reported failure.
            Me.DialogResult = DialogResult.OK
        End If
        ' The form has no border, title bar or close box, so this call is the usual way the window
        ' goes away.
        Me.Close()
    End Sub

End Class
