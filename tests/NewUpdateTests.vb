Imports System.Drawing
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Windows.Forms
Imports Xunit

Public Class NewUpdateTests
    ' Serves an update INI with this Lang and Up, reads it with CheckUpdate and shows the dialog, as a host does.
    Private Shared Function ShowUpdate(ByVal server As TestServer, ByVal lang As String, ByVal up As String) As NewUpdate
        ' Current version 1.0.3 against 2.1.0 means an update is on offer; Up is the URL whose
        ' size the dialog reports.
        server.Files("update.ini") = Encoding.UTF8.GetBytes("[Version]" & vbCrLf & "NewVersion=2.1.0" & vbCrLf &
            "[Language]" & vbCrLf & "Lang=" & lang & vbCrLf & "[Setup]" & vbCrLf & "Up=" & up & vbCrLf)
        CaldanexCydavo.InformationFile = server.Url & "update.ini"
        CaldanexCydavo.CurrentVersion = "1.0.3"
        CaldanexCydavo.CheckUpdate()
        Dim dialog As New NewUpdate
        ' Show rather than ShowDialog keeps the test running while the form is open, so its
        ' controls can be read.
        dialog.Show()
        Return dialog
    End Function

    <Fact>
    Public Sub DialogShowsVersionsAndSizeInArabicOrEnglish()
        Using server As New TestServer
            ' A claim answers HEAD with a length but no body; 1572864 / 1048576 = 1.5, shown as
            ' "1.50 MB".
            server.Claims("setup.exe") = 1572864
            Using dialog As NewUpdate = ShowUpdate(server, "ar", server.Url & "setup.exe")
                ' With Lang "ar" digits come out as Arabic-Indic and the size label is
                ' right-aligned; "en" keeps Western digits and left alignment.
                Assert.Equal("١.٠.٣", dialog.Controls("Label2").Text)
                Assert.Equal("٢.١.٠", dialog.Controls("Label3").Text)
                Assert.Equal("١.٥٠ MB", dialog.Controls("Label4").Text)
                Assert.Equal("إلغاء", dialog.Controls("Cancel").Text)
                Assert.Equal("موافق", dialog.Controls("install").Text)
                Assert.Equal(ContentAlignment.MiddleRight, CType(dialog.Controls("Label4"), Label).TextAlign)
            End Using
            Using dialog As NewUpdate = ShowUpdate(server, "en", server.Url & "setup.exe")
                Assert.Equal("1.0.3", dialog.Controls("Label2").Text)
                Assert.Equal("2.1.0", dialog.Controls("Label3").Text)
                Assert.Equal("1.50 MB", dialog.Controls("Label4").Text)
                Assert.Equal("Cancel", dialog.Controls("Cancel").Text)
                Assert.Equal("OK", dialog.Controls("install").Text)
                Assert.Equal(ContentAlignment.MiddleLeft, CType(dialog.Controls("Label4"), Label).TextAlign)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SizeShowsInKbMbOrGbAndDashesWhenTheSetupDoesNotAnswer()
        Using server As New TestServer
            ' One byte under 1048576 stays in KB: 1048575 / 1024 = 1023.999..., rounded to two
            ' places as "1024.00 KB"; exactly 1024² and 1024³ switch to MB and GB.
            server.Claims("kb.exe") = 1048575
            server.Claims("mb.exe") = 1048576
            server.Claims("gb.exe") = 1073741824
            For Each expected As String() In {New String() {"kb.exe", "1024.00 KB"}, New String() {"mb.exe", "1.00 MB"}, New String() {"gb.exe", "1.00 GB"}}
                Using dialog As NewUpdate = ShowUpdate(server, "en", server.Url & expected(0))
                    Assert.Equal(expected(1), dialog.Controls("Label4").Text)
                End Using
            Next
            ' A probed free port answers nothing, so the size shows as dashes.
            Using dialog As NewUpdate = ShowUpdate(server, "en", "http://127.0.0.1:" & TestServer.FreePort() & "/setup.exe")
                Assert.Equal("---", dialog.Controls("Label4").Text)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub CancelClosesTheDialog()
        Using server As New TestServer
            Dim dialog As NewUpdate = ShowUpdate(server, "en", server.Url & "setup.exe")
            CType(dialog.Controls("Cancel"), Button).PerformClick()
            ' Closing a modeless form disposes it, so IsDisposed proves Cancel closed it.
            Assert.True(dialog.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub InstallDownloadsTheSetupIntoTheProgramFolderAndStartsIt()
        Dim setup As Byte() = File.ReadAllBytes(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "setup.exe"))
        Dim downloaded As String = Path.Combine(Application.StartupPath, "new-setup.exe")
        Dim ran As String = Path.Combine(Application.StartupPath, "setup.ran")
        ' Leftovers from an earlier run are removed so they cannot satisfy the checks below.
        File.Delete(downloaded)
        File.Delete(ran)
        Try
            Using server As New TestServer
                server.Files("new-setup.exe") = setup
                Using dialog As NewUpdate = ShowUpdate(server, "ar", server.Url & "new-setup.exe")
                    CType(dialog.Controls("install"), Button).PerformClick()
                    Assert.False(dialog.Visible)
                End Using
            End Using
            ' The server is already closed here, so the file must have been fully written while
            ' the install click ran.
            Assert.Equal(setup, File.ReadAllBytes(downloaded))
            Dim waited As Integer = 0
            ' The setup runs as its own process and writes setup.ran when it gets to it, so
            ' polling waits up to 20 s in 100 ms steps.
            While Not File.Exists(ran) AndAlso waited < 20000
                Thread.Sleep(100)
                waited += 100
            End While
            Assert.True(File.Exists(ran), "the setup was not started")
        Finally
            File.Delete(downloaded)
            File.Delete(ran)
        End Try
    End Sub
End Class
