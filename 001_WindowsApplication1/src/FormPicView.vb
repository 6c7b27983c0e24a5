' Shows an avatar picture in picMain and drives it with timers. tmrMainClock calls MainPicStep on
' each tick, which either raises an alarm from g_insPicControl (looping sound or opened file, info
' label, quit button) or advances the current action mode: rotating the picture, letting tmrMoving
' walk the window along or around the screen's working area, or starting the hide sequence. Hiding
' runs SubHide, then a short main-clock countdown, then tmrByeBye shrinking picMain until the form
' turns invisible and the notify icon takes over; double-clicking the icon restores the earlier
' mode. A favorites form is kept beside picMain, and a reflex form shows a maximized background
' picture behind it. The window location and the background state are saved to the registry and
' read back each time the form becomes visible, while the flags m_blnAlarming, m_blnByeBye,
' m_blnFavorites and m_blnMoveBreak gate what the timers do.
Imports System.Drawing.Drawing2D
Imports System.Drawing


Public Class FormPicView


    ''' <summary>
    ''' Selects both the picture type PicSelect asks for and what MainPicStep and tmrMoving do on
    ''' each tick; Hide is entered only through SubHide and is left again by the notify icon.
    ''' </summary>
    Public Enum eActionMode
        Standard
        Rotate
        Moving
        MovingRound
        Hide
    End Enum

    ''' <summary>
    ''' Side of picMain at which ShowFavorites places the favorites form, in screen coordinates.
    ''' </summary>
    Public Enum eFavoritesLocation
        Top
        Bottom
        Right
        Left
    End Enum
    Private _FavoritesLocation As eFavoritesLocation
    Private _ActionMode As eActionMode

    'Intances
    Private m_frmFavorites As New FormFavorites
    ''' <summary>
    ''' One reflex form per avatar form, toggled by ShowReflex rather than recreated, and closed
    ''' together with this form.
    ''' </summary>
    Private m_frmReflex As New FormReflex

    Private m_intTmrEventCounter As Integer = 0

    'Tmr Tick Counter
    Private m_blnAlarming As Boolean = False
    Private m_blnfrmIsMaximized As Boolean = False
    Private m_colTransparentColor As System.Drawing.Color
    ''' <summary>
    ''' Armed by the Set Color menu item and used up by the next click on picMain, whether or not a
    ''' colour could be read.
    ''' </summary>
    Private m_blnSetColor As Boolean = False
    Private m_blnTmrOn As Boolean = False
    Private m_intPosX As Integer = 100
    Private m_intPosY As Integer = 100
    Private m_intPosXOld As Integer = m_intPosX
    Private m_intPosYOld As Integer = m_intPosY
    Private m_blnShow As Boolean = False
    ''' <summary>
    ''' Direction of the one-pixel bounce in tmrSpeed_Tick: True moves picMain right inside the
    ''' form, False moves it left.
    ''' </summary>
    Private m_blnForward As Boolean = True
    ''' <summary>
    ''' Pointer position inside picMain at the last left mouse-down, the anchor for dragging the
    ''' form.
    ''' </summary>
    Private m_intX As Integer
    Private m_intY As Integer
    Private m_intPicStep As Integer = 0
    ''' <summary>
    ''' Full width of picMain, used to restore it after tmrByeBye has shrunk it down to 20 pixels.
    ''' </summary>
    Private m_intPicMainStartWidth As Integer = 0
    ''' <summary>
    ''' Base subkey below "Software"; the read and write methods append the current user and
    ''' "\Settings" to it.
    ''' </summary>
    Private m_strRegPathAllUser As String = "DralatixEngineering\Avatar\1.0\AllUser"
    ''' <summary>
    ''' m_blnByeBye makes tmrMainClock count ticks in m_intByeBye instead of stepping, until
    ''' tmrByeBye takes over.
    ''' </summary>
    Private m_blnByeBye As Boolean = False
    Private m_intByeBye As Integer = 0
    Private m_blnFavorites As Boolean = False
    ''' <summary>
    ''' Read by tmrMoving: True takes the leftward branch (X decreases) and False the rightward one.
    ''' </summary>
    Private m_blnPicMovingRight As Boolean = True
    ''' <summary>
    ''' Set only at load in Moving mode; tmrMoveBreak shows the moving picture again after a pause
    ''' only when it is set.
    ''' </summary>
    Private m_blnIsMoving As Boolean = False
    Private _WelcomeText As String = ""
    Private _MovingPicLooksRight As Boolean = False
    ''' <summary>
    ''' Toggled on each tmrMoveBreak tick while favorites are closed; while True, tmrMoving leaves
    ''' the window where it is.
    ''' </summary>
    Private m_blnMoveBreak As Boolean = False
    ''' <summary>
    ''' Interval for tmrMoving in milliseconds, restored by the quit-alarm button after an alarm has
    ''' forced the interval to 1.
    ''' </summary>
    Private _MoveInterval As Integer = 1
    Private _ImageRotation As Boolean = False
    Private _CurrentUser As String = ""

    ''' <summary>
    ''' Shared player for alarm sounds, so that the quit button and FormClosing can stop a looping
    ''' alarm that MainPicStep started.
    ''' </summary>
    Private m_mySound As New System.Media.SoundPlayer

    ''' <summary>
    ''' Mode in force before SubHide switched to Hide; the notify icon restores it.
    ''' </summary>
    Private m_eLastActionMode As eActionMode

    ''' <summary>
    ''' Position of FlickerFlacker in its 21-step line cycle.
    ''' </summary>
    Private m_intFlickStep As Integer = 0

    Public Overloads Property ImageRotation() As Boolean
        Get
            Return _ImageRotation
        End Get
        Set(ByVal value As Boolean)
            _ImageRotation = value
        End Set
    End Property

    Public Overloads Property ActionMode() As eActionMode
        Get
            Return _ActionMode
        End Get
        Set(ByVal value As eActionMode)
            _ActionMode = value
        End Set
    End Property

    Public Overloads Property CurrentUser() As String
        Get
            Return _CurrentUser
        End Get
        Set(ByVal value As String)
            _CurrentUser = value
        End Set
    End Property

    Public Overloads Property FavoritesLocation() As eFavoritesLocation
        Get
            Return _FavoritesLocation
        End Get
        Set(ByVal value As eFavoritesLocation)
            _FavoritesLocation = value
        End Set
    End Property

    Public Overloads Property WelcomeText() As String
        Get
            Return _WelcomeText
        End Get
        Set(ByVal value As String)
            _WelcomeText = value
        End Set
    End Property

    Public Overloads Property MovingPicLooksRight() As Boolean
        Get
            Return _MovingPicLooksRight
        End Get
        Set(ByVal value As Boolean)
            _MovingPicLooksRight = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the other properties, the setter also takes effect at once on tmrMoving; a Windows
    ''' Forms timer rejects an interval below 1 with an ArgumentOutOfRangeException.
    ''' </summary>
    Public Overloads Property MoveInterval() As Integer
        Get
            Return _MoveInterval
        End Get
        Set(ByVal value As Integer)
            _MoveInterval = value

            'refresh tmr interval
            Me.tmrMoving.Interval = _MoveInterval
        End Set
    End Property

    Private Sub FormPicView_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    ''' <summary>
    ''' The alarm sound may be looping, so it is stopped here; the favorites and reflex forms are
    ''' closed because this form holds their only references.
    ''' </summary>
    Private Sub FormPicView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        m_mySound.Stop()

        'clean up instances
        m_frmFavorites.Close()
        m_frmReflex.Close()
    End Sub

    ''' <summary>
    ''' Plays the configured welcome sound, silently skipping a file that can't be loaded, then
    ''' shows the welcome text in lblInfoText until the first tmrHello tick hides it again.
    ''' </summary>
    Public Sub Welcome()

        'Spoken greetings
        Dim mySound As New System.Media.SoundPlayer
        Dim strSoundLocation As String = g_insPicControl.WelcomeSound

        If strSoundLocation <> "" Then
            Try
                mySound.SoundLocation = strSoundLocation
                mySound.Load()
                mySound.Play()
            Catch ex As Exception
            End Try

        End If

        'Text Greetings
        If _WelcomeText <> "" Then

            Me.tmrHello.Enabled = True
            Me.lblInfoText.Text = _WelcomeText
            Me.lblInfoText.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' The styling itself is done by CPaint.LoadStyle, which gets this form together with the
    ''' global form, control and font colours and the global font.
    ''' </summary>
    Public Sub LoadStyle()

        Dim objFormPicView As New FormPicView
        Dim strCurrentStyleName As String = ""
        Dim objReg As New CRegistry
        Dim objString As New CString
        Dim colColor As Color = Nothing
        Dim blnavaStyleExists = False

        Dim objPaint As New CPaint
        objPaint.LoadStyle(Me, g_colfrmBackColor, g_colCtrBackColor, g_colFontBackColor, g_fntTextFont, False)

    End Sub

    ''' <summary>
    ''' Load applies the style but keeps the designer back colours of the form and picMain, records
    ''' picMain's start width, wires the context menu, starts the main clock, greets the user, hands
    ''' the alarm button and the info label to g_insPicControl, and then selects the first picture.
    ''' </summary>
    Private Sub FormPicView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim objReg As New CRegistry
        Dim formBackColor As Color = Nothing
        Dim objPaint As CPaint
        Dim picMainBackColor As Color = Nothing

        ' Both colours are saved before LoadStyle and put back afterwards, so the style never
        ' replaces these two.
        formBackColor = Me.BackColor
        picMainBackColor = Me.picMain.BackColor
        LoadStyle()

        Me.BackColor = formBackColor
        Me.picMain.BackColor = picMainBackColor

        'remember picMain Start Width, we need it for my own hiding sub
        m_intPicMainStartWidth = Me.picMain.Width

        Me.picMain.ContextMenuStrip = cmsPicMain

        Me.tmrMainClock.Enabled = True

        objPaint = New CPaint
        ' CPaint.SprechBlase is given the label's full client size, from (0, 0) to its width and
        ' height, with 50 as the extra argument.
        objPaint.SprechBlase(Me.lblInfoText, 0, 0, Me.lblInfoText.Width, Me.lblInfoText.Height, 50, False)

        'Welcome if requested
        Welcome()

        g_insPicControl.MyAlarmBut(Me.cmdQuitAlarm)
        g_insPicControl.MyInfoLabel(Me.lblInfoText)

        ' Pixels in the TransparencyKey colour become see-through, so each case moves a control's
        ' colour away from the key; with a black key, for example, the default black text would
        ' vanish, so it is drawn dark blue.
        If Me.TransparencyKey.ToArgb = System.Drawing.Color.Black.ToArgb Then
            Me.lblInfoText.ForeColor = System.Drawing.Color.DarkBlue
            Me.cmdQuitAlarm.ForeColor = System.Drawing.Color.DarkBlue
        ElseIf Me.TransparencyKey.ToArgb = System.Drawing.Color.FloralWhite.ToArgb Then
            Me.lblInfoText.BackColor = System.Drawing.Color.White
        ElseIf Me.TransparencyKey.ToArgb = System.Drawing.Color.Red.ToArgb Then
            Me.cmdQuitAlarm.BackColor = System.Drawing.Color.DarkRed
        End If

        'start move
        If Me._ActionMode = eActionMode.Moving Then
            m_blnIsMoving = True
            Me.tmrMoving.Enabled = True
            m_blnPicMovingRight = False
        End If

        'set pic

        Me.PicSelect()
        If Me._ActionMode = eActionMode.Moving Or Me._ActionMode = eActionMode.Rotate Then

        End If


    End Sub


    Private Sub HideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Hide()
    End Sub

    Private Sub MaximizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' Colour picking works only after the Set Color menu item has armed it, and it sets the form's
    ''' TransparencyKey to the picked colour.
    ''' </summary>
    Private Sub picMain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picMain.Click

        Dim theColor As System.Drawing.Color
        Dim myTransparentColor As System.Drawing.Color
        Dim x As Integer = 0
        Dim y As Integer = 0

        Try
            If m_blnSetColor = True Then
                ' The cursor position in picMain's client area. A point outside the bitmap, or a
                ' missing image, throws, and the catch below ignores it.
                Dim ptPick As Point = picMain.PointToClient(Cursor.Position)
                x = ptPick.X
                y = ptPick.Y
                theColor = CType(picMain.Image, Bitmap).GetPixel(x, y)

                ' A pixel whose colour Name is "ff00" is replaced by the form's back colour, so
                ' the key becomes that colour instead.
                If theColor.Name = "ff00" Then
                    theColor = Me.BackColor
                End If

                ' The default colour assigned first is overwritten at once by the picked colour.
                TransparencyKey = myTransparentColor
                TransparencyKey = theColor
                Me.Refresh()
            End If
        Catch ex As Exception

        End Try

        m_blnSetColor = False
    End Sub

    Private Sub NormalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
    End Sub

    Private Sub MinimizedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Double-clicking toggles favorites. While favorites are open the main clock is stopped, which
    ''' pauses alarm checks and mode steps; closing them restarts the clock and reselects the
    ''' picture for the current mode.
    ''' </summary>
    Private Sub picMain_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles picMain.DoubleClick

        Try
            m_frmFavorites.MyParentPicView(Me)

            If m_frmFavorites.Visible = True Then
                Me.tmrMainClock.Enabled = True
                m_frmFavorites.Hide()
                m_blnFavorites = False
                Me.PicSelect()
            Else
                Me.tmrMainClock.Enabled = False
                Me.ShowFavorites()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Maps the action mode to a picture type (Hide gives ByeBye, both moving modes give Moving,
    ''' Rotate and Standard give Standard) and keeps that type's path for image rotation.
    ''' </summary>
    Public Sub PicSelect()

        Dim strPic As String = ""

        'default actionmode
        Select Case Me._ActionMode
            Case eActionMode.Hide
                g_insPicControl.ShowPic(CPicControl.ePicType.ByeBye, CPicControl.eFlip.None)
                strPic = g_insPicControl.ByeByePic

            Case eActionMode.Moving
                g_insPicControl.ShowPic(CPicControl.ePicType.Moving, CPicControl.eFlip.None)
                strPic = g_insPicControl.MovingPic

            Case eActionMode.MovingRound
                g_insPicControl.ShowPic(CPicControl.ePicType.Moving, CPicControl.eFlip.None)
                strPic = g_insPicControl.MovingPic
            Case eActionMode.Rotate
                g_insPicControl.ShowPic(CPicControl.ePicType.Standard, CPicControl.eFlip.None)
                strPic = g_insPicControl.StandardPic

            Case eActionMode.Standard
                g_insPicControl.ShowPic(CPicControl.ePicType.Standard, CPicControl.eFlip.None)
                strPic = g_insPicControl.StandardPic
        End Select

        ' With rotation on, the image list is built from the mode's picture path, its first image
        ' is shown at once, and tmrImageRotation supplies the following ones.
        If _ImageRotation = True Then
            g_insPicControl.IniImageList(strPic)

            Dim objPaint As New CPaint
            objPaint.ShowPic(Me.picMain, g_insPicControl.GetNextPicFromImageList)
            Me.tmrImageRotation.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Passing True only repositions the favorites form, so dragging or walking the avatar keeps it
    ''' attached without showing it when it is hidden.
    ''' </summary>
    Private Sub FormPicView_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        Me.ShowFavorites(True)
    End Sub

    Private Sub FormPicView_MaximumSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MaximumSizeChanged


    End Sub

    Private Sub FormPicView_MinimumSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MinimumSizeChanged

    End Sub

    Private Sub FormPicView_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

    End Sub

    Private Sub TransparentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub SetColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_blnSetColor = True
    End Sub

    ''' <summary>
    ''' The offset is stored only for the left button, which is also the only button that drags in
    ''' MouseMove.
    ''' </summary>
    Private Sub picMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picMain.MouseDown
        If e.Button = MouseButtons.Left Then
            m_intX = e.X
            m_intY = e.Y
        End If
    End Sub

    ''' <summary>
    ''' The pointer coordinates are relative to picMain, which moves with the form, so each move
    ''' shifts the form by the pointer's offset from the anchor. Pressing at (30, 40) and moving to
    ''' (35, 38) moves the form 5 pixels right and 2 up, after which the pointer is again at (30,
    ''' 40) inside picMain.
    ''' </summary>
    Private Sub picMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picMain.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim point As New Point
            point.X = Me.Location.X + (e.X - m_intX)
            point.Y = Me.Location.Y + (e.Y - m_intY)
            Me.Location = point
        End If

    End Sub

    ''' <summary>
    ''' Moves picMain one pixel per tick inside the form and reverses once its X passes Width - 100
    ''' or drops below 100, so it bounces between those limits.
    ''' </summary>
    Private Sub tmrSpeed_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim dc As Graphics = CreateGraphics()
            Dim myBitMap As Bitmap

            m_blnShow = True

            If m_blnForward = True Then
                picMain.Location = New Point(picMain.Location.X + 1, picMain.Location.Y)
            Else
                picMain.Location = New Point(picMain.Location.X - 1, picMain.Location.Y)
            End If

            If picMain.Location.X > (Me.Width - 100) Then
                m_blnForward = False
            ElseIf picMain.Location.X < 100 Then
                m_blnForward = True
            End If

            m_blnShow = False

            RefreshPicture:
            picMain.Refresh()

        Catch ex As Exception

        End Try

        m_intPosXOld = m_intPosX
        m_intPosYOld = m_intPosY

    End Sub

    ''' <summary>
    ''' Settings are written first, while the window is still visible at its current position.
    ''' </summary>
    Private Sub HideToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideToolStripMenuItem.Click
        WriteRegistryEntries()
        SubHide()
    End Sub

    ''' <summary>
    ''' Starts the hide sequence by showing the bye-bye picture, playing the bye-bye sound if one is
    ''' set, closing favorites, then setting m_blnByeBye so that tmrMainClock counts down before
    ''' tmrByeBye starts shrinking.
    ''' </summary>
    Public Sub SubHide()

        Dim mySoundByeBye As System.Media.SoundPlayer

        'picmain by picmain
        'get speaking
        g_insPicControl.ShowPic(CPicControl.ePicType.ByeBye, CPicControl.eFlip.None)

        'ByeBye sound
        mySoundByeBye = New System.Media.SoundPlayer

        Dim strSoundLocation As String = g_insPicControl.ByeByeSound

        If strSoundLocation <> "" Then
            Try
                mySoundByeBye.SoundLocation = strSoundLocation
                mySoundByeBye.Load()
                mySoundByeBye.Play()
            Catch ex As Exception

            End Try

        End If

        'favorites
        m_frmFavorites.Hide()
        m_blnFavorites = False
        ' The bye-bye countdown runs in the main clock, which open favorites may have stopped.
        Me.tmrMainClock.Enabled = True

        'smaller
        m_blnByeBye = True

        'remember last condition
        Me.m_eLastActionMode = _ActionMode
        Me._ActionMode = FormPicView.eActionMode.Hide

    End Sub

    ''' <summary>
    ''' Toggles favorites from the menu; closing them shows the standard picture directly instead of
    ''' going through PicSelect.
    ''' </summary>
    Private Sub FavoritesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FavoritesToolStripMenuItem.Click

        If m_frmFavorites.Visible = True Then
            'favorites
            m_frmFavorites.MyParentPicView(Me)
            m_frmFavorites.Hide()
            m_blnFavorites = False
            ' Favorites opened by a double click stopped the main clock.
            Me.tmrMainClock.Enabled = True
            g_insPicControl.ShowPic(CPicControl.ePicType.Standard, CPicControl.eFlip.None)
        Else
            Me.ShowFavorites()
        End If

    End Sub

    ''' <summary>
    ''' Settings are written before closing, and closing this form also closes its favorites and
    ''' reflex forms in FormClosing.
    ''' </summary>
    Private Sub PropertiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PropertiesToolStripMenuItem.Click
        WriteRegistryEntries()

        g_frmGetFiles.Show()
        g_frmGetFiles.BringToFront()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Positions the favorites form against the matching edge of picMain. With the form at (500,
    ''' 300), picMain at (10, 20) and picMain 200 pixels high, Bottom gives (510, 520); Left and Top
    ''' subtract the favorites form's width or height instead.
    ''' </summary>
    Public Sub ShowFavorites(Optional ByVal OnlyLocation As Boolean = False)


        m_frmFavorites.MyParentPicView(Me)

        Select Case _FavoritesLocation
            Case eFavoritesLocation.Bottom
                m_frmFavorites.Location = New System.Drawing.Point(Me.Location.X + Me.picMain.Location.X, Me.Location.Y + Me.picMain.Location.Y + Me.picMain.Height)
            Case eFavoritesLocation.Left
                m_frmFavorites.Location = New System.Drawing.Point(Me.Location.X + Me.picMain.Location.X - m_frmFavorites.Width, Me.Location.Y + Me.picMain.Location.Y)
            Case eFavoritesLocation.Top
                m_frmFavorites.Location = New System.Drawing.Point(Me.Location.X + Me.picMain.Location.X, Me.Location.Y + Me.picMain.Location.Y - m_frmFavorites.Height)
            Case eFavoritesLocation.Right
                m_frmFavorites.Location = New System.Drawing.Point(Me.Location.X + Me.picMain.Location.X + Me.picMain.Width, Me.Location.Y + Me.picMain.Location.Y)

        End Select

        ' A full show also copies TopMost so that favorites stay above the avatar, records that
        ' favorites are open, and shows the attention picture; the main clock is left as it is.
        If OnlyLocation = False Then

            m_frmFavorites.Show()
            m_frmFavorites.BringToFront()
            m_frmFavorites.TopMost = Me.TopMost
            m_blnFavorites = True

            g_insPicControl.ShowPic(CPicControl.ePicType.Attention, CPicControl.eFlip.None)

        End If

    End Sub

    ''' <summary>
    ''' During the bye-bye countdown m_intByeBye counts 0, 1, 2, so tmrByeBye starts on the third
    ''' tick after SubHide; the counter is then reset for the next hide, and normal stepping resumes
    ''' on the following tick.
    ''' </summary>
    Private Sub tmrMainClock_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMainClock.Tick

        'if bye bye intro, wait some ticks
        If m_blnByeBye = True Then
            If m_intByeBye >= 2 Then
                'ready for bye bye
                Me.tmrByeBye.Enabled = True

                'correct values and exit routine
                m_blnByeBye = False
                m_intByeBye = 0

                Exit Sub
            Else
                'count up
                m_intByeBye += 1
            End If

        Else
            MainPicStep()
        End If

    End Sub

    ''' <summary>
    ''' tmrHello works as a one-shot timer: its first tick disables it and hides the welcome text.
    ''' </summary>
    Private Sub tmrEvent_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrHello.Tick
        tmrHello.Enabled = False
        Me.lblInfoText.Visible = False
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Each click opens a new, modeless time overview form.
    ''' </summary>
    Private Sub AlarmControlToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlarmControlToolStripMenuItem.Click
        Dim frmTmp As New FormTimeOverview
        frmTmp.BringToFront()
        frmTmp.Show()
    End Sub

    ''' <summary>
    ''' Ends an alarm. It restores the move interval that MainPicStep forced to 1, restarts
    ''' tmrMoving only in the moving modes, shows the standard picture, and stops the looping alarm
    ''' sound. In Hide mode no case matches, so tmrMoving stays disabled.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuitAlarm.Click
        Me.tmrMoving.Interval = _MoveInterval

        Select Case Me._ActionMode
            Case FormPicView.eActionMode.Moving
                Me.tmrMoving.Enabled = True
                g_insPicControl.ShowPic(CPicControl.ePicType.Standard, CPicControl.eFlip.None)

            Case FormPicView.eActionMode.MovingRound
                Me.tmrMoving.Enabled = True
                g_insPicControl.ShowPic(CPicControl.ePicType.Standard, CPicControl.eFlip.None)

            Case FormPicView.eActionMode.Rotate
                g_insPicControl.ShowPic(CPicControl.ePicType.Standard, CPicControl.eFlip.None)
                Me.tmrMoving.Enabled = False

            Case FormPicView.eActionMode.Standard
                g_insPicControl.ShowPic(CPicControl.ePicType.Standard, CPicControl.eFlip.None)
                Me.tmrMoving.Enabled = False
        End Select

        m_blnAlarming = False
        Me.lblInfoText.Text = ""
        Me.lblInfoText.Visible = False
        Me.cmdQuitAlarm.Visible = False
        m_mySound.Stop()
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Opened modally, so the avatar form waits until the dates form is closed.
    ''' </summary>
    Private Sub CalenderDatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalenderDatesToolStripMenuItem.Click
        Dim frmSurprise As New FormAlarm
        frmSurprise.ShowFormat = FormAlarm.eShowFormat.Dateing
        frmSurprise.TopMost = True
        frmSurprise.BringToFront()
        frmSurprise.ShowDialog()
    End Sub

    ''' <summary>
    ''' Shrinks picMain by 10 pixels per tick. From a 120-pixel start it reaches 20 after 10 ticks,
    ''' and on the next tick, since 20 is not above 20, the form is hidden, the tray icon and
    ''' balloon are shown, and the width is restored for the next time the form is shown.
    ''' </summary>
    Private Sub tmrByeBye_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrByeBye.Tick

        If Me.picMain.Width > 20 Then
            Me.picMain.Width = Me.picMain.Width - 10

        Else
            Me.Visible = False
            myNotifyIcon.Visible = True
            myNotifyIcon.BalloonTipText = "Click here to return to avatar"
            myNotifyIcon.ShowBalloonTip(100)
            Me.picMain.Width = m_intPicMainStartWidth
            Me.tmrByeBye.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Show raises VisibleChanged, which reads the saved location and background state back. Once
    ''' the mode is no longer Hide, MainPicStep stops calling SubHide.
    ''' </summary>
    Private Sub myNotifyIcon_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles myNotifyIcon.MouseDoubleClick
        Me.Show()
        If Me.m_eLastActionMode = eActionMode.Hide Then
            Me._ActionMode = eActionMode.Standard
        Else
            Me._ActionMode = Me.m_eLastActionMode
        End If

        g_insPicControl.ShowPic(CPicControl.ePicType.Standard, CPicControl.eFlip.None)
        myNotifyIcon.Visible = False

    End Sub

    Private Sub FormPicView_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
    End Sub

    ''' <summary>
    ''' Walks the whole window one pixel per tick. intPicMoveAreaOffset is -110, so every edge test
    ''' lets the window go 110 pixels past the working area before turning. For example, with a
    ''' 1920-pixel working area and a 300-pixel form, the rightward walk turns once X exceeds 1730.
    ''' </summary>
    Private Sub tmrMoving_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMoving.Tick

        ' As a Static local, the round-trip state keeps its value between ticks and across mode
        ' changes, so the placement in state 0 happens only once per form instance.
        Static intPicPos As Integer = 0

        Dim rec As Rectangle
        Dim x As Integer
        Dim y As Integer
        Dim intPicMoveAreaOffset As Integer = -110
        Dim intMoveStep As Integer = 1

        Select Case Me._ActionMode

            Case eActionMode.Moving
                'moving left to right
                'set Action


                If (Me.m_frmFavorites.Visible = False And m_blnMoveBreak = False) Or m_blnAlarming Then

                    If m_blnPicMovingRight Then

                        'check if we are at the end

                        If Me.Location.X - intPicMoveAreaOffset < 0 Then
                            m_blnPicMovingRight = True
                            g_insPicControl.ShowPic(CPicControl.ePicType.Moving, CPicControl.eFlip.None)
                            m_blnPicMovingRight = False
                        End If

                        Me.Location = New Point(Me.Location.X - intMoveStep, Me.Location.Y)

                    Else

                        'check if we are at the end
                        If (Me.Location.X + Me.Width + intPicMoveAreaOffset) > My.Computer.Screen.WorkingArea.Width Then
                            m_blnPicMovingRight = False
                            g_insPicControl.ShowPic(CPicControl.ePicType.Moving, CPicControl.eFlip.None)
                            m_blnPicMovingRight = True
                        End If

                        Me.Location = New Point(Me.Location.X + intMoveStep, Me.Location.Y)

                    End If

                Else
                    ' While the walk is paused, the direction flag is reset from
                    ' MovingPicLooksRight, so the walk resumes in that direction.
                    If Me._MovingPicLooksRight = True Then
                        m_blnPicMovingRight = True
                    Else
                        m_blnPicMovingRight = False
                    End If

                End If

            Case eActionMode.MovingRound

                If (Me.m_frmFavorites.Visible = False And m_blnMoveBreak = False) Or m_blnAlarming Then

                    'rechts => unten => links => oben ...
                    'according to the sense of direction


                    Select Case intPicPos

                        ' State 0 places the window at the bottom-right, 110 pixels beyond the
                        ' working area on both axes. States 1 to 4 then walk left, up, right and
                        ' down, and state 4 returns to state 1.
                        Case 0
                            'erste Anfangspos: oben-rechts, rechts-mitte, rechts-unten einfach überspringen
                            Me.Location = New Point(My.Computer.Screen.WorkingArea.Width - Me.Width - intPicMoveAreaOffset, My.Computer.Screen.WorkingArea.Height - Me.Height - intPicMoveAreaOffset)
                            intPicPos += 1

                        Case 1
                            'set bewegen bis zum rand links

                            'check if we are at the end
                            If (Me.Location.X - intPicMoveAreaOffset) < 0 Then
                                'change sense
                                m_blnPicMovingRight = True
                                g_insPicControl.ShowPic(CPicControl.ePicType.Moving, CPicControl.eFlip.None)
                                'set same positon again
                                intPicPos += 1
                            End If

                            Me.Location = New Point(Me.Location.X - intMoveStep, Me.Location.Y)

                        Case 2
                            'Check if we are at the end
                            If (Me.Location.Y - intPicMoveAreaOffset) < 0 Then
                                'change sense
                                m_blnPicMovingRight = False
                                g_insPicControl.ShowPic(CPicControl.ePicType.Moving, CPicControl.eFlip.None)
                                'set same positon again
                                intPicPos += 1
                            End If

                            Me.Location = New Point(Me.Location.X, Me.Location.Y - intMoveStep)

                        Case 3
                            'check if we are at the end
                            If (Me.Location.X + Me.Width + intPicMoveAreaOffset) > My.Computer.Screen.WorkingArea.Width Then
                                m_blnPicMovingRight = False
                                g_insPicControl.ShowPic(CPicControl.ePicType.Moving, CPicControl.eFlip.None)
                                'set same positon again
                                intPicPos += 1
                            End If

                            Me.Location = New Point(Me.Location.X + intMoveStep, Me.Location.Y)

                        Case 4
                            'check if we are at the end
                            If (Me.Location.Y + Me.Height + intPicMoveAreaOffset) > My.Computer.Screen.WorkingArea.Height Then
                                m_blnPicMovingRight = False
                                g_insPicControl.ShowPic(CPicControl.ePicType.Moving, CPicControl.eFlip.None)
                                'set same positon again
                                intPicPos = 1
                            End If

                            Me.Location = New Point(Me.Location.X, Me.Location.Y + intMoveStep)

                    End Select

                    Me.Refresh()

                Else

                    If Me.WindowState = Windows.Forms.FormWindowState.Maximized Then



                    Else


                    End If

                End If
        End Select


    End Sub

    ''' <summary>
    ''' On each tick while favorites are closed, toggles between a pause, which shows the standard
    ''' picture, and walking again; the moving picture returns only when m_blnIsMoving was set at
    ''' load.
    ''' </summary>
    Private Sub tmrMoveBreak_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMoveBreak.Tick

        'wait a while 
        If m_blnFavorites = False Then

            'move start
            If m_blnMoveBreak = False Then
                m_blnMoveBreak = True

                g_insPicControl.ShowPic(CPicControl.ePicType.Standard, CPicControl.eFlip.None)

                Exit Sub

            Else

                If m_blnIsMoving Then
                    g_insPicControl.ShowPic(CPicControl.ePicType.Moving, CPicControl.eFlip.None)
                End If

                m_blnMoveBreak = False

                Exit Sub
            End If

        Else
            'do nothing
            Exit Sub
        End If


    End Sub

    ''' <summary>
    ''' Called on each main-clock tick outside the bye-bye countdown. The two strings passed to
    ''' CheckAlarmClock are read afterwards as the alarm's info text and file. Every exception in
    ''' the step is swallowed, so a failing tick doesn't stop the clock.
    ''' </summary>
    Public Sub MainPicStep()

        Try
            'true alarm

            Dim strInfo As String = ""
            Dim strPicLoc As String = ""

            If g_insPicControl.CheckAlarmClock(strInfo, strPicLoc) = False Then

                'no waiting for alarm
                If m_blnAlarming = False And m_blnByeBye = False Then

                    Me.picMain.Refresh()

                    Select Case Me.ActionMode

                        'standard pic 
                        Case eActionMode.Standard

                            If tmrImageRotation.Enabled = False Then

                            End If

                        Case eActionMode.Rotate
                            g_insPicControl.StandardRotateStep()

                        Case eActionMode.Moving
                            Me.tmrMoving.Enabled = True

                        Case eActionMode.MovingRound
                            Me.tmrMoving.Enabled = True

                        Case eActionMode.Hide

                            ' SubHide runs only while the form is visible and not already
                            ' shrinking, so it doesn't restart the sequence on later ticks.
                            If Me.Visible = True And tmrByeBye.Enabled = False Then
                                Me.SubHide()
                            End If

                    End Select

                End If

            Else

                'set Alarm***************
                m_blnAlarming = True
                g_insPicControl.ShowPic(CPicControl.ePicType.Alarm, CPicControl.eFlip.None)
                Me.tmrMoving.Interval = 1
                Me.cmdQuitAlarm.Visible = True
                Me.Visible = True

                Me.tmrMoving.Enabled = False

                'events
                If strPicLoc <> "" Then

                    Try

                        ' A file ending in .wav, in any letter case, loops on the shared player so
                        ' the quit button can stop it; any other file is opened through
                        ' CFile.OpenWithDesktop.
                        If strPicLoc.ToUpper.EndsWith(".WAV") = True Then
                            m_mySound.SoundLocation = strPicLoc
                            m_mySound.Load()
                            m_mySound.PlayLooping()
                        Else
                            CFile.OpenWithDesktop(strPicLoc)
                        End If

                    Catch ex As Exception
                        MessageBox.Show(ex.ToString)
                    End Try
                End If


                If strInfo <> "" Then
                    Try
                        Me.lblInfoText.Text = strInfo
                        Me.lblInfoText.Visible = True
                    Catch ex As Exception

                    End Try
                End If

            End If


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Saves the window position as "X;Y" (for example "250;-40") and the background state as "-1"
    ''' or "0", under Software, the user's Settings subkey, in the CurrentUser folder.
    ''' </summary>
    Public Sub WriteRegistryEntries()
        Dim myRegistry As New CRegistry
        Dim strMask As String = ""
        Dim objString As New CString
        Dim intColumn As Integer
        Dim intLength As Integer
        Dim intColumnsLoop As Integer
        Dim strValue As String
        Dim strStandardText As String
        Dim intPos As Integer = 0
        Dim colOldChock As New ArrayList
        Dim myReg As New CRegistry
        Dim blnReadExisting As Boolean = False
        Dim strSectionColumnChooser As String = "Columnchooser"
        Dim strSectionTree As String = "Tree"
        Dim strKeyData As String = "Data"
        Dim strKeyFilter As String = "Filter"
        Dim strKeyLocation As String = "Location"
        Dim strKeyDockStyle As String = "DockStyle"
        Dim strKeySize As String = "Size"
        Dim strSubKey As String = m_strRegPathAllUser & "\" & _CurrentUser & "\Settings"
        Dim intX As Integer
        Dim intY As Integer

        'write last data
        intX = Me.Location.X
        intY = Me.Location.Y
        myReg.SetKeyValue("Software", strSubKey, strKeyLocation, CStr(intX) & ";" & CStr(intY), CRegistry.eRegFolder.CurrentUser)

        Dim strMyreflex As String
        If m_frmReflex.Visible Then
            strMyreflex = "-1"
        Else
            strMyreflex = "0"
        End If
        myReg.SetKeyValue("Software", strSubKey, "GhostScreen", strMyreflex, CRegistry.eRegFolder.CurrentUser)

    End Sub

    ''' <summary>
    ''' Reads the saved location and background state back and applies them; it runs each time the
    ''' form becomes visible.
    ''' </summary>
    Public Sub ReadRegistryEntries()

        Dim strMask As String = ""
        Dim objString As New CString
        Dim intColumn As Integer
        Dim intLength As Integer
        Dim intColumnsLoop As Integer
        Dim strValue As String
        Dim strStandardText As String
        Dim intPos As Integer = 0
        Dim colOldChock As New ArrayList
        Dim myReg As New CRegistry
        Dim blnReadExisting As Boolean = False
        Dim strSectionColumnChooser As String = "Columnchooser"
        Dim strSectionTree As String = "Tree"
        Dim strKeyData As String = "Data"
        Dim strKeyFilter As String = "Filter"
        Dim strKeyLocation As String = "Location"
        Dim strKeyDockStyle As String = "DockStyle"
        Dim strKeySize As String = "Size"
        Dim strSubKey As String = m_strRegPathAllUser & "\" & _CurrentUser & "\Settings"
        Dim intX As Integer
        Dim intY As Integer

        Dim myReg2 As New CRegistry

        ' AddNewKey is given "0;24" for Location, so a first run has a value to parse.
        myReg2.AddNewKey("Software", strSubKey, strKeyLocation, "0;24", CRegistry.eRegFolder.CurrentUser)
        Dim strLocation As String

        strLocation = myReg2.GetKeyValue("Software", strSubKey, strKeyLocation, CRegistry.eRegFolder.CurrentUser)

        'convert
        intX = CInt(strLocation.Substring(0, strLocation.IndexOf(";")))
        intY = CInt(strLocation.Substring(strLocation.IndexOf(";") + 1))

        Me.Location = New System.Drawing.Point(intX, intY)

        'read last data
        Dim strActionMode As String
        strActionMode = myReg2.GetKeyValue("Software", strSubKey, "GhostScreen", CRegistry.eRegFolder.CurrentUser)
        ' ShowReflex toggles, so a background already showing is left as it is.
        If strActionMode = "-1" And m_frmReflex.Visible = False Then
            Me.ShowReflex()
        End If
    End Sub

    ''' <summary>
    ''' This also runs when the form reappears from the tray, so the avatar returns to its last
    ''' saved position.
    ''' </summary>
    Private Sub FormPicView_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible = True Then
            ReadRegistryEntries()
        End If
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub PicToBackgroundToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicToBackgroundToolStripMenuItem.Click
        Me.ShowReflex()

    End Sub

    ''' <summary>
    ''' The background entry also shows as checked while tmrBackgroundPic is enabled, meaning the
    ''' option is on even when the reflex form happens to be hidden.
    ''' </summary>
    Private Sub cmsPicMain_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsPicMain.Opening

        If m_frmReflex.Visible = True Or Me.tmrBackgroundPic.Enabled = True Then
            Me.PicToBackgroundToolStripMenuItem.Checked = True
        Else
            Me.PicToBackgroundToolStripMenuItem.Checked = False
        End If

        If m_frmFavorites.Visible = True Then
            Me.FavoritesToolStripMenuItem.Checked = True
        Else
            Me.FavoritesToolStripMenuItem.Checked = False
        End If
    End Sub

    Private Sub Button1_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

    End Sub

    ''' <summary>
    ''' Toggles the background. Turning it off hides the reflex form and stops the re-show timer;
    ''' turning it on loads GhostScreenPic into a borderless, maximized reflex form, sends that form
    ''' to the back, and brings the avatar in front of it.
    ''' </summary>
    Public Sub ShowReflex()

        Try
            If m_frmReflex.Visible = True Then
                m_frmReflex.Hide()
                tmrBackgroundPic.Enabled = False
            Else
                m_frmReflex.MyParentForm = Me
                m_frmReflex.PictureBox1.Image = System.Drawing.Image.FromFile(g_insPicControl.GhostScreenPic)
                ' The re-show timer runs only once the picture has loaded, so a picture that can't
                ' be loaded gives its message once.
                tmrBackgroundPic.Enabled = True
                m_frmReflex.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                m_frmReflex.Show()
                m_frmReflex.Visible = True
                m_frmReflex.PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
                m_frmReflex.WindowState = Windows.Forms.FormWindowState.Maximized
                m_frmReflex.SendToBack()
                Me.BringToFront()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Exit Sub

        End Try


    End Sub

    ''' <summary>
    ''' Draws one dark red line per call from a 21-step cycle of fixed endpoints in form client
    ''' coordinates, after first painting over the previous line with a 5-pixel pen in the
    ''' TransparencyKey colour, which makes that line see-through.
    ''' </summary>
    Public Sub FlickerFlacker()

        ' Static, so the last line's endpoints survive between calls for erasing; on the first
        ' call they are all 0.
        Static m_intX1, m_intY1, m_intX2, m_intY2 As Integer

        Dim colBack As New Color

        colBack = System.Drawing.Color.DarkRed

        Dim dc As Graphics = CreateGraphics()

        dc.DrawLine(New Drawing.Pen(Me.TransparencyKey, 5), m_intX1 - 1, m_intY1 - 1, m_intX2 + 1, m_intY2 + 1)


        Dim x1, y1, x2, y2 As Integer
        m_intFlickStep += 1

        Select Case m_intFlickStep

            Case 1, 12

                x1 = 1
                y1 = 50

                x2 = 200
                y2 = 300

            Case 2, 20

                x1 = 320
                y1 = 10

                x2 = 110
                y2 = 130

            Case 3, 11

                x1 = 210
                y1 = 10

                x2 = 10
                y2 = 120

            Case 4, 14

                x1 = 12
                y1 = 130

                x2 = 410
                y2 = 110

            Case 5, 15

                x1 = 20
                y1 = 410

                x2 = 420
                y2 = 10

            Case 6, 13

                x1 = 80
                y1 = 90

                x2 = 240
                y2 = 1

            Case 7, 17

                x1 = 500
                y1 = 40

                x2 = 20
                y2 = 400

            Case 8, 19

                x1 = 220
                y1 = 110

                x2 = 10
                y2 = 20

            Case 9, 18

                x1 = 400
                y1 = 500

                x2 = 20
                y2 = 50

            Case 10, 16

                x1 = 120
                y1 = 20

                x2 = 400
                y2 = 20

            Case 21

                x1 = 220
                y1 = 30

                x2 = 110
                y2 = 230

                ' Step 21 resets the counter, so the next call starts again at step 1.
                m_intFlickStep = 0

        End Select

        m_intX1 = x1
        m_intY1 = y1
        m_intX2 = x2
        m_intY2 = y2

        Dim dc2 As Graphics = CreateGraphics()
        dc.DrawLine(New Drawing.Pen(colBack, 1), x1 - 1, y1 - 1, x2 + 1, y2 + 1)

    End Sub

    Private Sub tmrFade_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FlickerFlacker()
    End Sub

    Private Sub ReflexToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' While the background option is on, this puts the reflex form back each time it has been
    ''' hidden; because ShowReflex toggles, it is called only when the form is hidden.
    ''' </summary>
    Private Sub tmrBackgroundPic_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrBackgroundPic.Tick
        If Me.m_frmReflex.Visible = False Then
            Me.ShowReflex()
        End If
    End Sub

    ''' <summary>
    ''' Advances the rotation on each tick and also loads the same file into the reflex picture box,
    ''' so a visible background follows the rotating avatar.
    ''' </summary>
    Private Sub tmrImageRotation_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrImageRotation.Tick
        Dim objPaint As New CPaint
        Dim strPic As String

        strPic = g_insPicControl.GetNextPicFromImageList
        objPaint.ShowPic(Me.picMain, strPic)

        If Me.m_frmReflex.Visible Then
            Me.m_frmReflex.PictureBox1.Image = System.Drawing.Image.FromFile(strPic)
        End If
    End Sub

    Private Sub FilterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterToolStripMenuItem.Click

        Dim objPaint As New CPaint

        ' CPaint.Pix2 works directly on picMain, with 100 as its argument.
        objPaint.Pix2(Me.picMain, 100)

    End Sub

End Class
