' Runs a media-file chooser form whose ShowFormat setting decides which panes show, which file
' extensions count and which grid columns and menu items appear. On load, the per-format grid and
' menu setup runs first, then Start sets the XML catalogue paths and extension list before calling
' RefreshSub and ResetWindowLayout. FillDgvAll combines the text filter, tree filter and extension
' list into one DataView filter, cuts a single page out of the matching rows and, unless it runs
' in a background worker, binds that page and updates the paging labels. The catalogue table
' m_dtAll and the selection table m_dtSelected are form-wide state, and closing the form writes
' the catalogue back to its XML file.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.IO
Partial Public Class FormDataChooser
    Inherits System.Windows.Forms.Form

#Region "Properties"

    ''' <summary>
    ''' The setter only toggles panes: WebBrowser mode shows the browser alone, docked to fill the
    ''' form, and every other mode shows the library, selected and tree panes with the browser
    ''' undocked and hidden. The Load handler and Start read this value to choose columns, menus and
    ''' extensions, so changing it after load changes only pane visibility.
    ''' </summary>
    Public Property ShowFormat() As eShowFormat
        Get
            Return _ShowFormat
        End Get
        Set(ByVal value As eShowFormat)
            _ShowFormat = value
            If _ShowFormat = eShowFormat.WebBrowser Then
                Me.dcwLibrary.Visible = False
                Me.dcwSelected.Visible = False
                Me.dcwTree.Visible = False
                Me.dcwWebBrowser.Visible = True
                Me.dcwWebBrowser.Dock = DockStyle.Fill
            Else
                Me.dcwLibrary.Visible = True
                Me.dcwSelected.Visible = True
                Me.dcwTree.Visible = True
                Me.dcwWebBrowser.Visible = False
                Me.dcwWebBrowser.Dock = DockStyle.None
            End If
        End Set
    End Property
#End Region

#Region "Methods"

    ''' <summary>
    ''' Only the stored filter text is reset; the grid keeps its current rows until the next fill
    ''' reads the field.
    ''' </summary>
    Public Sub ClearFilter()
        m_strDgvAllFilter = ""
    End Sub

#End Region

