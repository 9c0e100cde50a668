Imports System.Net
Imports System.IO

''' <summary>
''' When shown, downloads the setup at Sawqsetup into APPATH, tracks progress on ProgressBar1, then
''' starts the file and closes.
''' </summary>
Public Class SingleDownloader
    Private WithEvents Client As New WebClient
    Private SetupFile As String

    Private Sub SingleDownloader_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        SetupFile = APPATH & "\" & Path.GetFileName(New Uri(Sawqsetup).AbsolutePath)
        Client.DownloadFileAsync(New Uri(Sawqsetup), SetupFile)
    End Sub

    Private Sub Client_DownloadProgressChanged(ByVal sender As Object, ByVal e As DownloadProgressChangedEventArgs) Handles Client.DownloadProgressChanged
        ProgressBar1.Value = e.ProgressPercentage
    End Sub

    Private Sub Client_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles Client.DownloadFileCompleted
        Try
            ' Rethrowing the transfer error routes it to the same message box; the form closes
            ' either way.
            If e.Error IsNot Nothing Then Throw e.Error
            Process.Start(SetupFile)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Download Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        Me.Close()
    End Sub
End Class
