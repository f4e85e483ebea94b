''' <summary>
''' Unlocks the bootloader of a ZUK Z2, Z2 PRO or Edge with the unlock image that the owner got for
''' the phone: flashes it to the unlock partition, then runs oem unlock-go.
''' </summary>
Public Class Form13
    Dim virgolette As String = """"

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Only the extension is checked, lowercased so that UNLOCK.IMG also passes; a path with no
        ' extension gives an empty string and is refused.
        If IO.Path.GetExtension(TextBox1.Text).ToLower <> ".img" Then
            MsgBox("You can only flash .img file")
            Exit Sub
        End If
        ' Clicking Form1's Check first refreshes Label1, and the branches below compare its exact
        ' text.
        Form1.Button14.PerformClick()
        ' The phone is already in fastboot mode, so nothing is needed before the flash.
        If Form1.Label1.Text = "Fastboot device ready" Then
        ElseIf Form1.Label1.Text = "Adb device ready" Or Form1.Label1.Text = "Adb device recovery" Then
            ' Form17 is modal and leaves its answer in Form1.fastyes, which is read as soon as it
            ' closes.
            Form17.ShowDialog()
            If Form1.fastyes = "no" Then
                Exit Sub
            End If
        Else
            MsgBox("Your phone is not properly relevated, please check if it is in fastboot mode")
            Exit Sub
        End If
        ' The path is wrapped in quote marks so that spaces survive. Shell waits for each window,
        ' which stays open until pause gets a key, so oem unlock-go runs only after the unlock
        ' image has been flashed.
        Shell("cmd.exe /cfastboot flash unlock " & virgolette & TextBox1.Text & virgolette & " & pause", AppWinStyle.NormalFocus, True)
        Shell("cmd.exe /cfastboot oem unlock-go & pause", AppWinStyle.NormalFocus, True)
    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        OpenFileDialog1.DefaultExt = ".img"
        OpenFileDialog1.Filter = "File Image|*.img"
        OpenFileDialog1.ShowDialog()
        TextBox1.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub TextBox1_DragDrop(sender As Object, e As DragEventArgs) Handles TextBox1.DragDrop
        Dim files() As String = e.Data.GetData(DataFormats.FileDrop)
        For Each F As String In files
            TextBox1.Text = F
        Next
    End Sub

    Private Sub TextBox1_DragEnter(sender As Object, e As DragEventArgs) Handles TextBox1.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
    End Sub
End Class
