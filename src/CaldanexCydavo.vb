Imports System.Net
Imports System.IO
Imports System.Text

''' <summary>
''' Holds the shared state of the update check: CheckUpdate downloads to INIUTFILE and leaves the
''' parsed reader in netIniFile.
''' </summary>
Module MAINM

    Friend netIniFile As UpdateI
    Private CaldanexLoading As New SingleDownloader
    ''' <summary>
    ''' The downloaded information file is written here, in the user's Cookies folder, replacing any
    ''' earlier copy.
    ''' </summary>
    Friend INIUTFILE As String = Environment.GetFolderPath(System.Environment.SpecialFolder.Cookies) & ("\") & "Caldanex.ini"
    Friend APPATH As String = Application.StartupPath

    Public Function ConvertToArabicNumerals(ByVal input As String) As String
        Dim encoding As New UTF8Encoding
        Dim decoder As System.Text.Decoder = encoding.GetDecoder
        Dim output As New System.Text.StringBuilder
        Dim outChar(0) As Char
        Dim data() As Char = input.ToCharArray
        ' The first byte stays fixed and the second is offset by the digit value; for "7" the pair
        ' becomes 217,167, which the decoder turns into one character.
        Dim utfCodeBytes() As Byte = New Byte(1) {217, 160}
        For Each c As Char In data
            ' Char.IsDigit accepts any Unicode decimal digit, so digits from other scripts are
            ' also mapped by their numeric value.
            If Char.IsDigit(c) Then
                utfCodeBytes(1) = Convert.ToByte(160 + Char.GetNumericValue(c))
                decoder.GetChars(utfCodeBytes, 0, 2, outChar, 0)
                output.Append(outChar(0))
            Else
                output.Append(c)
            End If
        Next
        Return output.ToString
    End Function
End Module
Public Class CaldanexCydavo
    Public Shared NewVersion As String
    Friend Shared Sawqsetup As String
    Private Shared Sawqinfotext As String
    Friend Shared Lang As String
    Public Shared CaldanexCurrentVersion As String
    Dim JalmeTors As New NewUpdate

    Public Shared Property InformationFile() As String
        Get
            Return Sawqinfotext
        End Get
        Set(ByVal value As String)
            Sawqinfotext = value
        End Set
    End Property

    Public Shared Property CurrentVersion() As String
        Get
            Return CaldanexCurrentVersion
        End Get
        Set(ByVal value As String)
            CaldanexCurrentVersion = value
        End Set
    End Property

    ''' <summary>
    ''' Any failure, whether a malformed URL, a network error or an error status that makes
    ''' GetResponse throw, yields False.
    ''' </summary>
    Public Shared Function CheckAddress(ByVal URL As String) As Boolean

        Try
            Dim Req As System.Net.WebRequest = _
    System.Net.WebRequest.Create(URL)
            Dim Res As System.Net.WebResponse = _
    Req.GetResponse()
            Res.Close()
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' InformationFile must be set to the info file's URL before this is called.
    ''' </summary>
    Public Shared Sub CheckUpdate()
        Dim ws As WebClient = New System.Net.WebClient()
        Try
            ws.DownloadFile(Sawqinfotext, INIUTFILE)
            ' With no response headers, the method returns before parsing, and the shared version
            ' fields keep their old values.
            If ws.ResponseHeaders.ToString = System.String.Empty Then Exit Sub
            netIniFile = New UpdateI(INIUTFILE)
            ' "(none)" is passed as the default for each key.
            Dim Verinfo As String = netIniFile.GetString("Version", "NewVersion", "(none)")
            Dim langG As String = netIniFile.GetString("Language", "Lang", "(none)")
            Dim upsetup As String = netIniFile.GetString("Setup", "Up", "(none)")
            Sawqsetup = upsetup
            NewVersion = Verinfo
            Lang = langG

        Catch ex As Exception
            ' A failed download or read is only reported to the user, and NewVersion, Lang and
            ' Sawqsetup stay unchanged.
            MessageBox.Show(ex.Message, "Read Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
End Class
