' Shows the stored alarms as a sorted one-column grid and lets the user create, open or delete
' them. New and open both go through a modal alarm dialog, and the grid is rebuilt after each
' dialog closes or an alarm is deleted. Load must run before DeleteAlarm, because it builds the
' registry path that deletion uses. The form and its nested panels take the application-wide
' colours and font.
Option Strict Off

Public Class FormTimeOverview

#Region " Member Variables "
    ''' <summary>
    ''' Empty until Load fills it, so DeleteAlarm depends on Load having run first.
    ''' </summary>
    Dim m_strRegPathAlarm As String = ""
    Dim m_strAlarm As String = "Alarm"
    Dim m_strRegPathFavorites As String = ""
    Dim m_strRegPathCurrentUser As String = "DralatixEngineering\Avatar\1.0\CurrentUser"
    Dim m_strRegPathAllUser As String = "DralatixEngineering\Avatar\1.0\AllUser"
#End Region

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Dim fmrAlarm As New FormAlarm
        fmrAlarm.ShowFormat = FormAlarm.eShowFormat.AlarmClock
        fmrAlarm.ShowDialog()
        LoadDgv()
    End Sub

    Private Sub FormTimeOverview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.m_strRegPathAlarm = m_strRegPathAllUser & "\" & CMyApp.g_insPicControl.CurrentUser.Trim & "\" & m_strAlarm
        LoadDgv()
        Me.ContextMenuStrip = Me.cmsDgv
        LoadStyle()
    End Sub

    Public Sub LoadStyle()

        Dim strBackColor As String = ""

        Dim frmMain As New FormPicView

        Dim regBackCol As New CRegistry

        Dim colFont As New CString

        Dim color As New Color

        Dim blnUseBackground As Boolean = False

        Dim pntLoadstyle As New CPaint

        ' Styles the form itself, then the bottom panel's buttons, using the shared global colours
        ' and font.
        pntLoadstyle.LoadStyle(Me, g_colfrmBackColor, g_colCtrBackColor, g_colFontBackColor, g_fntTextFont, False)

        pntLoadstyle.LoadStyleButtons(pnlBottom, g_colfrmBackColor, g_colCtrBackColor, g_colFontBackColor, g_fntTextFont)

        Dim ctr As New Control

        ' Each child is converted to Panel. Any non-panel control throws InvalidCastException,
        ' which is caught, so only nested panels get button styling.
        For Each ctr In pnlBottom.Controls

            Try
                Dim ctrNew As New Panel
                ctrNew = ctr
                pntLoadstyle.LoadStyleButtons(ctrNew, g_colfrmBackColor, g_colCtrBackColor, g_colFontBackColor, g_fntTextFont)
            Catch ex As Exception

            End Try
        Next

        For Each ctr In pnlDgv.Controls

            Try
                Dim ctrNew As New Panel
                ctrNew = ctr
                pntLoadstyle.LoadStyleButtons(ctrNew, g_colfrmBackColor, g_colCtrBackColor, g_colFontBackColor, g_fntTextFont)
            Catch ex As Exception

            End Try
        Next
    End Sub


    ''' <summary>
    ''' Deletes the whole subkey tree for this alarm under Software in the current-user hive. Errors
    ''' such as a missing key are swallowed, so callers cannot tell whether anything was removed.
    ''' </summary>
    Public Sub DeleteAlarm(ByVal AlarmName As String)
        Try
            Dim strAlarm As String = AlarmName
            Dim regDel As New CRegistry
            Dim strPathCurrentDev2Alarms As String = m_strRegPathAlarm & "\" & strAlarm
            regDel.DeleteSubKeyTree("Software", strPathCurrentDev2Alarms, CRegistry.eRegFolder.CurrentUser)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Builds a new one-column table on every call rather than editing rows, so it can be called
    ''' after any change to reflect the current names.
    ''' </summary>
    Public Sub LoadDgv()
        Dim colList As New ArrayList
        Dim DataTable As New DataTable
        DataTable.Columns.Add("Time")
        colList = CMyApp.g_insPicControl.GetAlarmNames
        ' Uses the default comparer, so names "b", "a" become rows "a", "b".
        colList.Sort()
        Dim intCount As Integer = colList.Count
        For i As Integer = 0 To intCount - 1
            Dim row As Data.DataRow
            row = DataTable.NewRow
            row(0) = colList.Item(i).ToString
            DataTable.Rows.Add(row)

        Next

        With dgvMain
            .DataSource = DataTable
            .RowHeadersVisible = False
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised
            .ColumnHeadersDefaultCellStyle.BackColor = CMyApp.g_colfrmBackColor
            .RowsDefaultCellStyle.BackColor = CMyApp.g_colCtrBackColor
            ' Makes the only column as wide as the grid so it fills the view.
            .Columns(0).Width = .Width
            .BackgroundColor = CMyApp.g_colfrmBackColor
            .MultiSelect = False
            .ReadOnly = True
        End With
    End Sub

    Private Sub dgvMain_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMain.CellContentClick

    End Sub

    Private Sub dgvMain_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMain.CellContentDoubleClick

    End Sub

    Private Sub dgvMain_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMain.CellDoubleClick
        Dim frmAlarm As New FormAlarm
        Try

            ' A double click on the header row gives RowIndex -1, and an empty cell gives Nothing.
            ' Either one throws here and is caught, so no dialog opens.
            Dim strAlarm As String = dgvMain.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.Trim

            ' Setting AlarmName opens an existing alarm, while the New handlers leave it unset.
            frmAlarm.AlarmName = strAlarm

            frmAlarm.ShowFormat = FormAlarm.eShowFormat.AlarmClock

            frmAlarm.ShowDialog()

            ' Reloads after the modal dialog returns, because the dialog may have added or changed
            ' alarms.
            LoadDgv()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        Dim fmrAlarm As New FormAlarm
        fmrAlarm.ShowFormat = FormAlarm.eShowFormat.AlarmClock
        fmrAlarm.ShowDialog()
        LoadDgv()
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        ' CurrentRow is Nothing when the grid is empty.
        If dgvMain.CurrentRow Is Nothing Then Exit Sub
        ' Column 0 holds the alarm name.
        Dim strAlarm As String = dgvMain.Rows(dgvMain.CurrentRow.Index).Cells(0).Value.ToString.Trim
        DeleteAlarm(strAlarm)
        LoadDgv()
    End Sub

    Private Sub dgvMain_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvMain.CellMouseDown
        Try
            ' Header or row-header clicks give a -1 index and throw, which is caught and ignored.
            dgvMain.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected = True
        Catch ex As Exception

        End Try

    End Sub

    Private Sub pnlDgv_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlDgv.Paint

    End Sub


    ''' <summary>
    ''' OK, Cancel and Apply all just close the form. The grid is read-only and reloaded after every
    ''' change, so there is nothing left to save.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        Me.Close()
    End Sub
End Class
