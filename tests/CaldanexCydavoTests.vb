Imports System.Text
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The assembly attribute runs tests one at a time, since they all set the shared CaldanexCydavo
''' state.
''' </summary>
Public Class CaldanexCydavoTests
    <Fact>
    Public Sub CheckAddressAnswersForAServedUrlEveryTimeAndNotForASilentPort()
        Using server As New TestServer
            server.Files("update.ini") = New Byte() {}
            For i As Integer = 1 To 3
                Assert.True(CaldanexCydavo.CheckAddress(server.Url & "update.ini"), "call " & i)
            Next
        End Using
        ' FreePort's probe has already stopped, so nothing listens there and the check must fail.
        Assert.False(CaldanexCydavo.CheckAddress("http://127.0.0.1:" & TestServer.FreePort() & "/update.ini"))
    End Sub

    <Fact>
    Public Sub CheckUpdateReadsNewVersionWhateverItsCaseAndSpacingAndNoneWhenMissing()
        Using server As New TestServer
            CaldanexCydavo.InformationFile = server.Url & "update.ini"
            ' NewVersion must come from the [Version] section whatever its case, with key and
            ' value trimmed.
            server.Files("update.ini") = Encoding.UTF8.GetBytes("[Setup]" & vbCrLf & "Up=x" & vbCrLf & "[VERSION]" & vbCrLf & "  newversion =  2.5.1 " & vbCrLf)
            CaldanexCydavo.CheckUpdate()
            Assert.Equal("2.5.1", CaldanexCydavo.NewVersion)

            ' NewVersion under another section is ignored, leaving the "(none)" marker.
            server.Files("update.ini") = Encoding.UTF8.GetBytes("[Language]" & vbCrLf & "NewVersion=9.9" & vbCrLf)
            CaldanexCydavo.CheckUpdate()
            Assert.Equal("(none)", CaldanexCydavo.NewVersion)
        End Using
    End Sub
End Class
