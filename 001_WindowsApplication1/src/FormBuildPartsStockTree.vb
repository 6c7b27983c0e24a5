''' <summary>
''' Lets the user pick a parts-stock column to serve as the tree reference and build the parts-stock
''' tree table from it, either by building the CSV or by using an existing CSV file. On load, the
''' combobox is filled with column names from CPartsStock, and the reference column returned by
''' GetTreeReferenceColumns is preselected. OpenFileDialogSub fills the file fields, which
''' cmdOK_Click then passes to BuildPartsStockTree. Afterwards, any open FormMain showing the
''' parts-stock format is refreshed and shown.
''' </summary>
Public Class FormBuildPartsStockTree

    ''' <summary>
    ''' Empty until a file is accepted in OpenFileDialogSub; m_strPath, m_strFile and m_strExt are
    ''' then filled from it by FileSplit.
    ''' </summary>
    Dim m_strFileNameLong As String
    Dim m_strPath As String
    Dim m_strFile As String
    Dim m_strExt As String

    'open the Form
    Private Sub FormBuildPartsStockTree_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim MyPartsStock As New CPartsStock
        Dim AllCols As New ArrayList

        'disable resizing of the form
        Me.MinimumSize = Me.Size
        Me.MaximumSize = Me.Size

        Try
            'get all columns
            AllCols = MyPartsStock.GetAllPartsStockProperties(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)

            'put the columnnames in the combobox
            Dim intIMAX As Integer = AllCols.Count
            Dim strTemp As String
            ' Takes every second entry starting at index 1, so with 6 entries only indices 1, 3
            ' and 5 become combobox items.
            For intI = 1 To intIMAX - 1 Step 2
                strTemp = AllCols(intI).ToString
                cbxCols.Items.Add(strTemp)
            Next

            'get the last reference-column
            Dim alColumns As New System.Collections.ArrayList
            Dim strRefColumn As String = ""
            strRefColumn = MyPartsStock.GetTreeReferenceColumns(CDbCom.g_Providernummer, _
                                CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)

            'select the last reference-colum in the combobox
            cbxCols.SelectedIndex = 0
            If Not strRefColumn = "" Then
                intIMAX = cbxCols.Items.Count
                For intI = 1 To intIMAX - 1
                    If strRefColumn = cbxCols.Items(intI).ToString Then
                        cbxCols.SelectedIndex = intI
                        Exit For
                    End If
                Next
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    'open a file with a dialog
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        OpenFileDialogSub()
    End Sub

    Private Sub OpenFileDialogSub()
        Dim MyString As New CString

        'shows the dialog to open a csv-file
        With OpenFileDialog1
            .Filter = "CSV files (*.csv)|*.csv|All files (*.*)|*.*"
            .FileName = ""
            .FilterIndex = 1
            ' On cancel the previous file fields are kept unchanged.
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                m_strFileNameLong = .FileName
                MyString.FileSplit(m_strFileNameLong, m_strPath, m_strFile, m_strExt)
                txtCsvFullPath.Text = m_strFileNameLong
                rbtUseExistingCsv.Checked = True
            Else
                'user pressed cancel
            End If
        End With
    End Sub

    'close the form
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    'take the value from the combobox and save it in the registry
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim MyPartsStock As New CPartsStock
        Dim AllCols As New ArrayList

        ' Using an existing CSV needs a file, so the dialog is shown first; if the user cancels
        ' it, nothing is built.
        If Not rbtBuildCsv.Checked AndAlso String.IsNullOrEmpty(m_strFileNameLong) Then
            OpenFileDialogSub()
            If String.IsNullOrEmpty(m_strFileNameLong) Then Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        Try
            'get selected column
            Dim intIndex As Integer = cbxCols.SelectedIndex
            ' The selected column is sent as the second entry of the array, after the fixed
            ' "PartsStock" entry.
            Dim strRefColumn As String = cbxCols.Items(intIndex).ToString

            'build the array
            AllCols.Add("PartsStock")
            AllCols.Add(strRefColumn)

            'build Treetable
            MyPartsStock.TempFolder = CMyApp.g_TempFolder
            If rbtBuildCsv.Checked Then
                ' When building the CSV, the flag is False and the path and file arguments are
                ' empty.
                MyPartsStock.BuildPartsStockTree(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, _
                                CMyApp.g_PartsStockTreeTable, AllCols, False, "", "")
            Else
                ' The file name is rebuilt from its split parts, e.g. "stock" and "csv" give
                ' "stock.csv".
                MyPartsStock.BuildPartsStockTree(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, _
                            CMyApp.g_PartsStockTreeTable, AllCols, True, m_strPath, m_strFile & "." & m_strExt)
            End If


            'Get main dialog and show it
            For Each frmTemp As Form In My.Application.OpenForms
                ' A new FormMain is created only to read its Name; on a match, the variable is
                ' replaced by the open instance.
                Dim FormS As New FormMain
                If frmTemp.Name = FormS.Name Then

                    FormS = frmTemp

                    If FormS.ShowFormat = FormColumnMapping.MyShowFormat.Partstock Then

                        'Clean up the dialog
                        FormS.WriteRegistryEntries()
                        FormS.AllColumns = MyPartsStock.GetAllPartsStockProperties(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)
                        FormS.g_dtProperties = FormS.CreatePropertyTable(CMyApp.g_blnFilterFullList)
                        FormS.LoadFilterDgv()
                        FormS.ReadRegistryEntries()
                        FormS.FillTree()
                        FormS.Show()
                        FormS.Searching(False, False, False)
                    End If
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.ToString, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try


        ' This runs after the Try block, so the cursor is reset and the form closes even after an
        ' error message.
        Me.Cursor = Cursors.Default
        Me.Close()
    End Sub
End Class
