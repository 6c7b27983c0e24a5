''' <summary>
''' Opens a library editor for the library name and path the user typed in. On a click, a version
''' string is read from a current-user registry value, and the installed version is asked for from
''' CCSvb_CadstarApp_L1. Both are then passed, with the fixed parts-library file name, to
''' Open_Library_Editor. If that call returns False, a message is shown.
''' </summary>
Public Class FormLibEditor
    ''' <summary>
    ''' Kept as a field, so it still holds the result of the last click after the handler returns.
    ''' </summary>
    Dim m_blnConnect As Boolean = False
    Dim m_strSoftware As String = "Software"
    Dim m_strCADSystemeNordanix As String = "CAD Systeme Nordanix"
    Dim m_strMRPLINK As String = "MRPLINK"
    Dim m_strVersionNr As String = "10.0"
    Dim m_strSettings As String = "Settings"
    Dim m_strCadstar As String = "Cadstar"
    Dim m_strKeyCSVersionNr As String = "CS_VersionNr"
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim m_CCSvb_CadstarApp_L1 As New CCSvb_CadstarApp_L1                                    ' Neues Objekt CCSvb_CadstarApp_L1 
        Dim m_strLibName As String
        Dim m_strGeneric As String                                                              ' Versionsnummer für Cadstar/MRPLINK
        Dim m_strVersion As String                                                              ' Versionsnummer Cadstar
        Dim m_strLibPath As String
        Dim m_strPartsLib As String
        m_strLibName = TextBox1.Text
        m_strLibPath = TextBox2.Text
        m_strPartsLib = "Parts.lib"
        Dim m_CRegistry As New CRegistry                                                        ' Neues Objekt CRegistry
        ' The subkey path is built from the field strings, with m_strVersionNr giving its 10.0
        ' segment. m_strSoftware is passed separately as the root, and CS_VersionNr is the value
        ' read from it.
        m_strGeneric = m_CRegistry.GetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strSettings & "\" & m_strCadstar, m_strKeyCSVersionNr, CRegistry.eRegFolder.CurrentUser)
        m_strVersion = m_CCSvb_CadstarApp_L1.Get_Cadstar_Version                                ' Versionsnummer ist 10.0 (eng.) 11.0 (ger.) 11.0.1 (ger.)
        m_blnConnect = m_CCSvb_CadstarApp_L1.Open_Library_Editor(m_strVersion, m_strLibPath, _
            m_strPartsLib, m_strLibName, m_strGeneric)
        If m_blnConnect = False Then
            ' The message quotes the registry string rather than the detected version in
            ' m_strVersion.
            MessageBox.Show("Cannot open Library-Editor " & m_strGeneric & ".")
            Exit Sub
        End If
    End Sub

End Class
