Public Class FormDataReportDialog

    Dim m_strTempPath As String = g_DralatixFolderInPersonal
    Dim m_dtTemp As New DataTable
    Dim _MyDT As New DataTable
    Dim m_arlSelectedCols As New ArrayList

    Public Property MyDT() As DataTable

        Get
            Return _MyDT
        End Get

        Set(ByVal value As DataTable)
            _MyDT = value
            'copy the core-datatable to a working-datatable
            Dim dv As New DataView(_MyDT)
            ' ToTable gives a separate table, so the report works on a copy and MyDT itself is
            ' never changed.
            m_dtTemp = dv.ToTable
        End Set

    End Property

    Private Sub FormDataReportDialog_Load(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) Handles MyBase.Load

        FillLbx()
    End Sub
    Sub FillLbx()
        Dim AnzahlCols As Integer = m_arlSelectedCols.Count
        ' The defaults are used only when nothing has been chosen yet, and only reach the working
        ' table once the chooser has run.
        If AnzahlCols = 0 Then
            'give some start-cols
            m_arlSelectedCols.Add("")
            m_arlSelectedCols.Add("Artist")
            m_arlSelectedCols.Add("")
            m_arlSelectedCols.Add("Title")
            AnzahlCols = m_arlSelectedCols.Count
        End If

        lbxCols.Items.Clear()
        For i = 1 To AnzahlCols - 1 Step 2
            lbxCols.Items.Add(m_arlSelectedCols(i).ToString)
        Next
    End Sub

    Private Sub ShowColumnChooser()
        Dim frmChoose As New FormColumnChooser
        Dim myString As New CString
        Dim myReg As New CRegistry
        Try
            Dim arlAllCols, arlSelectedCols As New ArrayList
            arlSelectedCols = m_arlSelectedCols
            With frmChoose
                .Text = "Manage Columns"
                For i = 0 To _MyDT.Columns.Count - 1
                    arlAllCols.Add("")
                    ' Each column adds an empty string and then its name, matching the paired
                    ' layout of the selected list.
                    arlAllCols.Add(_MyDT.Columns(i).ColumnName.ToString)
                Next
                .AllColumns = arlAllCols
                .SelectedColumns = arlSelectedCols
                .DefaultButtonOn = False
                .cmdAddFormula.Visible = False
                .TopMost = True
                .BringToFront()
                .BackgroundImage = g_bmpBackImageV
                .BackgroundImageLayout = ImageLayout.Stretch
                ' ShowDialog blocks, so SelectedColumns is read only after the chooser has closed.
                .ShowDialog()
                arlSelectedCols = .SelectedColumns

                'globals store
                m_arlSelectedCols = arlSelectedCols

                ' Rebuilds the working table from the new selection before any report is written.
                OrderDisplayColumns(arlSelectedCols)
            End With
        Catch ex As Exception

        Finally
            frmChoose.Dispose()
        End Try

    End Sub

    Function GetSelectedColArl(ByVal dt As DataTable, _
                               ByVal dgv As DataGridView, _
                              ByRef ReturnAllColArl As ArrayList) As ArrayList

        ' -----------------------------------------------------------
        ' PROCEDURE NAME:   GetSelectedColArl()
        '
        '
        ' PURPOSE:          this functions returns a arraylist of the 
        '                   columns of a datatable currently being 
        '                   displayed in a datagridview 
        ' REMARKS:          starting point is a datatable + the related datagridview
        '                   + a ref to return a arlist of all columns (optional use)
        '                   arltypes: "", Columnheadername
        '
        '                   NOTE: the returned arraylist can be used as source 
        '                         for the orderdisplaycols() procedure
        ' 
        Dim arl As New ArrayList
        Dim col As New ArrayList

        'get all columns (ref to be returned)
        Dim intAnz As Integer = dt.Columns.Count
        For i = 0 To intAnz - 1
            Dim strColname As String = dt.Columns(i).ColumnName.ToString
            ReturnAllColArl.Add("")
            ReturnAllColArl.Add(strColname)
        Next

        'get selected cols
        'put DisplayIndex + in front of the column header name
        intAnz = dgv.Columns.Count
        For i = 0 To intAnz - 1
            If dgv.Columns(i).Visible Then   ' only add cols to array that are visible in dgv
                ' The display index is put in front so that sorting the strings puts the columns
                ' in display order.
                Dim strX As String = "[" & dgv.Columns(i).DisplayIndex.ToString("D5") & "]" & dgv.Columns(i).Name.ToString
                arl.Add(strX)            ' add column info to arraylist
            End If
        Next

        ' now sort the arl order column for display order
        arl.Sort()

        ' now remove the displayindex, just leave columnname in proper order in arraylist
        ' undo the useful but unwanted [displaynumber] marker in front of all the colnames in the sorted array
        intAnz = arl.Count
        For i = 0 To intAnz - 1
            ' Results are pairs of "" and column name, the same layout OrderDisplayColumns and the
            ' column chooser expect.
            col.Add("")                  ' use empty string insert to keep option rel selection after array being bound to combo
            ' Drops everything up to the first "]", so "[00003]Artist" becomes "Artist".
            col.Add(arl(i).ToString.Remove(0, arl(i).ToString.IndexOf("]") + 1))
        Next

        Return col              ' return ordered arraylist
    End Function

    Private Sub OrderDisplayColumns(ByVal SelectedCols As ArrayList)

        Try
            Dim AnzahlRows, AnzahlCols As Integer
            Dim i As Integer = 1

            'preparing temp.datatable
            m_dtTemp.Rows.Clear()
            ' Rows are cleared before columns, so the table ends up empty and is then rebuilt to
            ' match the selection.
            m_dtTemp.Columns.Clear()
            AnzahlCols = SelectedCols.Count
            ' SelectedCols must hold whole pairs; an odd count makes j + 1 run past the end, and
            ' the exception is swallowed.
            For j = 0 To AnzahlCols - 1 Step 2
                'they are "" and field1/field2... hence the j+1
                m_dtTemp.Columns.Add(SelectedCols(j + 1).ToString)
            Next

            'fill it with cols from mydt
            AnzahlRows = _MyDT.Rows.Count
            AnzahlCols = m_dtTemp.Columns.Count
            For rowCount = 0 To AnzahlRows - 1
                Dim dr As DataRow = m_dtTemp.NewRow
                For colCount = 0 To AnzahlCols - 1
                    Dim ColName As String = m_dtTemp.Columns(colCount).ColumnName
                    ' Each selected name must also be a column of MyDT. Values go in as text, and
                    ' DBNull becomes "".
                    dr(ColName) = _MyDT.Rows(rowCount)(ColName).ToString
                Next
                m_dtTemp.Rows.Add(dr)
            Next
        Catch ex As Exception

        End Try

    End Sub

    Sub WriteTempReport()

        Dim myReport As New CReport
        Dim dty, dtx As New DataTable
        Dim myArl As New ArrayList
        Dim intBorder As Integer
        Dim strTitle As String = txtTitle.Text.Trim
        Dim strBackgroundPic, strOnTopPic As String
        Dim intTableWidth As Integer

        'schreiben Report
        If chkTableBorder.Checked Then intBorder = 1 Else intBorder = 0
        If rbtPicNone.Checked Then
            strBackgroundPic = "" : strOnTopPic = ""
        ElseIf rbtPicTop.Checked Then
            strBackgroundPic = txtPic.Text.Trim : strOnTopPic = ""
        Else
            strBackgroundPic = "" : strOnTopPic = txtPic.Text.Trim
        End If
        Dim dv As New DataView(m_dtTemp)
        ' The XML names "ReportStyle.xsl" as its stylesheet, so this name must match the file
        ' written below.
        myReport.WriteXMLReport(dtx, dv.ToTable, dty, m_strTempPath, "Report.xml", "ReportStyle.xsl", "Report")
        ' The control limits this to 100 to 10000, so the conversion cannot overflow.
        intTableWidth = Convert.ToInt32(nudTableWidth.Value)
        myReport.WriteXSLStyleSheet(myArl, m_strTempPath, "ReportStyle.xsl", "Report", strTitle, strBackgroundPic, "", intBorder, intTableWidth, strOnTopPic)

    End Sub

    Private Sub cmdSendToBrowser_Click(ByVal sender As System.Object, _
                       ByVal e As System.EventArgs) Handles cmdSendToBrowser.Click
        WriteTempReport()
        ' Both files are written before navigation, and the file name must match the one passed to
        ' WriteXMLReport.
        g_frmDataChooserWebBrowser.wbbMain.Url = New System.Uri(m_strTempPath & "\Report.xml")
        g_frmDataChooserWebBrowser.Show()
        g_frmDataChooserWebBrowser.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub cmdPic_Click(sender As Object, e As EventArgs) Handles cmdPic.Click
        With Me.OpenFileDialog1
            .Filter = ""
            If .ShowDialog() = DialogResult.OK Then
                Me.txtPic.Text = .FileName
            End If
        End With
    End Sub

    Private Sub cmdColumns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdColumns.Click
        ShowColumnChooser()
        FillLbx()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
