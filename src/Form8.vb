Imports System.ComponentModel
Imports System.IO
Imports System.Net

''' <summary>
''' Downloads the stock recovery image for the phone chosen in Form1, shows progress, and closes
''' when the transfer ends.
''' </summary>
Public Class Form8
    Dim recovery As String
    Private WithEvents downloader As New System.Net.WebClient
    Dim githublink As String = "https://github.com/example-user/TOOL_ALL_IN_ONE_files/raw/master/Stock_Recovery/"
    Dim directory As String
    Private Sub Form8_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Form1.ComboBox1.SelectedItem = "" Then
            MsgBox("No phone selected!!")
            Me.Close()
            Exit Sub
        End If

        ' Only these six models set recovery and directory. The folder names must match those
        ' Form7 recreates.
        If Form1.ComboBox1.SelectedItem = "OnePlus 3" Then
            recovery = "OP3_recovery.img"
            directory = "Stock_recovery\OP3\"
        ElseIf Form1.ComboBox1.SelectedItem = "OnePlus 3T" Then
            recovery = "OP3T_recovery.img"
            directory = "Stock_recovery\OP3T\"
        ElseIf Form1.ComboBox1.SelectedItem = "OnePlus Two" Then
            recovery = "OP2_recovery.img"
            directory = "Stock_recovery\OPT\"
        ElseIf Form1.ComboBox1.SelectedItem = "OnePlus X" Then
            recovery = "OPX_recovery.img"
            directory = "Stock_recovery\OPX\"
        ElseIf Form1.ComboBox1.SelectedItem = "ZUK Z1" Then
            recovery = "Stock_recovery_ZZ1.img"
            directory = "Stock_recovery\ZZ1\"
        ElseIf Form1.ComboBox1.SelectedItem = "LeEco Le Pro 3" Then
            recovery = "Stock_recovery_LP3.img"
            directory = "Stock_recovery\LP3\"
        End If
        ' Returns at once while the transfer runs in the background. For "OnePlus 3" it saves
        ' githublink + "OP3_recovery.img" as "Stock_recovery\OP3\OP3_recovery.img".
        downloader.DownloadFileAsync(New Uri(githublink + recovery), directory + recovery)
    End Sub

    Private Sub downloader_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles downloader.DownloadProgressChanged
        ' ProgressPercentage runs from 0 to 100, which matches the bar's default range.
        ProgressBar1.Value = e.ProgressPercentage
    End Sub

    Private Sub downloader_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles downloader.DownloadFileCompleted
        ' Raised on success, failure and cancellation alike. A failed download is reported, and what
        ' it left is deleted so that a later flash does not take it for the image; Abort tells Form1
        ' to flash nothing.
        ProgressBar1.Value = 0
        If e.Error IsNot Nothing Then
            MsgBox("Download Failed!!! " & e.Error.Message)
            If IO.File.Exists(directory + recovery) Then IO.File.Delete(directory + recovery)
            Me.DialogResult = DialogResult.Abort
        Else
            Me.DialogResult = DialogResult.OK
        End If
        Me.Close()
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub
End Class
