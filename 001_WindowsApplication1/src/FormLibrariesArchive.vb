' Backs a form with archive buttons for PCB, SCM and DOC symbols plus a clear button. Each archive
' handler creates its own library and Cadstar application objects. It then reads a reference name
' and an alternate name from its own text boxes, and a path from the shared path box. Finally it
' sets a symbol type code and asks the Cadstar object for its version. The handlers share no state
' beyond the form's controls, and the clear button empties all seven text boxes they read.
Imports CCSvb_CadstarApp_L1
Imports CCSvb_Libraries_L1


Public Class FormLibrariesArchive


    ''' <summary>
    ''' Uses symbol type code 1; both helper objects are created anew on each click, so nothing
    ''' carries over between clicks.
    ''' </summary>
    Private Sub cmdArchivePCBSymbol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdArchivePCBSymbol.Click
        Dim oLIBL1 As New CCSvb_Libraries_L1
        Dim oCadstarApp As New CCSvb_CadstarApp_L1
        Dim bPCB As Boolean = False
        Dim bSCM As Boolean = False

        Dim strRefName As String
        Dim strAltName As String
        Dim strPath As String
        Dim nSymbolType As Integer

        strRefName = txtPCBRefName.Text
        strAltName = txtPCBAltName.Text
        ' txtPath is read by all three archive handlers, so one path entry serves every symbol
        ' type.
        strPath = txtPath.Text
        nSymbolType = 1
        Dim strVersion As String
        strVersion = oCadstarApp.Get_Cadstar_Version

    End Sub

    ''' <summary>
    ''' Follows the PCB handler's steps but reads the SCM boxes and uses type code 2.
    ''' </summary>
    Private Sub cmdArchiveSCMSymbol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdArchiveSCMSymbol.Click
        Dim oLIBL1 As New CCSvb_Libraries_L1
        Dim oCadstarApp As New CCSvb_CadstarApp_L1
        Dim bPCB As Boolean = False
        Dim bSCM As Boolean = False

        Dim strRefName As String
        Dim strAltName As String
        Dim strPath As String
        Dim nSymbolType As Integer

        strRefName = txtSCMRefName.Text
        strAltName = txtSCMAltName.Text
        strPath = txtPath.Text
        nSymbolType = 2
        Dim strVersion As String
        strVersion = oCadstarApp.Get_Cadstar_Version
    End Sub

    ''' <summary>
    ''' Follows the same steps with the DOC boxes and type code 3.
    ''' </summary>
    Private Sub cmdArchiveDOCSymbol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdArchiveDOCSymbol.Click
        Dim oLIBL1 As New CCSvb_Libraries_L1
        Dim oCadstarApp As New CCSvb_CadstarApp_L1
        Dim bPCB As Boolean = False
        Dim bSCM As Boolean = False

        Dim strRefName As String
        Dim strAltName As String
        Dim strPath As String
        Dim nSymbolType As Integer

        strRefName = txtDOCRefName.Text
        strAltName = txtDOCAltName.Text
        strPath = txtPath.Text
        nSymbolType = 3
        Dim strVersion As String
        strVersion = oCadstarApp.Get_Cadstar_Version
    End Sub

    ''' <summary>
    ''' Also clears the shared path, so a later archive click reads empty names and an empty path.
    ''' </summary>
    Private Sub ClearTextBox()
        txtPath.Clear()
        txtDOCAltName.Clear()
        txtDOCRefName.Clear()
        txtPCBAltName.Clear()
        txtPCBRefName.Clear()
        txtSCMAltName.Clear()
        txtSCMRefName.Clear()
    End Sub
    Private Sub cmdClearAllTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearAllTextBox.Click
        ClearTextBox()
    End Sub
End Class
