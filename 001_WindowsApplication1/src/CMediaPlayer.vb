Imports System.Runtime.InteropServices


Public Class CMediaPlayer
    Implements IDisposable


    Private AliasForFile As String
    Private LastError As Integer
    Private ctlVideoWindow As Control
    ''' <summary>
    ''' Keeps the generated alias so that FileIsCDTrack = False can restore it after AliasForFile
    ''' was switched to "cdaudio".
    ''' </summary>
    Private AliasForFileBuffer As String

    Private m_FileIsCd As Boolean = False


#Region "Win32 API method call"
    'API call for handling short paths
    Private Declare Function GetShortPathName Lib "kernel32" Alias "GetShortPathNameA" (ByVal lpszLongPath As String, ByVal lpszShortPath As String, ByVal cchBuffer As Int32) As Int32

    'API call for sending MCI commands
    Private Declare Function mciSendString Lib "winmm.dll" Alias "mciSendStringA" (ByVal lpstrCommand As String, ByVal lpstrReturnString As String, ByVal uReturnLength As Int32, ByVal hwndCallback As Int32) As Int32

    'API call for translating MCI-Errornumber to a String
    Private Declare Function mciGetErrorString Lib "winmm.dll" Alias "mciGetErrorStringA" (ByVal dwError As Int32, ByVal lpstrBuffer As String, ByVal uLength As Int32) As Int32
