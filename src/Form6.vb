''' <summary>
''' Advanced Options, opened by Form1's Button7.
''' </summary>
Public Class Form6
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Form7.Show()
    End Sub
End Class
