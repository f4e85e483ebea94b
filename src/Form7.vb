''' <summary>
''' Resets working folders under the current working directory to empty skeletons. Button1_Click
''' reads the item chosen in ComboBox1 and, for that root or for all four roots, recursively deletes
''' the folder if it exists, then recreates it with its empty per-device subfolders. After any
''' branch, the form shows a confirmation and closes itself. Everything stored under those roots is
''' lost, including images that Form8 downloads into Stock_recovery\&lt;code&gt;\. The empty
''' handlers for Load and SelectedIndexChanged do nothing, so all the work happens on the button
''' click.
''' </summary>
Public Class Form7
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' This guard exits before any deletion and skips Me.Close, so the form stays open for the
        ' user to pick again.
        If ComboBox1.SelectedItem = "" Then
            MsgBox("No item selected, please choose an item")
            Exit Sub
        End If
        ' Each branch matches the exact item text, so a literal here must equal the combo's entry
        ' character for character. An item that matches none of the five branches deletes nothing,
        ' shows no message and still reaches Me.Close.
        If ComboBox1.SelectedItem = "Drivers" Then
            ' Removes the folder and everything in it, if it is there. The path is relative to the
            ' current working directory.
            If My.Computer.FileSystem.DirectoryExists("Drivers") Then My.Computer.FileSystem.DeleteDirectory("Drivers", Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
            ' Drivers is rebuilt with no subfolders, unlike the other three roots.
            My.Computer.FileSystem.CreateDirectory("Drivers")
            ' The message comes only after the delete and every create have returned. If any call
            ' throws, for example on a file in use, the rest of the branch, this message and
            ' Me.Close are all skipped, and the root can be left partly deleted.
            MsgBox("Delete Complete!!")
        ElseIf ComboBox1.SelectedItem = "TWRP Recovery" Then
            ' The DirectoryExists check matters because DeleteDirectory throws on a missing
            ' folder. A first run, or a run after a manual removal, still goes straight on to
            ' rebuilding.
            If My.Computer.FileSystem.DirectoryExists("TWRP_recovery") Then My.Computer.FileSystem.DeleteDirectory("TWRP_recovery", Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
            ' CreateDirectory also creates missing parents, so this line brings back TWRP_recovery
            ' itself. The same 15 device codes appear under every root, and TWRP_recovery also has ZE,
            ' so keep the lists in step.
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\N6")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\N6P")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\OPO")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\OPT")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\OPX")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\OP3")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\OP3T")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\N5")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\N5X")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\ZZ1")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\ZZ2")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\ZZ2P")
            ' ZE exists only under TWRP_recovery; the Stock_recovery and Factory_image lists hold
            ' the other 15 codes.
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\ZE")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\N4")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\LP3")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\LM2")
            MsgBox("Delete Complete!!")
        ElseIf ComboBox1.SelectedItem = "Stock Reocvery" Then
            ' Form8 saves its downloads into Stock_recovery\OP3\, OP3T\, OPT\, OPX\, ZZ1\ and
            ' LP3\. It only builds those paths and does not create the folders, so these
            ' subfolders must stay in this list.
            If My.Computer.FileSystem.DirectoryExists("Stock_recovery") Then My.Computer.FileSystem.DeleteDirectory("Stock_recovery", Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\N6")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\N6P")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\OPO")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\OPT")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\OPX")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\OP3")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\OP3T")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\N5")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\N5X")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\ZZ1")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\ZZ2")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\ZZ2P")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\N4")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\LP3")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\LM2")
            MsgBox("Delete Complete!!")
        ElseIf ComboBox1.SelectedItem = "Factory Image" Then
            ' Factory_image lists ZZ2P before ZZ2. Each call makes an independent sibling folder,
            ' so the order does not matter, and the resulting set matches the other roots.
            If My.Computer.FileSystem.DirectoryExists("Factory_image") Then My.Computer.FileSystem.DeleteDirectory("Factory_image", Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
            My.Computer.FileSystem.CreateDirectory("Factory_image\N6")
            My.Computer.FileSystem.CreateDirectory("Factory_image\N6P")
            My.Computer.FileSystem.CreateDirectory("Factory_image\OPO")
            My.Computer.FileSystem.CreateDirectory("Factory_image\OPT")
            My.Computer.FileSystem.CreateDirectory("Factory_image\OPX")
            My.Computer.FileSystem.CreateDirectory("Factory_image\OP3")
            My.Computer.FileSystem.CreateDirectory("Factory_image\OP3T")
            My.Computer.FileSystem.CreateDirectory("Factory_image\N5")
            My.Computer.FileSystem.CreateDirectory("Factory_image\N5X")
            My.Computer.FileSystem.CreateDirectory("Factory_image\ZZ1")
            My.Computer.FileSystem.CreateDirectory("Factory_image\ZZ2P")
            My.Computer.FileSystem.CreateDirectory("Factory_image\ZZ2")
            My.Computer.FileSystem.CreateDirectory("Factory_image\N4")
            My.Computer.FileSystem.CreateDirectory("Factory_image\LP3")
            My.Computer.FileSystem.CreateDirectory("Factory_image\LM2")
            MsgBox("Delete Complete!!")
        ElseIf ComboBox1.SelectedItem = "All" Then
            ' All four deletes run before any folder is recreated. A folder that is missing is
            ' skipped, and recreated with the others.
            If My.Computer.FileSystem.DirectoryExists("Drivers") Then My.Computer.FileSystem.DeleteDirectory("Drivers", Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
            If My.Computer.FileSystem.DirectoryExists("TWRP_recovery") Then My.Computer.FileSystem.DeleteDirectory("TWRP_recovery", Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
            If My.Computer.FileSystem.DirectoryExists("Stock_recovery") Then My.Computer.FileSystem.DeleteDirectory("Stock_recovery", Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
            If My.Computer.FileSystem.DirectoryExists("Factory_image") Then My.Computer.FileSystem.DeleteDirectory("Factory_image", Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
            ' From here the branch repeats the three single-root lists one after another:
            ' TWRP_recovery, then Stock_recovery, then Factory_image, then Drivers. A code added
            ' to or removed from a single-root branch must be changed here too, or resetting
            ' everything will give a different layout from resetting one root.
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\N6")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\N6P")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\OPO")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\OPT")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\OPX")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\OP3")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\OP3T")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\N5")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\N5X")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\ZZ1")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\ZZ2")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\ZZ2P")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\ZE")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\N4")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\LP3")
            My.Computer.FileSystem.CreateDirectory("TWRP_recovery\LM2")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\N6")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\N6P")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\OPO")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\OPT")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\OPX")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\OP3")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\OP3T")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\N5")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\N5X")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\ZZ1")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\ZZ2")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\ZZ2P")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\N4")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\LP3")
            My.Computer.FileSystem.CreateDirectory("Stock_recovery\LM2")
            My.Computer.FileSystem.CreateDirectory("Factory_image\N6")
            My.Computer.FileSystem.CreateDirectory("Factory_image\N6P")
            My.Computer.FileSystem.CreateDirectory("Factory_image\OPO")
            My.Computer.FileSystem.CreateDirectory("Factory_image\OPT")
            My.Computer.FileSystem.CreateDirectory("Factory_image\OPX")
            My.Computer.FileSystem.CreateDirectory("Factory_image\OP3")
            My.Computer.FileSystem.CreateDirectory("Factory_image\OP3T")
            My.Computer.FileSystem.CreateDirectory("Factory_image\N5")
            My.Computer.FileSystem.CreateDirectory("Factory_image\N5X")
            My.Computer.FileSystem.CreateDirectory("Factory_image\ZZ1")
            My.Computer.FileSystem.CreateDirectory("Factory_image\ZZ2")
            My.Computer.FileSystem.CreateDirectory("Factory_image\ZZ2P")
            My.Computer.FileSystem.CreateDirectory("Factory_image\N4")
            My.Computer.FileSystem.CreateDirectory("Factory_image\LP3")
            My.Computer.FileSystem.CreateDirectory("Factory_image\LM2")
            ' Drivers is recreated last and empty, the same as in its own branch.
            My.Computer.FileSystem.CreateDirectory("Drivers")
            MsgBox("Delete Complete!!")
        End If
        ' Every path that passes the empty-selection guard closes the form here, whether or not a
        ' branch matched.
        Me.Close()
    End Sub

    Private Sub Form7_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Changing the selection has no effect by itself; the choice is only read when Button1 is
    ''' clicked.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged

    End Sub
End Class
