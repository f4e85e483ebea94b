''' <summary>
''' Downloads the driver package for the phone chosen in Form1 into Drivers\, shows progress, and
''' closes when the transfer ends.
''' </summary>
Public Class Form11
    Dim driver As String
    Dim githublink As String = "https://github.com/obtelor/TOOL_ALL_IN_ONE_files/raw/master/Drivers/"
    Private WithEvents downloader As New System.Net.WebClient
    Private Sub Form11_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The same test as Form1's Button1: the ZUK phones have an installer of their own.
        If Form1.ComboBox1.SelectedItem Is "ZUK Z1" Or Form1.ComboBox1.SelectedItem Is "ZUK Z2" Or Form1.ComboBox1.SelectedItem Is "ZUK Z2 PRO" Or Form1.ComboBox1.SelectedItem Is "ZUK Edge" Then
            driver = "ZUK_UsbDriver_1.0.6.exe"
        Else
            driver = "Drivers.zip"
        End If
        downloader.DownloadFileAsync(New Uri(githublink & driver), "Drivers\" & driver)
    End Sub

    Private Sub downloader_DownloadProgressChanged(sender As Object, e As System.Net.DownloadProgressChangedEventArgs) Handles downloader.DownloadProgressChanged
        ProgressBar1.Value = e.ProgressPercentage
        Label2.Text = ProgressBar1.Value & " %"
    End Sub

    Private Sub downloader_DownloadFileCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs) Handles downloader.DownloadFileCompleted
        ProgressBar1.Value = 0
        If e.Error IsNot Nothing Then
            MsgBox("Download Failed!!! " & e.Error.Message)
            If IO.File.Exists("Drivers\" & driver) Then IO.File.Delete("Drivers\" & driver)
        End If
        Me.Close()
    End Sub
End Class