#End Region
    ''' <summary>
    ''' Shared by all instances, so each new player gets a different counter suffix in its alias and
    ''' several players can keep media open side by side.
    ''' </summary>
    Private Shared myCounter As Int32 = 0

    ''' <summary>
    ''' Opens a file and uses a 3rd-party control as video-window.
    ''' </summary>
    ''' <param name="strFile">Filename to open. Can be any video or audio format</param>
    ''' <param name="ctlVideoWindow">Control for displaying the video. Set to null if there is no video to show.</param>
    ''' <remarks>Can also be used to reopen a file after closing it.</remarks>
    Public Sub OpenFile(ByVal strFile As String, ByVal ctlVideoWindow As Control)
        Dim strCmd As String
        Dim strReturn As String = ""

        Try
            ' Anything already open under this alias is closed first, so the following open does
            ' not collide with an alias still in use. The exception Close raises when nothing is
            ' open is ignored.
            Close()
        Catch ex As Exception
            'No file which could be closed => no Error
        End Try
        ' GetDosName yields "" when the path cannot be resolved, for example when the file does
        ' not exist, and that aborts the open.
        strCmd = GetDosName(strFile)

        If strCmd = "" Then Throw New Exception

        ' Must be set before the command is built, because VideoWindow reads this field on the
        ' next lines.
        If Not Me.ctlVideoWindow Is Nothing Then
            RemoveHandler Me.ctlVideoWindow.SizeChanged, AddressOf videoWindow_SizeChanged
        End If
        Me.ctlVideoWindow = ctlVideoWindow

        ' Example: open "C:\MUSIC~1\SONG~1.MP3" alias CMediaPlayerFromCS12340
        strCmd = "open """ & strCmd & """ alias " & AliasForFile

        If Not ctlVideoWindow Is Nothing Then
            ' Makes MCI draw the video as a child window inside the given control.
            strCmd &= " parent " & VideoWindow.Handle.ToInt32.ToString & " style child"
            ' Refits the video whenever the control is resized.
            AddHandler ctlVideoWindow.SizeChanged, AddressOf videoWindow_SizeChanged
        End If
        If MCIExec(strCmd, strReturn) Then
            ' All later position, length and seek values of this alias are in milliseconds, which
            ' is the unit TimeFormat holds.
            If Not MCIExec("set " & AliasForFile & " time format milliseconds", strReturn) Then Throw New Exception

        Else
            Throw New Exception
        End If
    End Sub

    ''' <summary>
    ''' Opens a file without specifying a video window.
    ''' </summary>
    ''' <param name="strFile">Filename to open. Can be any video or audio format</param>
    Public Sub OpenFile(ByVal strFile As String)
        OpenFile(strFile, Nothing)
    End Sub

    ''' <summary>
    ''' Closes the currently open file. Throws an exception if close failed.
    ''' </summary>
    Public Sub Close()
        Dim strReturn As String = ""

        ' A failing stop is ignored; only a failing close raises the exception.
        MCIExec("stop " & AliasForFile, strReturn)
        If Not MCIExec("close " & AliasForFile, strReturn) Then Throw New Exception
    End Sub

    ''' <summary>
    ''' Equivalent to "close"
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not ctlVideoWindow Is Nothing Then
            RemoveHandler ctlVideoWindow.SizeChanged, AddressOf videoWindow_SizeChanged
        End If
        Try
            Close()
        Catch ex As Exception
            'No file which could be closed => no Error
        End Try
    End Sub

    ''' <summary>
    ''' Start playing the currently open file.
    ''' </summary>
    Public Sub Play()
        Dim pos As String = ""
        Dim length As String = ""
        Dim strReturn As String = ""

        ' When the clip stands at its end (position equals length), it is rewound first. Otherwise
        ' play would start at the end and finish at once.
        MCIExec("status " & AliasForFile & " position", pos)
        MCIExec("status " & AliasForFile & " length", length)
        If pos = length Then MCIExec("seek " & AliasForFile & " to start", strReturn)

        MCIExec("update " & AliasForFile, strReturn)

        If strReturn = "" Then strReturn = "0"

        ' The video is fitted to the control before playback starts.
        If Not VideoWindow Is Nothing Then
            SizeVideo()
        End If


        ' A failed play is caught right here, so Play never raises on an MCI error. The error code
        ' stays in LastError for GetErrorString.
        If Not MCIExec("play " & AliasForFile, strReturn) Then
            Try
                Throw New Exception
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Pauses playing of the currently open file. Throws an exception if pause failed.
    ''' </summary>
    ''' <remarks>Equivalent to "Play" if the file is currently paused.</remarks>
    Public Sub Pause()
        Dim strRet As String = ""

        If Not MCIExec("pause " & AliasForFile, strRet) Then Throw New Exception
    End Sub


    ''' <summary>
    ''' Pauses playing and then resets the play-position to the beginning of file.
    ''' </summary>
    ''' <remarks>Never throws an exception.</remarks>
    Public Sub StopFile()
        Dim strReturn As String = ""

        Try
            ' Any exception is caught below, so StopFile never raises.
            MCIExec("seek " & AliasForFile & " to start", strReturn)
            If Not MCIExec("stop " & AliasForFile, strReturn) Then Throw New Exception
        Catch ex As Exception
            'no file open => Stop not necessary
        End Try
    End Sub

    ''' <summary>
    ''' Go to current play-position.
    ''' </summary>
    ''' <param name="Position">TimeFormat object of the point in the audio you want to jump to.</param>
    ''' <remarks>Throws an exception if seek failed.</remarks>
    Public Sub GotoPos(ByVal Position As TimeFormat)

        Dim strRet As String = ""
        Dim msec As Integer

        ' Sent as milliseconds, matching the time format set in OpenFile.
        msec = Position.ToMilliSeconds

        If Not MCIExec("seek " & AliasForFile & " to " & msec.ToString, strRet) Then Throw New Exception


    End Sub

    ''' <summary>
    ''' Gets or sets the absolute volume. Throws an Exception if getting or setting of the volume failed.
    ''' </summary>
    Property Volume() As Int16
        Get
            Dim strReturn As String = ""
            ' Convert.ToInt16 throws if the returned text is empty or not a number.
            If MCIExec("status " & AliasForFile & " volume", strReturn) Then
                Return Convert.ToInt16(strReturn)
            Else
                Throw New Exception
            End If
        End Get
        Set(ByVal Value As Int16)
            Dim strReturn As String = ""
            If Not MCIExec("setaudio " & AliasForFile & " volume to " & Value.ToString, strReturn) Then Throw New Exception

        End Set
    End Property

    ''' <summary>
    ''' Gets the current play-position in the media. Throws an Exception if retrieval of this information failed.
    ''' </summary>
    Function GetPos() As TimeFormat
        Dim strReturn As String = ""

        If MCIExec("status " & AliasForFile & " position", strReturn) Then
            Return New TimeFormat(Convert.ToInt32(strReturn))
        Else
            Throw New Exception
        End If
    End Function


    ''' <summary>
    ''' Gets the the position of the end of the media. Throws an Exception if retrieval of this information failed.
    ''' </summary>
    Function GetLength() As TimeFormat
        Dim strReturn As String = ""

        If MCIExec("status " & AliasForFile & " length", strReturn) Then
            Return New TimeFormat(Convert.ToInt32(strReturn))
        Else
            Throw New Exception
        End If
    End Function


    ''' <summary>
    ''' Determines, if the currently open media has a video output.
    ''' </summary>
    ''' <value>True if the media has a height > 0 in here video dimensions. False if there is no known video or a call to VideoSize failed.</value>
    Public ReadOnly Property IsVideoFile() As Boolean
        Get
            Try
                ' VideoSize returns 0 x 0 for media without video, so only a parse failure reaches
                ' the catch.
                Return (VideoSize.Height > 0)
            Catch ex As Exception
                Return False
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Executes an MCI function.
    ''' </summary>
    ''' <param name="strCommand">MCI command to execute.</param>
    ''' <param name="strReturnString">This parameter is filled up with information that results from processing the command.</param>
    ''' <returns>True if successful, False if error occured.</returns>
    ''' <remarks>Use GetErrorString to translate the error to text.</remarks>
    Function MCIExec(ByVal strCommand As String, ByRef strReturnString As String) As Boolean
        Dim intRet As Integer
        ' mciSendString writes a null-terminated result into this 256-character buffer. The text
        ' up to the first null is the answer.
        Dim strBuffer As String = New String(" "c, 256)
        ' A callback window of 0 means no notification message is posted.
        intRet = mciSendString(strCommand, strBuffer, strBuffer.Length, 0)

        ' On failure the function returns False by default and leaves strReturnString unchanged,
        ' so the caller keeps the value it passed in.
        If intRet = 0 Then
            ' Success
            MCIExec = True
            strReturnString = strBuffer.Substring(0, strBuffer.IndexOf(vbNullChar))
            LastError = 0
        Else
            ' Operation not successful
            LastError = intRet
        End If
    End Function

    ''' <summary>
    ''' Gets the text of the last error code.
    ''' </summary>
    ''' <returns>Text of the last error code.</returns>
    Function GetErrorString() As String
        Dim intRet As Integer
        Dim strBuffer As String = New String(" "c, 256)

        intRet = mciGetErrorString(LastError, strBuffer, strBuffer.Length)
        Return strBuffer.Substring(0, strBuffer.IndexOf(vbNullChar))
    End Function


    ''' <summary>
    ''' Alias-name of the currently open file.
    ''' </summary>
    ''' <value>Alias-name of the currently open file.</value>
    ''' <remarks>This name is generated automatically ("CMediaPlayerFromCS" followed by a random number and a counter), or is "cdaudio" for CD tracks. It is used as an identifier of the audio- or video-clip in the mci commands.</remarks>
    Public ReadOnly Property AliasString() As String
        Get
            Return AliasForFile
        End Get
    End Property


    ''' <summary>
    ''' Window for displaying the video.
    ''' </summary>
    ''' <value>Returns the Control that was passed to the OpenFile command.</value>
    Public ReadOnly Property VideoWindow() As Control
        Get
            Return ctlVideoWindow
        End Get
    End Property

    ''' <summary>
    ''' Current status of the media player.
    ''' </summary>
    ''' <value>Can be any value from StatusValues</value>
    ''' <returns> Playing : the clip is playing. 
    '''           Stopped : Stop was called. Call Seek to go to a specified position in the 
    '''				    file to play from a position other than the beginning of the file. 
    '''				    Calling Play when the system is in the stopped position begins play 
    '''				    at the beginning of the file. 
    '''           Paused : the clip is paused. Calling Play begins playback from the current 
    '''				    position. 
    '''           NotReady : the waveaudio device is opening or cueing.
    '''           Unknown : This is returned when the return string from MCI contains text that Media Player cannot interpret.</returns>
    Public ReadOnly Property Status() As StatusValues
        Get
            Dim strReturn As String = ""
            If MCIExec("status " & AliasForFile & " mode", strReturn) Then
                ' MCI reports the mode as lowercase words. Any other text maps to Unknown.
                Select Case strReturn
                    Case "playing"
                        Return StatusValues.Playing
                    Case "paused"
                        Return StatusValues.Paused
                    Case "stopped"
                        Return StatusValues.Stopped
                    Case "not ready"
                        Return StatusValues.NotReady
                    Case Else
                        Return StatusValues.Unknown
                End Select
            Else
                Return StatusValues.Unknown
            End If
        End Get
    End Property



    ''' <summary>
    ''' Original height and width of the currently open media.
    ''' </summary>
    ''' <value>Empty (0;0) if the size could not be retrieved. Else width and height of the media.</value>
    Public ReadOnly Property VideoSize() As Size
        Get
            Dim strReturn As String = ""
            Dim places() As String
            Dim IntWidth, intHeight As Integer

            ' The reply has the form "left top width height". For example, "0 0 320 240" gives
            ' width 320 and height 240. Audio-only media fail this command and yield 0 x 0.
            If MCIExec("where " & AliasForFile & " destination max", strReturn) Then
                places = strReturn.Split(New Char() {" "c})  '"c" indicates that this is a character.
                intWidth = Convert.ToInt32(places(2))
                intHeight = Convert.ToInt32(places(3))
                VideoSize = New Size(intWidth, intHeight)
            Else
                VideoSize = New Size(0, 0)
            End If

        End Get
    End Property

    ''' <summary>
    ''' Determines whether the loaded file has audio data or not.
    ''' </summary>
    ''' <value>True if there is audio or the number of streams couldn't be determined, False if there is no audio data.</value>
    Public ReadOnly Property ContainsAudio() As Boolean
        Get
            Dim strReturn As String = ""
            ' A failing query is treated as "has audio", so only a reported stream count of 0
            ' returns False.
            If MCIExec("status " & AliasForFile & " audio stream", strReturn) Then
                ' MCIExec returns the number of available streams based on the MCI command.
                Return CType(strReturn, Integer) > 0
            Else
                Return True
            End If
        End Get
    End Property

    ''' <summary>
    ''' Gets the dos-name of the long name of a file.
    ''' </summary>
    ''' <param name="strFile">Long filename.</param>
    ''' <returns>DOS-Filename if successful; "" if an error occurs.</returns>
    ''' <remarks>This function is required because mci only accepts the DOS-Filename.</remarks>
    Private Function GetDosName(ByVal strFile As String) As String
        Dim strBuffer As String
        Dim length As Integer

        strBuffer = New String(" "c, 255)
        ' GetShortPathName returns the number of characters written, and 0 on failure, so a failed
        ' call gives "".
        length = GetShortPathName(strFile, strBuffer, strBuffer.Length)

        Return strBuffer.Substring(0, length)
    End Function

    Private Sub videoWindow_SizeChanged(ByVal sender As Object, ByVal e As EventArgs)
        SizeVideo()
    End Sub

    Private Sub SizeVideo()
        Dim size As System.Drawing.Size = VideoSize
        Dim intHalfDifferenceHoriz, intHalfDifferenceVert, newWidth, newHeight As Integer
        Dim change As Double
        Dim strReturn As String

        ' Media without a video height are not resized, which also avoids dividing by a zero size.
        If size.Height > 0 Then
            strReturn = ""

            ' First scale to the control width. If the height would then overflow, scale to the
            ' height instead, so the aspect ratio is kept. Example: 320 x 240 in an 800 x 400
            ' control: 2.5 would give height 600, so the factor becomes 400 / 240 and the video is
            ' 533 x 400, placed at 134, 0.
            change = Convert.ToDouble(VideoWindow.ClientSize.Width) / size.Width

            ' Apply the change to both directions as percentage
            If (size.Height * change) > VideoWindow.ClientSize.Height Then
                change = VideoWindow.ClientSize.Height / size.Height
            End If

            ' Apply the change (new size is the current size times the computed change)
            newWidth = Convert.ToInt32(size.Width * change)
            ' A fitted width equal to the primary screen width is reduced by one pixel, while the
            ' height keeps the unreduced factor.
            If newWidth = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width Then
                newWidth -= 1
            End If
            newHeight = Convert.ToInt32(size.Height * change)

            ' Center the video
            intHalfDifferenceHoriz = Convert.ToInt32((VideoWindow.ClientSize.Width - newWidth) / 2)
            intHalfDifferenceVert = Convert.ToInt32((VideoWindow.ClientSize.Height - newHeight) / 2)

            ' Finally, size (put) and center the window
            MCIExec("put " & AliasForFile & " window at " & intHalfDifferenceHoriz.ToString & " " & _
                            intHalfDifferenceVert.ToString & " " & _
                            newWidth.ToString & " " & _
                            newHeight.ToString, strReturn)

        End If
    End Sub
#Region "Constructor"
    ''' <summary>
    ''' The alias is the prefix, a random number from 0 to 64999 and the shared counter. For
    ''' example, random 1234 and counter 0 give "CMediaPlayerFromCS12340".
    ''' </summary>
    Public Sub New()
        '--- Create an alias for the media clip 

        AliasForFile = "CMediaPlayerFromCS" & _
            New Random().Next(65000).ToString & _
            myCounter.ToString()
        AliasForFileBuffer = AliasForFile
        myCounter = myCounter + 1

    End Sub

#End Region

#Region "Stuff for Handling CD-Soundtrack"

    Enum StatusValues
        Playing = 1
        Stopped = 2
        Paused = 3
        NotReady = 4
        Unknown = 5
    End Enum

    Enum FileType
        CDTrack = 1
        MP3Rom = 2
    End Enum

    ''' <summary>
    ''' Holds a single millisecond count, and hours, minutes, seconds and milliseconds are derived
    ''' from it. Example: 3723456 gives 1 h, 2 min, 3 s, 456 ms, and ToString returns
    ''' "01:02:03.456".
    ''' </summary>
    Public Class TimeFormat
        Private intMilliSeconds As Integer

        Public ReadOnly Property Hours() As Integer
            Get
                Return intMilliSeconds \ 3600000
            End Get
        End Property

        Public ReadOnly Property Minutes() As Integer
            Get
                ' Minutes and seconds wrap at 60; hours do not wrap.
                Return (intMilliSeconds \ 60000) Mod 60
            End Get
        End Property

        Public ReadOnly Property Seconds() As Integer
            Get
                Return (intMilliSeconds \ 1000) Mod 60
            End Get
        End Property

        Public ReadOnly Property MilliSeconds() As Integer
            Get
                Return intMilliSeconds Mod 1000
            End Get
        End Property

        Function ToMilliSeconds() As Integer
            Return intMilliSeconds
        End Function

        Public Sub New(ByVal intMilliSeconds As Integer)
            Me.intMilliSeconds = intMilliSeconds
        End Sub

        Public Sub New(ByVal intHours As Integer, ByVal intMinutes As Integer, ByVal intSeconds As Short, ByVal intMilliSeconds As Integer)
            ' Integer arithmetic raises an OverflowException for totals above Integer.MaxValue
            ' milliseconds, about 596 hours.
            Me.intMilliSeconds = (((intHours * 60 + intMinutes) * 60 + intSeconds) * 1000) + intMilliSeconds
        End Sub

        Public Overrides Function ToString() As String
            Dim strRet As String

            strRet = Minutes.ToString.PadLeft(2, "0"c) & ":" & Seconds.ToString.PadLeft(2, "0"c) & "." & MilliSeconds.ToString.PadLeft(3, "0"c)
            If Hours > 0 Then
                '-- Display hours only if there actually are hours
                Return Hours.ToString.PadLeft(2, "0"c) & ":" & strRet
            Else
                Return strRet
            End If
        End Function
    End Class

#End Region


    ''' <summary>
    ''' Indicates whether AliasForFile is set to "cdaudio", the system-internal alias for the audio CD.
    ''' If True, AliasForFile is set to "cdaudio".
    ''' </summary>
    ''' <value>True or False</value>
    ''' <remarks>Default: False
    ''' Set to false, if the CD functions are not required and AliasForFile shall be set to a random string 
    ''' (to be able to handle different parallel media)</remarks>
    Public Property FileIsCDTrack() As Boolean
        Get
            Return m_FileIsCd
        End Get
        Set(Value As Boolean)
            m_FileIsCd = Value

            ' With "cdaudio", every alias-based member (Play, Pause, GetLength, Status and so on)
            ' addresses the CD device instead of the opened file.
            If Value = True Then
                AliasForFile = "cdaudio"
            Else
                AliasForFile = AliasForFileBuffer
            End If
        End Set
    End Property


    ''' <summary>
    ''' Looks for all audio-tracks on the audio CD.
    ''' </summary>
    ''' <returns>ArrayList with the found track indexes. Each track index is followed by the track start position in milliseconds.</returns>
    Function GetCDTrackInfos(Optional SearchTrackNr As Integer = 0) As System.Collections.ArrayList
        Dim commandOk As Boolean
        Dim trackIndex, totalTime, check As Integer
        Dim strReturn As String = ""
        Dim RosterOfTracks As System.Collections.ArrayList
        RosterOfTracks = New System.Collections.ArrayList

        ' Returns a flat list of pairs: track number, then start in milliseconds. Starts are
        ' summed track lengths counted from the start of track 1, not positions read from the
        ' disc. Example: lengths 180000 and 240000 give {1, 0, 2, 180000}.
        totalTime = 0 'Time in milliseconds of beginning of current track.  counts up as each track is added to the total.

        'status cdaudio position track 1:  get the number of milliseconds in track one
        trackIndex = 0
        ' The scan ends at the first track whose position query fails, which happens after the
        ' last track on the disc.
        Do While trackIndex < 100 Or (SearchTrackNr > 0 And trackIndex > SearchTrackNr)
            trackIndex += 1
            commandOk = MCIExec("status cdaudio position track " & trackIndex, strReturn)
            If commandOk = False Then Exit Do

            ' Set again on every pass so the length comes back in milliseconds. A track whose
            ' length is not numeric is left out of the list and out of the running total.
            commandOk = MCIExec("set cdaudio time format milliseconds", strReturn)
            commandOk = MCIExec("status cdaudio length track " & trackIndex, strReturn) 'this command results in a numeric return 
            If IsNumeric(strReturn) Then
                RosterOfTracks.Add(trackIndex) 'add current track number to list of tracks.
                RosterOfTracks.Add(totalTime) 'add beginning position of current track to list of tracks.
                totalTime = totalTime + CInt(strReturn) 'add the length of the current track to the total time, to get the next start time.
            End If
        Loop
        Return RosterOfTracks
    End Function

    Private Function GetTrackLength(TrackStartPos As Integer, Optional RealPosReturn As Boolean = False) As Integer
        Dim commandOk As Boolean
        Dim trackIndex, totalTime, check As Integer
        Dim strReturn As String = ""
        Dim RosterOfTracks As System.Collections.ArrayList
        RosterOfTracks = New System.Collections.ArrayList
        Dim found As Boolean = False
        Dim ret As Integer = 0

        ' Adds up track lengths until TrackStartPos lies before the end of the current track. It
        ' returns that track's length, or its end position when RealPosReturn is True. It returns
        ' 0 if no track matches or an error occurs. Example: lengths 180000 and 240000 with
        ' TrackStartPos 200000 give 240000, or 420000.
        totalTime = 0 'Time in milliseconds of beginning of current track.  counts up as each track is added to the total.

        'status cdaudio position track 1:  get the number of milliseconds in track one
        Try
            trackIndex = 0
            Do While trackIndex < 100 And Not found
                trackIndex += 1
                commandOk = MCIExec("status cdaudio position track " & trackIndex, strReturn)
                If commandOk = False Then Exit Do

                commandOk = MCIExec("set cdaudio time format milliseconds", strReturn)
                commandOk = MCIExec("status cdaudio length track " & trackIndex, strReturn) 'this command results in a numeric return
                If Not IsNumeric(strReturn) Then Continue Do

                totalTime = totalTime + CInt(strReturn) 'add the length of the current track to the total time, to get the next start time.
                If TrackStartPos < totalTime Then
                    If RealPosReturn = False Then
                        ret = CInt(strReturn)
                    Else
                        ret = totalTime
                    End If

                    found = True
                End If

            Loop
        Catch ex As Exception

        End Try
        Return ret
    End Function

    Function MinutesToMilli(ByVal TimeString As String) As Integer

    End Function

    Public Sub CDInitialize()
        Dim commandOk As Boolean
        Dim strReturn As String = ""
        ' Results are ignored so this works whether or not the device was already open. Closing
        ' first keeps the open from failing on a device that is still open.
        commandOk = MCIExec("stop cdaudio", strReturn)
        commandOk = MCIExec("close cdaudio", strReturn) 'preventative
        commandOk = MCIExec("open cdaudio", strReturn)
        commandOk = MCIExec("set cdaudio time format milliseconds", strReturn)
    End Sub

    Public Sub StopCDTrack()
        Dim commandOk As Boolean
        Dim strReturn As String = ""
        commandOk = MCIExec("stop cdaudio", strReturn)
        commandOk = MCIExec("close cdaudio", strReturn)
    End Sub

    Public Sub PauseCDTrack()
        Dim commandOk As Boolean
        Dim strReturn As String = ""
        ' Uses stop without close, so the device stays open.
        commandOk = MCIExec("stop cdaudio", strReturn)
    End Sub

    Public Sub PlayCDTrack(Optional TrackPos As Integer = 0)
        Dim commandOk As Boolean
        Dim strReturn As String = ""
        Dim trackIndex, totalTime, check As Integer

        Dim RosterOfTracks As System.Collections.ArrayList
        RosterOfTracks = New System.Collections.ArrayList

        ' A value of 0 reopens the device and plays it. Any other value is a position in
        ' milliseconds, per the time format set just before the play.
        If TrackPos = 0 Then
            commandOk = MCIExec("stop cdaudio", strReturn)
            commandOk = MCIExec("close cdaudio", strReturn) 'preventative
            commandOk = MCIExec("open cdaudio", strReturn)
            commandOk = MCIExec("set cdaudio time format milliseconds", strReturn)
            commandOk = MCIExec("play cdaudio", strReturn)
        Else
            commandOk = MCIExec("open cdaudio", strReturn)
            commandOk = MCIExec("set cdaudio time format milliseconds", strReturn)
            commandOk = MCIExec("play cdaudio from " & TrackPos.ToString, strReturn)
        End If

    End Sub

    Function GetLengthCDTrack() As TimeFormat
        GetTrackLength(m_SelectedTrackPos)
        Dim rs As String = ""

        ' The value returned is the end position of the track holding m_SelectedTrackPos, taken
        ' from the RealPosReturn = True call.
        Return New TimeFormat(Convert.ToInt32(GetTrackLength(m_SelectedTrackPos, True)))
    End Function


#Region "Stuff for Splitting Files and Media"
    Dim m_SelectedTrackPos As Integer
    ''' <summary>
    ''' Defaults to 0, which matches no FileType, so the Split methods do nothing until
    ''' OpenFileSplit has run. In that state GetLengthSplit returns Nothing.
    ''' </summary>
    Dim m_datatype As FileType

    Sub PauseSplit()
        Select Case m_datatype
            Case FileType.CDTrack
                ' Each Split method sets FileIsCDTrack first, so that the alias-based call that
                ' follows addresses the right device.
                FileIsCDTrack = True
                PauseCDTrack()
            Case FileType.MP3Rom
                FileIsCDTrack = False
                Pause()
        End Select
    End Sub

    Sub StopSplit()
        Select Case m_datatype
            Case FileType.CDTrack
                FileIsCDTrack = True
                StopCDTrack()
            Case FileType.MP3Rom
                FileIsCDTrack = False
                StopFile()
        End Select
    End Sub

    Sub OpenFileSplit(ByVal strFile As String, Optional ctlVideoWindow As Control = Nothing)
        ' A numeric string is taken as a CD position in milliseconds; anything else is a file
        ' path. The other source is stopped and closed first. The file is closed by its generated
        ' alias, since AliasForFile may currently be "cdaudio".
        If IsNumeric(strFile) Then
            MCIExec("stop " & AliasForFileBuffer, Nothing)
            MCIExec("close " & AliasForFileBuffer, Nothing)
            m_datatype = FileType.CDTrack
        Else
            MCIExec("stop cdaudio", Nothing)
            MCIExec("close cdaudio", Nothing)
            m_datatype = FileType.MP3Rom
        End If

        Try
            Select Case m_datatype
                Case FileType.CDTrack
                    FileIsCDTrack = True
                    m_SelectedTrackPos = CInt(strFile)
                Case FileType.MP3Rom
                    FileIsCDTrack = False
                    OpenFile(strFile, ctlVideoWindow)
            End Select
        Catch ex As Exception
            ' Open failures are shown to the user and not rethrown. DataType prints 1 for CD and 2
            ' for files.
            MessageBox.Show("Can't open file '" & strFile & "'. DataType: " & CInt(m_datatype))
        End Try
    End Sub

    Sub PlaySplit()
        Select Case m_datatype
            Case FileType.CDTrack
                FileIsCDTrack = True
                PlayCDTrack(m_SelectedTrackPos)
            Case FileType.MP3Rom
                FileIsCDTrack = False
                Play()
        End Select
    End Sub

    Function GetLengthSplit() As TimeFormat
        Select Case m_datatype
            Case FileType.CDTrack
                FileIsCDTrack = True
                Return GetLengthCDTrack()
            Case FileType.MP3Rom
                FileIsCDTrack = False
                Return GetLength()
        End Select

    End Function

#End Region

#Region "Stuff for Test 1"

    Public ReadOnly Property GetAliasForFile() As String
        Get
            ' Returns the generated alias even while the player is in CD mode.
            Return AliasForFileBuffer
        End Get
    End Property

#End Region

End Class
