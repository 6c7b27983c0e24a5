' A button click starts a background worker that reads the "Artikelstamm" table through
' CDbCom.SelectWhere and writes timing lines through m_Timer around the query. When the worker
' finishes, the result is bound to the grid, disposed, and garbage collection is forced several
' times, with breaks whenever a debugger is attached. TextBox1 turns blue while the query runs and
' green once the completion handler has finished.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports WindowsApplication1.CStatic

Public Class FormZeitmessen

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Membervariablen "

    ''' <summary>
    ''' Set on the worker thread in DoWork and read in RunWorkerCompleted, which runs only after
    ''' DoWork returns, so no locking is used.
    ''' </summary>
    Private m_DT As New DataTable

#End Region

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' RunWorkerAsync throws while the worker is busy, so repeated clicks during a query are
        ' ignored.
        If Me.BackgroundWorker1.IsBusy Then Return
        Me.BackgroundWorker1.RunWorkerAsync()
        Me.TextBox1.BackColor = Color.Blue
    End Sub


    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim dbCom As New CDbCom
        Dim tablename As String
        Dim aCol As ArrayList = New ArrayList
        Dim aVal As ArrayList = New ArrayList
        Dim aTyp As ArrayList = New ArrayList 'der Typ-Value

        tablename = "Artikelstamm"
        aCol.Add(tablename)
        aVal.Add(tablename)
        aVal.Add("*")
        ' The report goes to C:\ZeitMessung.txt, and the timer starts right before the query.
        m_Timer.Path = "C:\"
        m_Timer.Filename = "ZeitMessung.txt"
        m_Timer.StartTimer()

        m_DT = dbCom.SelectWhere(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, aCol, aVal, Nothing, Nothing, Nothing)

        m_Timer.WriteReportLine("Ende der Abfrage")

        aVal = Nothing
        aCol = Nothing

        m_Timer.WriteReportLine("Column,table - Dispose")

        dbCom = Nothing

        If System.Diagnostics.Debugger.IsAttached Then System.Diagnostics.Debugger.Break()
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        ' An exception thrown in DoWork arrives here, so the grid stays unbound and the colour
        ' stays blue.
        If e.Error IsNot Nothing Then
            System.Windows.Forms.MessageBox.Show(e.Error.Message)
            Return
        End If
        ' This handler runs on the UI thread, so the grid can be bound here but not in DoWork.
        Me.DataGridView1.DataSource = Me.m_DT
        m_Timer.WriteReportLine("Ende der DT-Übertragung1")

        Try
            ' Any exception from disposing is swallowed, so the colour change and report line
            ' still happen.
            m_DT.Dispose()
            m_DT = Nothing
        Catch ex As Exception
        End Try

        Me.TextBox1.BackColor = Color.Green
        m_Timer.WriteReportLine("DT-Dispose")

        ' Each pair of collections plus the wait for finalizers is followed by a break, but only
        ' when a debugger is attached.
        GC.Collect()
        GC.Collect()
        GC.WaitForPendingFinalizers()
        If System.Diagnostics.Debugger.IsAttached Then System.Diagnostics.Debugger.Break()
        If System.Diagnostics.Debugger.IsAttached Then System.Diagnostics.Debugger.Break()

        GC.Collect()
        GC.Collect()
        GC.WaitForPendingFinalizers()
        If System.Diagnostics.Debugger.IsAttached Then System.Diagnostics.Debugger.Break()
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub FormZeitmessen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
