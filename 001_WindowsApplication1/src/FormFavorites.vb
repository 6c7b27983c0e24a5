''' <summary>
''' The desktop companion's favourites: files the user keeps at hand (Favorites.csv in the
''' companion's application-data folder); a double click opens one.
''' </summary>
Public Class FormFavorites

    Private m_frmParent As FormPicView

    ''' <summary>
    ''' The path is built afresh on each call from the application-data folder that
    ''' SetFolderInApplicationData returns, so reading and saving always use the same file.
    ''' </summary>
    Private Function FavoritesFile() As String
        Return New CMyApp().SetFolderInApplicationData("TorteTra", False) & "\Favorites.csv"
    End Function

    ''' <summary>The companion the favourites belong to.</summary>
    Public Sub MyParentPicView(ByVal Parent As FormPicView)
        m_frmParent = Parent
    End Sub

    ''' <summary>
    ''' The list is reloaded from the file each time the window becomes visible, so changes made
    ''' while it was hidden appear; hiding it does nothing.
    ''' </summary>
    Private Sub FormFavorites_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        lbxFavorites.Items.Clear()
        If IO.File.Exists(FavoritesFile()) Then
            lbxFavorites.Items.AddRange(New CString().CSVToArraylist(FavoritesFile(), ";"c, """"c, CString.eCharacterFormat.ANSI).ToArray)
        End If
    End Sub

    Private Sub SaveFavorites()
        Call New CString().ArrayListToCSV(New ArrayList(lbxFavorites.Items), FavoritesFile(), 1, ";"c, """"c, CString.eCharacterFormat.ANSI, CString.eIfCsvExist.Replace)
    End Sub

    Private Sub tsbAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAdd.Click
        If OpenFileDialog1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        ' The same file can be added more than once.
        lbxFavorites.Items.Add(OpenFileDialog1.FileName)
        SaveFavorites()
    End Sub

    Private Sub tsbRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbRemove.Click
        If lbxFavorites.SelectedIndex < 0 Then Exit Sub
        lbxFavorites.Items.RemoveAt(lbxFavorites.SelectedIndex)
        SaveFavorites()
    End Sub

    Private Sub lbxFavorites_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxFavorites.DoubleClick
        If lbxFavorites.SelectedItem Is Nothing Then Exit Sub
        ' A file that cannot be opened only shows the error message and leaves the list unchanged.
        Try
            CFile.OpenWithDesktop(lbxFavorites.SelectedItem.ToString)
        Catch ex As Exception
            MessageBox.Show(ex.Message, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

End Class
