Imports JalmeTor

' Plays the host program: Example.exe UPDATE-INI-URL CURRENT-VERSION
Module Example
    Sub Main(ByVal args As String())
        ' Expects two arguments; an unreachable INI address ends the run before any state is set.
        If Not CaldanexCydavo.CheckAddress(args(0)) Then
            Console.WriteLine("The update server does not answer: " & args(0))
            Return
        End If
        CaldanexCydavo.InformationFile = args(0)
        CaldanexCydavo.CurrentVersion = args(1)
        CaldanexCydavo.CheckUpdate()
        ' A plain string inequality, not a version ordering: "1.0.3" against "2.1.0" opens the
        ' dialog, and so would any differing text.
        If CaldanexCydavo.NewVersion <> CaldanexCydavo.CurrentVersion Then
            Dim dialog As New NewUpdate
            dialog.ShowDialog()
        Else
            Console.WriteLine("The program is up to date.")
        End If
    End Sub
End Module
