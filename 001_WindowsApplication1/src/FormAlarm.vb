''' <summary>
''' Edits one alarm-clock entry or dated reminder that is stored as a registry subkey, chosen by
''' AlarmName and shown according to ShowFormat, both of which should be set before the form is
''' shown. The Load handler builds the alarm registry path from the current user, applies the shared
''' style, shows or hides the date picker, fills the sound list from Resources\Waves and then reads
''' the named entry into the controls. SaveAlarm deletes the old subkey, builds a new alarm name
''' from the date and time, and hands seven values in a fixed order to
''' g_insPicControl.SetAlarmValues. Ok saves and closes, Apply only saves, and Cancel closes without
''' writing.
''' </summary>
Public Class FormAlarm
    ''' <summary>
    ''' Reloaded from GetAlarmNames after each load, add, save or delete.
    ''' </summary>
    Dim _SubNodes As Collections.ArrayList = New Collections.ArrayList
    Dim _ShowFormat As eShowFormat
    ''' <summary>
    ''' Empty until the Load handler fills it. LoadAlarm, SaveAlarm and DeleteAlarm all append "\"
    ''' and an alarm name to it, so none of them may run before Load.
    ''' </summary>
    Dim m_strRegPathAlarm As String = ""
    Dim m_strAlarm As String = "Alarm"
    Dim m_strRegPathFavorites As String = ""

    Dim m_strRegPathCurrentUser As String = "DralatixEngineering\Avatar\1.0\CurrentUser"
    Dim m_strRegPathAllUser As String = "DralatixEngineering\Avatar\1.0\AllUser"

    ''' <summary>
    ''' AlarmClock takes the date parts from today and needs only the time picker. Dateing takes
    ''' them from the date picker.
    ''' </summary>
    Enum eShowFormat
        AlarmClock
        Dateing
    End Enum
    ''' <summary>
    ''' Display header shown in txtName. It is kept apart from _AlarmName, which is the registry
    ''' subkey name.
    ''' </summary>
    Dim m_strAlarmHead As String = ""
    ''' <summary>
    ''' Subkey name of the entry being edited; Nothing or "" means a new entry. After a save it
    ''' holds the newly built name, so a second Apply replaces that same entry instead of adding
    ''' another.
    ''' </summary>
    Dim _AlarmName As String

    Public Property AlarmName() As String
        Get
            Return _AlarmName
        End Get
        Set(ByVal value As String)
            _AlarmName = value
        End Set
    End Property

    Public Property ShowFormat() As eShowFormat
        Get
            Return _ShowFormat
        End Get
        Set(ByVal value As eShowFormat)
            _ShowFormat = value
        End Set
    End Property

    ''' <summary>
    ''' Hands the form to CPaint together with the application-wide form, control and font colours
    ''' and the text font held in CMyApp.
    ''' </summary>
    Public Sub LoadStyle()
        Dim frmPicView As New FormPicView
        Dim strAppl As String = ""
        Dim clsRegistry As New CRegistry
        Dim clsString As New CString
        Dim b As Boolean
        Dim colColor As Color
        Dim colCtrBackColor As System.Drawing.Color
        Dim bInt As Boolean = False
        Dim clsPaint As New CPaint

        clsPaint.LoadStyle(Me, CMyApp.g_colfrmBackColor, CMyApp.g_colCtrBackColor, CMyApp.g_colFontBackColor, CMyApp.g_fntTextFont, False)

    End Sub
    Private Sub FormMyExplorer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_strRegPathAlarm = m_strRegPathAllUser & "\" & CMyApp.g_insPicControl.CurrentUser.Trim & "\" & m_strAlarm

        LoadStyle()


        Select Case _ShowFormat
            Case eShowFormat.AlarmClock
                Me.Text = "AlarmClock"
                dtpDate.Visible = False
            Case eShowFormat.Dateing
                Me.Text = "Calender-Dates"
                dtpDate.Visible = True
        End Select

        ' The size at load becomes the minimum, so the user can enlarge the form but not shrink it
        ' below its starting layout.
        Me.MinimumSize = Me.Size

        _SubNodes = CMyApp.g_insPicControl.GetAlarmNames
        cbxActive.Items.Add("TRUE")
        cbxActive.Items.Add("FALSE")
        ' TRUE is the default for a new entry. LoadAlarm later overwrites it through the Text
        ' property.
        cbxActive.SelectedIndex = 0

        ' The sound list is filled before LoadAlarm, so the file name that LoadAlarm writes into
        ' cboSoundfile.Text can match an existing item.
        LoadSoundFileCbo(cboSoundfile)

        LoadAlarm(_AlarmName)
    End Sub
    Public Sub FillDgv()

    End Sub
    Public Sub TreeFirstNodes()
        Dim clsFile As New CFile
        Dim arrDrives As New Collections.ArrayList

        arrDrives = clsFile.GetDrives
        Dim c As Int32
        Dim intI As Int32

    End Sub

    ''' <summary>
    ''' A node without a Tag makes ToString throw, and the empty Catch swallows that exception.
    ''' </summary>
    Private Sub trvMain_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        Dim clsRegistry As New CRegistry

        Dim strValue As String
        Dim strSection As String
        Dim strKey As String
        Try
            Dim strTag = e.Node.Tag.ToString

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reads the values Header, Date, Time, Active, Text and SoundFullPath from the entry's subkey
    ''' into the controls. A Nothing or empty name leaves the controls unchanged. Any exception ends
    ''' the reading at that point without a message, so later fields keep their previous contents.
    ''' </summary>
    Sub LoadAlarm(ByVal AlarmName As String)
        Dim clsRegistry As New CRegistry
        Dim strSection As String
        Dim strKey As String
        Dim strValue As String
        Dim strSoundFile As String
        Dim strDir As String
        Dim strFilename As String
        Dim strExtension As String
        Dim dtmDate As Date
        Dim dtmTime As Date

        Try
            If AlarmName Is Nothing = False Then
                Dim strSearch As String = AlarmName

                Select Case strSearch
                    Case "" : Exit Sub
                End Select

                strSection = m_strRegPathAlarm & "\" & strSearch
                strKey = "Header"
                strValue = clsRegistry.GetKeyValue("Software", strSection, strKey, CRegistry.eRegFolder.CurrentUser)
                m_strAlarmHead = strValue

                txtName.Text = m_strAlarmHead

                strSection = m_strRegPathAlarm & "\" & strSearch
                strKey = "Date"
                strValue = clsRegistry.GetKeyValue("Software", strSection, strKey, CRegistry.eRegFolder.CurrentUser)
                ' The IsDate guard keeps the picker's current value when the stored text is
                ' missing or can't be parsed.
                If IsDate(strValue) Then
                    dtmDate = CDate(strValue)
                    dtpDate.Value = dtmDate
                End If

                strKey = "Time"
                strValue = clsRegistry.GetKeyValue("Software", strSection, strKey, CRegistry.eRegFolder.CurrentUser)
                If IsDate(strValue) Then
                    dtmTime = CDate(strValue)
                    dtmTime = CDate(strValue)
                    dtpTime.Value = Date.Parse(strValue)
                End If

                strKey = "Active"
                strValue = clsRegistry.GetKeyValue("Software", strSection, strKey, CRegistry.eRegFolder.CurrentUser)
                ' Upper-casing lets stored "True" or "true" match the "TRUE" item in the list.
                cbxActive.Text = strValue.ToUpper


                strKey = "Text"
                strValue = clsRegistry.GetKeyValue("Software", strSection, strKey, CRegistry.eRegFolder.CurrentUser)
                txtText.Text = strValue

                strKey = "SoundFullPath"
                strValue = clsRegistry.GetKeyValue("Software", strSection, strKey, CRegistry.eRegFolder.CurrentUser)
                txtSoundFullPath.Text = strValue

                Dim clsSplit As New CString

                ' Only the file-name part is shown in the combo box, matching the names that
                ' LoadSoundFileCbo adds. The full path stays in txtSoundFullPath.
                clsSplit.FileSplit(strValue, strDir, strFilename, strExtension)
                cboSoundfile.Text = strFilename

            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub AddNewDateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AddNew()
    End Sub
    ''' <summary>
    ''' Asks for a header in a modal FormEditField, then prepares the controls for a new entry. The
    ''' entry is active by default, and index 1 selects the first real sound because index 0 is the
    ''' search entry. The Try catches the out-of-range error that occurs when the Waves folder holds
    ''' no .wav files.
    ''' </summary>
    Sub AddNew()
        Dim ShellStr As String
        Dim frmEdit As New FormEditField


        ShellStr = "New"

        Dim strSection As String
        Dim strKey As String
        Dim strValue As String

        frmEdit.ShowFormat = FormEditField.eShowFormat.OnlyValue
        frmEdit.EditIDValue = ShellStr
        frmEdit.Text = "Add new"
        frmEdit.BringToFront()
        frmEdit.TopMost = True
        ' ShowDialog blocks until the edit form closes, so EditIDValue read below already holds
        ' the user's text.
        frmEdit.ShowDialog()

        dtpDate.Enabled = True
        dtpTime.Enabled = True

        m_strAlarmHead = frmEdit.EditIDValue
        txtName.Text = m_strAlarmHead
        dtpDate.Enabled = True

        _SubNodes = CMyApp.g_insPicControl.GetAlarmNames

        cbxActive.SelectedIndex = 0


        Try
            cboSoundfile.SelectedIndex = 1

        Catch ex As Exception

        End Try

    End Sub
    Private Sub AddNewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AddNewAlarm()
    End Sub
    ''' <summary>
    ''' Asks for a header only and disables the date picker, because an alarm-clock entry takes its
    ''' date from today. Unlike AddNew, it doesn't copy the header into txtName.
    ''' </summary>
    Sub AddNewAlarm()
        Dim ShellStr As String
        Dim frmEdit As New FormEditField


        ShellStr = "New Alarm"

        Dim strSection As String
        Dim strKey As String
        Dim strValue As String

        frmEdit.ShowFormat = FormEditField.eShowFormat.OnlyValue
        frmEdit.EditIDValue = ShellStr
        frmEdit.Text = "Add new Date"
        frmEdit.ShowDialog()
        frmEdit.BringToFront()
        m_strAlarmHead = frmEdit.EditIDValue
        dtpDate.Enabled = False
        _SubNodes = CMyApp.g_insPicControl.GetAlarmNames

    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        SaveAlarm()
        Me.Close()

    End Sub
    Sub SaveAlarm()
        Dim arrAlarm As New Collections.ArrayList

        Dim strAlarm As String = ""
        Dim strAlarmDate As String
        Dim strAlarmDay As String
        Dim strAlarmMonth As String
        Dim strAlarmYear As String
        Dim strAlarmHour As String
        Dim strAlarmMinute As String
        Dim strAlarmTime As String
        Dim strAlarmActive As String
        Dim strAlarmSoundfile As String
        Dim dtm As Date


        ' The old subkey is removed first, so an entry whose date or time changed doesn't stay
        ' behind under its old name.
        If _AlarmName <> "" Then DeleteAlarm(_AlarmName)
        Select Case _ShowFormat
            Case eShowFormat.AlarmClock
                ' Alarm-clock entries use today's date parts and take only the hour and minute
                ' from the time picker.
                strAlarmDate = Now.ToShortDateString
                strAlarmTime = dtpTime.Value.ToLongTimeString
                strAlarmYear = Now.Year.ToString
                strAlarmMonth = Now.Month.ToString
                strAlarmDay = Now.Day.ToString
                strAlarmHour = dtpTime.Value.Hour.ToString
                strAlarmMinute = dtpTime.Value.Minute.ToString
            Case eShowFormat.Dateing
                strAlarmDate = dtpDate.Value.ToShortDateString
                strAlarmTime = dtpTime.Value.ToLongTimeString
                strAlarmYear = dtpDate.Value.Year.ToString
                strAlarmMonth = dtpDate.Value.Month.ToString
                strAlarmDay = dtpDate.Value.Day.ToString
                strAlarmHour = dtpTime.Value.Hour.ToString
                strAlarmMinute = dtpTime.Value.Minute.ToString

        End Select
        ' Uses the short time pattern to leave out the seconds, e.g. "07:05:30" becomes "07:05".
        ' Any AM/PM designator in the pattern is kept.
        strAlarmTime = dtpTime.Value.ToShortTimeString

        m_strAlarmHead = txtName.Text

        ' Nothing is written unless a header is given and the short time string parses as a time.
        If m_strAlarmHead <> "" Then
            If IsDate(strAlarmTime) Then
                Select Case _ShowFormat
                    Case eShowFormat.AlarmClock
                        ' Only the minute is padded. For hour 9 and minute 5 the name becomes
                        ' "9:05", not "09:05".
                        If strAlarmMinute.Length < 2 Then strAlarmMinute = "0" & strAlarmMinute
                        strAlarm = strAlarmHour & ":" & strAlarmMinute
                    Case eShowFormat.Dateing
                        ' No part is padded. For month 3, day 7, hour 9 and minute 5 the name ends
                        ' in "/3/7T9:5".
                        strAlarm = strAlarmYear & "/" & strAlarmMonth & "/" & strAlarmDay & "T" & strAlarmHour & ":" & strAlarmMinute
                End Select
                Select Case _ShowFormat
                    Case eShowFormat.AlarmClock
                        ' When IsAlarm reports true for today's date and the chosen time, the
                        ' stored date moves to tomorrow through Now.AddDays(1). The name strAlarm,
                        ' already built above, keeps its hour:minute form.
                        If CMyApp.g_insPicControl.IsAlarm(strAlarmDate, strAlarmTime) = True Then
                            dtm = Now.AddDays(1)
                            strAlarmDate = dtm.ToShortDateString
                            strAlarmTime = dtpTime.Value.ToLongTimeString
                            strAlarmYear = Now.Year.ToString
                            strAlarmMonth = Now.Month.ToString
                            strAlarmDay = Now.AddDays(1).Day.ToString
                            strAlarmHour = dtpTime.Value.Hour.ToString
                            strAlarmMinute = dtpTime.Value.Minute.ToString
                        End If
                End Select
                ' The seven values are positional: name, date, time, active flag, text, sound
                ' path, header. SetAlarmValues receives them in this order.
                arrAlarm.Add(strAlarm)
                arrAlarm.Add(strAlarmDate)
                arrAlarm.Add(strAlarmTime)
                strAlarmActive = cbxActive.Text
                arrAlarm.Add(strAlarmActive)
                arrAlarm.Add(txtText.Text.ToString)
                arrAlarm.Add(txtSoundFullPath.Text.ToString)
                arrAlarm.Add(m_strAlarmHead)

                CMyApp.g_insPicControl.SetAlarmValues(arrAlarm)
                ' Remembering the new name lets the next SaveAlarm call delete this entry before
                ' writing again.
                _AlarmName = strAlarm
                txtName.Text = m_strAlarmHead
            End If
        End If

        _SubNodes = CMyApp.g_insPicControl.GetAlarmNames
    End Sub

    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        SaveAlarm()

    End Sub

    Private Sub dtpDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Removes the entry's whole subkey tree under Software in the CurrentUser hive. Failures, such
    ''' as a key that doesn't exist, are swallowed.
    ''' </summary>
    Sub DeleteAlarm(ByVal AlarmName As String)
        Try


            Dim strAlarm As String = AlarmName
            Dim clsRegistry As New CRegistry

            clsRegistry.DeleteSubKeyTree("Software", m_strRegPathAlarm & "\" & strAlarm, CRegistry.eRegFolder.CurrentUser)
            _SubNodes = CMyApp.g_insPicControl.GetAlarmNames

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub AddNewDateToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AddNew()
    End Sub

    Private Sub AddNewAlarmToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AddNewAlarm()
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AddNew()
    End Sub

    ''' <summary>
    ''' Wired to cboSoundfile. Index 0, "&lt;Search Soundfile&gt;", opens a file dialog, and
    ''' cancelling it leaves the path unchanged. Any other item is turned into a path under
    ''' Resources\Waves with ".wav" appended. For example, item "bell" gives
    ''' "...\Resources\Waves\bell.wav".
    ''' </summary>
    Private Sub cboPicType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSoundfile.SelectedIndexChanged
        Dim clsRegistry As New CRegistry
        Dim blnCurrentUser As Boolean
        Dim strValue As String

        blnCurrentUser = True
        If cboSoundfile.SelectedIndex = 0 Then
            Try
                With OpenFileDialog1
                    .FileName = strValue
                    .Filter = "Music files (*.wav;*mp3)|*.wav;*.mp3"
                    .FilterIndex = 1

                    If .ShowDialog = DialogResult.OK Then
                        strValue = .FileName
                        txtSoundFullPath.Text = strValue
                    End If
                End With
            Catch ex As Exception

            End Try
        Else
            Dim strPath As String = My.Application.Info.DirectoryPath & "\\Resources\Waves"
            strValue = strPath & "\" & cboSoundfile.Items(cboSoundfile.SelectedIndex).ToString & ".wav"
            txtSoundFullPath.Text = strValue
        End If
    End Sub
    ''' <summary>
    ''' Clears the combo box and reserves index 0 for the search entry, which
    ''' cboPicType_SelectedIndexChanged and AddNew rely on. It then adds the file-name part of each
    ''' .wav file in Resources\Waves, without searching subfolders.
    ''' </summary>
    Sub LoadSoundFileCbo(ByRef Cbo As System.Windows.Forms.ComboBox)
        Dim clsDlg As New FormEditField
        Dim clsFile As New CFile
        Dim arrFiles As New Collections.ArrayList
        Dim arrFilters As New Collections.ArrayList
        Dim m_strNextDir As String
        Dim clsString As New CString
        Dim strFilename As String
        Dim strDir As String
        Dim strExt As String
        Dim intI As Integer
        Dim intCount As Integer
        Dim strPathVorl As String
        strPathVorl = My.Application.Info.DirectoryPath & "\Resources\Waves"
        arrFilters.Add(".wav")

        arrFiles = clsFile.GetFilesFromDirectory(strPathVorl, False, arrFilters, Nothing)
        Cbo.Items.Clear()

        Cbo.Items.Add("<Search Soundfile>")
        With clsString
            intCount = arrFiles.Count
            For intI = 0 To intCount - 1
                m_strNextDir = arrFiles.Item(intI).ToString
                .FileSplit(m_strNextDir, strDir, strFilename, strExt)
                If m_strNextDir <> "" Then
                    Cbo.Items.Add(strFilename)
                End If
            Next intI

        End With
    End Sub
    Private Sub cmdClearSoundFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearSoundFile.Click
        txtSoundFullPath.Text = ""
    End Sub

    ''' <summary>
    ''' Opens the file with the desktop's default program. A blank path is skipped, and any error is
    ''' swallowed.
    ''' </summary>
    Private Sub cmdPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlay.Click
        Try
            If txtSoundFullPath.Text.Trim <> "" Then

                CFile.OpenWithDesktop(txtSoundFullPath.Text)

            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub dtpTime_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpTime.ValueChanged

    End Sub

   
End Class
