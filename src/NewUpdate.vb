''' <summary>
''' Shows an update prompt with the current and new version strings and the size of the setup file
''' at Sawqsetup, then lets the user cancel or continue to a download dialog. On load the version
''' labels are filled first, then the size is fetched, and only then does the language pass run.
''' This order means that for "ar" all three labels already hold their final text before they are
''' converted to Arabic numerals.
''' </summary>
Public Class NewUpdate

    Private Sub NewUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label2.Text = CurrentVersion
        Label3.Text = NewVersion

        getfileSize()

        LanguageCheck()
    End Sub
    Private Sub getfileSize()
        Try
            ' A HEAD request returns only headers, so the size is known without downloading the
            ' file; any network failure is swallowed and Label4 keeps its previous text.
            Dim req As System.Net.WebRequest = System.Net.WebRequest.Create(Sawqsetup)
            req.Method = "HEAD"
            Dim resp As System.Net.WebResponse = req.GetResponse()
            Dim ContentLength As Long = 0
            ' A missing or non-numeric Content-Length makes TryParse fail, so no size is shown.
            If Long.TryParse(resp.Headers.Get("Content-Length"), ContentLength) Then

                ' The thresholds use binary units, with 1073741824 being 1024³; for example,
                ' 5242880 bytes fails this test, passes the next, and shows "5.00 MB".
                If ContentLength >= 1073741824 Then
                    Dim sizeGB As Double = ContentLength / (1024 * 1024 * 1024)
                    Dim result As String = sizeGB.ToString("0.00")

                    Label4.Text = result + " GB"

                ElseIf ContentLength >= 1048576 Then
                    Dim sizeMB As Double = ContentLength / (1024 * 1024)
                    Dim result As String = sizeMB.ToString("0.00")

                    Label4.Text = result + " MB"
                Else
                    ' Anything below 1 MB lands here; for example, 512 bytes shows "0.50 KB".
                    Dim Sizekb As Double = (ContentLength / 1024)
                    Dim result As String = Sizekb.ToString("0.00")
                    Label4.Text = result + " KB"
                End If
            End If
            resp.Close()

        Catch ex As Exception
        End Try

    End Sub

    Sub LanguageCheck()
        Try
            Select Case Lang
                Case "ar"
                    Cancel.Text = "إلغاء"
                    install.Text = "موافق"

                    Label2.TextAlign = ContentAlignment.MiddleRight
                    Label3.TextAlign = ContentAlignment.MiddleRight
                    Label4.TextAlign = ContentAlignment.MiddleRight

                    Label2.Text = ConvertToArabicNumerals(Label2.Text.Trim)
                    Label3.Text = ConvertToArabicNumerals(Label3.Text.Trim)
                    Label4.Text = ConvertToArabicNumerals(Label4.Text.Trim)

                Case "en"
                    Cancel.Text = "Cancel"
                    install.Text = "OK"

                    Label2.TextAlign = ContentAlignment.MiddleLeft
                    Label3.TextAlign = ContentAlignment.MiddleLeft
                    Label4.TextAlign = ContentAlignment.MiddleLeft

                ' Any language code other than "ar" gets the same English text and left alignment
                ' as "en".
                Case Else
                    Cancel.Text = "Cancel"
                    install.Text = "OK"

                    Label2.TextAlign = ContentAlignment.MiddleLeft
                    Label3.TextAlign = ContentAlignment.MiddleLeft
                    Label4.TextAlign = ContentAlignment.MiddleLeft

            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub install_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles install.Click
        Dim downloader As New SingleDownloader
        ' The form is hidden rather than closed so it can serve as the owner while ShowDialog
        ' blocks until the downloader closes.
        Me.Hide()
        downloader.ShowDialog(Me)
    End Sub
End Class
