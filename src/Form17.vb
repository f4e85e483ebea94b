''' <summary>
''' Asked by every fastboot job when Form1 sees the phone in adb mode: reboots it into fastboot mode,
''' or answers "no" in Form1.fastyes so that the job stops.
''' </summary>
Public Class Form17
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Waits for adb, so the job that asked goes on only once the reboot command has returned.
        Shell("cmd.exe /cadb reboot-bootloader", vbHide, True)
        Form1.fastyes = "yes"
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Form1.fastyes = "no"
        Me.Close()
    End Sub
End Class