#Region "Event Methods"
    Private Sub FormDataChooser_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop

    End Sub
    Private Sub FormDataChooser_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        ' The array exists only so that its type, String(), can be passed to GetDataPresent.
        Dim MyFiles(0) As String

        ' Explorer file drops get the Link effect and String() data gets Copy; any other data
        ' leaves the effect unchanged, so the drop is refused.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Link
        ElseIf e.Data.GetDataPresent(MyFiles.GetType) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    ''' <summary>
    ''' The catalogue is always written back to XML. For music, picture and video the playlist name
    ''' is read only after SaveQuestion returns, and for every other format an empty name is passed
    ''' to the registry.
    ''' </summary>
    Private Sub FormDataChooser_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim strPlayListNameToSave As String

        SaveXML(m_dtAll, m_strPathXmlAll)

        If ShowFormat = eShowFormat.Music Or ShowFormat = eShowFormat.Picture Or ShowFormat = eShowFormat.Video Then
            ' The save question is skipped only when the selection has no rows and no playlist
            ' name is set.
            If m_dtSelected.Rows.Count = 0 And m_strCurrentPlayListName = "" Then
            Else
                SaveQuestion()
            End If
            strPlayListNameToSave = m_strCurrentPlayListName
        Else
            strPlayListNameToSave = ""
        End If

        WriteRegistryEntries(strPlayListNameToSave)

    End Sub

    Private Sub FormDataChooser_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave

    End Sub
    ''' <summary>
    ''' Shows wait.gif from the application folder as a borderless, topmost, maximized overlay with
    ''' black made transparent. If any step throws, such as loading a missing image, the error is
    ''' swallowed and the overlay may not appear.
    ''' </summary>
    Public Sub ShowReflexPic()
        Try
            m_frmReflex.PictureBox1.Image = Image.FromFile(My.Application.Info.DirectoryPath & "\wait.gif")
            m_frmReflex.FormBorderStyle = Windows.Forms.FormBorderStyle.None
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
    ''' <summary>
    ''' The whole body sits in one swallowing Try, so a failure in Start silently skips StartSel,
    ''' the registry read and the tree fill.
    ''' </summary>
    Private Sub FormColumnSelector_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Select Case ShowFormat
                Case eShowFormat.Picture
                    Try
                        ' Picture mode gets a zoomed image column, frozen at display position 0,
                        ' in both grids. RowTemplate.Height only affects rows created afterwards,
                        ' so it is set here, before Start runs.
                        Dim Im As New System.Windows.Forms.DataGridViewImageColumn
                        Im.Name = "Image"
                        Im.ImageLayout = DataGridViewImageCellLayout.Zoom
                        dgvAll.Columns.Add(Im)
                        dgvAll.Columns("Image").DisplayIndex = 0
                        dgvAll.Columns("Image").Frozen = True
                        dgvAll.Columns("Image").Width = 120
                        dgvAll.RowTemplate.Height = 100

                        Dim Im2 As New DataGridViewImageColumn
                        Im2.Name = "Image"
                        Im2.ImageLayout = DataGridViewImageCellLayout.Zoom
                        dgvSelected.Columns.Add(Im2)
                        dgvSelected.Columns("Image").DisplayIndex = 0
                        dgvSelected.Columns("Image").Frozen = True
                        dgvSelected.Columns("Image").Width = 120
                        dgvSelected.RowTemplate.Height = 100
                    Catch ex As Exception
                    End Try
                    ImageViewerToolStripMenuItem.Visible = True
                    MediaPlayerToolStripMenuItem.Visible = False
                    ToolStripMenuItem36.Visible = False
                    ExternalPlayerToolStripMenuItem.Visible = False
                    MediaPlayerToolStripMenuItem1.Visible = False
                    RealPlayerToolStripMenuItem.Visible = False
                    WinampToolStripMenuItem1.Visible = False
                    WinampToolStripMenuItem2.Visible = False
                    WinampToolStripMenuItem6.Visible = False
                    ' Picture mode hides the player menu entries and limits the selected grid to a
                    ' single selection.
                    dgvSelected.MultiSelect = False
                    DefaultM3UPlayerToolStripMenuItem.Visible = False
                ' Music keeps the menu defaults; every remaining format, including video, XML and
                ' WebBrowser, only hides the image viewer entry.
                Case eShowFormat.Music
                Case Else
                    ImageViewerToolStripMenuItem.Visible = False
            End Select

            Start()
            StartSel(False)
            ReadRegistryEntries()
            dgvDetails.ColumnHeadersVisible = False
            dgvDetails.RowHeadersVisible = False

            ' Only music fills the tree at load, grouped by the Artist column.
            Select Case ShowFormat
                Case eShowFormat.Music
                    m_strTreeFilterColumn = "Artist"
                    FillTree(m_strTreeFilterColumn)
            End Select
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Builds horizontal and vertical gradient bitmaps from the application back colour, stores
    ''' them globally, then restyles every open form. Forms are matched by comparing f.Name with the
    ''' Name of a newly constructed instance of each form type.
    ''' </summary>
    Public Sub ControlsIni()

        Dim ctl As New Control
        Dim f As Form

        Dim col1 As Color = CMyApp.g_colfrmBackColor
        Dim col As Color = Color.White

        CMyApp.g_bmpBackImageH = CreateBitmap(col1, False)
        CMyApp.g_bmpBackImageV = CreateBitmap(col1, True)

        For Each f In My.Application.OpenForms.Cast(Of Form).ToList

            Dim frm As New FormDataChooser
            If f.Name = frm.Name Then
                frm = f

                frm.BindingNavigator1.BackColor = col
                frm.BindingNavigator1.BackgroundImage = CMyApp.g_bmpBackImageH
                frm.BindingNavigator1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch

                frm.dcwWebBrowser.BodyBackcolor = CMyApp.g_colfrmBackColor

                frm.bngAll.BackColor = col
                frm.bngAll.BackgroundImage = CMyApp.g_bmpBackImageH
                frm.bngAll.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch

                frm.dgvAll.RowHeadersVisible = False
                frm.dgvSelected.RowHeadersVisible = False
                frm.dgvDetails.BackgroundColor = Color.Black
                frm.dgvDetails.RowsDefaultCellStyle.BackColor = CMyApp.g_colfrmBackColor
                frm.dgvDetails.ForeColor = CMyApp.g_colFontBackColor

                ' Only the form's direct child controls get col1; nested controls keep their own
                ' colours.
                For Each ctl In f.Controls
                    ctl.BackColor = col1
                Next

                frm.sctTreeDetails.BackColor = col1

                ' The external tools list is rebuilt on every matched chooser form.
                frm.AddExternalToolsList()
            End If

            Dim frm2 As New FormDataMaster
            If f.Name = frm2.Name Then
                frm2 = f
                frm2.MainMenuStrip.BackgroundImage = CMyApp.g_bmpBackImageV
                frm2.MainMenuStrip.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch

                frm2.MenuStrip1.BackColor = col
                frm2.ToolStrip1.BackColor = col
                frm2.ToolStrip1.BackgroundImage = CMyApp.g_bmpBackImageH
                frm2.ToolStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch

                ' Picks the menu font colour from the back colour. Black gives DarkGray,
                ' MidnightBlue gives White, and a fully opaque colour with at least two zero
                ' channels gives White: Navy (0,0,128) and Red (255,0,0) both qualify. Anything
                ' else gives Black, for example Yellow (255,255,0), which has only one zero
                ' channel.
                If col1.ToArgb = Color.Black.ToArgb Then
                    CMyApp.g_colFontBackColor = Color.DarkGray
                ElseIf col1.ToArgb = Color.MidnightBlue.ToArgb Then
                    CMyApp.g_colFontBackColor = Color.White
                ElseIf col1.A = 255 And ((col1.R = 0 And col1.G = 0) Or (col1.R = 0 And col1.B = 0) Or (col1.B = 0 And col1.G = 0)) Then
                    CMyApp.g_colFontBackColor = Color.White
                Else
                    CMyApp.g_colFontBackColor = Color.Black
                End If
                frm2.MenuStrip1.ForeColor = CMyApp.g_colFontBackColor
            End If
        Next

    End Sub
    ''' <summary>
    ''' Returns a 300x30 bitmap filled with Col's RGB at varying alpha. In vertical mode the
    ''' gradient still runs along the 300-pixel width, not the height.
    ''' </summary>
    Public Function CreateBitmap(ByVal Col As Color, Optional ByVal vertical As Boolean = False) As System.Drawing.Bitmap
        'determine width
        Dim W As Integer = 300

        'determine height
        Dim H As Integer = 30

        'create bitmap
        Dim bmp As New Bitmap(W, H)

        'get graphics
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim c As Integer
        Dim s As Integer
        'loop for columns
        For c = 0 To W - 1

            'loop for rows
            For s = 0 To H - 1

                Dim Alpha As Integer

                If vertical = False Then
                    ' The alpha rises 5 per row: row 0 gives 40 and row 29 gives 185, so the 255
                    ' cap is never reached in this mode.
                    Alpha = 40 + s * 5

                    'set pixel
                    If Alpha < 255 Then
                        Alpha = Alpha
                    Else
                        Alpha = 255
                    End If
                Else
                    ' The alpha rises 1 per column: column 0 gives 40, column 215 reaches 255, and
                    ' columns 215 to 299 stay capped at 255.
                    Alpha = 40 + c

                    'set pixel
                    If Alpha < 255 Then
                        Alpha = Alpha
                    Else
                        Alpha = 255
                    End If
                End If
                bmp.SetPixel(c, s, Color.Yellow)
                ' FromArgb(Alpha, Col) keeps Col's red, green and blue and replaces only its
                ' alpha.
                bmp.SetPixel(c, s, Color.FromArgb(Alpha, Col))
            Next

        Next

        If vertical = True Then
            ' Rotating 180 degrees maps column c to 299 - c. The opaque band ends up at x 0 to 84
            ' and fades to alpha 40 at the right edge.
            bmp.RotateFlip(RotateFlipType.Rotate180FlipNone)
        End If

        Return bmp
    End Function

    Public Sub Start()
        Dim cClass As New CMyApp
        With dgvAll
            With .AlternatingRowsDefaultCellStyle
                .BackColor = System.Drawing.Color.DarkGray
                .ForeColor = System.Drawing.Color.White
            End With
            With .RowsDefaultCellStyle
                .BackColor = System.Drawing.Color.DimGray
                .ForeColor = System.Drawing.Color.White
            End With
            .BackgroundColor = System.Drawing.Color.DimGray
        End With

        cClass.CreatePersonalAppFolders(False)
        ' Both paths must be set before RefreshSub runs, because FillDgvAll's reload and the
        ' closing handler's SaveXML read m_strPathXmlAll.
        m_strPathXmlAll = CMyApp.g_DralatixFolderInPersonal & "\" & "AllFiles" & ".xml"
        m_strPathXmlSelectedTemp = CMyApp.g_DralatixFolderInPersonal & "\" & "SelectedFiles" & ".xml"

        trvMain.ContextMenuStrip = cmsTree
        dgvSelected.ContextMenuStrip = cmsSelected
        dgvAll.ContextMenuStrip = cmsAll

        ' The list is cleared first so that repeated Start calls do not stack duplicates.
        ' WebBrowser adds no extensions, so FillDgvAll builds no Ext clause and every catalogue
        ' row passes.
        m_arlLocalExtensions.Clear()
        Select Case ShowFormat
            Case eShowFormat.Music
                m_arlLocalExtensions.Add(".mp3")
                m_arlLocalExtensions.Add(".wav")
                m_arlLocalExtensions.Add(".ogg")
                m_arlLocalExtensions.Add(".wma")
                m_arlLocalExtensions.Add(".midi")
                m_arlLocalExtensions.Add(".aiff")

            Case eShowFormat.Video
                m_arlLocalExtensions.Add(".avi")
                m_arlLocalExtensions.Add(".mov")
                m_arlLocalExtensions.Add(".wmv")
                m_arlLocalExtensions.Add(".mpg")
                m_arlLocalExtensions.Add(".mpeg")

            Case eShowFormat.Picture
                m_arlLocalExtensions.Add(".gif")
                m_arlLocalExtensions.Add(".jpg")
                m_arlLocalExtensions.Add(".jpeg")
                m_arlLocalExtensions.Add(".bmp")
                m_arlLocalExtensions.Add(".png")

            Case eShowFormat.XML
                m_arlLocalExtensions.Add(".xml")
        End Select

        RefreshSub(True)

        ResetWindowLayout()
    End Sub
    ''' <summary>
    ''' Every column gets programmatic sorting, so header clicks do not sort unless code sorts
    ''' explicitly. If a named column is missing, Columns returns Nothing and the exception skips
    ''' the remaining widths, but ShowColumns still runs because it sits outside the Try.
    ''' </summary>
    Public Sub HideDgvColsAll()
        Dim intColCount As Integer
        Dim i As Integer

        Try

            intColCount = dgvAll.Columns.Count

            For i = 0 To intColCount - 1
                dgvAll.Columns(i).SortMode = DataGridViewColumnSortMode.Programmatic
            Next
            With dgvAll
                .Columns("FullPath").Width = 400
                .Columns("File").Width = 150
                .Columns("Title").Width = 150
                .Columns("Artist").Width = 100
                .Columns("Album").Width = 100
                .Columns("Year").Width = 60
                .Columns("TrackNr").Width = 60
                .Columns("Ext").Width = 40
                .Columns("Path").Width = 350
                .Columns("Genre").Width = 80
                .Columns("Comment").Width = 100
            End With

        Catch ex As Exception
        End Try
        ShowColumns(dgvAll, m_arlDgvAllCols)

    End Sub
    ''' <summary>
    ''' Returns one page of the filtered, sorted catalogue. With Reload set, m_dtAll is first
    ''' replaced from the XML file. On a filter or sort error it shows the exception and returns the
    ''' initial empty table, which has no columns.
    ''' </summary>
    Private Function FillDgvAll(ByVal Reload As Boolean, ByVal SortString As String, ByVal FilterString As String, ByVal FilterStringTree As String, ByVal PagingStep As Integer, ByVal Extension As ArrayList, ByVal ExecuteInBgw As Boolean) As DataTable
        Dim dt1 As New DataTable
        Dim dt As New DataTable

        Dim ExtensionCount As Integer
        Dim i As Integer
        Dim NewFilterString As String
        Dim MyList2 As String = ""

        ' The text and tree filters are joined without parentheses. A caller filter containing OR
        ' must bracket itself, because AND binds tighter than OR.
        If FilterString <> "" And FilterStringTree <> "" Then
            NewFilterString = FilterString & " AND " & FilterStringTree
        Else
            NewFilterString = FilterString & FilterStringTree
        End If

        'build extension list
        ExtensionCount = Extension.Count
        ' Extensions .mp3 and .wav give "(Ext='.mp3' OR Ext='.wav')". With FilterString
        ' "Artist='X'" and no tree filter, the final filter is "Artist='X' AND (Ext='.mp3' OR
        ' Ext='.wav')".
        For i = 0 To ExtensionCount - 1
            If MyList2 <> "" Then
                MyList2 = MyList2 & " OR Ext='" & Extension(i).ToString & "'"
            Else
                MyList2 = "(Ext='" & Extension(i).ToString & "'"
            End If
        Next
        If MyList2 <> "" Then
            MyList2 = MyList2 & ")"
        End If

        If NewFilterString <> "" And MyList2 <> "" Then
            NewFilterString = NewFilterString & " AND " & MyList2
        Else
            NewFilterString = NewFilterString & MyList2
        End If

        Try

            ' On reload the catalogue is read from the "FileList" table of the XML file. A missing
            ' file, a file without that table, or any failure while reading, falls back to an
            ' empty table with the standard columns.
            If Reload = True Then
                Try
                    ' The old table's rows are cleared before the reference is replaced by the
                    ' freshly read table.
                    m_dtAll.Rows.Clear()
                    If File.Exists(m_strPathXmlAll) Then
                        Dim ds As New DataSet
                        ds.ReadXml(m_strPathXmlAll)
                        m_dtAll = ds.Tables("FileList")
                        If m_dtAll Is Nothing Then m_dtAll = GetEmptyDT()
                    Else
                        m_dtAll = GetEmptyDT()
                    End If
                Catch ex As Exception
                    m_dtAll = GetEmptyDT()
                End Try
            End If

            Dim DV As New DataView(m_dtAll)
            DV.Sort = SortString
            DV.RowFilter = NewFilterString
            ' ToTable copies only the rows that pass the filter, in sort order; paging then
            ' indexes into this copy.
            dt1 = DV.ToTable

            'for better performance, bigger paging-Step
            Dim intPagingstep As Integer
            If ShowFormat = eShowFormat.Picture Then intPagingstep = 20 Else intPagingstep = 100


            ' The index of the last page that holds rows. At 100 per page: 250 rows gives 2
            ' (label "of {3}"), 200 gives 1 (label "of {2}"), no rows gives 0 (label "of {1}").
            m_intPagingStepMax = (dt1.Rows.Count() - 1) \ intPagingstep

            'set count number
            If ExecuteInBgw = False Then
                lblPaging.Text = "of {" & (m_intPagingStepMax + 1).ToString & "}"
                txtPagin.Text = "Page " & (PagingStep + 1).ToString
                lblFileCount.Text = dt1.Rows.Count.ToString & " files found"
            End If

            ' These texts are stored even when the labels are skipped, so they are still available
            ' after a background run.
            m_strlblPaging = "of {" & (m_intPagingStepMax + 1).ToString & "}"
            m_strtxtPagin = "Page " & (PagingStep + 1).ToString
            m_strlblFileCount = dt1.Rows.Count.ToString & " files found"

            ' The page table is given dt1's columns. The loop steps k by the page size and counts
            ' pages until it reaches PagingStep, then copies up to one page from row k. For 250
            ' rows, page size 100 and PagingStep 2, rows 200 to 249 are copied. A PagingStep
            ' beyond the last page copies nothing and returns an empty table that still has its
            ' columns.
            dt = dt1.Clone
            Dim PagingStepCounter As Integer = 0

            Dim ic2 As Integer

            Dim k As Integer
            Dim Col As Integer
            Dim ColCount As Integer
            Dim RowCount As Integer = dt1.Rows.Count
            Dim r As DataRow
            For k = 0 To RowCount - 1 Step intPagingstep
                If PagingStepCounter = PagingStep Then
                    For ic2 = 0 To intPagingstep - 1
                        r = dt.NewRow
                        ColCount = dt.Columns.Count
                        If dt1.Rows.Count > k + ic2 Then
                            For Col = 0 To ColCount - 1 'create new row for temporary datatable
                                ' Each value is stored as its ToString text, so DBNull cells
                                ' become empty strings.
                                r.Item(Col) = dt1.Rows(k + ic2).Item(Col).ToString
                            Next
                        Else
                            Exit For
                        End If
                        dt.Rows.Add(r) 'add created row to temporary datatable
                    Next
                    Exit For
                End If
                PagingStepCounter = PagingStepCounter + 1
            Next

            If ExecuteInBgw = False Then
                ' Binding happens only on the UI path; background callers must bind the returned
                ' table themselves.
                SetBindingControlsAll(dt)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)

        End Try

        Try

        Catch ex As Exception
        End Try

        If ExecuteInBgw = False Then
            HideDgvColsAll()
        End If

        Return dt
    End Function
    ''' <summary>
    ''' The BindingSource takes the data first, then the navigator and grid are attached to it, so
    ''' both share one current position. This overload takes a DataView; the DataTable overload
    ''' below reports exceptions in a message box.
    ''' </summary>
    Public Sub SetBindingControlsAll(ByRef dv As Data.DataView)
        bscAll.DataSource = dv
        bngAll.BindingSource = bscAll
        dgvAll.DataSource = bscAll

    End Sub
    Public Sub SetBindingControlsAll(ByRef dt As Data.DataTable)
        Try
            bscAll.DataSource = dt
            bngAll.BindingSource = bscAll
            dgvAll.DataSource = bscAll
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the selection from a playlist XML file's FileList table. An empty path, a missing
    ''' table or a failed read, which leaves the cleared table with no columns, all fall back to the
    ''' empty standard table.
    ''' </summary>
    Private Sub FillSelectedDgv(ByVal FullPath As String)
        If FullPath <> "" Then
            Try
                m_dtSelected.Rows.Clear()
                m_dtSelected.Columns.Clear()
                Dim ds As New DataSet
                ds.ReadXml(FullPath)
                m_dtSelected = ds.Tables("FileList")
            Catch ex As Exception
            End Try
        End If

        If m_dtSelected Is Nothing Or FullPath = "" Then
            m_dtSelected = GetEmptyDT()
        Else
            If m_dtSelected.Columns.Count < 1 Then
                m_dtSelected = GetEmptyDT()
            End If
        End If

        SetBindingControls(m_dtSelected)

        HideDgvCols()

    End Sub
    ''' <summary>
    ''' Returns a table with the eleven String columns the grids expect; HideDgvColsAll sizes these
    ''' same names.
    ''' </summary>
    Public Function GetEmptyDT() As DataTable
        Dim dt As New DataTable

        dt.Columns.Add("FullPath")
        dt.Columns.Add("Path")
        dt.Columns.Add("File")
        dt.Columns.Add("Ext")
        dt.Columns.Add("Artist")
        dt.Columns.Add("Title")
        dt.Columns.Add("Album")
        dt.Columns.Add("TrackNr")
        dt.Columns.Add("Year")
        dt.Columns.Add("Genre")
        dt.Columns.Add("Comment")

        Return dt
    End Function
    Private Sub dgvSelectedColumns_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelected.CellContentClick

    End Sub
    Public Sub RemoveLinesX(ByVal RowNumbers As ArrayList)
        Dim count As Integer
        Dim i As Integer

        ' Deletion runs from the highest index down. Deleting a row that was never accepted
        ' removes it at once and shifts later rows. For indexes 1 and 3, deleting 3 then 1 hits
        ' the intended rows, while ascending order would make the second delete hit the row that
        ' was at index 4.
        RowNumbers.Sort()
        RowNumbers.Reverse()

        count = RowNumbers.Count()

        For i = 0 To count - 1
            m_dtSelected.Rows(CInt(RowNumbers.Item(i).ToString)).Delete()
        Next

        dgvSelected.DataSource = m_dtSelected
        dgvSelected.Refresh()
    End Sub
    ''' <summary>
    ''' When a formula name is already set the form just closes; otherwise SaveFormulaAs runs first.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim clsIPC As New CDbCom_L1

        If m_strFormulaName <> "" Then
            Me.Close()
            Exit Sub
        End If

        SaveFormulaAs()

        Me.Close()
    End Sub
    ''' <summary>
    ''' Splits "Table.Column" at the first dot and trims both parts, so " Songs . Artist " gives
    ''' "Songs" and "Artist", and "a.b.c" gives "a" and "b.c". Input with no dot makes Substring(0,
    ''' -1) throw, so the caller gets an empty list; callers should expect either 0 or 2 items.
    ''' </summary>
    Public Function ExtractTableColumn(ByVal Input As String) As ArrayList
        Dim strTableName As String
        Dim strColumnName As String
        Dim arlList As New ArrayList
        Dim intPoint As Integer

        Try
            intPoint = Input.IndexOf(".")
            strTableName = Input.Substring(0, intPoint).Trim
            strColumnName = Input.Substring(intPoint + 1).Trim

            arlList.Add(strTableName)
            arlList.Add(strColumnName)
        Catch ex As Exception
        End Try

        Return arlList
    End Function

    Private Sub FormDataChooser_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.MouseEnter

    End Sub

    Private Sub FormDataChooser_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.MouseLeave

    End Sub

    Private Sub FormDataChooser_ResizeBegin(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin
        ' The size at the start is kept so ResizeEnd can tell a real resize from a plain move,
        ' which raises the same events.
        m_intResizeBeginWidth = Me.Size.Width
        m_intResizeBeginHeight = Me.Size.Height
    End Sub

    Private Sub FormDataChooser_ResizeEnd(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        ' The layout is redone only when the width or height actually changed.
        If m_intResizeBeginWidth <> Me.Size.Width Or m_intResizeBeginHeight <> Me.Size.Height Then
            ResetWindowLayout()
        End If
    End Sub

    Private Sub FormColumnSelector_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

    End Sub

    Private Sub dgvAll_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAll.CellClick

    End Sub

    Private Sub dgvAllCols_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAll.CellContentClick

    End Sub
#End Region

End Class
