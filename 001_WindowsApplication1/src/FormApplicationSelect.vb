''' <summary>
''' Returns the chosen program path in Output. It is empty after Cancel, and left unchanged if OK is
''' pressed without a valid selection.
''' </summary>
Public Class FormApplicationSelect

    ''' <summary>
    ''' Flat list of pairs: even index is a program name, odd index its path. For example {"vlc",
    ''' "C:\Program Files\VideoLAN\vlc.exe"} shows as one list entry.
    ''' </summary>
    Private _Input As New ArrayList
    Private _Output As String

    Public Property Input() As ArrayList
        Get
            Return _Input
        End Get

        Set(ByVal value As ArrayList)
            _Input = value
        End Set
    End Property

    Public Property Output() As String
        Get
            Return _Output
        End Get
        Set(ByVal value As String)
            _Output = value
        End Set
    End Property

#Region "Containers"

    Private m_arlProgramPaths As New ArrayList
    Private m_arlPrograms As New ArrayList
    Private m_frmReflex As New FormReflex

#End Region

#Region "Form Routines"

    ''' <summary>
    ''' The wait form is a separate window and has to be closed along with this dialog.
    ''' </summary>
    Private Sub FormApplicationSelect_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        m_frmReflex.Close()
    End Sub

    ''' <summary>
    ''' LoadLbx first shows the caller's Input, and the completed scan reloads the list.
    ''' </summary>
    Private Sub FormSelectOne_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'set the form's minimun size to be its current (design) size.
        Me.MinimumSize = Me.Size

        'show the picture
        ShowPic()

        'run the background worker to get application directories
        Me.bgwAppPathsSearch.RunWorkerAsync()

        'load the listbox
        LoadLbx()

    End Sub

    Sub ShowPic()
        'start the wait form
        Try

            m_frmReflex.PictureBox1.Image = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "\wait.gif")
            m_frmReflex.FormBorderStyle = FormBorderStyle.None
            ' Setting TransparencyKey to the same black as BackColor makes the background
            ' see-through, so only the animation shows.
            m_frmReflex.TransparencyKey = Color.Black
            m_frmReflex.BackColor = Color.Black
            m_frmReflex.PictureBox1.SizeMode = PictureBoxSizeMode.CenterImage

            m_frmReflex.WindowState = FormWindowState.Minimized
            m_frmReflex.Show()
            m_frmReflex.Visible = True
            m_frmReflex.TopMost = True
            m_frmReflex.BringToFront()
            m_frmReflex.WindowState = FormWindowState.Maximized

        Catch ex As Exception
        End Try
    End Sub

    Sub LoadLbx()

        ' With an empty Input, setting SelectedIndex to 0 throws and the Catch leaves the list
        ' with no selection.
        Try

            Dim Count As Integer
            Dim Term As String

            With Me.lbxSelection

                'clear listbox
                .Items.Clear()

                'get the terms count
                Count = _Input.Count

                'load list box with the terms
                For i = 0 To Count - 1 Step 2
                    ' Only names, at even indices, are listed, so list entry i is pair i. With 6
                    ' items, indices 0, 2 and 4 are shown.
                    Term = _Input(i).ToString
                    .Items.Add(Term)
                Next

                'select first item
                .SelectedIndex = 0
            End With
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        _Output = ""
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            ' List entry i is the Input pair i, whose path is at index 2 * i + 1. A selected index
            ' of -1 or one past the end throws here and is ignored.
            _Output = _Input(Me.lbxSelection.SelectedIndex * 2 + 1).ToString.Trim
        Catch ex As Exception
        End Try

        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click

        Try

            Dim filter As String = "Applications (*.exe)|*.exe" + "|All files (*.*)|*.*"
            With Me.OpenFileDialog1

                .Filter = filter
                .FileName = ""
                .FilterIndex = 1
                .ShowDialog()

                Dim strPath As String = .FileName
                Select Case strPath
                    Case ""

                    Case Else
                        Dim cfile As New CString
                        ' Paths already listed are not added again.
                        If cfile.IsInArl(m_arlProgramPaths, strPath, False) = False Then

                            If IO.File.Exists(strPath) Then

                                Dim strName As String
                                Dim strPth As String
                                Dim strExt As String

                                cfile.FileSplit(strPath, strPth, strName, strExt)
                                ' A file without a name or extension is ignored.
                                If strName <> "" And strExt <> "" Then

                                    ' All three lists grow together, keeping each name/path pair
                                    ' in step with the list box.
                                    m_arlPrograms.Add(strName)
                                    m_arlProgramPaths.Add(strPath)
                                    _Input.Add(strName)
                                    _Input.Add(strPath)

                                    LoadLbx()

                                End If

                            End If

                        End If
                End Select
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

#End Region

