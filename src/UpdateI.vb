Imports System.IO

' Reads the update INI in managed code: [Section] lines, then key=value lines.
Public Class UpdateI
    Private FileName As String

    Public Sub New(ByVal FileName As String)
        Me.FileName = FileName
    End Sub

    ''' <summary>
    ''' Tracks the latest [Section] header and returns the first key match inside the named section,
    ''' with both compared case-insensitively and trimmed; lines before any header, or with "="
    ''' first, never match, and no match gives DefaultValue.
    ''' </summary>
    Public Function GetString(ByVal Section As String, ByVal Key As String, ByVal DefaultValue As String) As String
        Dim current As String = Nothing
        For Each line As String In File.ReadAllLines(FileName)
            line = line.Trim
            Dim eq As Integer = line.IndexOf("=")
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                current = line.Substring(1, line.Length - 2).Trim
            ElseIf eq > 0 AndAlso String.Equals(current, Section, StringComparison.OrdinalIgnoreCase) _
                AndAlso String.Equals(line.Substring(0, eq).Trim, Key, StringComparison.OrdinalIgnoreCase) Then
                Return line.Substring(eq + 1).Trim
            End If
        Next
        Return DefaultValue
    End Function
End Class
