''' <summary>
''' Chooses files out of a list (AllColumns) into SelectedColumns, as FormColumnChooser does for
''' columns; the chosen picture is previewed in MyPictureBox.
''' </summary>
Public Class FormFileChooser

    ''' <summary>
    ''' Both lists reach the list boxes only in Load, so a list set after the window has loaded
    ''' shows on its next load.
    ''' </summary>
    Private _AllColumns As New ArrayList
    Private _SelectedColumns As New ArrayList
    Private _MyPictureBox As PictureBox

    Public Property AllColumns() As ArrayList
        Get
            ' The getter and setter share the caller's ArrayList instance rather than a copy.
            Return _AllColumns
        End Get
        Set(ByVal value As ArrayList)
            _AllColumns = value
        End Set
    End Property

    Public Property SelectedColumns() As ArrayList
        Get
            Return _SelectedColumns
        End Get
        Set(ByVal value As ArrayList)
            _SelectedColumns = value
        End Set
    End Property

    Public Property MyPictureBox() As PictureBox
        Get
            Return _MyPictureBox
        End Get
        Set(ByVal value As PictureBox)
            _MyPictureBox = value
        End Set
    End Property

    Private Sub FormFileChooser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lbxAll.Items.Clear()
        lbxSelected.Items.Clear()
        lbxAll.Items.AddRange(_AllColumns.ToArray)
        lbxSelected.Items.AddRange(_SelectedColumns.ToArray)
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' A file already chosen is not added again; Contains compares items with Equals.
        If lbxAll.SelectedItem IsNot Nothing AndAlso Not lbxSelected.Items.Contains(lbxAll.SelectedItem) Then lbxSelected.Items.Add(lbxAll.SelectedItem)
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        If lbxSelected.SelectedIndex >= 0 Then lbxSelected.Items.RemoveAt(lbxSelected.SelectedIndex)
    End Sub

    Private Sub lbxAll_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxAll.SelectedIndexChanged
        If _MyPictureBox Is Nothing OrElse lbxAll.SelectedItem Is Nothing Then Exit Sub
        Try
            ' Each new selection replaces the caller's picture; a file that is not a readable
            ' image leaves the previous picture, because the catch swallows the error.
            _MyPictureBox.Image = Image.FromFile(lbxAll.SelectedItem.ToString)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Only OK replaces SelectedColumns, and it does so with a new list, so a caller must read
        ' the property after the dialog closes; the list it passed in is not changed. Cancel keeps
        ' the list as it was.
        _SelectedColumns = New ArrayList(lbxSelected.Items)
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

End Class
