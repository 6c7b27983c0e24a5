' STAND-IN: the CAD application (a PCB design system) and the maker's wrapper classes through
' which the program drives it can't be had here. These classes keep the wrappers' names and only
' the members the program calls. They read the version, the library folders and the other folders
' from the settings file CadApplication.settings beside this assembly (lines "Key=Value";
' LibraryPaths separated by ";"). A library folder keeps its symbols as one text file each in the
' subfolder PCB, SCM or DOC, named "Ref (Alt).cpa" (PCB) or "Ref (Alt).csa" (SCM, DOC).

''' <summary>The stand-in's settings, read from CadApplication.settings.</summary>
Friend Module CadSettings

    Friend Function Setting(ByVal Key As String, Optional ByVal DefaultValue As String = "") As String
        Dim file As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CadApplication.settings")
        If IO.File.Exists(file) Then
            For Each line As String In IO.File.ReadAllLines(file)
                Dim pos As Integer = line.IndexOf("="c)
                If pos > 0 AndAlso String.Compare(line.Substring(0, pos).Trim, Key, True) = 0 Then Return line.Substring(pos + 1).Trim
            Next
        End If
        Return DefaultValue
    End Function

    ''' <summary>The folder of a library's symbols of one type, and the extension of their files.</summary>
    Friend Function SymbolFolder(ByVal LibPath As String, ByVal LibraryType As CCSvb_CadstarApp_L1.eLibraryType) As String
        Return Path.Combine(LibPath, LibraryType.ToString)
    End Function

    Friend Function SymbolExtension(ByVal LibraryType As CCSvb_CadstarApp_L1.eLibraryType) As String
        Return If(LibraryType = CCSvb_CadstarApp_L1.eLibraryType.PCB, ".cpa", ".csa")
    End Function

End Module

