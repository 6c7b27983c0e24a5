Imports System.IO
Imports System.Xml
Imports Microsoft.Win32

Namespace Global.ControlLibrary

    ''' <summary>
    ''' File-system helpers: drives, files and folders, the programs the system opens file types
    ''' with, playlist files, and the tags of music files.
    ''' </summary>
    Public Class CFile

        Public Enum eFileFormat
            WPL
        End Enum

        ''' <summary>The tag data of a music file (ID3v1), as CMP3Tag reads it.</summary>
        Public Class MP3TagData
            Inherits WindowsApplication1.CMP3Tag
        End Class

        ''' <summary>Reads the tags of the music file that Filename names.</summary>
        Public Class GetTags
            Inherits MP3TagData

            Private _Filename As String

            Public Property Filename() As String
                Get
                    Return _Filename
                End Get
                Set(ByVal value As String)
                    _Filename = value
                    ReadFromFile(value)
                End Set
            End Property

            Public ReadOnly Property Title() As String
                Get
                    Return SongTitle
                End Get
            End Property
        End Class

        ''' <summary>The names of the drives that are ready.</summary>
        Public Function GetDrives() As ArrayList
            Dim drives As New ArrayList
            For Each d As DriveInfo In DriveInfo.GetDrives
                Select Case d.DriveType
                    Case DriveType.Fixed, DriveType.Removable, DriveType.Network, DriveType.CDRom
                        If d.IsReady Then drives.Add(d.Name)
                End Select
            Next
            Return drives
        End Function

        ''' <summary>
        ''' The full paths of the files in a folder (and its subfolders where asked) whose
        ''' extension (".mp3") is in the list; Nothing takes every file. A folder that can't be
        ''' read is passed over; the search stops when the worker is asked to cancel.
        ''' </summary>
        Public Function GetFilesFromDirectory(ByVal Folder As String, ByVal SearchInSubfolders As Boolean, ByVal Extensions As ArrayList, _
                                              ByVal Worker As System.ComponentModel.BackgroundWorker) As ArrayList
            Dim files As New ArrayList
            AddFiles(Folder, SearchInSubfolders, Extensions, Worker, files)
            Return files
        End Function

        Private Sub AddFiles(ByVal Folder As String, ByVal SearchInSubfolders As Boolean, ByVal Extensions As ArrayList, _
                             ByVal Worker As System.ComponentModel.BackgroundWorker, ByVal Files As ArrayList)
            If Worker IsNot Nothing AndAlso Worker.CancellationPending Then Exit Sub
            Try
                For Each f As String In Directory.GetFiles(Folder)
                    If Extensions Is Nothing OrElse New CString().IsInArl(Extensions, Path.GetExtension(f), False) Then Files.Add(f)
                Next
                If SearchInSubfolders Then
                    For Each d As String In Directory.GetDirectories(Folder)
                        AddFiles(d, True, Extensions, Worker, Files)
                    Next
                End If
            Catch ex As IOException
            Catch ex As UnauthorizedAccessException
            End Try
        End Sub

        Public Function GetSubDirectoriesFromDirectory(ByVal Folder As String) As ArrayList
            Try
                Return New ArrayList(Directory.GetDirectories(Folder))
            Catch ex As Exception
                Return New ArrayList
            End Try
        End Function

        ''' <summary>
        ''' The names of the programs (file name without extension) the system registry names to
        ''' open each file type (".mp3") with; each name once.
        ''' </summary>
        Public Function GetAppNamesToOpenFileTypes(ByVal FileTypes As ArrayList) As ArrayList
            Dim names As New ArrayList
            For Each ext As String In FileTypes
                Try
                    Using extKey As RegistryKey = Registry.ClassesRoot.OpenSubKey(ext)
                        If extKey Is Nothing Then Continue For
                        Using cmdKey As RegistryKey = Registry.ClassesRoot.OpenSubKey(CStr(extKey.GetValue("")) & "\shell\open\command")
                            If cmdKey Is Nothing Then Continue For
                            Dim command As String = CStr(cmdKey.GetValue("")).Trim
                            Dim program As String = If(command.StartsWith(""""), command.Split(""""c)(1), command.Split(" "c)(0))
                            Dim name As String = Path.GetFileNameWithoutExtension(program)
                            If name <> "" AndAlso Not names.Contains(name) Then names.Add(name)
                        End Using
                    End Using
                Catch ex As Exception
                End Try
            Next
            Return names
        End Function

        ''' <summary>
        ''' Opens a file or folder with the program the desktop has for it. Mono hands a document to
        ''' no opener, so there the desktop's opener, xdg-open, is started with it.
        ''' </summary>
        Public Shared Sub OpenWithDesktop(ByVal FullPath As String)
            Try
                Process.Start(FullPath)
            Catch ex As System.ComponentModel.Win32Exception When Environment.OSVersion.Platform = PlatformID.Unix
                Process.Start("xdg-open", """" & FullPath & """")
            End Try
        End Sub

        ''' <summary>
        ''' Writes the file paths in column PathColumn of the table as a playlist file
        ''' Folder + Name + ".wpl". True when written.
        ''' </summary>
        Public Function WriteFormatedFile(ByVal Table As DataTable, ByVal PathColumn As Integer, ByVal Folder As String, ByVal Name As String, _
                                          ByVal FileFormat As eFileFormat) As Boolean
            Try
                Dim settings As New XmlWriterSettings With {.Indent = True, .OmitXmlDeclaration = True}
                Using w As XmlWriter = XmlWriter.Create(Path.Combine(Folder, Name & ".wpl"), settings)
                    w.WriteProcessingInstruction("wpl", "version=""1.0""")
                    w.WriteStartElement("smil")
                    w.WriteStartElement("head")
                    w.WriteElementString("title", Name)
                    w.WriteEndElement()
                    w.WriteStartElement("body")
                    w.WriteStartElement("seq")
                    For Each row As DataRow In Table.Rows
                        w.WriteStartElement("media")
                        w.WriteAttributeString("src", row(PathColumn).ToString)
                        w.WriteEndElement()
                    Next
                    w.WriteEndElement()
                    w.WriteEndElement()
                    w.WriteEndElement()
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

    End Class

End Namespace
