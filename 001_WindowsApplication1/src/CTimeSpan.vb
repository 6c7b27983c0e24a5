''' <summary>
''' Measures elapsed wall-clock time from StartTimer and appends quoted, comma-separated report
''' lines to a text file. StartTimer sets both the start mark and the last-report mark. GetTimeSpan
''' returns the seconds since start. WriteReportLine records that total plus the interval since the
''' previous report line, then resets the interval mark. CreateFilePath builds the target from Path
''' and Filename. StopTimer clears the started flag, after which GetTimeSpan reports zero.
''' </summary>
Class CTimeSpan
    Private _Name As String = ""
    Dim _Filename As String = ""
    Dim _Path As String = ""

    Dim StartTime As DateTime
    Dim blnStarted As Boolean = False
    Dim LastReportLineTime As DateTime

    Property Filename() As String
        Get
            Return _Filename
        End Get
        Set(ByVal value As String)
            _Filename = value
        End Set
    End Property

    Property Path() As String
        Get
            Return _Path
        End Get
        Set(ByVal value As String)
            _Path = value
        End Set
    End Property

    Sub StartTimer()
        StartTime = Now
        LastReportLineTime = Now
        blnStarted = True
    End Sub

    Function GetTimeSpan() As String
        Dim lts As TimeSpan
        Dim lstr As String

        If blnStarted = True Then
            lts = Now.Subtract(StartTime)
            ' The "0000.0000" format pads to four integer digits and four decimals, e.g. 12.5
            ' seconds gives "0012.5000".
            lstr = Format(lts.TotalSeconds, "0000.0000")
            If lstr = "" Then lstr = "0000.0000"
        Else
            ' Before StartTimer, or after StopTimer, the span is reported as zero.
            lstr = "0000.0000"
        End If
        Return lstr
    End Function

    ''' <summary>
    ''' Defaults and the trailing backslash are written back into the fields, so later reads of Path
    ''' return the normalized value; e.g. Path "d:\logs" with Filename "\run.txt" gives
    ''' "d:\logs\run.txt".
    ''' </summary>
    Private Function CreateFilePath() As String
        Dim lstr As String

        If _Path = "" Then
            _Path = "c:\"
        End If

        If _Filename = "" Then _Filename = "SYNORIXTimerReport.txt"

        If _Path.EndsWith("\") = False Then
            _Path = Path & "\"
        End If

        If _Filename.StartsWith("\") = True Then
            _Filename = _Filename.Substring(1)
        End If

        lstr = _Path & _Filename

        Return lstr

    End Function

    Sub StopTimer()
        blnStarted = False
        StartTime = Nothing
    End Sub

    Sub WriteReportLine(Optional ByVal Comment As String = "")
        Dim lstr2 As String
        Dim lstr3 As String
        Dim lts As TimeSpan
        Dim lstr As String
        Dim lcs As New CString

        Try
            ' Measured from the previous written line, or from StartTimer for the first line, not
            ' from the start time.
            lts = Now.Subtract(LastReportLineTime)
            lstr = Format(lts.TotalSeconds, "0000.0000")
            If lstr = "" Then lstr = "0000.0000"

            Comment = lcs.ApostropheReplace(Comment)

            lstr3 = CreateFilePath()
            lstr2 = lstr3 & ""
            ' Each line holds five quoted fields: start time, current time, total seconds,
            ' interval seconds and comment; AppendAllText creates the file if it is absent.
            System.IO.File.AppendAllText(lstr2, """" & StartTime & """,""" & Now.ToString & """,""" & GetTimeSpan() & """,""" & lstr & """,""" & Comment & """" & vbCrLf)
            ' Reset only after a successful append, so a failed write leaves the interval still
            ' counting from the last written line.
            LastReportLineTime = Now

        Catch ex As Exception
            ' Errors are shown to the user instead of rethrown, so the caller carries on.
            MessageBox.Show("Problem in SYNORIXTimerSpan-Class (WriteReportLine-Function)." & vbCrLf & vbCrLf & _
                "Details: " & vbCrLf & ex.ToString, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try


    End Sub

End Class
