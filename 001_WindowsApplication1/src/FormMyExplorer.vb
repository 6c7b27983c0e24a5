''' <summary>
''' Lets the user pick folders and media file types, scans them in the background, and saves the
''' resulting file list as XML. Drive roots go into a checkbox tree that loads subfolders on demand.
''' The chosen folders, extensions, subfolder flag and minimum size live in fields that are read
''' from and written back to the current user's registry. A search click, or Load when HideSearch is
''' set, starts bgwFileSearch, whose DoWork runs these stages in order: FileSearch,
''' DeleteSmallFiles, Mp3Search, FillEmptyFields, SaveXmlAsAllFiles. The completion handler
''' refreshes any open FormDataChooser, saves settings and closes the form.
''' </summary>
Public Class FormMyExplorer
    ''' <summary>
    ''' Result table shared with callers through myDataTable; FileSearch rebuilds its columns and
    ''' rows on the worker thread, and the later stages fill and prune those rows in place.
    ''' </summary>
    Dim m_dt As New DataTable
    ''' <summary>
    ''' Folder paths to search, compared by string equality with TreeNode.Tag values; stored in the
    ''' registry as one CSV line.
    ''' </summary>
    Dim m_arlSelectedNodesTags As New ArrayList
    ''' <summary>
    ''' Extensions such as ".mp3" passed to GetFilesFromDirectory; an empty list means every file is
    ''' returned (Nothing is passed instead).
    ''' </summary>
    Dim m_arlFileExtensions As New ArrayList
    ''' <summary>
    ''' Minimum file size in KB; DeleteSmallFiles multiplies it by 1000 to get bytes.
    ''' </summary>
    Dim m_intMinimumFileSize As Integer
    ''' <summary>
    ''' Full name picked in SaveFileDialogSub; an empty string means the dialog was cancelled, and
    ''' the menu handlers test for that.
    ''' </summary>
    Dim m_strFileNameLong As String
    Dim m_strPath As String
    Dim m_strFile As String
    Dim m_strExt As String
    ''' <summary>
    ''' Set by a caller before Load to run the search invisibly; ReadRegistryEntries clears it when
    ''' no folders are stored.
    ''' </summary>
    Dim _HideSearch As Boolean = False
    ''' <summary>
    ''' Mirrors chkSearchInSubfolders so that FileSearch, running on the worker thread, reads a
    ''' field instead of the control.
    ''' </summary>
    Dim m_blnchkSearchInSubfolders As Boolean = True
    ''' <summary>
    ''' When true, the completion handler closes the form after the search; Load always sets it.
    ''' </summary>
    Dim m_blnCloseAfterSearch As Boolean = False
    Property HideSearch() As Boolean
        Get
            Return _HideSearch
        End Get
        Set(ByVal value As Boolean)
            _HideSearch = value
        End Set
    End Property
    Property myDataTable() As DataTable
        Get
            Return m_dt
        End Get
        Set(ByVal Value As DataTable)
            m_dt = Value
        End Set
    End Property
    WriteOnly Property ControlsTextColor() As Color
        Set(ByVal value As Color)
            chkImportAllFiles.ForeColor = value
            chkSearchInSubfolders.ForeColor = value
            Label1.ForeColor = value
            Label2.ForeColor = value
        End Set
    End Property
    ''' <summary>
    ''' CancelAsync raises InvalidOperationException when cancellation support is off (before any
    ''' search has started), so it is wrapped. The form is only hidden, and a running worker stops
    ''' at its next cancellation check.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            bgwFileSearch.CancelAsync()
        Catch ex As Exception
        End Try
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Every close persists the current folders, extensions and options, including the close done
    ''' by the completion handler.
    ''' </summary>
    Private Sub FormMyExplorer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        WriteRegistyEntries()
    End Sub
    ''' <summary>
    ''' blnNoPathFound is captured before ReadRegistryEntries can reset _HideSearch. Example: a
    ''' caller sets HideSearch but the registry holds no folders, so blnNoPathFound stays True,
    ''' _HideSearch becomes False, and the visible path shows the "No library-paths" message.
    ''' </summary>
    Private Sub FormMyExplorer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim blnNoPathFound As Boolean = False
        If _HideSearch = True Then blnNoPathFound = True
        m_blnCloseAfterSearch = True ' Always true at this view
        trvMain.CheckBoxes = True

        ' Order matters: the tree and the extension list must be filled before ReadRegistryEntries
        ' can tick matching items in them.
        LoadTree()
        FillExtList()
        ReadRegistryEntries()

        If _HideSearch = True Then
            'No progressbar
            Me.WindowState = FormWindowState.Minimized
            Me.Visible = False
            'Backgroundworker
            bgwFileSearch.WorkerSupportsCancellation = True
            ' No one can click Search in this mode, so the settings just read from the registry
            ' are used directly as the search input.
            bgwFileSearch.RunWorkerAsync()
            'no user-input
            Me.Enabled = False
        Else
            If blnNoPathFound = True Then _
                MessageBox.Show("No library-paths found. Please choose your media-foldes and your media-formats.", _
                                CMyApp.g_MyApplicationName, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
            Me.WindowState = FormWindowState.Normal
            Me.Visible = True
            Me.BringToFront()
            TopMost = True
            ' In the visible path this overrides the stored SearchInSubfolders value, and through
            ' CheckedChanged it also sets the mirror field.
            chkSearchInSubfolders.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' These items are the only choices ReadRegistryEntries can tick; a stored extension not in
    ''' this list stays in m_arlFileExtensions but shows nothing checked.
    ''' </summary>
    Sub FillExtList()
        clbExtList.Items.Clear()
        clbExtList.Items.Add(".mp3")
        clbExtList.Items.Add(".wav")
        clbExtList.Items.Add(".wma")
        clbExtList.Items.Add(".wmv")
        clbExtList.Items.Add(".flac")
        clbExtList.Items.Add(".spx")
        clbExtList.Items.Add(".ogg")
        clbExtList.Items.Add(".avi")
        clbExtList.Items.Add(".mpeg")
        clbExtList.Items.Add(".mpg")
        clbExtList.Items.Add(".aiff")
        clbExtList.Items.Add(".midi")
    End Sub
    ''' <summary>
    ''' Only drive roots are created here; each Tag holds the drive string, which later serves as
    ''' the directory path for lookups.
    ''' </summary>
    Sub LoadTree()
        Dim Mycfile As New CFile
        Dim lstDrives As New ArrayList

        trvMain.Nodes.Clear()
        lstDrives = Mycfile.GetDrives
        Dim intDriveCount As Integer = lstDrives.Count
        For x As Integer = 0 To intDriveCount - 1
            Dim roottree As New TreeNode
            roottree.Text = lstDrives(x).ToString
            roottree.Name = lstDrives(x).ToString
            roottree.Tag = lstDrives(x).ToString
            trvMain.Nodes.Add(roottree)
        Next
    End Sub
    ''' <summary>
    ''' Children are loaded only when the selected node has none yet, so each folder is read at most
    ''' once unless it has no subfolders, in which case it is read again on every selection.
    ''' </summary>
    Private Sub trvMain_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvMain.AfterSelect
        Dim mycfile As New CFile
        Dim myFileList As New ArrayList
        Dim mystring As New CString
        Dim blnNodeHasSubnodes As Boolean = False
        Dim strSplitPath As String
        Dim strSplitFile As String
        Dim strSplitExt As String
        'Set currentpath
        Dim myPath As String = e.Node.Tag.ToString
        'Add Files or/and Subdirs, if node has no Subnode
        If e.Node.Nodes.Count < 1 Then
            'Add Files
            If blnNodeHasSubnodes = True Then
                myFileList = mycfile.GetFilesFromDirectory(myPath, False, Nothing, Nothing)
                'add Nodes with files
                For i As Integer = 0 To myFileList.Count - 1
                    Dim tmpsubnode1 As New TreeNode
                    mystring.FileSplit(myFileList(i).ToString, strSplitPath, strSplitFile, strSplitExt)
                    tmpsubnode1.Text = strSplitFile ' Filename and Extension
                    tmpsubnode1.Tag = myFileList(i).ToString
                    e.Node.Nodes.Add(tmpsubnode1)
                Next
            End If
            'Add subdirs
            myFileList = mycfile.GetSubDirectoriesFromDirectory(myPath)
            'add Nodes with subdirectories
            For i As Integer = 0 To myFileList.Count - 1
                Dim tmpsubnode As New TreeNode
                mystring.FileSplit(myFileList(i).ToString, strSplitPath, strSplitFile, strSplitExt)
                tmpsubnode.Text = strSplitFile ' Foldername
                tmpsubnode.Tag = myFileList(i).ToString
                e.Node.Nodes.Add(tmpsubnode)
            Next
        End If
        'Check boxes for nodes which are already in the library
        For c As Integer = 0 To m_arlSelectedNodesTags.Count - 1
            For i As Integer = 0 To e.Node.Nodes.Count - 1
                If e.Node.Nodes(i).Tag.ToString = m_arlSelectedNodesTags(c).ToString Then
                    e.Node.Nodes(i).Checked = True
                    Exit For
                End If
            Next
        Next
    End Sub
    Private Sub cmdExportCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' DataTable.WriteXml throws when TableName is empty, hence the fixed name. WriteSchema embeds
    ''' the column definitions so the file can be read back into a table with the same columns.
    ''' </summary>
    Sub SaveXmlAsAllFiles()

        Dim strPathAndFilename As String = CMyApp.g_DralatixFolderInPersonal & "\AllFiles.xml"

        Try
            Dim wtm As System.Data.XmlWriteMode = XmlWriteMode.WriteSchema
            m_dt.TableName = "FileList"
            m_dt.WriteXml(strPathAndFilename, wtm)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub
    Sub SaveCsv()
        Dim strTags As New ArrayList
        Dim myCstring As New CString
        ' Writes m_dt to the dialog-chosen file with ';' as separator, '"' as quote and UTF-8
        ' encoding, replacing any existing file.
        myCstring.DataTableToCSV(m_dt, m_strFileNameLong, ";"c, """"c, CString.eCharacterFormat.UTF8, CString.eIfCsvExist.Replace, True)
    End Sub
    Private Sub cmdExportXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Dim mycfile As New CFile
        Dim mycCadstarTree As New CControls.CadstarTree
        Dim myFileList As New ArrayList
        Dim mysubdirlist As New ArrayList
        Dim mystring As New CString
        Dim i As Integer


        ' Get File extensions
        Dim intCount As Integer
        m_arlFileExtensions.Clear()
        ' Get contents of listbox
        If chkImportAllFiles.Checked = False And clbExtList.CheckedItems.Count = 0 Then
            ' No file-type is checked. Display Message to the User.
            MessageBox.Show("Which file-types do you want import? Please select them in the tree!", _
                            CMyApp.g_MyApplicationName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
        Else
            If chkImportAllFiles.Checked = False Then
                intCount = clbExtList.CheckedItems.Count
                For i = 0 To intCount - 1
                    m_arlFileExtensions.Add(clbExtList.CheckedItems(i).ToString)
                Next
                If intCount = 0 Then Exit Sub
            Else
                ' An empty extension list tells FileSearch to pass Nothing, so every file type is
                ' collected.
                m_arlFileExtensions.Clear()
            End If

            'Get selected nodes in tree
            Dim arlChecked As ArrayList = mycCadstarTree.GetCheckedNodeIDs(trvMain)
            ' Stored folders whose nodes are not loaded in the tree yet stay selected
            For Each objTag As Object In m_arlSelectedNodesTags
                If objTag.ToString <> "" AndAlso Not TreeHasNodeTag(trvMain.Nodes, objTag.ToString) Then
                    arlChecked.Add(objTag.ToString)
                End If
            Next
            m_arlSelectedNodesTags = arlChecked
            'BackgroundWorker
            ButtonEnable(False)
            cmdSearch.Text = "Search"
            bgwFileSearch.WorkerSupportsCancellation = True
            bgwFileSearch.RunWorkerAsync()
        End If
    End Sub
    ''' <summary>
    ''' Depth-first search through all loaded levels; nodes without a Tag are skipped, and the
    ''' comparison is an exact, case-sensitive string match.
    ''' </summary>
    Private Function TreeHasNodeTag(ByVal nodes As TreeNodeCollection, ByVal strTag As String) As Boolean
        For Each tn As TreeNode In nodes
            If tn.Tag IsNot Nothing AndAlso tn.Tag.ToString = strTag Then Return True
            If TreeHasNodeTag(tn.Nodes, strTag) Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' Runs on the worker thread; worker is passed on to GetFilesFromDirectory so a long directory
    ''' walk can be cancelled.
    ''' </summary>
    Sub FileSearch(Optional ByRef worker As System.ComponentModel.BackgroundWorker = Nothing)
        Dim mycfile As New CFile
        Dim mycCadstarTree As New CControls.CadstarTree
        Dim myFileList As New ArrayList
        Dim mysubdirlist As New ArrayList
        Dim mystring As New CString
        Dim myarlSelectedNodesTags As New ArrayList
        Dim i As Integer

        'Check if subfolders should be searched
        If m_blnchkSearchInSubfolders = True Then
            ' With recursion on, nested selections would return the same files twice, so only the
            ' topmost folders are kept. Without recursion each folder yields only its own files,
            ' and the list is used unchanged.
            myarlSelectedNodesTags = DeleteDublicatePathsFromSubfolders(m_arlSelectedNodesTags)
        Else
            myarlSelectedNodesTags = m_arlSelectedNodesTags
        End If

        Dim e As Integer = myarlSelectedNodesTags.Count

        For z As Integer = 0 To e - 1
            Dim mypath As String = myarlSelectedNodesTags(z).ToString

            'Search files in selected nodes and add it to filelist
            If m_arlFileExtensions.Count > 0 Then
                myFileList = mycfile.GetFilesFromDirectory(mypath, m_blnchkSearchInSubfolders, m_arlFileExtensions, worker)
            Else
                myFileList = mycfile.GetFilesFromDirectory(mypath, m_blnchkSearchInSubfolders, Nothing, worker)
            End If
            ' Leaves m_dt untouched when cancelled, so the previous result table survives.
            If worker.CancellationPending = True Then Exit Sub
            'add files to mysubdirlist
            For i = 0 To myFileList.Count - 1
                mysubdirlist.Add(myFileList(i).ToString)
            Next i
        Next

        'Add list entries in table
        m_dt.Rows.Clear()
        m_dt.Columns.Clear()
        m_dt.Columns.Add("FullPath")
        m_dt.Columns.Add("Path")
        m_dt.Columns.Add("File")
        m_dt.Columns.Add("Ext")
        m_dt.Columns.Add("Artist")
        m_dt.Columns.Add("Title")
        m_dt.Columns.Add("Album")
        m_dt.Columns.Add("TrackNr")
        m_dt.Columns.Add("Year")
        m_dt.Columns.Add("Genre")
        m_dt.Columns.Add("Comment")

        Dim strFullPath As String
        Dim strPath As String
        Dim strFile As String
        Dim strExt As String

        e = mysubdirlist.Count
        For i = 0 To e - 1
            strFullPath = mysubdirlist(i).ToString
            mystring.FileSplit(strFullPath, strPath, strFile, strExt)
            Dim NewDataRow As DataRow = m_dt.NewRow
            NewDataRow.Item("FullPath") = strFullPath
            NewDataRow.Item("Path") = strPath
            NewDataRow.Item("File") = strFile
            ' A dot is prefixed to the extension from FileSplit, giving the same ".mp3" form as
            ' the extension list.
            NewDataRow.Item("Ext") = "." & strExt
            m_dt.Rows.Add(NewDataRow)
        Next
    End Sub
    ''' <summary>
    ''' Returns a new list; Input itself is never changed. The first pass drops trimmed duplicates,
    ''' and the second removes every entry lying inside another entry.
    ''' </summary>
    Function DeleteDublicatePathsFromSubfolders(ByVal Input As ArrayList) As ArrayList
        Dim myarlSelectedNodesTags As New ArrayList
        Dim mysubdirlist As New ArrayList
        Dim myarlTemp As New ArrayList
        Dim mystring As New CString

        'Remove duplicate entries
        Dim a As Integer = Input.Count
        For y As Integer = 0 To a - 1
            Dim strFoldername As String = Input(y).ToString.Trim
            If mystring.IsInArl(myarlSelectedNodesTags, strFoldername, False) = False Then
                myarlSelectedNodesTags.Add(strFoldername)
            End If
        Next

        'Change Names so that each ending ends with "\"
        a = Input.Count
        For y As Integer = 0 To a - 1
            Dim strName As String = Input(y).ToString
            Dim strNameInternal1 As String
            If strName.EndsWith("\") Then
                strNameInternal1 = strName
            Else
                strNameInternal1 = strName & "\"
            End If
            Dim x As Integer = myarlSelectedNodesTags.Count
            For z As Integer = 0 To a - 1
                Dim strFoldername As String = Input(z).ToString
                Dim strFoldernameInternal As String
                Dim strFoldernameInternal1 As String
                If strFoldername.EndsWith("\") Then
                    strFoldernameInternal = strFoldername
                Else
                    strFoldernameInternal = strFoldername & "\"
                End If

                If strFoldernameInternal <> strNameInternal1 Then
                    Try
                        ' Example with Input {"C:\Music", "C:\Music\Rock"}: when y is 0,
                        ' "C:\Music\Rock\" starts with "C:\Music\", so "C:\Music\Rock" is removed.
                        ' When y is 1 the reverse test removes it again, which ArrayList.Remove
                        ' ignores because it is already gone. The result is {"C:\Music"}.
                        If strFoldernameInternal.StartsWith(strNameInternal1) Then
                            myarlSelectedNodesTags.Remove(strFoldername)
                        ElseIf strNameInternal1.StartsWith(strFoldernameInternal) Then
                            myarlSelectedNodesTags.Remove(strName)
                        End If
                    Catch ex As Exception
                        If System.Diagnostics.Debugger.IsAttached Then Stop
                    End Try
                Else
                End If
            Next
        Next

        DeleteDublicatePathsFromSubfolders = myarlSelectedNodesTags
    End Function
    Private Sub cmdGetMp3Tags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim myCFileMP3TagData As New CFile.MP3TagData
        ButtonEnable(False)
    End Sub
    ''' <summary>
    ''' Tag reading runs row by row with its own Try, so one unreadable file leaves that row's tag
    ''' columns empty and the loop goes on.
    ''' </summary>
    Sub Mp3Search()
        Try
            For i As Integer = 0 To m_dt.Rows.Count - 1
                Try
                    Dim strPath As String = m_dt.Rows(i).Item("FullPath").ToString
                    Dim mycgetTags As New CFile.GetTags
                    mycgetTags.Filename = strPath
                    m_dt.Rows(i).Item("Artist") = mycgetTags.Artist
                    m_dt.Rows(i).Item("Album") = mycgetTags.Album
                    m_dt.Rows(i).Item("Genre") = mycgetTags.Genre
                    m_dt.Rows(i).Item("Title") = mycgetTags.Title
                    m_dt.Rows(i).Item("TrackNr") = mycgetTags.TrackNr
                    m_dt.Rows(i).Item("Year") = mycgetTags.Year
                    m_dt.Rows(i).Item("Comment") = mycgetTags.Comment
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
    End Sub
    Sub DeleteSmallFiles()
        ' Example: the default of 30 KB gives 30000 bytes, so a 25000-byte file is dropped. A
        ' value of 0 keeps every file.
        Dim minFileSize As Integer = m_intMinimumFileSize * 1000 'Minfilesize in KB
        Try
            ' Runs backwards because Delete on a row added in this session removes it from the
            ' collection at once, and counting up would then skip the row that moves into the
            ' freed index.
            For i As Integer = m_dt.Rows.Count - 1 To 0 Step -1
                Try
                    Dim strPath As String = m_dt.Rows(i).Item("FullPath").ToString
                    Dim myfilinfo As New System.IO.FileInfo(strPath)
                    ' Files that no longer exist are kept, because only an existing file is
                    ' measured.
                    If System.IO.File.Exists(strPath) = True Then
                        If myfilinfo.Length < minFileSize Then
                            m_dt.Rows(i).Delete()
                        End If
                    End If
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Gives every row a non-blank Title, Artist and Album: Title falls back to the file name from
    ''' the File column, and the other two fall back to "Unknown".
    ''' </summary>
    Sub FillEmptyFields()
        Dim intCount As Integer = m_dt.Rows.Count
        For i As Integer = 0 To intCount - 1
            Dim title As String = m_dt.Rows(i).Item("Title").ToString.Trim
            If title = "" Then
                Try
                    m_dt.Rows(i).Item("Title") = m_dt.Rows(i).Item("File").ToString
                Catch ex As Exception
                End Try
            End If
            Dim artist As String = m_dt.Rows(i).Item("Artist").ToString.Trim
            If artist = "" Then
                Try
                    m_dt.Rows(i).Item("Artist") = "Unknown"
                Catch ex As Exception
                End Try
            End If
            Dim album As String = m_dt.Rows(i).Item("Album").ToString.Trim
            If album = "" Then
                Try
                    m_dt.Rows(i).Item("Album") = "Unknown"
                Catch ex As Exception
                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' Cancellation is checked only between stages, so a cancel during tag reading takes effect
    ''' after that whole stage ends. Setting e.Cancel makes RunWorkerCompleted see Cancelled and
    ''' skip the message and registry write.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwFileSearch.DoWork
        ' Get the BackgroundWorker that raised this event.
        Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)
        FileSearch(worker)
        If worker.CancellationPending = True Then
            e.Cancel = True
            Exit Sub
        Else
            DeleteSmallFiles()
            If worker.CancellationPending = True Then
                e.Cancel = True
                Exit Sub
            Else
                Mp3Search()
                If worker.CancellationPending = True Then
                    e.Cancel = True
                    Exit Sub
                Else
                    FillEmptyFields()
                    If worker.CancellationPending = True Then
                        e.Cancel = True
                        Exit Sub
                    Else
                        SaveXmlAsAllFiles()
                        If worker.CancellationPending = True Then
                            e.Cancel = True
                            Exit Sub
                        Else
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs on the UI thread, so controls and other open forms can be touched here.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwFileSearch.RunWorkerCompleted
        Try
            ButtonEnable(True)
            If e.Cancelled = False Then
                Dim mrgbxRefresh As System.Windows.Forms.DialogResult = _
                                MessageBox.Show("Your library was updated.", _
                                                CMyApp.g_MyApplicationName, _
                                                MessageBoxButtons.OK)
                If mrgbxRefresh <> DialogResult.Cancel Then

                    ' A FormDataChooser is found by comparing each open form's Name with that of a
                    ' freshly built instance; the match is then cast and refreshed, and music
                    ' views have their tree regrouped by Artist.
                    Dim frmLoop As New Form
                    For Each frmLoop In My.Application.OpenForms
                        Try
                            Dim myDataChooser As New FormDataChooser
                            If frmLoop.Name = myDataChooser.Name Then
                                myDataChooser = CType(frmLoop, FormDataChooser)
                                myDataChooser.ClearFilter()
                                myDataChooser.RefreshSub(True)
                                myDataChooser.ResetWindowLayout()
                                Select Case myDataChooser.ShowFormat
                                    Case FormDataChooser.eShowFormat.Music
                                        ' Meine Musik
                                        myDataChooser.FillTree("Artist")
                                End Select
                            End If
                        Catch ex As Exception
                        End Try
                    Next

                End If
                'write registryentries
                WriteRegistyEntries()
            End If
            ' Undoes Me.Enabled = False from the hidden-search path of Load, including after a
            ' cancel.
            Me.Enabled = True
            'Close Window if it was handing before
            If m_blnCloseAfterSearch = True Then
                ' Close raises FormClosing, which writes the registry entries once more.
                Me.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub bgwMp3Tag_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Mp3Search()
    End Sub
    Private Sub bgwMp3Tag_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ButtonEnable(True)
    End Sub
    ''' <summary>
    ''' Only the search button is toggled; the other controls stay usable while the worker runs.
    ''' </summary>
    Sub ButtonEnable(ByVal SetTrue As Boolean)
        If SetTrue = True Then
            cmdSearch.Enabled = True
        Else
            cmdSearch.Enabled = False
        End If
    End Sub
    Private Sub cmdViewData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub cmdExportWPL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim mycfile As New CFile
        ' Writes m_dt as a WPL file named "myWPL" under "c:\".
        Dim isOk As Boolean = mycfile.WriteFormatedFile(m_dt, 0, "c:\", "myWPL", CFile.eFileFormat.WPL)
    End Sub
    Sub ConfertToWPL()
        Dim tmpdt As New DataTable
    End Sub
    Private Sub CsvToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveFileDialogSub()
        If m_strFileNameLong <> "" Then SaveCsv()
    End Sub
    ''' <summary>
    ''' Picking a reserved device name such as CON reopens the dialog recursively; whatever the
    ''' inner call sets (a new name, or empty strings after Cancel) is what the caller sees.
    ''' </summary>
    Private Sub SaveFileDialogSub()
        Dim mystring As New CString
        With SaveFileDialog1
            ' Set the dialog to show only the CSV files
            .Filter = "CSV files (*.csv)|*.csv|All files (*.*)|*.*"
            ' Set the dialog's filter index AFTER setting the filter
            ' list to the desired filter (by default, its value is 1)
            .FilterIndex = 1
            ' Set the initial file name that appears in the dialog
            .FileName = "New"
            ' Set the return value to true when the user clicks "OK"
            If .ShowDialog(Me) = DialogResult.OK Then
                m_strFileNameLong = .FileName
                ' FileSplit splits the chosen name into m_strPath, m_strFile and m_strExt, and
                ' m_strFile is then checked against the reserved name.
                mystring.FileSplit(m_strFileNameLong, m_strPath, m_strFile, m_strExt)
                'Check if the filename is allowed (MS forbidden name starting with Con)
                If m_strFile.Trim.ToUpper = "CON" Then
                    MessageBox.Show("Access denied." & ControlChars.CrLf & _
                                            "'" & m_strFile & "' is a reserved name from Microsoft.", _
                                            CMyApp.g_MyApplicationName, _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Error)
                    SaveFileDialogSub()
                End If

            Else
                m_strFileNameLong = ""
                m_strPath = ""
                m_strFile = ""
                m_strExt = ""
            End If
        End With
    End Sub
    ''' <summary>
    ''' Runs SaveXmlAsAllFiles only when the dialog returned a name; that method writes to its own
    ''' fixed AllFiles.xml path.
    ''' </summary>
    Private Sub XMLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveFileDialogSub()
        If m_strFileNameLong <> "" Then SaveXmlAsAllFiles()
    End Sub
    ''' <summary>
    ''' With "all files" on, the extension list is locked, matching cmdSearch, which then ignores
    ''' it.
    ''' </summary>
    Private Sub chkImportAllFiles_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkImportAllFiles.CheckedChanged
        If chkImportAllFiles.Checked = True Then
            clbExtList.Enabled = False
        Else
            clbExtList.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Lists are stored as one CSV line with ';' as separator and '"' as quote, and
    ''' ReadRegistryEntries parses them with the same characters. Booleans are stored as "-1" and
    ''' "0", the values CInt gives for True and False in Visual Basic.
    ''' </summary>
    Sub WriteRegistyEntries()
        Dim arltemp As New ArrayList
        Dim myCRegistry As New CRegistry
        Dim isOk As Boolean = False
        Dim strArl As String
        Dim KeyName As String = "Location"
        Dim vall As String
        Dim subKeyFileName As String = "DralatixEngineering\FileSearcher\1.0\"
        Dim SubKeyFoldername As String = "DralatixEngineering\FileSearcher\1.0\Forms\MyExplorer"
        Dim strRegValueFormName As String = "Size"
        Dim strWindowState As String
        Dim strRegTopMost As String = "TopMost"
        Dim strRegValueBaseName As String = "Software"
        Dim strFilenameToLoad As String
        Dim strRegValueDefault As String = """Parts"";""Partname"";""Parts"";""Partnumber"";""Parts"";""Description"";""Parts"";""Component"";""Parts"";""Alternate-Component"";""Parts_Map"";""Symbol"";""Parts_Map"";""Alternate-Symbol"""

        Dim mycString As New CString

        ' Save ExtensionFilter
        strArl = mycString.ArrayListToCsvLine(m_arlFileExtensions, ";"c, """"c)
        ' The extension list saved here is the one from the last search or registry read, not the
        ' current ticks in clbExtList.
        myCRegistry.SetKeyValue(strRegValueBaseName, SubKeyFoldername, "CheckedExtensions", strArl, CRegistry.eRegFolder.CurrentUser)
        ' Save Selected foldernames, which will be searched
        strArl = mycString.ArrayListToCsvLine(m_arlSelectedNodesTags, ";"c, """"c)
        myCRegistry.SetKeyValue(strRegValueBaseName, SubKeyFoldername, "SelectedNodesTags", strArl, CRegistry.eRegFolder.CurrentUser)

        'Save All files checkbox
        If chkImportAllFiles.Checked = True Then
            strArl = "-1"
        Else
            strArl = "0"
        End If
        myCRegistry.SetKeyValue(strRegValueBaseName, SubKeyFoldername, "ImportAllFiles", strArl, CRegistry.eRegFolder.CurrentUser)

        'Save Check in subfolder
        If chkSearchInSubfolders.Checked = True Then
            strArl = "-1"
        Else
            strArl = "0"
        End If
        myCRegistry.SetKeyValue(strRegValueBaseName, SubKeyFoldername, "SearchInSubfolders", strArl, CRegistry.eRegFolder.CurrentUser)

        'Save minimum FileSize
        Dim mydeci As Decimal = nudMinFileSize.Value
        ' Stored as decimal text; ReadRegistryEntries accepts it only when IsNumeric is true.
        strArl = mydeci.ToString
        myCRegistry.SetKeyValue(strRegValueBaseName, SubKeyFoldername, "MinimumFileSize", strArl, CRegistry.eRegFolder.CurrentUser)
    End Sub
    ''' <summary>
    ''' Each value is read right after AddNewKey is called with a default (".mp3", empty, "0", "1",
    ''' "30"), and then applied to the controls and mirror fields. It must run after LoadTree and
    ''' FillExtList.
    ''' </summary>
    Sub ReadRegistryEntries()
        Dim arltemp As New ArrayList
        Dim myCRegistry As New CRegistry
        Dim isOk As Boolean = False
        Dim strArl As String
        Dim KeyName As String = "DockStyle"
        Dim vall As String
        Dim subKeyFileName As String = "DralatixEngineering\FileSearcher\1.0\"
        Dim SubKeyFoldername As String = "DralatixEngineering\FileSearcher\1.0\Forms\MyExplorer"
        Dim strRegValueFormName As String = "Size"
        Dim strWindowState As String
        Dim strRegTopMost As String = "TopMost"
        Dim strRegValueBaseName As String = "Software"
        Dim strFilenameToSave As String
        Dim strFilenameToLoad As String

        Dim mycString As New CString

        ' Read ExtensionFilter
        myCRegistry.AddNewKey(strRegValueBaseName, SubKeyFoldername, "CheckedExtensions", ".mp3", CRegistry.eRegFolder.CurrentUser)
        strArl = myCRegistry.GetKeyValue(strRegValueBaseName, SubKeyFoldername, "CheckedExtensions", CRegistry.eRegFolder.CurrentUser)
        m_arlFileExtensions = mycString.CSVLineToArraylist(strArl, ";"c, """"c, 0)
        'Check listbox
        Dim z As Integer = m_arlFileExtensions.Count
        Dim i As Integer = clbExtList.Items.Count
        Dim y As Integer
        For x As Integer = 0 To z - 1
            For y = 0 To i - 1
                If clbExtList.Items(y).ToString = m_arlFileExtensions(x).ToString Then
                    clbExtList.SetItemChecked(y, True)
                    Exit For
                End If
            Next
        Next

        ' Read selected folders
        myCRegistry.AddNewKey(strRegValueBaseName, SubKeyFoldername, "SelectedNodesTags", "", CRegistry.eRegFolder.CurrentUser)
        strArl = myCRegistry.GetKeyValue(strRegValueBaseName, SubKeyFoldername, "SelectedNodesTags", CRegistry.eRegFolder.CurrentUser)
        m_arlSelectedNodesTags = mycString.CSVLineToArraylist(strArl, ";"c, """"c, 0)
        z = m_arlSelectedNodesTags.Count
        'if the registry-entry only contains an empty entry - no right explorer-folders found, then show the form
        If z = 0 Then _HideSearch = False
        If z = 1 Then
            If m_arlSelectedNodesTags(0).ToString = "" Then
                'no selected nodes found, so show the form
                _HideSearch = False
            End If
        End If

        'Check tree
        i = trvMain.Nodes.Count
        For x As Integer = 0 To z - 1
            For y = 0 To i - 1
                If trvMain.Nodes(y).Tag.ToString = m_arlSelectedNodesTags(x).ToString Then
                    trvMain.Nodes(y).Checked = True
                    Exit For
                End If
            Next
        Next

        ' Read ImportAllFiles from registry
        myCRegistry.AddNewKey(strRegValueBaseName, SubKeyFoldername, "ImportAllFiles", "0", CRegistry.eRegFolder.CurrentUser)
        strArl = myCRegistry.GetKeyValue(strRegValueBaseName, SubKeyFoldername, "ImportAllFiles", CRegistry.eRegFolder.CurrentUser)

        ' Only "-1" counts as checked; any other stored text, including "1", leaves the box
        ' unchecked.
        If strArl = "-1" Then
            chkImportAllFiles.Checked = True
        Else
            chkImportAllFiles.Checked = False
        End If

        ' Read SearchInSubfolders from registry
        myCRegistry.AddNewKey(strRegValueBaseName, SubKeyFoldername, "SearchInSubfolders", "1", CRegistry.eRegFolder.CurrentUser)
        strArl = myCRegistry.GetKeyValue(strRegValueBaseName, SubKeyFoldername, "SearchInSubfolders", CRegistry.eRegFolder.CurrentUser)

        If strArl = "-1" Then
            chkSearchInSubfolders.Checked = True
        Else
            chkSearchInSubfolders.Checked = False
        End If
        ' safe boolean dublicate
        m_blnchkSearchInSubfolders = chkSearchInSubfolders.Checked


        ' Read MinimumFileSize from registry
        myCRegistry.AddNewKey(strRegValueBaseName, SubKeyFoldername, "MinimumFileSize", "30", CRegistry.eRegFolder.CurrentUser)
        Try
            strArl = myCRegistry.GetKeyValue(strRegValueBaseName, SubKeyFoldername, "MinimumFileSize", CRegistry.eRegFolder.CurrentUser)
            If IsNumeric(strArl) = True Then
                ' nudMinFileSize.Value throws if the number is outside the control's range, and
                ' the empty Catch then leaves both the control and the field unchanged.
                nudMinFileSize.Value = CDec(strArl)
                m_intMinimumFileSize = CInt(strArl)
            End If
        Catch ex As Exception
        End Try

    End Sub
    Private Sub chkSearchInSubfolders_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSearchInSubfolders.CheckedChanged
        m_blnchkSearchInSubfolders = chkSearchInSubfolders.Checked
    End Sub
    Private Sub nudMinFileSize_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudMinFileSize.ValueChanged
        ' Convert.ToInt32 rounds half to even, so 2.5 becomes 2 and 3.5 becomes 4.
        m_intMinimumFileSize = Convert.ToInt32(nudMinFileSize.Value)
    End Sub
    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        Try
            ' Any failure to open the help page is swallowed without a message.
            CFile.OpenWithDesktop("PlaylistManager_OnlineHelp.html")
        Catch ex As Exception
        End Try
    End Sub

End Class