''' <summary>The handle of a connected CAD application.</summary>
Public Class CCadstarApp
    Friend Version As String
End Class

Public Class CCSvb_CadstarApp

    Public Function ConnectToCadstar(ByVal Version As String, ByRef ocsName As CCadstarApp) As Boolean
        ocsName = New CCadstarApp With {.Version = Version}
        Return True
    End Function

End Class

Public Class CCSvb_Design

    Public Function Get_Cadstar_Design_Name(ByVal Version As String, ByVal ocsName As CCadstarApp) As String
        If ocsName Is Nothing Then Return ""
        Return Setting("DesignName")
    End Function

End Class

Public Class CCSvb_Miscellaneous
End Class

Public Class CCSvb_CadstarApp_L1

    Public Enum eLibraryType
        PCB
        SCM
        DOC
    End Enum

    Public Function Get_Cadstar_Version() As String
        Return Setting("Version", "11.0")
    End Function

    ''' <summary>The major version installed where it lies from FromNr to ToNr, else "0".</summary>
    Public Function GetHighstCadstarVersionNr(ByVal FromNr As Integer, ByVal ToNr As Integer) As String
        Dim major As Integer = CInt(Val(Get_Cadstar_Version()))
        If major >= FromNr AndAlso major <= ToNr Then Return major.ToString
        Return "0"
    End Function

    Public Function Get_Cadstar_LibrariePaths(ByVal Version As String) As ArrayList
        Dim paths As New ArrayList
        For Each p As String In Setting("LibraryPaths").Split(";"c)
            If p.Trim <> "" Then paths.Add(p.Trim)
        Next
        Return paths
    End Function

    Public Function Get_Cadstar_LibraryPath(ByVal Version As String) As String
        Dim paths As ArrayList = Get_Cadstar_LibrariePaths(Version)
        Return If(paths.Count > 0, paths(0).ToString, "")
    End Function

    Public Function Get_Cadstar_InitialDesignPath(ByVal Version As String) As String
        Return Setting("InitialDesignPath")
    End Function

    Public Function Get_Cadstar_TemplateFilesPath(ByVal Version As String) As String
        Return Setting("TemplateFilesPath")
    End Function

    Public Function Get_Cadstar_MacrosPath(ByVal Version As String) As String
        Return Setting("MacrosPath")
    End Function

    Public Function Get_Cadstar_ColourFilesPath(ByVal Version As String) As String
        Return Setting("ColourFilesPath")
    End Function

    Public Function Get_Cadstar_SelectionFilesPath(ByVal Version As String) As String
        Return Setting("SelectionFilesPath")
    End Function

    Public Function Get_Cadstar_UserFilesPath(ByVal Version As String) As String
        Return Setting("UserFilesPath")
    End Function

    Public Function Get_Cadstar_ManufacturingOutputPath(ByVal Version As String) As String
        Return Setting("ManufacturingOutputPath")
    End Function

    Public Function Get_Cadstar_OutputReportFilesPath(ByVal Version As String) As String
        Return Setting("OutputReportFilesPath")
    End Function

    Public Function Get_Cadstar_SimulationLibraries(ByVal Version As String) As String
        Return Setting("SimulationLibraries")
    End Function

    ''' <summary>
    ''' Writes the picture of a symbol to PictureFile (a blank image here) and returns its path, with
    ''' this system's separators, as the image reader opens it by that name.
    ''' </summary>
    Public Function Get_Cadstar_ImageSymbol(ByVal Version As String, ByVal SymbolName As String, ByVal LibraryType As eLibraryType, _
                                            ByVal PictureFile As String, ByVal AlternateName As String, ByVal LibPath As String) As String
        Dim file As String = Path.GetFullPath(PictureFile.Replace("\"c, Path.DirectorySeparatorChar))
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        Using bmp As New System.Drawing.Bitmap(30, 30)
            bmp.Save(file, System.Drawing.Imaging.ImageFormat.Bmp)
        End Using
        Return file
    End Function

    ''' <summary>Opens the library editor on a parts library; reported as opened where the library folder is there.</summary>
    Public Function Open_Library_Editor(ByVal Version As String, ByVal LibPath As String, ByVal PartsLib As String, ByVal LibName As String, _
                                        ByVal Generic As String) As Boolean
        Return Directory.Exists(LibPath)
    End Function

End Class

Public Class CCSvb_Libraries_L1

    ''' <summary>The name a library folder is shown under: the folder's own name.</summary>
    Public Function Get_Cadstar_LibraryDisplayName(ByVal Version As String, ByVal LibPath As String) As String
        Return Path.GetFileName(LibPath.TrimEnd("\"c, "/"c))
    End Function

    ''' <summary>Copies one symbol file into the archive, with a JOBFILE line that names its library's file of the type.</summary>
    Private Function ArchiveOne(ByVal SourceFile As String, ByVal LibraryType As CCSvb_CadstarApp_L1.eLibraryType, ByVal LibPath As String, _
                                ByVal ArchiveFile As String) As Boolean
        If Not IO.File.Exists(SourceFile) Then Return False
        Dim lines As New List(Of String)(IO.File.ReadAllLines(SourceFile))
        If Not lines.Exists(Function(l) l.ToUpper.Contains("JOBFILE")) Then
            lines.Insert(0, "str_JobFile=""" & Path.Combine(SymbolFolder(LibPath, LibraryType), Get_Cadstar_LibraryDisplayName("", LibPath) & SymbolExtension(LibraryType)) & """,")
        End If
        IO.File.WriteAllLines(ArchiveFile, lines.ToArray)
        Return True
    End Function

    ''' <summary>Archives every symbol of the library type, one file each, named "Ref (Alt)" with the type's extension.</summary>
    Public Function Archive_Cadstar_ImageSymbol(ByVal Version As String, ByVal LibraryType As CCSvb_CadstarApp_L1.eLibraryType, ByVal LibPath As String, _
                                                ByVal ArchiveFolder As String) As Boolean
        Return Archive_Cadstar_ImageSymbol_ARL(Version, LibraryType, LibPath, ArchiveFolder).Count > 0
    End Function

    ''' <summary>Archives the one symbol RefName (AltName) as ArchiveFolder + FileName.</summary>
    Public Function Archive_Cadstar_ImageSymbol(ByVal Version As String, ByVal LibraryType As CCSvb_CadstarApp_L1.eLibraryType, ByVal LibPath As String, _
                                                ByVal RefName As String, ByVal AltName As String, ByVal ArchiveFolder As String, ByVal FileName As String) As Boolean
        Dim source As String = Path.Combine(SymbolFolder(LibPath, LibraryType), RefName & " (" & AltName & ")" & SymbolExtension(LibraryType))
        Return ArchiveOne(source, LibraryType, LibPath, Path.Combine(ArchiveFolder, FileName))
    End Function

    ''' <summary>Archives every symbol of the library type and returns (file name, reference, alternate) triples.</summary>
    Public Function Archive_Cadstar_ImageSymbol_ARL(ByVal Version As String, ByVal LibraryType As CCSvb_CadstarApp_L1.eLibraryType, ByVal LibPath As String, _
                                                    ByVal ArchiveFolder As String) As ArrayList
        Dim result As New ArrayList
        Dim folder As String = SymbolFolder(LibPath, LibraryType)
        If Not Directory.Exists(folder) Then Return result
        For Each f As String In Directory.GetFiles(folder, "*" & SymbolExtension(LibraryType))
            Dim name As String = Path.GetFileName(f)
            Dim stem As String = Path.GetFileNameWithoutExtension(f)
            Dim pos As Integer = stem.IndexOf("("c)
            If pos < 0 OrElse Not ArchiveOne(f, LibraryType, LibPath, Path.Combine(ArchiveFolder, name)) Then Continue For
            result.Add(name)
            result.Add(stem.Substring(0, pos).Trim)
            result.Add(stem.Substring(pos + 1).TrimEnd(")"c).Trim)
        Next
        Return result
    End Function

    ''' <summary>Puts the file Folder + FileName into the library as the symbol SymName (AltName).</summary>
    Public Function AddFileToLib(ByVal Version As String, ByVal LibraryType As CCSvb_CadstarApp_L1.eLibraryType, ByVal LibPath As String, _
                                 ByVal Folder As String, ByVal FileName As String, ByVal SymName As String, ByVal AltName As String, _
                                 ByVal Overwrite As Boolean) As Boolean
        Dim source As String = Path.Combine(Folder, FileName)
        Dim target As String = Path.Combine(SymbolFolder(LibPath, LibraryType), SymName & " (" & AltName & ")" & SymbolExtension(LibraryType))
        If Not IO.File.Exists(source) OrElse (IO.File.Exists(target) AndAlso Not Overwrite) Then Return False
        Directory.CreateDirectory(Path.GetDirectoryName(target))
        IO.File.Copy(source, target, True)
        Return True
    End Function

End Class
