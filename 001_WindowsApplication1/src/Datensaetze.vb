''' <summary>
''' Form that reads every column of the table named by CStatic.Tabelle and builds a label and a
''' bound text box for each column, stacked vertically. Every text box binds to the same DataTable,
''' so they all share one currency manager. Ob keeps a binding from that manager, and the navigation
''' buttons move its Position to step through rows. The new-record button re-reads the columns and
''' inserts one row of generated values through CDbCom.InsertInto.
''' </summary>
Public Class Datensaetze
    ''' <summary>
    ''' The arrays are indexed by column position, so their size caps how many columns the form can
    ''' lay out.
    ''' </summary>
    Dim Tbox(10000) As TextBox
    Dim Lbbox(10000) As Label
    Dim ColName(10000) As String
    Dim Colcount As Integer
    Dim dt As New DataTable
    Dim Ob As Binding

    Private Sub Datensaetze_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim lrc As New CDbCom
        Dim lsl1, lsl2 As New ArrayList

        lsl1.Add(CStatic.Tabelle)
        lsl2.Add(CStatic.Tabelle)
        lsl2.Add("*")
        ' The second list passes the table name followed by "*".
        dt = lrc.SelectWhere(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, lsl1, lsl2, Nothing, Nothing, Nothing)
        Colcount = dt.Columns.Count

        Dim i As Integer = 0
        For Each k As DataColumn In dt.Columns
            ColName(i) = k.ColumnName
            Tbox(i) = New TextBox
            ' Column i sits at y = 120 + 50*i, e.g. i = 2 gives y 220, with the label at x 20 and
            ' the box at x 100.
            Tbox(i).Location = New Point(100, 120 + i * 50)
            Tbox(i).Name = "Tbox" & i
            Tbox(i).Text = "Tbox" & i
            Tbox(i).Size = New Size(100, 20)
            ' Binding to the DataTable rather than to one row lets a Position change refresh every
            ' box at once.
            Tbox(i).DataBindings.Add("Text", dt, ColName(i))
            ' Every binding shares the same BindingManagerBase, so keeping the last one is enough
            ' for navigation.
            Ob = Tbox(i).DataBindings("Text")
            Me.Controls.Add(Tbox(i))

            Lbbox(i) = New Label
            Lbbox(i).Location = New Point(20, 120 + i * 50)
            Lbbox(i).Name = "Lbbox" & i
            Lbbox(i).Text = ColName(i)
            Lbbox(i).Size = New Size(60, 20)
            Me.Controls.Add(Lbbox(i))
            i += 1
        Next k
    End Sub

    Private Sub ButBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButBack.Click
        ' The currency manager clamps Position, so stepping back from row 0 stays on row 0.
        Me.Ob.BindingManagerBase.Position() -= 1
    End Sub

    Private Sub ButVor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButVor.Click
        Me.Ob.BindingManagerBase.Position() += 1
    End Sub

    Private Sub ButAnfang_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAnfang.Click
        Me.Ob.BindingManagerBase.Position = 0
    End Sub

    Private Sub ButEnde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButEnde.Click
        ' Count is one past the last index, and the currency manager clamps it to the last row.
        Me.Ob.BindingManagerBase.Position = Me.Ob.BindingManagerBase.Count()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButNew.Click
        Dim lrc As New CDbCom
        Dim dtl As New DataTable
        Dim lsl2 As New ArrayList
        Dim dbl As Double
        Dim lsl3 As New ArrayList

        lsl2.Add(CStatic.Tabelle.ToString)
        lsl2.Add("*")
        lsl3.Add(CStatic.Tabelle)
        ' Re-queried here to get the current column names and row count.
        dtl = lrc.SelectWhere(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, lsl3, lsl2, Nothing, Nothing, Nothing)
        Colcount = dtl.Columns.Count
        Dim i As Integer = 0
        For Each k As DataColumn In dtl.Columns
            ColName(i) = k.ColumnName
            i += 1
        Next k
        Dim lsl1 As New ArrayList
        lsl2.Clear()
        For j As Integer = 0 To Colcount - 1
            lsl2.Add(CStatic.Tabelle)
            lsl2.Add(ColName(j))
            ' The list is flat triples of table, column and quoted value; e.g. with 5 rows, column
            ' 2 gets 'A52'.
            lsl2.Add("'A" & dtl.Rows.Count.ToString & j.ToString & "'")
        Next
        ' Execution halts here only when a debugger is attached.
        If System.Diagnostics.Debugger.IsAttached Then Stop
        lsl3.Clear()
        lsl3.Add(CStatic.Tabelle)
        ' The form's bound dt is not reloaded, so the inserted row does not show in the text boxes
        ' until the form loads again.
        dbl = lrc.InsertInto(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, lsl3, lsl2)
        If System.Diagnostics.Debugger.IsAttached Then Stop
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

    End Sub
End Class
