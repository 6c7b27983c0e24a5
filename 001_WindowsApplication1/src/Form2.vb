' Test form whose buttons each run one operation of the database helper classes CDbCom and
' CDbCom_L1 against fixed table, column and file names. The operations include creating, altering,
' copying or splitting tables, inserting, updating, deleting, selecting, running procedures and
' importing CSV files. Most handlers read the provider number, provider system name and connection
' string from the shared CDbCom fields, and pass table, column and condition data as flat
' ArrayLists in fixed-size groups. Some buttons work on tables that another button creates, so the
' preparation buttons must run first. Long work runs on BackgroundWorker1 while Timer1 steps the
' progress bar, and the myTimer field links the start of that run to its completion handler;
' cmdAsync_Click and Button1_Click instead poll an IAsyncResult or a Thread on the UI thread.
Imports System.Threading

Public Class Form2
    ''' <summary>
    ''' Kept as a field, not a local, because the measurement starts in cmdCSVImportThread_Click and
    ''' is read in BackgroundWorker1_RunWorkerCompleted, which are two separate handler calls.
    ''' </summary>
    Private myTimer As New CTimeSpan
    ''' <summary>
    ''' Parameterless Sub delegate whose signature matches PBplus1 and PB0, so either can be wrapped
    ''' in it, which is the shape Control.Invoke accepts for a call marshalled to the UI thread.
    ''' </summary>
    Public Delegate Sub myAnzeigeDelegate()
    Private Sub cmdMySysTables_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMySysTables.Click
        Dim myCON As New CDbCom_L1
        ' The provider number, provider system name and connection string come from shared CDbCom
        ' fields, so this acts on the database those shared fields currently describe.
        myCON.CreateMySysDefTables(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)
    End Sub

    Private Sub cmdNeueTabelle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNeueTabelle.Click
        Dim myCON As New CDbCom_L1
        Dim field As New System.Collections.ArrayList
        Dim RetCode As Double
        Dim Tablename As String
        Tablename = "Tabelle8-3-07-20"
        field.Add(Tablename)
        Label1.Text = "Neuer Test"
        ' CreateDefaultTable receives the one-name table list plus False as its last argument; its
        ' Double result replaces the "Neuer Test" placeholder in Label1 once the call returns.
        RetCode = myCON.CreateDefaultTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, field, False)
        Label1.Text = RetCode.ToString
    End Sub

    Private Sub cmdAddColum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddColum.Click
        Dim myCON As New CDbCom_L1
        Dim RetCode As Double
        Dim Tablename As String, Columnname As String
        Dim fieldt As New System.Collections.ArrayList
        Dim fieldc As New System.Collections.ArrayList
        Tablename = "Tabelle8-3-07-20"
        fieldt.Add(Tablename)
        Label1.Text = "Neuer Test"
        Columnname = "neu10"
        ' fieldc describes one column as a group of four items: table, column name, SQL type and
        ' an empty fourth item. cmdCSVImport_Click and cmdUpdateTableVorbereitung_Click use the
        ' same layout, where a new column group starts every four items.
        fieldc.Add(Tablename)
        fieldc.Add(Columnname)
        fieldc.Add("nchar(255)")
        fieldc.Add("")
        RetCode = myCON.AddColumns(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, fieldt, fieldc)
        Label1.Text = RetCode.ToString
    End Sub

    Private Sub cmdDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDate.Click
        Dim myCON As New CDbCom_L1
        Dim MyTime As String
        Dim mynow As Date
        ' GetCurrentSQLTime returns a string, which is shown next to the local Date.Now so the
        ' database clock and the machine clock can be compared by eye.
        MyTime = myCON.GetCurrentSQLTime
        mynow = Date.Now
        MessageBox.Show("GetCurrentSQLTime: " & MyTime & " Systemtime: " & mynow.ToString)
    End Sub

    Private Sub cmdDropColumn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDropColumn.Click
        Dim myCON As New CDbCom_L1
        Dim RetCode As Double
        Dim Tablename As String, Columnname As String
        Dim fieldt As New System.Collections.ArrayList
        Dim fieldc As New System.Collections.ArrayList
        Tablename = "Tabelle8-3-07-20"
        fieldt.Add(Tablename)
        Label1.Text = "Neuer Test"
        Columnname = "neu10"
        ' Dropping needs only a (table, column) pair per column, so fieldc has two items here,
        ' against four in cmdAddColum_Click.
        fieldc.Add(Tablename)
        fieldc.Add(Columnname)
        RetCode = myCON.DropColumns(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, fieldt, fieldc)
        Label1.Text = RetCode.ToString
    End Sub

    Private Sub cmdInsertInto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInsertInto.Click
        Dim myCON As New CDbCom_L1
        Dim RetCode As Double
        Dim Tablename As String, Columnname1 As String, Columnname2 As String, Inhalt1 As String, Inhalt2 As String

        Dim field1t As New System.Collections.ArrayList
        Dim field1c As New System.Collections.ArrayList
        Dim i As Integer
        Tablename = "MyCSV-Table"

        field1t.Add(Tablename)
        Label1.Text = "Neuer Test"
        i = 0
        ' Inhalt1 and Inhalt2 start as Nothing, which VB string concatenation treats as empty. The
        ' body runs for i = 0 through 4500 before the Until test ends the loop, so each string
        ' ends up 4501 characters long: 4501 "Z" and 4501 "Y".
        Do
            Inhalt1 += "Z"
            Inhalt2 += "Y"
            i = i + 1
        Loop Until i > 4500
        ' field1c holds triples of table, column and value; here two triples fill columns eins and
        ' zwei of MyCSV-Table in one InsertInto call.
        field1c.Add(Tablename)
        field1c.Add("eins")
        ' Values in these lists carry their own SQL quotes, as in the other handlers, so the value
        ' passed here is 4503 characters long: 4501 plus the two quotes.
        field1c.Add("'" & Inhalt1 & "'")
        field1c.Add(Tablename)
        field1c.Add("zwei")
        field1c.Add("'" & Inhalt2 & "'")
        RetCode = myCON.InsertInto(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, field1t, field1c)
        Label1.Text = RetCode.ToString
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim myCON As New CDbCom_L1
        Dim RetCode As Double
        Dim Tablename As String, Columnname1 As String
        Dim fieldt As New System.Collections.ArrayList
        Dim fieldc As New System.Collections.ArrayList
        Tablename = "k4"
        fieldt.Add(Tablename)
        Label1.Text = "Neuer Test"
        Columnname1 = "neu10"
        ' The condition is four items: table, column, comparison operator and right-hand value,
        ' with the value already quoted as an SQL string literal. Here it names rows of k4 whose
        ' neu10 equals 'Inhalt1'.
        fieldc.Add(Tablename)
        fieldc.Add(Columnname1)
        fieldc.Add("=")
        fieldc.Add("'Inhalt1'")
        RetCode = myCON.DeleteWhere(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, fieldt, fieldc)
        Label1.Text = RetCode.ToString
    End Sub

    Private Sub cmdInsertSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInsertSelect.Click
        Dim myCON As New CDbCom_L1
        Dim RetCode As Double
        Dim Tablename As String, Columnname1 As String, Columnname2 As String, Inhalt1 As String, Inhalt2 As String
        Dim fieldt As New System.Collections.ArrayList
        Dim fieldc As New System.Collections.ArrayList
        Dim fieldCOND As New System.Collections.ArrayList
        Dim fieldOP As New System.Collections.ArrayList
        Tablename = "k5"
        fieldt.Add(Tablename)
        fieldCOND.Add(Tablename)
        Label1.Text = "Neuer Test"
        Columnname1 = "neu10"
        fieldc.Add(Tablename)
        fieldc.Add(Columnname1)
        Columnname2 = "neueeeeeeeee10"
        fieldc.Add(Columnname2)
        RetCode = myCON.InsertInto(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, fieldCOND, fieldc)

        Label1.Text = RetCode.ToString
    End Sub

    Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
        Dim myCON As New CDbCom_L1
        Dim RetCode As Double
        Dim Tablename As String, Columnname1 As String, Inhalt1 As String
        Dim fieldt As New System.Collections.ArrayList
        Dim fieldc As New System.Collections.ArrayList
        Dim fieldCOND As New System.Collections.ArrayList
        Tablename = "k4"
        fieldt.Add(Tablename)
        Label1.Text = "Neuer Test"
        Columnname1 = "neu10"
        ' fieldc is a triple of table, column and new value, and fieldCOND is a four-item
        ' condition. UpdateWhere therefore receives the value 'Inhalt4' for neu10 in k4, together
        ' with the condition neu10 = 'Inhalt3'.
        fieldc.Add(Tablename)
        fieldc.Add(Columnname1)
        fieldc.Add("'Inhalt4'")
        fieldCOND.Add(Tablename)
        fieldCOND.Add(Columnname1)
        fieldCOND.Add("=")
        fieldCOND.Add("'Inhalt3'")
        RetCode = myCON.UpdateWhere(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, fieldt, fieldc, fieldCOND)
        Label1.Text = RetCode.ToString
    End Sub

    Private Sub cmdSelectInto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectInto.Click
        Dim myCON As New CDbCom_L1
        Dim RetCode As Double
        Dim tnamet As String, tnamec As String, columnnamec As String
        Dim fieldt As New System.Collections.ArrayList
        Dim fieldc As New System.Collections.ArrayList
        Dim fieldcond As New System.Collections.ArrayList
        Dim fieldop As New System.Collections.ArrayList
        tnamet = "k5"
        fieldt.Add(tnamet)
        fieldop.Add("tab45")
        Label1.Text = "Neuer Test"
        tnamec = "k4"
        columnnamec = "neu10"
        fieldc.Add(tnamec)
        fieldc.Add("*")
        fieldcond.Add(tnamec)
        fieldcond.Add(columnnamec)
        fieldcond.Add("=")
        fieldcond.Add("'Inhalt1'")
        Label1.Text = RetCode.ToString
    End Sub

    Private Sub cmdSelectWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectWhere.Click
        Dim myCON As New CDbCom_L1
        Dim RetCode As Double
        Dim DT As DataTable
        Dim tnamet As String, tnamec As String, columnnamec As String
        Dim fieldt As New System.Collections.ArrayList
        Dim fieldc As New System.Collections.ArrayList
        Dim fieldcond As New System.Collections.ArrayList
        Dim fieldop As New System.Collections.ArrayList
        tnamet = "NewName12"
        fieldt.Add(tnamet)
        Label1.Text = "Neuer Test"
        fieldc.Add(tnamet)
        fieldc.Add("*")
        fieldcond.Add(tnamet)
        ' The condition uses the column name held in the shared CDbCom_L1.g_strColID field, with
        ' <= as operator and the quoted literal '60000' as right-hand value.
        fieldcond.Add(CDbCom_L1.g_strColID)
        fieldcond.Add("<=")
        fieldcond.Add("'60000'")
        ' Nothing is passed for the last two lists, and the returned DataTable is bound straight
        ' to DataGridView1.
        DT = myCON.SelectWhere(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, fieldt, fieldc, fieldcond, Nothing, Nothing)
        DataGridView1.DataSource = DT
        Label1.Text = RetCode.ToString
    End Sub

    Private Sub cmdSelect2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect2.Click
        Dim myCON As New CDbCom_L1
        Dim RetCode As Double, Scratch As String
        Dim tname As String
        Dim fieldt As New System.Collections.ArrayList
        Dim fieldc As New System.Collections.ArrayList
        Dim fieldcond As New System.Collections.ArrayList
        Dim fieldop As New System.Collections.ArrayList
        Dim DT As DataTable
        Dim mystrb As New CString
        tname = "k4"
        fieldt.Add(tname)
        fieldc.Add(tname)
        fieldc.Add("*")
        fieldcond.Add("k4")
        fieldcond.Add(CDbCom_L1.g_strColCreatedBy)                'Spalte
        ' fieldcond holds only a (table, column) pair. CompareColumnToString turns it into a
        ' string, which then becomes the right-hand operand of the <> condition built in fieldop,
        ' so neu10 is compared against whatever expression that call produced.
        Scratch = myCON.CompareColumnToString(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, fieldcond)
        fieldop.Add(tname)
        fieldop.Add("neu10")
        fieldop.Add("<>")
        fieldop.Add(Scratch)
        ' fieldop, not fieldcond, is the condition list handed to SelectWhere; fieldcond served
        ' only as input to CompareColumnToString above.
        DT = myCON.SelectWhere(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, fieldt, fieldc, fieldop, Nothing, Nothing)
        DataGridView1.DataSource = DT
    End Sub

    Private Sub cmdUserSQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUserSQL.Click
        Dim myCON As New CDbCom_L1, mydbread As System.Data.Common.DbDataReader, myp As Integer
        Dim mysql As String, myPubList As String, myConStr As String
        Dim DT As New DataTable
        myp = CDbCom.g_Providernummer
        myPubList = CDbCom.g_ProviderSystemName
        myConStr = CDbCom.g_ConnectionString
        ' GetRealName is called once with a table name and once with a table and column name, and
        ' its results are wrapped in square brackets. The statement reads Select [table].[column]
        ' from [table] using whatever names GetRealName returns; the brackets quote identifiers
        ' that contain spaces or hyphens.
        mysql = "Select [" & myCON.GetRealName(myp, myPubList, myConStr, "k4") & "].[" & myCON.GetRealName(myp, myPubList, myConStr, "k4", "neu10") & "]"
        mysql &= " from [" & myCON.GetRealName(myp, myPubList, myConStr, "k4") & "]"
        ' The hand-built SQL goes through MyOwnSelect_SQL with two False flags, and the resulting
        ' DataTable is shown in the grid.
        DT = myCON.MyOwnSelect_SQL(myp, myPubList, myConStr, mysql, False, False)
        DataGridView1.DataSource = DT
    End Sub

    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        ' Stop breaks into the debugger only while one is attached, so this pause point has no
        ' effect in a normal run.
        If System.Diagnostics.Debugger.IsAttached Then Stop
        Dim mypath As String, mytable As String, mysql As String, myPubList As String, myConStr As String
        Dim myCON As New CDbCom, myProvname As String
        Dim DT As New DataTable
        Dim mystr As String
        Dim FieldT As New System.Collections.ArrayList, FieldC As New System.Collections.ArrayList
        ' Provider number 7 is used directly instead of the shared CDbCom.g_Providernummer. The
        ' provider name and system name are looked up for 7, and the connection string is built
        ' from a folder path with three empty further arguments.
        myProvname = myCON.GetDbProvider_from_Nr(7)
        mypath = "C:\Dokumente und Einstellungen\Calnefen.Dralatix\Eigene Dateien\CADSystemeNordanix\TEMP"
        myConStr = myCON.Build_ConnString(myProvname, mypath, "", "", "")
        FieldT.Add("_ImportPartsMapping.csv")
        FieldC.Add("_ImportPartsMapping.csv")
        FieldC.Add("*")
        mysql = "SELECT * FROM test.csv"

        myPubList = myCON.GetProviderSystemname(7)
        ' A CSV file name stands in the table position of both lists, with * as the column, and
        ' the three later lists are all passed as Nothing.
        DT = myCON.SelectWhere(7, myPubList, myConStr, FieldT, FieldC, Nothing, Nothing, Nothing)

        DataGridView1.DataSource = DT
    End Sub

    Private Sub cmdCSVImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCSVImport.Click
        Dim myCON As New CDbCom, RetCode As Boolean, strPath As String = "C:\Entwicklungs-Datenbank.txt",
            strFilename As System.Collections.ArrayList, strTablename As System.Collections.ArrayList, strFileformat As New System.Collections.ArrayList,
       myCONL As New CDbCom_L1
        Dim fieldI As New System.Collections.ArrayList, fieldFN As New System.Collections.ArrayList, fieldTN As New System.Collections.ArrayList, fieldP As New System.Collections.ArrayList,
            fieldFF As New System.Collections.ArrayList
        Label1.Text = "Hallo"
        fieldFN.Add("TestCharEntwicklungs-Datenbank.txt")
        fieldTN.Add("tttt")
        fieldP.Add("c:\")

        fieldFF.Add("nchar(255)")
        fieldI.Add("tttt")
        fieldI.Add("col1")
        fieldI.Add("nchar(111)")                                                                'Datentyp
        fieldI.Add("")                                                                          '1 wenn Spalte PrimaryKey
        fieldI.Add("tttt")
        fieldI.Add("col2")
        fieldI.Add("nchar(122)")                                                                'Datentyp
        fieldI.Add("")                                                            '1 wenn Spalte PrimaryKey
        fieldI.Add("tttt")
        fieldI.Add("col3")
        fieldI.Add("nchar(133)")                                                                'Datentyp
        fieldI.Add("")                                                            '1 wenn Spalte PrimaryKey
        fieldI.Add("tttt")
        fieldI.Add("col4")
        fieldI.Add("nchar(144)")                                                                'Datentyp
        fieldI.Add("")                                                            '1 wenn Spalte PrimaryKey
        fieldI.Add("tttt")
        fieldI.Add("col5")
        fieldI.Add("nchar(155)")                                                                'Datentyp
        fieldI.Add("")                                                            '1 wenn Spalte PrimaryKey
        fieldI.Add("tttt")
        fieldI.Add("col6")
        fieldI.Add("nchar(166)")                                                                'Datentyp
        fieldI.Add("")                                                            '1 wenn Spalte PrimaryKey
        ' The folder, file name and target table are read position by position from fieldP,
        ' fieldFN and fieldTN. The call passes ","c and Chr(34), the double quote character, and
        ' ANSI as the character format. The two list arguments after the quote character are
        ' Nothing; BackgroundWorker1_DoWork passes its fieldFF type list in the first of them.
        RetCode = myCONL.CSVFileImport(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString,
                                       fieldP, fieldFN, fieldTN, ","c, Chr(34), Nothing, Nothing, False, CDbCom_L1.eCharacterFormat.ANSI, False)
        ' Timer1 is disabled once the synchronous import has returned, which also stops the
        ' progress-bar ticking started by cmdCSVImportThread_Click if that was running.
        Timer1.Enabled = False
        Label1.Text = RetCode.ToString
    End Sub

    Private Sub cmdProcedure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcedure.Click
        Dim myCON As New CDbCom, RetCode As Double
        Dim myprocname As New System.Collections.ArrayList,
              proccode As New System.Collections.ArrayList,
              proccode_param As New System.Collections.ArrayList
        myprocname.Add("sp_BulkInsert2")
        ' The procedure body is a single Bulk Insert statement that loads tab1 from tab2.csv in
        ' native data-file format. CreateProcedure receives the name and the code as one-item
        ' lists, and Nothing as the third list.
        proccode.Add("Bulk Insert tab1 from 'tab2.csv' with (Datafiletype = 'native');")
        RetCode = myCON.CreateProcedure(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, myprocname, proccode, Nothing)
        If System.Diagnostics.Debugger.IsAttached Then Stop
        proccode_param.Clear()
        proccode_param.Add("Defau")
        ' The procedure is run through the same one-item name list used to create it, with Nothing
        ' for its parameters.
        RetCode = myCON.ExecuteProcedureNonQuery(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, myprocname, Nothing)
    End Sub

    Private Sub cmdAsync_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAsync.Click
        Dim myCON As New CDbCom, RetCode As System.IAsyncResult, scratch As String, counter As Integer
        Dim myprocname As New System.Collections.ArrayList,
              proccode As New System.Collections.ArrayList,
              proccode_param As New System.Collections.ArrayList
        scratch = "Update T156 SET T156_C2 = 'Nobody'"
        ' DirectCommand is called with True, and its result is used as an IAsyncResult, which the
        ' loop below polls for IsCompleted.
        RetCode = myCON.DirectCommand(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, scratch, True)

        counter = 0
        ' The loop spins on the UI thread. Every 1,000,000 passes it steps ProgressBar1 by one and
        ' wraps it to 0 once it reaches Maximum. With the default Maximum of 100 the bar climbs
        ' from 0 to 100 and then restarts, a cycle of 101 steps.
        Do While Not RetCode.IsCompleted
            counter += 1
            If counter >= 1000000 Then
                If ProgressBar1.Value < ProgressBar1.Maximum Then
                    ProgressBar1.Value += 1
                Else
                    ProgressBar1.Value = 0
                End If
                counter = 0
            End If
        Loop
        ProgressBar1.Value = 0

        scratch = "Update T156 SET T156_C2 = 'Nobody22'"
        ' The second update is issued only after the first reports completion, so this handler
        ' never has both statements on T156 running at once; False is passed as the last argument
        ' this time.
        RetCode = myCON.DirectCommand(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, scratch, False)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim myCON As New CDbCom, ices As Integer
        Dim workcounter As Integer = 0

        ' The Thread runs testThread on a separate thread, and the handler then waits for it in
        ' the polling loop below.
        Dim testThread As New System.Threading.Thread(AddressOf Me.testThread)
        workcounter += 1
        Label1.Text = workcounter.ToString
        testThread.Start()


        ' Same wrap-around progress loop as in cmdAsync_Click, but stepping every 100,000 passes.
        ' It checks IsAlive on each pass, so the handler returns only once testThread has
        ' finished.
        Do While testThread.IsAlive
            ices += 1
            If ices >= 100000 Then
                If ProgressBar1.Value < ProgressBar1.Maximum Then
                    ProgressBar1.Value += 1
                Else
                    ProgressBar1.Value = 0
                End If
                ices = 0
            End If
        Loop
        ProgressBar1.Value = 0
    End Sub
    ''' <summary>
    ''' Runs as the body of the thread started in Button1_Click, and creates its own CDbCom instance
    ''' rather than using one from the form.
    ''' </summary>
    Public Sub testThread()
        Dim myCON As New CDbCom, RETCODE As Double,
    myprocname As New System.Collections.ArrayList, proccode As New System.Collections.ArrayList, proccode_param As New System.Collections.ArrayList, scratch As String

        Dim ADB As Form2
        ADB = Me

        SyncLock Me                                        'Da jeder Thread mit den gleichen Basisobjekten arbeiten soll (jeder Thread bekommt eigene UNBOUND-Objekte)
        End SyncLock

        scratch = "Update T156 SET T156_C2 = 'Nobody22'"
        ' This DirectCommand overload takes no provider number, and it reads the system name and
        ' connection string through the myCON instance instead of the CDbCom class.
        RETCODE = myCON.DirectCommand(myCON.g_ProviderSystemName, myCON.g_ConnectionString, scratch)
        MessageBox.Show("Update is ended.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
    ''' <summary>
    ''' Same one-file CSV import as cmdCSVImport_Click, with a fixed file name, target table
    ''' NewName9 and no column lists, followed by a message box showing the Boolean result.
    ''' </summary>
    Sub CSV_Thread()
        Dim myCON As New CDbCom, RetCode As Boolean, strPath As String = "C:\Entwicklungs-Datenbank.txt",
            strFilename As System.Collections.ArrayList, strTablename As System.Collections.ArrayList, strFileformat As New System.Collections.ArrayList,
       myCONL As New CDbCom_L1
        Dim fieldI As New System.Collections.ArrayList, fieldFN As New System.Collections.ArrayList, fieldTN As New System.Collections.ArrayList, fieldP As New System.Collections.ArrayList,
            fieldFF As New System.Collections.ArrayList
        fieldFN.Add("Current_View_Parts_Stock.csv")

        fieldTN.Add("NewName9")
        fieldP.Add("c:\")

        fieldFF.Add("nchar(255)")

        RetCode = myCONL.CSVFileImport(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, fieldP, fieldFN, fieldTN, ","c, Chr(34), Nothing, Nothing, False, CDbCom_L1.eCharacterFormat.ANSI, False)
        MessageBox.Show("CSVFileImport has been ended. Result of function is " & RetCode, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' PBplus1 appends " ," to Label1 and PB0 repaints the whole form; both match
    ''' myAnzeigeDelegate.
    ''' </summary>
    Sub PBplus1()
        Label1.Text &= " ,"
    End Sub
    Sub PB0()
        Me.Refresh()
    End Sub

    Private Sub cmdCSVImportThread_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCSVImportThread.Click
        ' The timer is started before RunWorkerAsync, so the time shown in RunWorkerCompleted
        ' covers the whole import. A second click while the worker is still busy is ignored, so
        ' the running measurement is kept.
        If BackgroundWorker1.IsBusy Then Exit Sub
        myTimer.StartTimer()
        BackgroundWorker1.RunWorkerAsync()
        ' While the worker runs, each Timer1 tick steps ProgressBar1; BackgroundWorker1_DoWork
        ' turns the timer off again when the import returns.
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs on a BackgroundWorker thread, so the import does not hold the UI thread; its message
    ''' boxes are shown from that thread.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim RetCode As Boolean, strPath As String = "C:\Entwicklungs-Datenbank.txt",
            strFilename As System.Collections.ArrayList, strTablename As System.Collections.ArrayList, myCONL As New CDbCom_L1
        Dim fieldI As New System.Collections.ArrayList, fieldFN As New System.Collections.ArrayList, fieldTN As New System.Collections.ArrayList, fieldP As New System.Collections.ArrayList,
            fieldFF As New System.Collections.ArrayList
        Dim fieldCO As New System.Collections.ArrayList
        Dim mystring As String
        Dim MyTab As New CDbCom_L1, fieldI2 As New System.Collections.ArrayList

        mystring = "MyCSV-Table1"
        fieldFF = New System.Collections.ArrayList
        ' Unlike the other imports, this one passes a type list, fieldFF holding varchar(5000), in
        ' the argument position where the others pass Nothing.
        fieldFF.Add("varchar(5000)")
        fieldFN.Add("1_teil_Entwicklungs-Datenbank.csv")
        fieldTN.Add(mystring)
        fieldP.Add("c:\")
        MessageBox.Show("CSVFileImport will started ", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        RetCode = myCONL.CSVFileImport(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, fieldP, fieldFN, fieldTN, ","c, Chr(34), fieldFF, Nothing, False, CDbCom_L1.eCharacterFormat.ANSI, False)

        Timer1.Enabled = False
        MessageBox.Show("CSVFileImport has been ended. Result of function is " & RetCode, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' BackgroundWorker raises this event on the thread that called RunWorkerAsync, here the UI
    ''' thread, so ProgressBar1 can be set directly. The bar stays at Maximum while the modal
    ''' message box shows the elapsed time from myTimer, and is reset to 0 once the box is closed.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Dim mytime As String
        ProgressBar1.Value = ProgressBar1.Maximum
        mytime = myTimer.GetTimeSpan
        MessageBox.Show("Process is completed. ProcessTime: " & mytime & "sec.")
        ProgressBar1.Value = 0
    End Sub

    ''' <summary>
    ''' Steps the bar by one per tick and wraps at Maximum by the same rule as the polling loops:
    ''' when Value equals Maximum, the next tick sets it to 0.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If ProgressBar1.Value < ProgressBar1.Maximum Then
            ProgressBar1.Value += 1
        Else
            ProgressBar1.Value = 0
        End If
    End Sub

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Column renames are paired by position: FieldC gives the old (table, column) and FieldP the
    ''' new one. So neu10 in rerer becomes NEU10, a change of letter case only.
    ''' </summary>
    Private Sub cmdRenameColumn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRenameColumn.Click
        Dim myCON As New CDbCom_L1, mydest As Boolean
        Dim tnameS As New System.Collections.ArrayList, FieldC As New System.Collections.ArrayList, FieldP As New System.Collections.ArrayList
        Dim mya As Boolean

        tnameS.Clear()
        tnameS.Add("rerer")

        FieldC.Clear()
        FieldC.Add("rerer")
        FieldC.Add("neu10")

        FieldP.Clear()
        FieldP.Add("rerer")
        FieldP.Add("NEU10")

        mya = myCON.RenameColumns(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, tnameS, FieldC, FieldP)

    End Sub

    Private Sub Form2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp

    End Sub

    ''' <summary>
    ''' Creates default tables Neu21 and Neu22 and then adds three columns to Neu22, giving
    ''' cmdUpdateTable_Click the tables and the "Neue Spalte9" column it names.
    ''' </summary>
    Private Sub cmdUpdateTableVorbereitung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdateTableVorbereitung.Click
        Dim myCON As New CDbCom_L1, RetCode As Double

        Dim fieldt As New System.Collections.ArrayList, fieldc As New System.Collections.ArrayList

        fieldt.Clear()
        fieldt.Add("Neu21")
        RetCode = myCON.CreateDefaultTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, fieldt, False)

        ' fieldt is cleared and refilled rather than replaced, so after this block it holds only
        ' Neu22, which is the table list AddColumns below receives.
        fieldt.Clear()
        fieldt.Add("Neu22")
        RetCode = myCON.CreateDefaultTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, fieldt, False)

        fieldc.Clear()
        ' Three column groups of four items each, twelve in all: table, column name, SQL type and
        ' an empty fourth item. The column names here contain spaces.
        fieldc.Add("Neu22")
        fieldc.Add("Neue Spalte7")
        fieldc.Add("smallint")
        fieldc.Add("")

        fieldc.Add("Neu22")
        fieldc.Add("Neue Spalte8")
        fieldc.Add("varchar(255)")
        fieldc.Add("")

        fieldc.Add("Neu22")
        fieldc.Add("Neue Spalte9")
        fieldc.Add("smallint")
        fieldc.Add("")


        RetCode = myCON.AddColumns(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, fieldt, fieldc)
        If System.Diagnostics.Debugger.IsAttached Then Stop

    End Sub

    ''' <summary>
    ''' Passes Neu22 in the first table list and Neu21 in the second, with the column pair (Neu22,
    ''' "Neue Spalte9") and two empty strings in FieldP. Both tables and the column must already
    ''' exist, as cmdUpdateTableVorbereitung_Click creates them.
    ''' </summary>
    Private Sub cmdUpdateTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdateTable.Click
        Dim myCON As New CDbCom_L1, RetCode As Double
        Dim fieldt As New System.Collections.ArrayList, fieldc As New System.Collections.ArrayList, FieldP As New System.Collections.ArrayList, fieldtS As New System.Collections.ArrayList, fieldCS As New System.Collections.ArrayList
        Dim schema As System.Collections.ArrayList = Nothing
        Dim fieldCond_Oper As New System.Collections.ArrayList

        fieldtS.Add("Neu22")
        fieldt.Add("Neu21")
        fieldCS.Add("Neu22")
        fieldCS.Add("Neue Spalte9")
        FieldP.Add("")
        FieldP.Add("")
        myCON.TableUpdateFromSourceTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, fieldtS, fieldt, fieldCS, FieldP, Nothing, True)

    End Sub
    ''' <summary>
    ''' Imports two text files into tables of the same names, then runs TableUpdateFromSourceTable
    ''' between those two tables.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim myCON As New CDbCom, RetCode As Boolean, strPath As String = "C:\Entwicklungs-Datenbank.txt",
            strFilename As System.Collections.ArrayList, strTablename As System.Collections.ArrayList, strFileformat As New System.Collections.ArrayList,
       myCONL As New CDbCom_L1
        Dim fieldI As New System.Collections.ArrayList, fieldFN As New System.Collections.ArrayList, fieldTN As New System.Collections.ArrayList, fieldP As New System.Collections.ArrayList,
            fieldFF As New System.Collections.ArrayList
        Dim fieldCo As New System.Collections.ArrayList, fieldto As New System.Collections.ArrayList, FieldCOn As New System.Collections.ArrayList, FieldDefaultOp As New System.Collections.ArrayList,
        ScheldI As New System.Collections.ArrayList, FieldSC As New System.Collections.ArrayList
        Dim fieldT As System.Collections.ArrayList, FieldC As System.Collections.ArrayList

        Label1.Text = "Hallo"
        fieldFN.Add("BigMirabex.txt")
        fieldTN.Add("BigMirabex")
        fieldP.Add("c:\")

        fieldFF.Add("nchar(255)")
        fieldI.Add("BigMirabex")
        ' Both files must be imported before the update below, because BigMirabex is the target
        ' and smallMirabex the source of the four listed columns.
        RetCode = myCONL.CSVFileImport(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, fieldP, fieldFN, fieldTN, ","c, Chr(34), Nothing, Nothing, False, CDbCom_L1.eCharacterFormat.ANSI, False)
        Timer1.Enabled = False
        Label1.Text = RetCode.ToString


        fieldFN.Clear()
        fieldFN.Add("smallMirabex.txt")
        fieldTN.Clear()
        fieldTN.Add("smallMirabex")
        fieldP.Clear()
        fieldP.Add("c:\")

        RetCode = myCONL.CSVFileImport(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, fieldP, fieldFN, fieldTN, ","c, Chr(34), Nothing, Nothing, False, CDbCom_L1.eCharacterFormat.ANSI, False)

        ' The column list holds four (table, column) pairs, eight items, each naming the small
        ' table, and FieldDefaultOp holds two empty strings, like FieldP in cmdUpdateTable_Click.
        fieldCo = New System.Collections.ArrayList
        fieldT = New System.Collections.ArrayList
        FieldDefaultOp = New System.Collections.ArrayList
        FieldCOn = New System.Collections.ArrayList
        fieldto = New System.Collections.ArrayList
        FieldC = New System.Collections.ArrayList
        fieldT.Clear()
        fieldT.Add("BigMirabex")
        FieldCOn.Clear()
        FieldCOn.Add("smallMirabex")
        FieldC.Clear()
        FieldC.Add("smallMirabex")
        FieldC.Add("MIRABEX No")
        FieldC.Add("smallMirabex")
        FieldC.Add("Name EN")
        FieldC.Add("smallMirabex")
        FieldC.Add("Name DE")
        FieldC.Add("smallMirabex")
        FieldC.Add("Status of Release 3")
        FieldDefaultOp.Clear()
        FieldDefaultOp.Add("")
        FieldDefaultOp.Add("")

        myCONL.TableUpdateFromSourceTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, fieldT, FieldCOn, FieldC, FieldDefaultOp, Nothing, True)


    End Sub

    ''' <summary>
    ''' AlterColumn takes the same four-item column group as AddColumns; here neu10 of
    ''' Tabelle8-3-07-20 is given the type varchar(122).
    ''' </summary>
    Private Sub cmdAlterColumn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAlterColumn.Click
        Dim myCON As New CDbCom_L1, RetCode As Double
        Dim tnameS As New System.Collections.ArrayList, FieldC As New System.Collections.ArrayList
        Dim tname As String
        tname = "Tabelle8-3-07-20"
        Label1.Text = "Auf Ergebnis warten"
        tnameS.Add(tname)
        FieldC.Add(tname)
        FieldC.Add("neu10")
        FieldC.Add("varchar(122)")
        FieldC.Add("")
        RetCode = myCON.AlterColumn(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, tnameS, FieldC)
        Label1.Text = RetCode.ToString
    End Sub

    Private Sub cmdTableSplit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTableSplit.Click
        Dim myCON As New CDbCom_L1
        Dim tnameS As New System.Collections.ArrayList, FieldC As New System.Collections.ArrayList

        tnameS.Add("ErsteTabelle")
        FieldC.Add("ErsteTabelle")
        FieldC.Add("Test")

        ' TableSplit is given table ErsteTabelle, column Test, the Cascade member of eFKConstraint
        ' and an empty final string.
        myCON.TableSplit(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, tnameS, FieldC, CDbCom_L1.eFKConstraint.Cascade, "")

    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim myCON As New CDbCom_L1, RetCode As Boolean
        Dim tnameS As New System.Collections.ArrayList, FieldC As New System.Collections.ArrayList
        Dim tname As String
        tname = "Tabelle8-3-07-20"
        tnameS.Add(tname)
        Label1.Text = "Neuer Test"
        ' The copy target is the source name with "_NEU" appended, giving Tabelle8-3-07-20_NEU;
        ' False is the last argument, and the Boolean result goes to Label1.
        FieldC.Add(tname & "_NEU")
        RetCode = myCON.CopyTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, tnameS, FieldC, False)
        Label1.Text = RetCode.ToString
    End Sub

    Private Sub cmdCSVSplit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCSVSplit.Click
        Dim scratch As String, myCString As New CString, MyFile As String
        MyFile = "c:\Entwicklungs-Datenbank.csv"
        Dim myReport As New CTimeSpan
        ' The report is written to report_test.csv in CMyApp.g_TempFolder, and StartTimer is
        ' called before the first report line; the split runs between the "Start" and "Ende"
        ' lines.
        myReport.Filename = "report_test.csv"
        myReport.Path = CMyApp.g_TempFolder
        myReport.StartTimer()
        myReport.WriteReportLine("Start Datei " & MyFile)
        ' CSVSplit uses the CString.eCharacterFormat enum, which is a separate type from the
        ' CDbCom_L1.eCharacterFormat used by the imports.
        myCString.CSVSplit(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, MyFile, ","c, Chr(34), CString.eCharacterFormat.ANSI)
        myReport.WriteReportLine("Ende")
    End Sub

    Private Sub cmdCheckedCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCheckedCSV.Click
        Dim myCON As New CDbCom_L1
        Dim tname As String = "test.csv", mypath As String = "c:\"
        Dim tnamec As New System.Collections.ArrayList, FieldP As New System.Collections.ArrayList, FieldT As New System.Collections.ArrayList, FieldC As New System.Collections.ArrayList
        Dim MyFieldFF As New System.Collections.ArrayList
        ' By position, tnamec carries the folder, FieldP the file name and FieldT the target
        ' table, the order CSVFileImport takes as fieldP, fieldFN and fieldTN, so the list names
        ' here do not match their roles.
        tnamec.Add(mypath)
        FieldP.Add(tname)
        FieldT.Add("TEST19")

        MyFieldFF.Add("varchar(100)")

        ' Five column groups of four items, twenty in all, each with an empty table name; the
        ' widths grow from varchar(111) for SP1 to varchar(555) for SP5.
        FieldC.Add("")
        FieldC.Add("SP1")
        FieldC.Add("varchar(111)")
        FieldC.Add("")
        FieldC.Add("")
        FieldC.Add("SP2")
        FieldC.Add("varchar(222)")
        FieldC.Add("")
        FieldC.Add("")
        FieldC.Add("SP3")
        FieldC.Add("varchar(333)")
        FieldC.Add("")
        FieldC.Add("")
        FieldC.Add("SP4")
        FieldC.Add("varchar(444)")
        FieldC.Add("")
        FieldC.Add("")
        FieldC.Add("SP5")
        FieldC.Add("varchar(555)")
        FieldC.Add("")
        ' The column groups go in the argument after Nothing, and the integer 50 is passed just
        ' before the final False.
        myCON.CheckedCSVFileImport(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, tnamec, FieldP, FieldT, ","c, Chr(34), Nothing, FieldC, CDbCom_L1.eCharacterFormat.ANSI, 50, False)
    End Sub

    ''' <summary>
    ''' Imports test.csv twice, into meineTabelle and meinUpdate, adds column SPNEU to meinUpdate,
    ''' and fills meinUpdate's five columns with marker values. This prepares the tables that
    ''' cmdMultiUpdate_Click and Button4_Click work on.
    ''' </summary>
    Private Sub cmdMultiUpdatePreWork_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMultiUpdatePreWork.Click
        Dim myCON As New CDbCom_L1, Retcode As Double,
              tname As String = "test.csv", mypath As String = "c:\"
        Dim tnamec As New System.Collections.ArrayList, FieldP As New System.Collections.ArrayList, FieldT As New System.Collections.ArrayList, FieldC As New System.Collections.ArrayList
        Dim MyFieldFF As New System.Collections.ArrayList
        tnamec.Add(mypath)
        FieldP.Add(tname)
        FieldT.Add("meineTabelle")

        MyFieldFF.Add("varchar(100)")

        FieldC.Add("")
        FieldC.Add("SP1")
        FieldC.Add("varchar(111)")
        FieldC.Add("")
        FieldC.Add("")
        FieldC.Add("SP2")
        FieldC.Add("varchar(222)")
        FieldC.Add("")
        FieldC.Add("")
        FieldC.Add("SP3")
        FieldC.Add("varchar(333)")
        FieldC.Add("")
        FieldC.Add("")
        FieldC.Add("SP4")
        FieldC.Add("varchar(444)")
        FieldC.Add("")
        FieldC.Add("")
        FieldC.Add("SP5")
        FieldC.Add("varchar(555)")
        FieldC.Add("")
        myCON.CheckedCSVFileImport(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, tnamec, FieldP, FieldT, ","c, Chr(34), Nothing, FieldC, CDbCom_L1.eCharacterFormat.ANSI, 40, False)
        ' FieldT is cleared and refilled, so the second import and the AddColumns call below both
        ' target meinUpdate, not meineTabelle.
        FieldT.Clear()
        FieldT.Add("meinUpdate")
        myCON.CheckedCSVFileImport(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, tnamec, FieldP, FieldT, ","c, Chr(34), Nothing, FieldC, CDbCom_L1.eCharacterFormat.ANSI, 60, False)
        ' FieldC is reused for one four-item column group, again with an empty table name,
        ' defining SPNEU as varchar(555).
        FieldC.Clear()
        FieldC.Add("")
        FieldC.Add("SPNEU")
        FieldC.Add("varchar(555)")
        FieldC.Add("")
        Retcode = myCON.AddColumns(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, FieldT, FieldC)
        Dim FieldDefaultOp As New System.Collections.ArrayList
        ' Triples of table, column and quoted value, fifteen items for five columns, in the same
        ' triple layout InsertInto uses in cmdInsertInto_Click.
        FieldDefaultOp.Add("meinUpdate")
        FieldDefaultOp.Add("SP1")
        FieldDefaultOp.Add("'NEUinEIns'")
        FieldDefaultOp.Add("meinUpdate")
        FieldDefaultOp.Add("SP2")
        FieldDefaultOp.Add("'NEUinZwei'")
        FieldDefaultOp.Add("meinUpdate")
        FieldDefaultOp.Add("SP3")
        FieldDefaultOp.Add("'NEUinDREI'")
        FieldDefaultOp.Add("meinUpdate")
        FieldDefaultOp.Add("SP4")
        FieldDefaultOp.Add("'NEUinVier'")
        FieldDefaultOp.Add("meinUpdate")
        FieldDefaultOp.Add("SP5")
        FieldDefaultOp.Add("'NEUinFünf'")
        myCON.InsertInto_MultiTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, FieldT, FieldDefaultOp)
    End Sub

    ''' <summary>
    ''' Passes meinUpdate in the first list, meineTabelle in the second, and three (table, column)
    ''' pairs for SP1 to SP3 of meineTabelle; both tables come from cmdMultiUpdatePreWork_Click.
    ''' </summary>
    Private Sub cmdMultiUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMultiUpdate.Click
        Dim myCON As New CDbCom_L1
        Dim myS As New System.Collections.ArrayList,
            MySC As New System.Collections.ArrayList,
            MyT As New System.Collections.ArrayList

        myS.Add("meinUpdate")

        MySC.Add("meineTabelle")

        MyT.Add("meineTabelle")
        MyT.Add("SP1")
        MyT.Add("meineTabelle")
        MyT.Add("SP2")
        MyT.Add("meineTabelle")
        MyT.Add("SP3")

        myCON.TableUpdateFromSourceTable_MultiTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, myS, MySC, MyT, Nothing, Nothing, True)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim myCON As New CDbCom_L1
        Dim FieldS As New System.Collections.ArrayList,
            FieldTS As New System.Collections.ArrayList
        Dim mystr As String

        FieldS.Add("meineTabelle")

        FieldTS.Add("meineTabelle")
        FieldTS.Add("SP1")
        FieldTS.Add("meineTabelle")
        FieldTS.Add("SP4")
        FieldTS.Add("meineTabelle")
        FieldTS.Add("SP3")

        ' Three (table, column) pairs, SP1, SP4 and SP3 in that order, describe the columns; the
        ' string BuildSimpleSelectStringforMultiTable returns is kept in mystr.
        mystr = myCON.BuildSimpleSelectStringforMultiTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, FieldS, FieldTS)

    End Sub

    Private Sub cmdFormCSVImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFormCSVImport.Click
        Dim myc As New FormCSVImport
        myc.ShowFormat = FormCSVImport.eShowFormat.Partslist
        ' Show opens the import form modelessly, so this handler returns at once and the new form
        ' runs alongside Form2.
        myc.Show()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim myCS As New CString, myc As FormCSVImport, mysql As String
        Dim FieldS As New System.Collections.ArrayList, FieldP As New System.Collections.ArrayList
        Dim RetCode As Boolean
        mysql = "Select T3.* from T3"
        myc = New FormCSVImport
        ' The export SQL and the CSVExport mode are both assigned before Show, so the form has
        ' them when it first appears.
        myc.ShowExportSqlString = mysql
        myc.ShowFormat = FormCSVImport.eShowFormat.CSVExport
        myc.Show()
    End Sub

    Private Sub cmdDeleteOldRows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteOldRows.Click
        Dim retcode As Double, myCON As New CDbCom_L1
        Dim fieldS As New System.Collections.ArrayList,
            myT As New System.Collections.ArrayList,
            FieldSC As New System.Collections.ArrayList,
            FieldCOP As New System.Collections.ArrayList
        fieldS.Add("test1")
        myT.Add("test2")
        FieldSC.Add("test1")
        FieldSC.Add("s0")
        FieldSC.Add("test1")
        FieldSC.Add("s1")

        ' The condition compares column s0 of test2 with the quoted literal 's1', which is text,
        ' not the column s1 named in FieldSC.
        FieldCOP.Add("test2")
        FieldCOP.Add("s0")
        FieldCOP.Add("=")
        FieldCOP.Add("'s1'")

        ' Passes source list test1, target list test2, source columns s0 and s1 as (table, column)
        ' pairs, Nothing for the fourth list, and the four-item condition last.
        retcode = myCON.DeleteOldRowsInDestTable_MultiTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, fieldS, myT, FieldSC, Nothing, FieldCOP)


    End Sub

    Private Sub cmdTreeview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTreeview.Click
        Dim myTS As New CTimeSpan
        Dim anzL1 As Integer, anzL2 As Integer, anzL3 As Integer, myCount1 As Integer, myCount2 As Integer, myCount3 As Integer
        myTS.StartTimer()
        ' Ten nodes per level on three levels give 10 top nodes, 100 second-level nodes and 1,000
        ' third-level nodes, 1,110 in all; myTS measures how long building them takes.
        anzL1 = 10
        anzL2 = 10
        anzL3 = 10
        trvTest.Nodes.Clear()
        Dim parentNode As System.Windows.Forms.TreeNode
        Dim subNode As System.Windows.Forms.TreeNode
        Dim subsubNode As System.Windows.Forms.TreeNode
        Dim mys As String
        For myCount1 = 0 To anzL1 - 1
            parentNode = New System.Windows.Forms.TreeNode
            parentNode.Text = myCount1.ToString
            parentNode.Tag = myCount1.ToString
            parentNode.Name = myCount1.ToString
            Me.trvTest.Nodes.Add(parentNode)

            For myCount2 = 0 To anzL2 - 1
                subNode = New System.Windows.Forms.TreeNode
                ' Text, Tag and Name get the same string. Second- and third-level names both end
                ' in "L1", so names are unique among siblings but repeat across parents: every top
                ' node has a child named "0L1", whose children include another "0L1".
                subNode.Text = myCount2.ToString & "L1"
                subNode.Tag = myCount2.ToString & "L1"
                subNode.Name = myCount2.ToString & "L1"
                parentNode.Nodes.Add(subNode)

                For myCount3 = 0 To anzL3 - 1
                    subsubNode = New System.Windows.Forms.TreeNode
                    subsubNode.Text = myCount3.ToString & "L1"
                    subsubNode.Tag = myCount3.ToString & "L1"
                    subsubNode.Name = myCount3.ToString & "L1"

                    subNode.Nodes.Add(subsubNode)
                Next

            Next
        Next
        ' GetTimeSpan is read after the last node is added, so the reported time covers the
        ' clearing and all 1,110 insertions.
        mys = myTS.GetTimeSpan
        MessageBox.Show(mys)
    End Sub
End Class
