' Downloads one image file chosen from two other forms. Load reads the device picked in Form1's
' ComboBox1 to set a local subfolder, and the entry picked in Form2's ComboBox1 to set a file
' name. It then starts an asynchronous download of that file from a fixed remote base address into
' the subfolder. The progress handler drives the bar and label, and the completion handler sets
' DialogResult and closes the form. The recovery and directory fields are set in Load and read
' again at completion, so both handlers depend on Load having run first.
Imports System.Net

Public Class Form10
    ''' <summary>
    ''' Image file name, used both as the last segment of the download address and as the local file
    ''' name. It stays Nothing if Form2's selection matches no branch in Load.
    ''' </summary>
    Dim recovery As String
    ''' <summary>
    ''' Base address that the file name is appended to with no separator, so it must keep its
    ''' trailing slash.
    ''' </summary>
    Dim githublink As String = "https://github.com/obtelor/TOOL_ALL_IN_ONE_files/raw/master/TWRP/"
    ''' <summary>
    ''' Relative folder ending in a backslash, joined directly to the file name and resolved against
    ''' the process's current directory. If no device branch matches it stays Nothing, and since
    ''' Nothing &amp; recovery is just recovery, the file then lands in the current directory
    ''' itself.
    ''' </summary>
    Dim directory As String
    ''' <summary>
    ''' WithEvents lets the Handles clauses below attach to this instance. One client is created per
    ''' form, so each form runs a single download.
    ''' </summary>
    Private WithEvents downloader As New WebClient
    Private Sub Form10_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' SelectedItem is an Object compared with a string. In VB, Nothing equals "", so having no
        ' selection at all also takes this branch.
        If Form1.ComboBox1.SelectedItem = "" Then
            MsgBox("No phone selected!!")
            ' Closing from Load followed by Exit Sub keeps the download call at the end of Load
            ' from running.
            Me.Close()
            Exit Sub
        End If
        ' Maps the displayed device text to its subfolder. Matching is exact, case and spacing
        ' included, so an item added to Form1's list also needs a branch here.
        If Form1.ComboBox1.SelectedItem = "OnePlus 3" Then
            directory = "TWRP_recovery\OP3\"
        ElseIf Form1.ComboBox1.SelectedItem = "OnePlus 3T" Then
            directory = "TWRP_recovery\OP3T\"
        ElseIf Form1.ComboBox1.SelectedItem = "OnePlus X" Then
            directory = "TWRP_recovery\OPX\"
        ElseIf Form1.ComboBox1.SelectedItem = "OnePlus Two" Then
            directory = "TWRP_recovery\OPT\"
        ElseIf Form1.ComboBox1.SelectedItem = "OnePlus One" Then
            directory = "TWRP_recovery\OPO\"
        ElseIf Form1.ComboBox1.SelectedItem = "ZUK Z1" Then
            directory = "TWRP_recovery\ZZ1\"
        ElseIf Form1.ComboBox1.SelectedItem = "ZUK Z2" Then
            directory = "TWRP_recovery\ZZ2\"
        ElseIf Form1.ComboBox1.SelectedItem = "ZUK Z2 PRO" Then
            directory = "TWRP_recovery\ZZ2P\"
        ElseIf Form1.ComboBox1.SelectedItem = "ZUK Edge" Then
            directory = "TWRP_recovery\ZE\"
        ElseIf Form1.ComboBox1.SelectedItem = "Nexus 6P" Then
            directory = "TWRP_recovery\N6P\"
        ElseIf Form1.ComboBox1.SelectedItem = "Nexus 5X" Then
            directory = "TWRP_recovery\N5X\"
        ElseIf Form1.ComboBox1.SelectedItem = "Nexus 6" Then
            directory = "TWRP_recovery\N6\"
        ElseIf Form1.ComboBox1.SelectedItem = "Nexus 4" Then
            directory = "TWRP_recovery\N4\"
        ElseIf Form1.ComboBox1.SelectedItem = "Nexus 5" Then
            directory = "TWRP_recovery\N5\"
        ElseIf Form1.ComboBox1.SelectedItem = "LeEco Le Pro 3" Then
            directory = "TWRP_recovery\LP3\"
        ElseIf Form1.ComboBox1.SelectedItem = "LeEco Le Max 2" Then
            directory = "TWRP_recovery\LM2\"
        End If
        ' The device and the image are checked separately. Nothing here confirms that the chosen
        ' image belongs to the chosen device's folder.
        If Form2.ComboBox1.SelectedItem = "" Then
            MsgBox("No recovery selected!!!")
            Me.Close()
            Exit Sub
        End If
        ' Maps the displayed entry to a file name. Most entries swap spaces for hyphens and add
        ' ".img", but several do not, such as the "Marlo" entry ending in "-G" and the "CN LM2"
        ' entry dropping "CN". The table therefore cannot be replaced by a string rule. Unmatched
        ' text leaves recovery Nothing, so the address becomes the base alone.
        If Form2.ComboBox1.SelectedItem = "TWRP 3.1.0 OPO" Then
            recovery = "TWRP-3.1.0-OPO.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.2 OPO" Then
            recovery = "TWRP-3.0.2-OPO.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 2.8.7 OPO" Then
            recovery = "TWRP-2.8.7-OPO.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.1.0 OP3" Then
            recovery = "TWRP-3.1.0-OP3.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.2 OP3" Then
            recovery = "TWRP-3.0.2-OP3.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.2-1.28 OP3" Then
            recovery = "TWRP-3.0.2-1.28-OP3.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.2 OP3 Marlo" Then
            recovery = "TWRP-3.0.2-OP3-G.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.1.0 OP3T" Then
            recovery = "TWRP-3.1.0-OP3T.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.2-1 OP3T" Then
            recovery = "TWRP-3.0.2-1-OP3T.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.2-0 OP3T" Then
            recovery = "TWRP-3.0.2-0-OP3T.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.3-0 OP3T" Then
            recovery = "TWRP-3.0.3-0-OP3T.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.1.0 OPT" Then
            recovery = "TWRP-3.1.0-OPT.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.2 OPT Hybrid" Then
            recovery = "TWRP-3.0.2-OPT-Hybrid.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.2 OPT" Then
            recovery = "TWRP-3.0.2-OPT.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.1 by KLR OPT" Then
            recovery = "TWRP-3.0.1-OPT-quillmaker.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.0 OPT" Then
            recovery = "TWRP-3.0.0-OPT.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0 by KM OPT" Then
            recovery = "TWRP-3.0.K-OPT.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 2.8.7 OPT" Then
            recovery = "TWRP-2.8.7-OPT.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.1.0 OPX" Then
            recovery = "TWRP-3.1.0-OPX.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.3 OPX" Then
            recovery = "TWRP-3.0.3-OPX.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.2 OPX" Then
            recovery = "TWRP-3.0.2-OPX.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.0 OPX" Then
            recovery = "TWRP-3.0.0-OPX.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.2 GS ZE" Then
            recovery = "TWRP-3.0.2-GS-ZE.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.2 GZ ZE" Then
            recovery = "TWRP-3.0.2-GZ-ZE.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.1.0 ZZ2" Then
            recovery = "TWRP-3.1.0-ZZ2.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.2 ZZ2" Then
            recovery = "TWRP-3.0.2-ZZ2.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.3 EDL ZZ2" Then
            recovery = "TWRP-3.0.3-EDL-ZZ2.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.3 OFFICIAL ZZ2" Then
            recovery = "TWRP-3.0.3-ZZ2.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.2 ZZ2P" Then
            recovery = "TWRP-3.0.2-ZZ2P.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.1.0 ZZ1" Then
            recovery = "TWRP-3.1.0-ZZ1.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.2 OFFICIAL ZZ1" Then
            recovery = "TWRP-3.0.2-ZZ1-O.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.2 ZZ1" Then
            recovery = "TWRP-3.0.2-ZZ1.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.0 ZZ1" Then
            recovery = "TWRP-3.0.0-ZZ1.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 2.8.7 ZZ1" Then
            recovery = "TWRP-2.8.7-ZZ1.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.0 CN LP3" Then
            recovery = "TWRP-3.0.0-CN-LP3.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.2 GS LP3" Then
            recovery = "TWRP-3.0.2-GS-LP3.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.1.0 CN LM2" Then
            recovery = "TWRP-3.1.0-LM2.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.1.0 N4" Then
            recovery = "TWRP-3.1.0-N4.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.2 N4" Then
            recovery = "TWRP-3.0.2-N4.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 2.8.7 N4" Then
            recovery = "TWRP-2.8.7-N4.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 2.6.3 N4" Then
            recovery = "TWRP-2.6.3-N4.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.1.0 N5" Then
            recovery = "TWRP-3.1.0-N5.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.3 N5" Then
            recovery = "TWRP-3.0.3-N5.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.2 N5" Then
            recovery = "TWRP-3.0.2-N5.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 2.8.7 N5" Then
            recovery = "TWRP-2.8.7-N5.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 2.6.3 N5" Then
            recovery = "TWRP-2.6.3-N5.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.2 N5 CAF" Then
            recovery = "TWRP-3.0.2-N5-C.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.1.0 N6" Then
            recovery = "TWRP-3.1.0-N6.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.3 N6" Then
            recovery = "TWRP-3.0.3-N6.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.2 N6" Then
            recovery = "TWRP-3.0.2-N6.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 2.8.7 N6" Then
            recovery = "TWRP-2.8.7-N6.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.1.0 N5X" Then
            recovery = "TWRP-3.1.0-N5X.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.2 N5X" Then
            recovery = "TWRP-3.0.2-N5X.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 2.8.7 N5X" Then
            recovery = "TWRP-2.8.7-N5X.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.1.0 N6P" Then
            recovery = "TWRP-3.1.0-N6P.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.3 N6P" Then
            recovery = "TWRP-3.0.3-N6P.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 3.0.2 N6P" Then
            recovery = "TWRP-3.0.2-N6P.img"
        ElseIf Form2.ComboBox1.SelectedItem = "TWRP 2.8.7 N6P" Then
            recovery = "TWRP-2.8.7-N6P.img"
        End If
        ' Both targets are built by plain concatenation. For example, if directory is
        ' "TWRP_recovery\N5\" and recovery is "TWRP-3.1.0-N5.img", the file goes to
        ' TWRP_recovery\N5\TWRP-3.1.0-N5.img under the current directory. The call returns at
        ' once, so Load ends and the form shows while the transfer runs. Because the call is made
        ' on the UI thread, WebClient raises its events there, and the handlers can update
        ' controls directly.
        downloader.DownloadFileAsync(New Uri(githublink & recovery), directory & recovery)

    End Sub

    ''' <summary>
    ''' Raised repeatedly during the transfer. It only updates the display and has no effect on the
    ''' download itself.
    ''' </summary>
    Private Sub downloader_DownloadProgressChanged(sender As Object, e As System.Net.DownloadProgressChangedEventArgs) Handles downloader.DownloadProgressChanged
        ' ProgressPercentage runs from 0 to 100. The bar's range must cover that, or this
        ' assignment raises ArgumentOutOfRangeException.
        ProgressBar1.Value = e.ProgressPercentage
        ' The label reads the value back from the bar, so a progress of 42 shows as "42 %".
        Label2.Text = ProgressBar1.Value & " %"
    End Sub

    Private Sub downloader_DownloadFileCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs) Handles downloader.DownloadFileCompleted
        ' This event fires on success, failure and cancellation alike, and the form closes in each
        ' case. A failed download is reported, and what it left is deleted so that a later flash does
        ' not take it for the image; Abort tells Form2 to flash nothing.
        ProgressBar1.Value = 0
        ' Only e.Error is checked. Any non-null error, whether from the network or from writing
        ' the local file, takes this path.
        If e.Error IsNot Nothing Then
            MsgBox("Download Failed!!! " & e.Error.Message)
            ' The path is rebuilt exactly as in the download call, so it names the same file that
            ' was written.
            If IO.File.Exists(directory & recovery) Then IO.File.Delete(directory & recovery)
            Me.DialogResult = DialogResult.Abort
        Else
            ' On success the file stays at directory & recovery for whatever runs after this
            ' dialog returns OK.
            Me.DialogResult = DialogResult.OK
        End If
        ' The form has no border or close button, so it closes itself here, or in Load when either
        ' check there exits early and no download starts.
        Me.Close()
    End Sub
End Class
