''' <summary>
''' Shown by Form1 and Form2 once a recovery image has been flashed.
''' </summary>
Public Class Form9
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
