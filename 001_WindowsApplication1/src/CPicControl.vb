''' <summary>
''' Drives a picture box and a registry-backed alarm clock. Callers first hand over the PictureBox
''' and set the picture paths and CurrentUser. ShowPic then maps a picture type to a path and falls
''' back to the standard or moving picture when that path is empty or its file is missing. It draws
''' the picture through CPaint and can mirror it. StandardStep and StandardRotateStep share
''' m_intPicStep as an animation counter, and the image-list methods share m_intStepImageRotation.
''' SetAlarmValues writes one alarm per subkey under the user's alarm path, and CheckAlarmClock
''' reads them back, firing and deactivating the first one IsAlarm reports as due.
''' </summary>
Public Class CPicControl

#Region "Enums"
    Public Enum eFlip
        NONE = 0
        FlipX = 1
    End Enum

    ''' <summary>
    ''' GhostScreen has no case in ShowPic, so requesting it always ends in the fallback to the
    ''' standard or moving picture.
    ''' </summary>
    Public Enum ePicType
        Standard = 0
        StandardBreak = 1
        ByeBye = 2
        Attention = 3
        Alarm = 4
        Moving = 5
        GhostScreen = 6
    End Enum


#End Region

#Region "Members"

    Private _MyPictureBox As PictureBox
    Private _MyInfoLabel As Label
    Private _AlarmBut As Button

    ''' <summary>
    ''' Full file paths, one per picture type; ShowPic falls back to _StandardPic and then
    ''' _MovingPic, so those two serve as defaults for every other type.
    ''' </summary>
    Private _StandardPic As String
    Private _ByeByePic As String
    Private _AttentionPic As String
    Private _StandardBreakPic As String
    Private _AlarmPic As String
    Private _MovingPic As String
    Private _GhostScreenPic As String

#End Region


#Region "Constructors"

#End Region

#Region "Properties"

    ''' <summary>
    ''' Animation counter shared by StandardStep (runs 0 to 10) and StandardRotateStep (toggles 0
    ''' and 1), so switching between them continues from whatever value the other left.
    ''' </summary>
    Private m_intPicStep As Integer = 0

    Private m_blnAlarming As Boolean

    Private m_strFavorites As String = "Favorites"
    Private m_strAlarm As String = "Alarm"
    Private m_strRegPathFavorites As String = ""

    ''' <summary>
    ''' Paths below Software in the current-user hive, since every registry call in this class
    ''' passes eRegFolder.CurrentUser, the AllUser base included.
    ''' </summary>
    Private m_strRegPathCurrentUser As String = "DralatixEngineering\Avatar\1.0\CurrentUser"
    Private m_strRegPathAllUser As String = "DralatixEngineering\Avatar\1.0\AllUser"
    Private m_strRegPathAlarm As String = ""     '<-- CurrentUser + Favorites


    Public Property WelcomeSound() As String
        Get
            Return _WelcomeSound
        End Get
        Set(ByVal Value As String)
            _WelcomeSound = Value
        End Set
    End Property

    Public Property ByeByeSound() As String
        Get
            Return _ByeByeSound
        End Get
        Set(ByVal Value As String)
            _ByeByeSound = Value
        End Set
    End Property

    Public Property CurrentUser() As String
        Get
            Return _CurrentUser
        End Get

        Set(ByVal Value As String)
            _CurrentUser = Value
            ' Both derived paths hang under the AllUser base plus the user name: for user U1 the
            ' alarm path becomes AllUser base + \U1\Alarm. Until this is set, the alarm methods
            ' build their paths from an empty string.
            Me.m_strRegPathFavorites = Me.m_strRegPathAllUser + "\" + _CurrentUser + "\" + Me.m_strFavorites
            Me.m_strRegPathAlarm = Me.m_strRegPathAllUser + "\" + _CurrentUser + "\" + Me.m_strAlarm
        End Set
    End Property

    Public Property StandardPic() As String
        Get
            Return _StandardPic
        End Get
        Set(ByVal Value As String)
            _StandardPic = Value
        End Set
    End Property
    Private _CurrentUser As String

    Private _WelcomeSound As String

    Private _ByeByeSound As String

    Public Property MovingPic() As String
        Get
            Return _MovingPic
        End Get
        Set(ByVal Value As String)
            _MovingPic = Value
        End Set
    End Property

    Public Property AlarmPic() As String
        Get
            Return _AlarmPic
        End Get
        Set(ByVal Value As String)
            _AlarmPic = Value
        End Set
    End Property

    Public Property ByeByePic() As String
        Get
            Return _ByeByePic
        End Get
        Set(ByVal Value As String)
            _ByeByePic = Value
        End Set
    End Property

    Public Property AttentionPic() As String
        Get
            Return _AttentionPic
        End Get
        Set(ByVal Value As String)
            _AttentionPic = Value
        End Set
    End Property

    Public Property GhostScreenPic() As String
        Get
            Return _GhostScreenPic
        End Get
        Set(ByVal Value As String)
            _GhostScreenPic = Value
        End Set
    End Property

    Public Property StandardBreakPic() As String
        Get
            Return _StandardBreakPic
        End Get
        Set(ByVal Value As String)
            _StandardBreakPic = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled by IniImageList or the ImageList setter; GetNextPicFromImageList needs it to hold at
    ''' least one entry.
    ''' </summary>
    Private _ImageList As ArrayList
    Public Property ImageList() As ArrayList
        Get
            Return _ImageList
        End Get
        Set(ByVal Value As ArrayList)
            _ImageList = Value
        End Set
    End Property

    ''' <summary>
    ''' Index of the entry GetNextPicFromImageList returns next; it is wrapped back into 0 to
    ''' Count-1 after each call.
    ''' </summary>
    Private m_intStepImageRotation As Integer = 0

#End Region

#Region "Functions"

    ''' <summary>
    ''' Stores the reference ShowPic draws into and flips; without it the NullReferenceException
    ''' inside ShowPic is swallowed and nothing is drawn.
    ''' </summary>
    Public Sub MyPicBox(ByRef MyPictureBox As System.Windows.Forms.PictureBox)
        _MyPictureBox = MyPictureBox
    End Sub


    Public Sub MyInfoLabel(ByRef MyLabel As System.Windows.Forms.Label)
        _MyInfoLabel = MyLabel
    End Sub

    Public Sub MyAlarmBut(ByRef AlarmBut As System.Windows.Forms.Button)
        _AlarmBut = AlarmBut
    End Sub


    ''' <summary>
    ''' Picks the path for PicType, replaces an empty path with _StandardPic or else _MovingPic,
    ''' then replaces a path whose file does not exist with whichever of those two exists; if
    ''' neither exists the missing path is still passed to CPaint. Any exception, for example no
    ''' picture box or no image after loading, ends the call silently.
    ''' </summary>
    Public Function ShowPic(ByVal PicType As ePicType, ByVal Flip As eFlip) As Boolean
        Dim strFullPicPath As String = ""
        Try
            Select Case PicType
                Case ePicType.Attention
                    strFullPicPath = _AttentionPic
                Case ePicType.ByeBye
                    strFullPicPath = _ByeByePic
                Case ePicType.Standard
                    strFullPicPath = _StandardPic
                Case ePicType.StandardBreak
                    strFullPicPath = _StandardBreakPic
                Case ePicType.Alarm
                    strFullPicPath = _AlarmPic
                Case ePicType.Moving
                    strFullPicPath = _MovingPic

            End Select

            ' Example: Attention requested with _AttentionPic empty and _StandardPic set gives
            ' _StandardPic.
            If strFullPicPath = "" Then
                If _StandardPic <> "" Then
                    strFullPicPath = _StandardPic
                Else
                    If _MovingPic <> "" Then strFullPicPath = _MovingPic
                End If
            End If


            'Prüfen ob Datei vorhanden
            If Not System.IO.File.Exists(strFullPicPath) Then
                If System.IO.File.Exists(_StandardPic) Then
                    strFullPicPath = _StandardPic
                Else
                    If System.IO.File.Exists(_MovingPic) Then
                        strFullPicPath = _MovingPic
                    End If
                End If
            End If

            ' CPaint receives the picture box and the chosen path; the flip below acts on whatever
            ' image that leaves in the box.
            Dim MyPaint As New CPaint
            MyPaint.ShowPic(Me._MyPictureBox, strFullPicPath)

            Select Case Flip
                Case eFlip.FlipX
                    ' RotateFlip mirrors the Image object in place rather than returning a new
                    ' one.
                    Me._MyPictureBox.Image.RotateFlip(RotateFlipType.RotateNoneFlipX)
                Case eFlip.NONE
                    Me._MyPictureBox.Image.RotateFlip(RotateFlipType.RotateNoneFlipNone)
            End Select


            ' Repaints so an in-place flip becomes visible.
            Me._MyPictureBox.Refresh()

        Catch ex As Exception
            Exit Function
        End Try

    End Function


    ''' <summary>
    ''' Expects at least seven elements: element 0 becomes the alarm's subkey name, and elements 1
    ''' to 6 are stored as the Date, Time, Active, Text, SoundFullPath and Header strings. Nothing
    ''' is written and False is returned unless element 2 passes IsDate. Too few elements throw, as
    ''' there is no Try.
    ''' </summary>
    Public Function SetAlarmValues(ByVal AlarmValues As ArrayList) As Boolean
        'Alarmwerte in Registry schreiben

        Dim MyReg As New CRegistry
        Dim TmpArrayList As New ArrayList
        Dim strReturn As Boolean
        Dim strKeyPath1 As String
        Dim strKeyPath2 As String = m_strRegPathAlarm
        Dim dtmDate As Date
        Dim strTime As String


        strKeyPath1 = "Software" + "\" + strKeyPath2
        Dim strValue As String = AlarmValues(2).ToString
        If IsDate(strValue) Then
            strTime = AlarmValues(0).ToString
            ' Example: element 0 "Wake" gives the subkey alarm path + \Wake, so saving under the
            ' same name again overwrites that alarm.
            strKeyPath2 = strKeyPath2 + "\" + strTime
            strValue = AlarmValues(1).ToString

            ' AddNewKey creates the subkey and seeds a missing value, then SetKeyValue overwrites
            ' it, so an existing alarm with this name also takes the new value.
            MyReg.AddNewKey("Software", strKeyPath2, "Date", strValue, CRegistry.eRegFolder.CurrentUser)
            MyReg.SetKeyValue("Software", strKeyPath2, "Date", strValue, CRegistry.eRegFolder.CurrentUser)

            strValue = AlarmValues(2).ToString
            MyReg.AddNewKey("Software", strKeyPath2, "Time", strValue, CRegistry.eRegFolder.CurrentUser)
            MyReg.SetKeyValue("Software", strKeyPath2, "Time", strValue, CRegistry.eRegFolder.CurrentUser)

            strValue = AlarmValues(3).ToString
            MyReg.AddNewKey("Software", strKeyPath2, "Active", strValue, CRegistry.eRegFolder.CurrentUser)
            MyReg.SetKeyValue("Software", strKeyPath2, "Active", strValue, CRegistry.eRegFolder.CurrentUser)

            strValue = AlarmValues(4).ToString
            MyReg.AddNewKey("Software", strKeyPath2, "Text", strValue, CRegistry.eRegFolder.CurrentUser)
            MyReg.SetKeyValue("Software", strKeyPath2, "Text", strValue, CRegistry.eRegFolder.CurrentUser)

            strValue = AlarmValues(5).ToString
            MyReg.AddNewKey("Software", strKeyPath2, "SoundFullPath", strValue, CRegistry.eRegFolder.CurrentUser)
            MyReg.SetKeyValue("Software", strKeyPath2, "SoundFullPath", strValue, CRegistry.eRegFolder.CurrentUser)

            strValue = AlarmValues(6).ToString
            MyReg.AddNewKey("Software", strKeyPath2, "Header", strValue, CRegistry.eRegFolder.CurrentUser)
            MyReg.SetKeyValue("Software", strKeyPath2, "Header", strValue, CRegistry.eRegFolder.CurrentUser)
            SetAlarmValues = True
        End If

    End Function


    ''' <summary>
    ''' Each subkey of Software + the AllUser base in the current-user hive is treated as a user
    ''' name; a missing key yields an empty list because CRegistry swallows the error.
    ''' </summary>
    Public Function GetUserNames() As ArrayList
        Dim MyReg As New CRegistry
        Dim TmpArrayList As New ArrayList
        Dim blnReturn As Boolean = False
        Dim strKeyPath1 As String
        Dim strKeyPath2 As String = m_strRegPathAllUser

        strKeyPath1 = "Software" + "\" + strKeyPath2
        TmpArrayList = MyReg.GetSubKeyNames(strKeyPath1, CRegistry.eRegFolder.CurrentUser)
        Return TmpArrayList
    End Function

    ''' <summary>
    ''' The subkey names returned here are the alarm names SetAlarmValues wrote from element 0.
    ''' </summary>
    Public Function GetAlarmNames() As ArrayList
        Dim MyReg As New CRegistry
        Dim TmpArrayList As New ArrayList
        Dim blnReturn As Boolean = False
        Dim strKeyPath1 As String
        Dim strKeyPath2 As String = m_strRegPathAlarm
        Dim Ergebniss As Boolean

        strKeyPath1 = "Software" + "\" + strKeyPath2
        TmpArrayList = MyReg.GetSubKeyNames(strKeyPath1, CRegistry.eRegFolder.CurrentUser)
        Return TmpArrayList
    End Function

    ''' <summary>
    ''' Walks the alarms in the order GetAlarmNames returns them and stops at the first active one
    ''' IsAlarm finds due. That alarm's Text and SoundFullPath go to the ByRef parameters, and its
    ''' Active value is set to "FALSE" so it fires only once; the result is then True. With no due
    ''' alarm the result is False and both parameters keep their input.
    ''' </summary>
    Public Function CheckAlarmClock(ByRef ReturnText As String, ByRef ReturnSoundFullPath As String) As Boolean
        'Prüfen ob die Zeit abgelaufen ist

        Dim MyReg As New CRegistry
        Dim TmpArrayList As New ArrayList
        Dim strReturnString As String
        Dim blnReturn As Boolean = False
        Dim strKeyPath1 As String = "Software"
        Dim strKeyPath2 As String = m_strRegPathAlarm
        Dim strKeyPath3 As String = strKeyPath2
        Dim Ergebniss As Boolean
        Dim strTimeAlarm As String

        TmpArrayList = GetAlarmNames()

        Dim intCount As Integer = TmpArrayList.Count
        For intStep = 0 To intCount - 1
            Try
                strKeyPath2 = strKeyPath3 + "\" + TmpArrayList.Item(intStep).ToString

                'Suchen ob Eintrag noch aktive
                strReturnString = MyReg.GetKeyValue("Software", strKeyPath2, "Active", CRegistry.eRegFolder.CurrentUser)
                ' Active is compared case-insensitively, so "True" and "TRUE" both count; a
                ' missing value comes back as Nothing, throws on ToUpper, and the catch below
                ' skips that alarm.
                If strReturnString.ToUpper = "TRUE" Then
                    'Datum lesen
                    Dim strDate As String
                    strDate = MyReg.GetKeyValue("Software", strKeyPath2, "Date", CRegistry.eRegFolder.CurrentUser)
                    strTimeAlarm = MyReg.GetKeyValue("Software", strKeyPath2, "Time", CRegistry.eRegFolder.CurrentUser)
                    'Prüfen ob Alarm ok
                    Ergebniss = IsAlarm(strDate, strTimeAlarm)
                    If Ergebniss Then
                        Dim strText As String
                        Dim strSoundFullPath As String
                        strText = MyReg.GetKeyValue("Software", strKeyPath2, "Text", CRegistry.eRegFolder.CurrentUser)
                        strSoundFullPath = MyReg.GetKeyValue("Software", strKeyPath2, "SoundFullPath", CRegistry.eRegFolder.CurrentUser)
                        ReturnText = strText
                        ReturnSoundFullPath = strSoundFullPath
                        'Status auf false für execute setzen
                        MyReg.SetKeyValue("Software", strKeyPath2, "Active", "FALSE", CRegistry.eRegFolder.CurrentUser)
                        blnReturn = True
                        Exit For
                    End If


                End If

            Catch ex As Exception

            End Try
        Next


        Return blnReturn


    End Function

    ''' <summary>
    ''' Due means the alarm moment is not in the future, compared through the short date and short
    ''' time strings. With a date, a moment later than now gives False, an earlier calendar day
    ''' gives True whatever the time, and the same day compares OnlyTime with the current time.
    ''' Without a date only the time of day is compared. Any value CDate cannot parse gives False.
    ''' </summary>
    Public Function IsAlarm(ByVal MyDate As String, ByVal OnlyTime As String) As Boolean

        IsAlarm = False
        If MyDate Is Nothing Then MyDate = ""

        Dim dtmDate As Date
        Dim dtmTime As Date

        Try

            'Datum prüfen
            If MyDate <> "" Then
                ' Example: today's date with OnlyTime 18:00 gives False at 17:00 and True at
                ' 18:05, while yesterday's date gives True at once without OnlyTime being parsed.
                dtmDate = CDate(MyDate)
                'Datum prüfen -> größer aktuelles Datum
                If dtmDate > Now() Then
                    IsAlarm = False
                ElseIf (CDate(dtmDate.ToShortDateString) < CDate(Now.ToShortDateString)) Then
                    IsAlarm = True
                ElseIf CDate(OnlyTime) <= CDate(Now.ToShortTimeString) Then
                    IsAlarm = True
                Else
                    IsAlarm = False
                End If

            Else '-> nur Zeit prüfen -> Selbes Datum

                ' CDate of a time-only string puts both sides on the same base date, so only the
                ' time of day decides: OnlyTime 07:30 at 07:45 gives True.
                dtmTime = CDate(OnlyTime)

                'Zeit prüfen -> größer aktuelle Zeit
                If dtmTime > CDate(Now.ToShortTimeString) Then
                    IsAlarm = False
                Else
                    IsAlarm = True
                End If
            End If

        Catch ex As Exception
            IsAlarm = False
            Exit Function
        End Try

    End Function


    ''' <summary>
    ''' Meant to be called once per tick. Count 0 shows the standard picture, counts 1 to 9 only
    ''' advance, and count 10 shows the break picture and resets, so the standard picture returns on
    ''' the twelfth call. Drawing goes through CMyApp.g_insPicControl rather than Me, so that
    ''' instance's picture box and paths are used while the counter belongs to this instance.
    ''' </summary>
    Public Sub StandardStep()

        Select Case m_intPicStep
            Case 0
                CMyApp.g_insPicControl.ShowPic(ePicType.Standard, eFlip.NONE)
                m_intPicStep = m_intPicStep + 1

            Case 1, 2, 3, 4, 5, 6, 7, 8, 9
                m_intPicStep = m_intPicStep + 1

            Case Else
                m_intPicStep = 0
                CMyApp.g_insPicControl.ShowPic(ePicType.StandardBreak, eFlip.NONE)

        End Select

    End Sub

    ''' <summary>
    ''' Alternates the standard picture plain and mirrored on successive calls; a count above 0 left
    ''' by StandardStep makes the first call here show the mirrored one.
    ''' </summary>
    Public Sub StandardRotateStep()

        Select Case m_intPicStep
            Case 0
                CMyApp.g_insPicControl.ShowPic(ePicType.Standard, eFlip.NONE)
                m_intPicStep = m_intPicStep + 1

            Case Else
                CMyApp.g_insPicControl.ShowPic(ePicType.Standard, eFlip.FlipX)
                m_intPicStep = 0
        End Select
    End Sub


    ''' <summary>
    ''' Fills _ImageList from CFile.GetFilesFromDirectory using the folder FileSplit returns for
    ''' ImageFullPath and a one-entry filter built from its extension with a dot added. The new list
    ''' replaces any earlier one without resetting m_intStepImageRotation.
    ''' </summary>
    Public Sub IniImageList(ByVal ImageFullPath As String)
        'Liste der Bilder initialisieren
        Dim MyCFile As New CFile
        Dim MyCString As New CString
        Dim path As String
        Dim strFileName As String
        Dim strFileExtension As String
        Dim Liste As New ArrayList

        MyCString.FileSplit(ImageFullPath, path, strFileName, strFileExtension)
        Liste.Add("." + strFileExtension)
        _ImageList = MyCFile.GetFilesFromDirectory(path, False, Liste, Nothing)
    End Sub


    ''' <summary>
    ''' Round-robin over _ImageList: with three entries successive calls return items 0, 1, 2, 0 and
    ''' so on. The first check restarts at 0 when the list shrank since the last call; an empty list
    ''' throws, since Item(0) does not exist.
    ''' </summary>
    Public Function GetNextPicFromImageList() As String
        If _ImageList.Count <= m_intStepImageRotation Then m_intStepImageRotation = 0
        GetNextPicFromImageList = _ImageList.Item(m_intStepImageRotation).ToString
        m_intStepImageRotation = m_intStepImageRotation + 1
        If _ImageList.Count <= m_intStepImageRotation Then m_intStepImageRotation = 0

    End Function

#End Region

End Class
