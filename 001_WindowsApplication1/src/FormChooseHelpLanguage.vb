' Lets the user choose German or English help and stores the choice under the application's Help
' key in the current user's registry. Load reads the stored Language value ("1" German, "2"
' English), checks the matching radio button and remembers that value. OK writes the new value,
' points the shared help path on CMyApp at the matching file, marks the choice as made and may
' open the help. It then re-reads the value and asks for a restart if it changed.
Imports ControlLibrary
Imports WindowsApplication1.CRegistry
Public Class FormChooseHelpLanguage
    Private m_strSoftware As String = "Software"
    Private m_strCADSystemeNordanix As String = "CAD Systeme Nordanix"
    Private m_strMRPLINK As String = "MRPLINK"
    Private m_strVersionNr As String = "10.0"
    Private m_strConnection As String = "Connection"
    Private m_strForms As String = "Forms"
    Private m_strSettings As String = "Settings"
    Private m_strHelp As String = "Help"
    Private m_strKeySelect As String = "Select"
    Private m_strKeyLanguage As String = "Language"
    Private m_strGermanFolder As String = "\Help\MRPLINK_0049"
    Private m_strEnglishFolder As String = "\Help\MRPLINK_0044"
    ''' <summary>
    ''' Set by the caller before OK is pressed; when True, OK opens the chosen help file's keyword
    ''' index at "Logon".
    ''' </summary>
    Private _ShowHelp As Boolean = False
    Private m_strOldLanguage As String = ""

    Public Property ShowHelp() As Boolean
        Get
            Return _ShowHelp
        End Get
        Set(ByVal value As Boolean)
            _ShowHelp = value
        End Set
    End Property


    Private Sub FormChooseHelpLanguage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objRegistry As New CRegistry
        Dim strRegLanguage As String

        'Get the CADSTAR MRPLINK Help Language
        'Language = 1, German
        'Language = 2, English
        strRegLanguage = objRegistry.GetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strHelp, m_strKeyLanguage, eRegFolder.CurrentUser)

        If strRegLanguage = "1" Then
            rbtGerman.Checked = True
        ElseIf strRegLanguage = "2" Then
            rbtEnglish.Checked = True
        End If
        ' Kept even when the value is neither "1" nor "2" (then no button is checked), so OK can
        ' tell whether the language changed.
        m_strOldLanguage = strRegLanguage

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim objRegistry As New CRegistry
        ' Becomes True only when a button is checked; with neither checked, nothing is written and
        ' the help path stays unchanged.
        Dim bolValue As Boolean = False


        If rbtGerman.Checked = True Then
            objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strHelp, m_strKeyLanguage, "1", eRegFolder.CurrentUser)
            ' This path is relative and is joined to the executable's folder when help is shown.
            CMyApp.g_strMyHelpFullPath = "\Help\MRPLINK_0049\CADSTAR_MRPLINK_10_Help.chm"
            bolValue = True
        ElseIf rbtEnglish.Checked = True Then
            objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strHelp, m_strKeyLanguage, "2", eRegFolder.CurrentUser)
            CMyApp.g_strMyHelpFullPath = "\Help\MRPLINK_0044\CADSTAR_MRPLINK_10_Help.chm"
            bolValue = True
        End If

        'Mark the help language as selected
        If bolValue = True Then
            ' Select is written as "-1" only after a Language value has been stored.
            objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strHelp, m_strKeySelect, "-1", eRegFolder.CurrentUser)
        End If

        If _ShowHelp = True Then
            ' The help path is built from the running assembly's folder, so help is found beside
            ' the executable wherever it is installed.
            Dim fi As New System.IO.FileInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
            CMyApp.g_frmMaster.HelpProvider1.HelpNamespace = fi.DirectoryName & CMyApp.g_strMyHelpFullPath
            Help.ShowHelp(Me, CMyApp.g_frmMaster.HelpProvider1.HelpNamespace, HelpNavigator.KeywordIndex, "Logon")
        End If

        ' Compares against the registry rather than the buttons: an old "1" and a new "2" trigger
        ' the notice, while picking the same language again does not.
        If m_strOldLanguage.Trim <> objRegistry.GetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strHelp, m_strKeyLanguage, eRegFolder.CurrentUser).Trim Then
            MessageBox.Show("Please restart the application to get the new help-language currently.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        'Close the form
        Me.Close()


    End Sub

    ''' <summary>
    ''' Closes without touching the registry or the help path.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        'Close the form
        Me.Close()
    End Sub
End Class
