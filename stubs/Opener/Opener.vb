' Stand-in for the desktop's file opener (xdg-open) and the media players the program starts
' (wmplayer.exe, realplay.exe, winamp.exe), which can't be had here. It opens nothing: it writes
' each file, folder or address it is asked to open, and the entries of a list file (.m3u, .wpl), to
' opener.log beside itself, and returns.
Module Opener

    Function Main(ByVal args() As String) As Integer
        Dim strLog As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "opener.log")
        Dim lines As New List(Of String)
        For Each strArg As String In args
            ' An address (scheme:, such as http: or mailto:) is logged too; a switch such as /ADD is not.
            Dim blnAddress As Boolean = Text.RegularExpressions.Regex.IsMatch(strArg, "^[A-Za-z][A-Za-z0-9+.-]+:")
            If Not File.Exists(strArg) AndAlso Not Directory.Exists(strArg) AndAlso Not blnAddress Then Continue For
            lines.Add(strArg)
            Select Case Path.GetExtension(strArg).ToLowerInvariant
                Case ".m3u"
                    For Each strLine As String In File.ReadAllLines(strArg)
                        If strLine.Trim <> "" AndAlso Not strLine.StartsWith("#") Then lines.Add(vbTab & strLine)
                    Next
                Case ".wpl"
                    For Each media As Xml.Linq.XElement In Xml.Linq.XDocument.Load(strArg).Descendants("media")
                        lines.Add(vbTab & media.Attribute("src").Value)
                    Next
            End Select
        Next
        File.AppendAllLines(strLog, lines)
        Return 0
    End Function

End Module
