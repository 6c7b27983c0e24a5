''' <summary>
''' Shows pictures: the files in the list (full paths), the chosen one at full size.
''' </summary>
Public Class FormDataImageViewer

    Private Sub lbxFiles_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxFiles.SelectedIndexChanged
        If lbxFiles.SelectedItem Is Nothing Then Exit Sub
        Try
            If picImage.Image IsNot Nothing Then picImage.Image.Dispose()
            Using img As Image = Image.FromFile(lbxFiles.SelectedItem.ToString)
                picImage.Image = New Bitmap(img)
            End Using
        Catch ex As Exception
            picImage.Image = Nothing
        End Try
    End Sub

End Class