#Region "Background Worker"

    Private Sub bgwAppSearch_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwAppPathsSearch.DoWork

        'get a list of programs from the local directory
        Dim cfile As New CFile

        'get the program files path
        Dim arlPaths As New ArrayList
        Dim arlExts As New ArrayList

        arlExts.Add(".exe")

        Dim strPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        arlPaths = cfile.GetFilesFromDirectory(strPath, True, arlExts, Me.bgwAppPathsSearch)

        'Get the paths of valid programs
        Dim intCount As Integer = arlPaths.Count
        Dim strPrgPath As String
        Dim arlScanPaths As New ArrayList

        intCount = arlPaths.Count
        For i = 0 To intCount - 1
            strPrgPath = arlPaths(i).ToString
            ' Executables under the common program files folder are skipped.
            If strPrgPath.StartsWith(Environment.GetFolderPath(Environment.SpecialFolder.CommonProgramFiles)) = False Then
                ' IndexOf matches anywhere in the path, so a name like "XSETUP.EXE" is dropped as
                ' well.
                If strPrgPath.ToUpper.IndexOf("UNINSTALL.EXE") < 0 And strPrgPath.ToUpper.IndexOf("CONFIG.EXE") < 0 And strPrgPath.ToUpper.IndexOf("SETUP.EXE") < 0 Then
                    arlScanPaths.Add(strPrgPath)
                End If
            End If
        Next

        'Get a list of exts to open
        Dim arlFileTypes As New ArrayList

        With arlFileTypes
            .Add(".mp3")       'MP3
            .Add(".wav")       'Audio
            .Add(".wma")       'windows MP
            .Add(".wmv")       'windows MP
            .Add(".flac")       'FLAC
            .Add(".spx")    'OGG
            .Add(".ogg")    'OGG
            .Add(".avi")       'Video
            .Add(".mpeg")      'Video
            .Add(".mpg")
            .Add(".aiff")    'Audio
            .Add(".midi")      'Audio
            .Add(".jpg")       'Pictures
            .Add(".jpeg")      'Pictures
            .Add(".bmp")       'Pictures
            .Add(".gif")       'Pictures
            .Add(".png")       'Pictures
            .Add(".txt")       'Text
            .Add(".doc")       'Office
            .Add(".xls")       'Office
            .Add(".db")       'Internal
            .Add(".m3u")       'Internal
        End With


        'Get the programs associated with each file type
        Dim arlScanPrograms As ArrayList = cfile.GetAppNamesToOpenFileTypes(arlFileTypes)

        Dim intCountPrgs As Integer
        Dim arlPrgPath As New ArrayList
        Dim arlPrgNames As New ArrayList
        Dim blnTrue As Boolean
        Dim strPrg As String

        intCountPrgs = arlScanPrograms.Count

        'add the paths 
        intCount = arlScanPaths.Count

        ' The order here sets both lists, from which the Input pairs are built, which keeps list
        ' box positions aligned with m_arlProgramPaths.
        For j = 0 To intCount - 1

            blnTrue = False
            strPrgPath = arlScanPaths(j).ToString

            For i = 0 To intCountPrgs - 1
                strPrg = arlScanPrograms(i).ToString
                ' A case-insensitive substring match keeps a path if it contains any associated
                ' program name. The first match wins, and Exit For leaves strPrg holding that
                ' name.
                If strPrgPath.ToUpper.IndexOf(strPrg.ToUpper) > -1 Then
                    blnTrue = True
                    Exit For
                End If
            Next

            If blnTrue Then
                arlPrgNames.Add(strPrg)
                arlPrgPath.Add(strPrgPath)

            End If

        Next

        ' The filtered lists are handed to the UI thread, which loads them so that indices line up
        ' with the rebuilt Input.
        e.Result = New ArrayList(New Object() {arlPrgNames, arlPrgPath})

    End Sub

    Private Sub bgwPrgs_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

    End Sub

    Private Sub bgwAppPathsSearch_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwAppPathsSearch.RunWorkerCompleted
        Try
            If e.Error Is Nothing Then
                Dim arlResult As ArrayList = CType(e.Result, ArrayList)
                Dim arlNames As ArrayList = CType(arlResult(0), ArrayList)
                Dim arlPaths As ArrayList = CType(arlResult(1), ArrayList)
                'keep programs browsed while the scan ran
                arlNames.AddRange(m_arlPrograms)
                arlPaths.AddRange(m_arlProgramPaths)
                'load the new lists and the Input pairs built from them
                m_arlPrograms = arlNames
                m_arlProgramPaths = arlPaths
                _Input.Clear()
                For i = 0 To m_arlPrograms.Count - 1
                    _Input.Add(m_arlPrograms(i))
                    _Input.Add(m_arlProgramPaths(i))
                Next
            End If
            LoadLbx()
            m_frmReflex.Hide()
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Other"

    Private Sub lbxSelection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxSelection.SelectedIndexChanged

    End Sub

    Private Sub cmdHelp_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click

        Try
            ' The relative file name resolves against the working directory and opens through its
            ' shell association. Failures are ignored.
            CFile.OpenWithDesktop("PlaylistManager_OnlineHelp.html")
        Catch ex As Exception
        End Try

    End Sub

#End Region

End Class
