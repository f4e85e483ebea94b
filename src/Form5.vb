''' <summary>
''' Downloads the new version from the update server into the working folder, shows progress, and
''' tells where the file was saved.
''' </summary>
Public Class Form5
    ''' <summary>
    ''' This is a bare file name, so the download lands in the current working folder, and the
    ''' completed handler reports its full path.
    ''' </summary>
    Dim updatefile As String = "TOOL_ALL_IN_ONE.zip"
    Dim updatelink As String = "http://tool-server.example/TOOLALLINONE2/"
    Private WithEvents downloader As New System.Net.WebClient
    Private Sub Form5_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' DownloadFileAsync returns at once, so the form shows while the file arrives; progress
        ' and the outcome come back through the two handlers below.
        downloader.DownloadFileAsync(New Uri(updatelink & updatefile), updatefile)
    End Sub

    Private Sub downloader_DownloadProgressChanged(sender As Object, e As System.Net.DownloadProgressChangedEventArgs) Handles downloader.DownloadProgressChanged
        ProgressBar1.Value = e.ProgressPercentage
        Label2.Text = ProgressBar1.Value & " %"
    End Sub

    Private Sub downloader_DownloadFileCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs) Handles downloader.DownloadFileCompleted
        ' A null Error means the transfer finished; otherwise its message replaces the path line.
        If e.Error Is Nothing Then
            Label1.Text = "Download Complete"
            Label2.Text = "Saved in " & System.IO.Path.GetFullPath(updatefile)
        Else
            Label1.Text = "Download Failed"
            Label2.Text = e.Error.Message
        End If
    End Sub
End Class
