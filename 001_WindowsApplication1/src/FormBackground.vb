''' <summary>
''' Runs a rotating ticker of feed items on a borderless, maximized form. On load, the feed XML sets
''' the grid column header, and the item table comes from CRss. A five-second timer then steps
''' through the rows, putting each title on the label, its description in the tooltip and its link
''' in m_strLink. Hovering over the label pauses the rotation, leaving it resumes it, and
''' double-clicking opens the stored link.
''' </summary>
Public Class FormBackground
    Dim m_intHeight As Integer
    Dim m_strRssFilePath As String = "D:\Programmieren\Avatar\tipps\dradionews.xml"
    Dim m_dt As New DataTable
    Dim m_strLink As String
    Private Sub lblRss_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRss.Click

    End Sub

    Private Sub tmrNextTitle_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrNextTitle.Tick
        ' Static so the row position survives between ticks; it advances even when reading a row
        ' fails, so a bad row is skipped.
        Static S_intCount As Integer = 0
        Try
            If m_dt.Rows.Count > 0 Then
                Dim strDescription As String
                Dim strLink As String
                Dim strTitle As String
                strDescription = m_dt.Rows(S_intCount).Item("description").ToString
                strLink = m_dt.Rows(S_intCount).Item("link").ToString
                strTitle = m_dt.Rows(S_intCount).Item("title").ToString
                Me.ToolTip1.SetToolTip(Me.lblRss, strDescription)
                Me.lblRss.Text = strTitle
                Me.m_strLink = strLink
            End If
        Catch ex As Exception

        End Try
        ' Wraps after the last row: with 3 rows, after row 2 the counter becomes 3, 3 > 3 fails,
        ' and it resets to 0; an empty table keeps it at 0.
        S_intCount += 1
        If Me.m_dt.Rows.Count > S_intCount Then
        Else
            S_intCount = 0
        End If

    End Sub

    Private Sub FormBackground_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_dt = LoadDataTable(Me.m_strRssFilePath)

        Me.tmrNextTitle.Interval = 5000
        Me.tmrNextTitle.Enabled = True
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.WindowState = FormWindowState.Maximized
    End Sub

    Function LoadDataTable(ByVal RssFilePath As String) As DataTable
        Dim CRss As New CRss
        Dim ds As New DataSet
        Dim S_dt As New DataTable

        Try
            ds.ReadXml(RssFilePath)
            ' A missing file or column is swallowed and leaves the header unchanged.
            Me.dcwRss.HeaderText = ds.Tables(0).Rows(0).Item("title").ToString
        Catch ex As Exception

        End Try
        S_dt = CRss.ValueDT
        Return S_dt
    End Function

    Private Sub lblRss_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRss.DoubleClick
        Try
            If Not Me.m_strLink Is Nothing Then
                If Me.m_strLink <> "" Then
                    Dim uriLink As Uri = Nothing
                    ' Only absolute http or https addresses reach the shell; anything else is
                    ' silently ignored.
                    If Uri.TryCreate(Me.m_strLink, UriKind.Absolute, uriLink) AndAlso _
                       (uriLink.Scheme = Uri.UriSchemeHttp OrElse uriLink.Scheme = Uri.UriSchemeHttps) Then
                        Process.Start(uriLink.AbsoluteUri)
                    End If
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub lblRss_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRss.Leave

    End Sub

    Private Sub lblRss_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRss.MouseEnter
        Me.tmrNextTitle.Enabled = False
    End Sub

    Private Sub lblRss_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRss.MouseLeave
        Me.tmrNextTitle.Enabled = True
        Me.ToolTip1.Active = True
    End Sub
End Class
