''' <summary>
''' Presents a caller-supplied list for picking one entry: the caller sets Input, shows the form and
''' reads Output after it closes. Load fixes the minimum window size, then fills the list box from
''' every second Input item and preselects the first. OK stores the trimmed selected text in Output;
''' Cancel stores an empty string.
''' </summary>
Public Class FormSelectOne

    Private _Input As New ArrayList
    Private _Output As String

    Public Property Input() As ArrayList
        Get
            Return _Input
        End Get
        Set(ByVal value As ArrayList)
            _Input = value
        End Set
    End Property

    Public Property Output() As String
        Get
            Return _Output
        End Get
        Set(ByVal Value As String)
            _Output = Value
        End Set
    End Property

    Private Sub FormSelectOne_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The window cannot be shrunk below its size at load time.
        Me.MinimumSize = Me.Size

        Call LoadLbx() ' Loadbox
    End Sub

    Sub LoadLbx()
        Dim nCount, n As Integer
        Dim sList As String

        Try
            lbxSelection.Items.Clear()

            nCount = _Input.Count
            ' Only even indices are listed, so five Input items show items 0, 2 and 4.
            For n = 0 To nCount - 1 Step 2
                sList = _Input(n).ToString
                lbxSelection.Items.Add(sList)
            Next n

            ' With an empty Input this throws, the empty Catch absorbs it, and nothing is
            ' selected.
            lbxSelection.SelectedIndex = 0

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        _Output = ""
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' With no selection, OK leaves the form open.
        If lbxSelection.SelectedIndex < 0 Then Exit Sub
        _Output = lbxSelection.Items.Item(lbxSelection.SelectedIndex).ToString.Trim
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub
End Class
