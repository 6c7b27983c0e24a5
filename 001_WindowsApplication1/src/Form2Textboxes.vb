Imports ControlLibrary

Public Class Form2Textboxes

    Public Enum eShowFormat
        QuickReplace = 0    'two textboxes, with option to search for full path or file name only
    End Enum
    Private _ShowFormat As eShowFormat
    Private _OldFullPath As String = ""
    Private _NewFullPath As String = ""

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Property ShowFormat() As eShowFormat
        Set(ByVal value As eShowFormat)

            Me._ShowFormat = value

        End Set
        Get
            Return Me._ShowFormat
        End Get
    End Property

    ''' <summary>
    ''' Only the labels and radio buttons take this colour. The text boxes and buttons keep their
    ''' own.
    ''' </summary>
    Public WriteOnly Property TextColor() As Color
        Set(ByVal value As Color)

            Me.lbl1.ForeColor = value
            Me.lbl2.ForeColor = value
            Me.lblHeader.ForeColor = value
            Me.lblOptions.ForeColor = value
            Me.rbtFilename.ForeColor = value
            Me.rbtFullPath.ForeColor = value

        End Set
    End Property

    Public WriteOnly Property OldFullPath() As String
        Set(ByVal value As String)

            Me._OldFullPath = value

        End Set
    End Property

    Public ReadOnly Property NewFullPath() As String
        Get
            Return Me._NewFullPath
        End Get
    End Property

    ''' <summary>
    ''' Start reads ShowFormat and OldFullPath, so both must be set before the form is shown.
    ''' </summary>
    Private Sub Form2Textboxes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Start()

    End Sub

    Public Sub Start()

        Select Case Me._ShowFormat

            Case eShowFormat.QuickReplace

                Me.Text = "Quick filename replace"

                Me.lblHeader.Text = "Replace a filename in all playlists:"

                Me.lbl1.Text = "Old fullpath from file"
                Me.txt1.Text = Me._OldFullPath
                Me.lbl2.Text = "New fullpath from file"
                Me.txt2.Text = ""

                Me.Height = 211
                Me.cmdOptions.Text = "+"
                Me.rbtFullPath.Checked = True

        End Select

    End Sub

    Public Function ReplaceFullPath(ByVal ColumnName As String, _
                          ByVal OldValue As String, _
                          ByVal NewFullPath As String) As Boolean

        Dim cFile As New CFile
        Dim alFilelist As New ArrayList
        Dim alColumnsToReplace As New ArrayList
        Dim alVariables As New ArrayList
        Dim sPath As String, sFile As String, sExt As String
        Dim ct As CFile.GetTags
        Dim cString As New CString
        Dim bRetVal As Boolean = False
        Dim alDirectories As New ArrayList
        Dim frm As Form

        Dim i As Integer, iFilelistCount As Integer, sFilename As String

        Dim tmpNewFullPath As String, tmpOldValue As String
        tmpNewFullPath = NewFullPath
        tmpOldValue = OldValue

        'fill alColumnsToReplace, which specifies which column in the xml datatable
        'has to be replaced by what value. Used in strings represent the formats
        '"Fullpath in xml", "New Fullpath in xml", "Filename in xml", "New Filename in xml",

        alColumnsToReplace.Add(ColumnName)
        ' The match rule is the column to search, followed by the old value to look for in it, for
        ' example "File" and the old file name.
        alColumnsToReplace.Add(tmpOldValue)

        'split in path, file and extension

        cString.FileSplit(tmpNewFullPath, sPath, sFile, sExt)

        ' The replacement values are kept as alternating name and value entries, so each name must
        ' be followed directly by its value.
        alVariables.Add("FullPath")
        alVariables.Add(tmpNewFullPath)
        alVariables.Add("Path")
        alVariables.Add(sPath)
        alVariables.Add("File")
        alVariables.Add(sFile)
        alVariables.Add("Ext")
        alVariables.Add("." & sExt)

        'for the rest of the fields, use tags
        ct = New CFile.GetTags

        ' Tags are read from the new location, so the file should already exist there when this
        ' runs.
        ct.Filename = tmpNewFullPath
        Dim sTitle As String
        sTitle = ct.Title
        ' When the tags hold no title, the file name part of the new path is used as the title.
        If sTitle = "" Then
            If sTitle = "" Then
                sTitle = sFile
            End If
        End If

        alVariables.Add("Title")
        alVariables.Add(sTitle)

        'now search through all form windows for the data chooser window and change the
        'matching entries of the dtSelected datatable.

        For Each frm In My.Application.OpenForms
            ' An open chooser is recognised by comparing its Name with that of a newly constructed
            ' FormDataChooser, so every open chooser has its selected rows rewritten, not just the
            ' first.
            If frm.Name = (New FormDataChooser).Name Then

                Dim ff As FormDataChooser = CType(frm, FormDataChooser)
                bRetVal = cString.DataTableUpdate(ff.f_dtSelected, alColumnsToReplace, alVariables, False, False)

            End If
        Next

        'Customized replacement begins here
        'Update all files in the playlist directories, using information of
        'the replaced files in the datadatable, to produce up-to-date results

        Dim s As String
        s = ""

        'get the updated filelists
        alDirectories = New ArrayList

        ' The same update runs for the music, other, pictures and videos playlist folders. Each
        ' file found has its "FileList" table rewritten with the same rules.
        s = CMyApp.g_DralatixPlaylistsMusicFolderInPersonal

        alDirectories = cFile.GetFilesFromDirectory(s, False, Nothing, Nothing)

        'read first columnvalue of resulting datatable and enter in the xml file
        iFilelistCount = alDirectories.Count - 1

        ' If a folder has no files, the count is -1 and the loop does not run.
        For i = 0 To iFilelistCount

            'file to be written into
            sFilename = alDirectories(i).ToString

            bRetVal = cString.UpdateXmlDataTableFile(sFilename, "FileList", alColumnsToReplace, alVariables, False, False)

        Next

        s = CMyApp.g_DralatixPlaylistsOtherFolderInPersonal

        alDirectories = cFile.GetFilesFromDirectory(s, False, Nothing, Nothing)

        'read first columnvalue of resulting datatable and enter in the xml file
        iFilelistCount = alDirectories.Count - 1

        For i = 0 To iFilelistCount

            'file to be written into
            sFilename = alDirectories(i).ToString

            bRetVal = cString.UpdateXmlDataTableFile(sFilename, "FileList", alColumnsToReplace, alVariables, False, False)

        Next

        s = CMyApp.g_DralatixPlaylistsPicturesFolderInPersonal

        alDirectories = cFile.GetFilesFromDirectory(s, False, Nothing, Nothing)

        'read first columnvalue of resulting datatable and enter in the xml file
        iFilelistCount = alDirectories.Count - 1

        For i = 0 To iFilelistCount

            'file to be written into
            sFilename = alDirectories(i).ToString

            bRetVal = cString.UpdateXmlDataTableFile(sFilename, "FileList", alColumnsToReplace, alVariables, False, False)

        Next

        s = CMyApp.g_DralatixPlaylistsVideosFolderInPersonal

        alDirectories = cFile.GetFilesFromDirectory(s, False, Nothing, Nothing)

        'read first columnvalue of resulting datatable and enter in the xml file
        iFilelistCount = alDirectories.Count - 1

        For i = 0 To iFilelistCount

            'file to be written into
            sFilename = alDirectories(i).ToString

            bRetVal = cString.UpdateXmlDataTableFile(sFilename, "FileList", alColumnsToReplace, alVariables, False, False)

        Next

        Return bRetVal

    End Function

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Select Case Me._ShowFormat

            Case eShowFormat.QuickReplace
                Dim strColumnName As String
                ' With file name matching, the old value in txt1 is compared against the "File"
                ' column instead of "FullPath".
                If Me.rbtFullPath.Checked = True Then
                    strColumnName = "FullPath"
                Else
                    strColumnName = "File"
                End If
                ' Both entries are trimmed before matching.
                Me.ReplaceFullPath(strColumnName, Me.txt1.Text.Trim, Me.txt2.Text.Trim)
                Me.Close()

        End Select

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Me.Close()

    End Sub

    Private Sub cmdOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOptions.Click

        If Me.cmdOptions.Text = "+" Then
            ' A height of 282 shows the options group box and 211 cuts the form off above it. The
            ' "+" or "-" text is the only record of which state is shown, so height and text must
            ' change together.
            Me.Height = 282
            Me.cmdOptions.Text = "-"
        Else
            Me.Height = 211
            Me.cmdOptions.Text = "+"
        End If

    End Sub

    Private Sub rbtFullPath_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtFullPath.CheckedChanged

        If Me.rbtFullPath.Checked Then
            Me.lbl1.Text = "Old fullpath from file"
        Else
            Me.lbl1.Text = "Old file name"
        End If

    End Sub

    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelp.Click

        Try
            ' A relative file name resolves against the current working directory. Any failure to
            ' open it is ignored.
            CFile.OpenWithDesktop("PlaylistManager_OnlineHelp.html")
        Catch ex As Exception

        End Try

    End Sub


End Class
