''' <summary>
''' Shows small previews of one symbol, named in TextBox1, from three libraries (SCM, PCB and DOC),
''' using the CCSvb_CadstarApp_L1 automation class. Each button reads the version, asks for that
''' library's symbol image to be written to its fixed path in CMyApp, then loads the file and shows
''' a 30x30 thumbnail in its own picture box. When the form closes, the files at all three paths are
''' deleted. This only works because each button releases its file after loading it.
''' </summary>
Public Class FormGetImageSymbole

    Private Sub cmdGetImageSymbole_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetImageSymbole_SCM.Click
        Dim objCCSvb_CadstarApp As New CCSvb_CadstarApp_L1
        Dim objCCSvb_CadstarApp_IF As New CCSvb_CadstarApp_L1

        Dim strSymbolName As String = Me.TextBox1.Text

        ' Any failure, from the automation calls or from loading the file, clears
        ' PictureBox1 and is reported in a message box.
        Try
            Dim strFilename, strCadstarVersion, strXMLString As String
            ' The version string is an argument to the image request on the next line, so it must
            ' be read first.
            strCadstarVersion = objCCSvb_CadstarApp.Get_Cadstar_Version()
            ' The file is written to CMyApp.g_strPicPathSCM, the same path that FormClosing
            ' deletes. TextBox1 is passed as it is, even when empty, and any resulting failure
            ' ends up in the Catch.
            strFilename = objCCSvb_CadstarApp_IF.Get_Cadstar_ImageSymbol(strCadstarVersion, strSymbolName, CCSvb_CadstarApp_L1.eLibraryType.SCM, CMyApp.g_strPicPathSCM, "", "")
            ' Image.FromFile keeps the file locked until the image is disposed. The Using block
            ' releases it so FormClosing can delete it. The thumbnail is a separate image, so it
            ' stays valid after the source is disposed.
            Using imgSource As Image = Image.FromFile(strFilename)
                ' The size is fixed at 30x30, so the aspect ratio is lost: a 120x60 picture is
                ' squeezed to 30x30.
                PictureBox1.Image = imgSource.GetThumbnailImage(30, 30, Nothing, Nothing)
            End Using

        Catch ex As Exception
            PictureBox1.Image = Nothing
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub FormGetImageSymbole_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim lLib As CCSvb_Miscellaneous = New CCSvb_Miscellaneous
        ' "1" means every delete succeeded. Any exception sets it to "0", and the loop still tries
        ' the remaining paths, so one message covers all failures.
        Dim strRetour As String = "1"
        ' The symbol pictures fetched into the temporary folder go with the window.
        For Each strFile As String In New String() {CMyApp.g_strPicPathSCM, CMyApp.g_strPicPathPCB, CMyApp.g_strPicPathDOC}
            Try
                ' A path with no file counts as success.
                If System.IO.File.Exists(strFile) Then System.IO.File.Delete(strFile)
            Catch ex As Exception
                strRetour = "0"
            End Try
        Next
        If strRetour <> "1" Then
            MessageBox.Show("ImageSymbole can not Delete")
        End If
    End Sub

    Private Sub cmdGetImageSymbole_PCB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetImageSymbole_PCB.Click
        Dim objCCSvb_CadstarApp As New CCSvb_CadstarApp_L1
        Dim objCCSvb_CadstarApp_IF As New CCSvb_CadstarApp_L1

        Dim strSymbolName As String = Me.TextBox1.Text

        Try
            Dim strFilename, strCadstarVersion, strXMLString As String
            strCadstarVersion = objCCSvb_CadstarApp.Get_Cadstar_Version()
            ' This follows the same steps as the SCM button, with the PCB library type, the PCB
            ' path and PictureBox2.
            strFilename = objCCSvb_CadstarApp_IF.Get_Cadstar_ImageSymbol(strCadstarVersion, strSymbolName, CCSvb_CadstarApp_L1.eLibraryType.PCB, CMyApp.g_strPicPathPCB, "", "")

            Using imgSource As Image = Image.FromFile(strFilename)
                PictureBox2.Image = imgSource.GetThumbnailImage(30, 30, Nothing, Nothing)
            End Using


        Catch ex As Exception
            PictureBox2.Image = Nothing
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub cmdGetImageSymbole_DOC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetImageSymbole_DOC.Click
        Dim objCCSvb_CadstarApp As New CCSvb_CadstarApp_L1
        Dim objCCSvb_CadstarApp_IF As New CCSvb_CadstarApp_L1

        Dim strSymbolName As String = Me.TextBox1.Text

        Try
            Dim strFilename, strCadstarVersion, strXMLString As String
            strCadstarVersion = objCCSvb_CadstarApp.Get_Cadstar_Version()
            ' This is the DOC version of the same steps, using the DOC path and PictureBox3.
            strFilename = objCCSvb_CadstarApp_IF.Get_Cadstar_ImageSymbol(strCadstarVersion, strSymbolName, CCSvb_CadstarApp_L1.eLibraryType.DOC, CMyApp.g_strPicPathDOC, "", "")

            Using imgSource As Image = Image.FromFile(strFilename)
                PictureBox3.Image = imgSource.GetThumbnailImage(30, 30, Nothing, Nothing)
            End Using


        Catch ex As Exception
            PictureBox3.Image = Nothing
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
