''' <summary>
''' Keeps named locks as rows of one shared database table, keyed by LockName and holding a Lock
''' flag, the owner's LockID, a server timestamp and a display user name. CreateLockTable builds
''' that table. SetLock asks IsLocked first, then either rewrites the existing row under a
''' conditional WHERE or inserts a new one. UnLock clears the flag for the owner only, or for all
''' rows with MRPLINK_ALL. IsLocked counts a cleared flag, a missing row, an expired timestamp or
''' the caller's own LockID as free, and IsTimeTooOld measures age against server time so client
''' clocks play no part. Every read of a single column goes through GetLockValue.
''' </summary>
Public Class COperationLock

    ''' <summary>
    ''' Table and column names shared by the table creation, the reads and the writes; they must
    ''' stay in step, since each method builds its lists from these fields.
    ''' </summary>
    Private m_strLockTable As String = "MyLockTable"
    Private m_strColLockName As String = "LockName"
    Private m_strColLock As String = "Lock"
    Private m_strColLockID As String = "LockID"
    Private m_strColTimeStamp As String = "TimeStamp"
    Private m_strColUserName As String = "UserName"

    ''' <summary>
    ''' Every member except MRPLINK_UserDefined is stored in LockName as its ToString text.
    ''' MRPLINK_UserDefined makes the methods use the UserDefinedLock string instead, and UnLock
    ''' treats MRPLINK_ALL as "every lock".
    ''' </summary>
    Public Enum eLockName
        MRPLINK_ALL
        MRPLINK_ImportPics
        MRPLINK_ImportParts
        MRPLINK_ImportPartstock
        MRPLINK_ExportPics
        MRPLINK_ExportParts
        MRPLINK_ExportPartstock
        MRPLINK_DeleteLibs
        MRPLINK_UserDefined
    End Enum

    ''' <summary>
    ''' Creates the table through CreateDefaultTable and then adds five columns. Only the AddColumns
    ''' result decides the return value: nonzero gives True, whatever CreateDefaultTable returned.
    ''' </summary>
    Public Function CreateLockTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String) As Boolean
        Dim bRetWert As Boolean

        'CDBCom
        Dim datKomm As New CDbCom_L1

        'Tablle anlegen
        Dim InfoArray As System.Collections.ArrayList
        Dim Table2Create As System.Collections.ArrayList
        dim dbret as double
        InfoArray = New System.Collections.ArrayList
        Table2Create = New System.Collections.ArrayList
        InfoArray.Clear()
        InfoArray.Add(m_strLockTable)
        dbret = datKomm.CreateDefaultTable(ProviderNr, ProviderSystemname, constr, InfoArray, False)

        'Spalten einfügen
        Table2Create.Clear()

        ' Table2Create is laid out in groups of four: table, column, SQL type, default clause.
        Table2Create.Add(m_strLockTable)
        Table2Create.Add(m_strColLockName)
        Table2Create.Add("varchar(1000)")
        Table2Create.Add("DEFAULT ''")

        Table2Create.Add(m_strLockTable)
        Table2Create.Add(m_strColLock)
        Table2Create.Add("Bit")
        ' 'FALSE' is one of the values IsLocked reads as free, so a row left at its default counts
        ' as unlocked.
        Table2Create.Add("DEFAULT 'FALSE'")

        Table2Create.Add(m_strLockTable)
        Table2Create.Add(m_strColLockID)
        Table2Create.Add("varchar(1000)")
        Table2Create.Add("DEFAULT ''")


        Table2Create.Add(m_strLockTable)
        Table2Create.Add(m_strColTimeStamp)
        Table2Create.Add("Datetime")
        ' This default lies far before any server time, so IsTimeTooOld finds a row with an unset
        ' timestamp expired.
        Table2Create.Add("DEFAULT '1900-01-01T12:00:00'")

        Table2Create.Add(m_strLockTable)
        Table2Create.Add(m_strColUserName)
        Table2Create.Add("varchar(1000)")
        Table2Create.Add("DEFAULT ''")

        ' InfoArray still holds only the table name from the step above and identifies the target
        ' table.
        dbret = datKomm.AddColumns(ProviderNr, ProviderSystemname, constr, InfoArray, Table2Create)

        bRetWert = (dbret <> 0)
        CreateLockTable = bRetWert

    End Function

    ''' <summary>
    ''' Takes the lock for this computer and connection. Returns True only when IsLocked reported it
    ''' free and the following UpdateWhere or InsertInto returned nonzero. Calling it again on one's
    ''' own lock takes the update path and refreshes the timestamp.
    ''' </summary>
    Public Function SetLock(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal MyLockName As COperationLock.eLockName, Optional ByVal UserDefinedLock As String = "", Optional ByVal TooOldInMinutes As Integer = 120) As Boolean
        Dim bRetWert As Boolean
        Dim bolTmp As Boolean

        'CDBCom
        Dim datKomm As New CDbCom_L1

        'Parameter für Lockprüfung
        Dim bolOccupied As Boolean


        'Parameter für Locksetzung
        Dim dblFuncRet As Double
        Dim strLockID As String
        Dim strTimeStamp As String
        Dim strLockName As String
        Dim strUserName As String
        Dim strCurrLockID As String
        Dim strMyNewLockID As String
        Dim strCurrUser As String
        Dim whereInfoArray As New System.Collections.ArrayList
        Dim ParameterInfoArray As New System.Collections.ArrayList
        Dim Table2Create As New System.Collections.ArrayList

        'Parameter initialisieren
        bRetWert = False
        bolOccupied = False

        'Variablen initialisieren
        Try

            ' False here covers a free, expired or own lock; any other owner's live lock skips
            ' straight to a False result.
            If Me.IsLocked(ProviderNr, ProviderSystemname, constr, MyLockName, UserDefinedLock, TooOldInMinutes) = False Then

                If MyLockName = COperationLock.eLockName.MRPLINK_UserDefined Then
                    strLockName = UserDefinedLock
                Else
                    strLockName = MyLockName.ToString
                End If

                'LockID bilden (Eig. Rechnername)
                strMyNewLockID = Me.BuildLockID(constr)

                'Aktuelle Systemzeit holen (vom Server)
                strTimeStamp = datKomm.GetCurrentSQLTime()

                ' The database user; it ends up after the computer name in UserName, which
                ' GetLastUser returns.
                strCurrUser = datKomm.CurrentUser(ProviderNr, ProviderSystemname, constr)

                'Pruefen ob Lockeintrag existiert
                strCurrLockID = Me.GetLockValue(ProviderNr, ProviderSystemname, constr, MyLockName, UserDefinedLock, m_strColLockID)

                'Behandeln je nach Fall (Eintrag oder Update)
                If strCurrLockID <> "" Then

                    'UPDATE

                    'Vorherigen Auftragseintrag zurücksetzen und neuen Eintrag für Auftrag vornehmen
                    whereInfoArray.Clear()
                    ' A non-empty LockID means the row exists, so it is rewritten in place.
                    ' LockName is absent from the SET list because the WHERE list below pins the
                    ' row by it.
                    whereInfoArray.Add(m_strLockTable)

                    table2create.Clear()
                    table2create.Add(m_strLockTable)
                    table2create.Add(m_strColLock)
                    ' The Bit column gets the text 'TRUE'; IsLocked reads anything but FALSE, 0 or
                    ' empty as set.
                    table2create.Add("'TRUE'")

                    table2create.Add(m_strLockTable)
                    table2create.Add(m_strColLockID)
                    ' Values go into SQL as quoted literals, so Replace doubles each single quote
                    ' and a quote in an ID or name cannot end the literal.
                    table2create.Add("'" & Replace(strMyNewLockID, "'", "''") & "'")

                    table2create.Add(m_strLockTable)
                    table2create.Add(m_strColTimeStamp)
                    ' The stamp is server time, so IsTimeTooOld and the update cutoff both compare
                    ' server clock values only.
                    table2create.Add("'" & strTimeStamp & "'")

                    table2create.Add(m_strLockTable)
                    table2create.Add(m_strColUserName)
                    ' UserName is display text only; ownership is decided by LockID alone.
                    table2create.Add("'" & Replace(My.Computer.Name & "_" & strCurrUser, "'", "''") & "'")

                    ParameterInfoArray.Clear()
                    ' The WHERE list is read in groups of four: table, column, operator, quoted
                    ' literal, joined by AND or OR. The row is taken only while it is still free,
                    ' expired or this caller's own, so of two callers that both found it free
                    ' only the first one's update finds the row and counts.
                    ParameterInfoArray.Add(m_strLockTable)
                    ParameterInfoArray.Add(m_strColLockName)
                    ParameterInfoArray.Add("=")
                    ParameterInfoArray.Add("'" & Replace(strLockName, "'", "''") & "'")
                    ParameterInfoArray.AddRange(New String() {"AND", m_strLockTable, m_strColLock, "=", "'FALSE'", "OR"})
                    ' AND binds before OR, so each alternative repeats the lock name's group and
                    ' its AND, the first five entries.
                    ParameterInfoArray.AddRange(ParameterInfoArray.GetRange(0, 5))
                    ' Too old as IsTimeTooOld counts it: TooOldInMinutes minute boundaries crossed.
                    ParameterInfoArray.AddRange(New String() {m_strLockTable, m_strColTimeStamp, "<", "'" & Format(DateAdd(DateInterval.Minute, 1 - TooOldInMinutes, CDate(strTimeStamp)), "yyyy-MM-dd\THH:mm:00") & "'", "OR"})
                    ParameterInfoArray.AddRange(ParameterInfoArray.GetRange(0, 5))
                    ParameterInfoArray.AddRange(New String() {m_strLockTable, m_strColLockID, "=", "'" & Replace(strMyNewLockID, "'", "''") & "'"})
                    ' Worked cutoff: with server time 10:30:45 and the default 120, DateAdd of
                    ' -119 minutes gives 08:31:45, formatted with seconds zeroed to 08:31:00. A
                    ' stamp of 08:30:59 is below it and IsTimeTooOld gives 120 minutes for it; a
                    ' stamp of 08:31:10 passes neither test, being 119 minutes.
                    dblFuncRet = datKomm.UpdateWhere(ProviderNr, ProviderSystemname, constr, whereInfoArray, table2create, ParameterInfoArray)

                ElseIf strCurrLockID IsNot Nothing Then

                    'INSERT

                    whereInfoArray.Clear()
                    ' Reached when GetLockValue returned "", meaning no row. It returns Nothing
                    ' only after catching its own exception; then neither branch runs, dblFuncRet
                    ' stays 0 and SetLock returns False.
                    whereInfoArray.Add(m_strLockTable)

                    table2create.Clear()
                    table2create.Add(m_strLockTable)
                    table2create.Add(m_strColLockName)
                    ' An insert must write LockName itself, since no existing row supplies it.
                    table2create.Add("'" & Replace(strLockName, "'", "''") & "'")

                    table2create.Add(m_strLockTable)
                    table2create.Add(m_strColLock)
                    table2create.Add("'TRUE'")

                    table2create.Add(m_strLockTable)
                    table2create.Add(m_strColLockID)
                    table2create.Add("'" & Replace(strMyNewLockID, "'", "''") & "'")

                    table2create.Add(m_strLockTable)
                    table2create.Add(m_strColTimeStamp)
                    table2create.Add("'" & strTimeStamp & "'")

                    table2create.Add(m_strLockTable)
                    table2create.Add(m_strColUserName)
                    table2create.Add("'" & Replace(My.Computer.Name & "_" & strCurrUser, "'", "''") & "'")

                    dblFuncRet = datKomm.InsertInto(ProviderNr, ProviderSystemname, constr, whereInfoArray, table2create)

                End If

                If dblFuncRet <> 0 Then
                    bRetWert = True
                Else
                    bRetWert = False
                End If
            Else
                ' Another owner holds a live lock, or IsLocked failed; it reports True on error.
                bRetWert = False
            End If

        Catch myException As Exception
            ' Nothing that runs after bRetWert becomes True can throw, so an exception always ends
            ' in False after the message.
            MessageBox.Show("Error in SetLock.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        SetLock = bRetWert

    End Function

    ''' <summary>
    ''' Releases the lock only when the stored LockID matches this caller's. Returns True when the
    ''' row was cleared or no row exists, and False when another owner holds it, the update returned
    ''' zero or the read failed, where bRetWert is never set.
    ''' </summary>
    Public Function UnLock(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal MyLockName As COperationLock.eLockName, Optional ByVal UserDefinedLock As String = "", Optional ByVal TooOldInMinutes As Integer = 120) As Boolean
        Dim bRetWert As Boolean

        'CDBCom
        Dim datKomm As New CDbCom_L1

        'Parameter für Unlock
        Dim dblFuncRet As Double
        Dim strCurrLockID As String
        Dim strMyNewLockID As String
        Dim strCurrUser As String
        Dim whereInfoArray As New System.Collections.ArrayList
        Dim Table2Create As New System.Collections.ArrayList
        Dim ParameterInfoArray As New System.Collections.ArrayList
        Dim strLockName As String

        If MyLockName <> COperationLock.eLockName.MRPLINK_ALL Then

            Try

                strCurrLockID = Me.GetLockValue(ProviderNr, ProviderSystemname, constr, MyLockName, UserDefinedLock, m_strColLockID)

                ' An empty LockID means no row, which counts as already released.
                If strCurrLockID <> "" Then

                    'LockID bilden (Eig. Rechnername)
                    strMyNewLockID = Me.BuildLockID(constr)

                    ' Case and surrounding spaces are ignored, as in IsLocked's comparison.
                    If strMyNewLockID.Trim.ToUpper = strCurrLockID.Trim.ToUpper Then

                        Dim strLockNameForUpdate As String

                        If MyLockName = COperationLock.eLockName.MRPLINK_UserDefined Then
                            strLockNameForUpdate = UserDefinedLock
                        Else
                            strLockNameForUpdate = MyLockName.ToString
                        End If

                        'Lock löschen, also für Auftrag zurücksetzen
                        whereInfoArray.Clear()
                        whereInfoArray.Add(m_strLockTable)

                        Table2Create.Clear()
                        Table2Create.Add(m_strLockTable)
                        Table2Create.Add(m_strColLock)
                        Table2Create.Add("'FALSE'")

                        ParameterInfoArray.Clear()
                        ParameterInfoArray.Add(m_strLockTable)
                        ParameterInfoArray.Add(m_strColLockName)
                        ParameterInfoArray.Add("=")
                        ParameterInfoArray.Add("'" & Replace(strLockNameForUpdate, "'", "''") & "'")
                        ' Only Lock is reset; LockID, TimeStamp and UserName keep the last
                        ' holder's values, so GetLastUser still reports that holder and the
                        ' owner's next SetLock matches its own LockID.
                        dblFuncRet = datKomm.UpdateWhere(ProviderNr, ProviderSystemname, constr, whereInfoArray, Table2Create, ParameterInfoArray)

                        If dblFuncRet <> 0 Then
                            bRetWert = True
                        Else
                            bRetWert = False
                        End If
                    Else
                        'Lock hat anderer
                        bRetWert = False
                    End If
                ElseIf strCurrLockID IsNot Nothing Then
                    'Kein Eintrag ... ist also eh "unlocked"
                    bRetWert = True
                End If

            Catch myException As Exception
                MessageBox.Show("Error in UnLock.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        Else
            ' No owner check: ParameterInfoArray holds table, column and 'FALSE' in the position
            ' of the SET list, and Nothing goes where the lock-name condition would be. This
            ' branch has no Try, so an exception from UpdateWhere reaches the caller.
            whereInfoArray.Clear()
            whereInfoArray.Add(m_strLockTable)

            ParameterInfoArray.Clear()
            ParameterInfoArray.Add(m_strLockTable)
            ParameterInfoArray.Add(m_strColLock)
            ParameterInfoArray.Add("'FALSE'")

            dblFuncRet = datKomm.UpdateWhere(ProviderNr, ProviderSystemname, constr, whereInfoArray, ParameterInfoArray, Nothing)

            If dblFuncRet <> 0 Then
                bRetWert = True
            Else
                bRetWert = False
            End If
        End If

        UnLock = bRetWert

    End Function

    ''' <summary>
    ''' Answers whether someone else holds the lock. It starts at True and returns False at the
    ''' first of these: flag cleared or no row, timestamp expired, LockID equal to the caller's. An
    ''' exception leaves True, so a failed check reads as locked and SetLock declines.
    ''' </summary>
    Public Function IsLocked(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal MyLockName As COperationLock.eLockName, Optional ByVal UserDefinedLock As String = "", Optional ByVal TooOldInMinutes As Integer = 120) As Boolean
        Dim bRetWert As Boolean

        'CDBCom
        Dim datKomm As New CDbCom_L1

        'Parameter für Lockprüfung
        Dim strLock As String
        Dim strCurrLockID As String
        Dim strMyNewLockID As String
        Dim bolTimeTooOld As Boolean

        'Parameter initialisieren
        bRetWert = True
        bolTimeTooOld = False

        'Variablen initialisieren
        Try

            strLock = GetLockValue(ProviderNr, ProviderSystemname, constr, MyLockName, UserDefinedLock, m_strColLock)
            ' "" covers a missing row; "0" and FALSE cover the Bit column coming back as text. If
            ' GetLockValue failed it returns Nothing, ToUpper on it raises, and the Catch shows a
            ' second message with the result still True.
            If strLock.ToUpper = "FALSE" Or strLock = "0" Or strLock = "" Then
                bRetWert = False
                Exit Try
            End If

            'Prüfen ob Zeitstempel abgelaufen ist
            bolTimeTooOld = Me.IsTimeTooOld(ProviderNr, ProviderSystemname, constr, MyLockName, UserDefinedLock, TooOldInMinutes)
            ' An expired lock counts as free even with its flag still set, so SetLock's update can
            ' take it over.
            If bolTimeTooOld = True Then
                bRetWert = False
                Exit Try
            End If

            'Current LockID holen
            strCurrLockID = GetLockValue(ProviderNr, ProviderSystemname, constr, MyLockName, UserDefinedLock, m_strColLockID)

            'LockID bilden (Eig. Rechnername)
            strMyNewLockID = Me.BuildLockID(constr)

            'Prüfen ob LockID identisch ist, also eig. gelockter Auftrag
            If strMyNewLockID.Trim.ToUpper = strCurrLockID.Trim.ToUpper Then
                ' The caller's own lock does not block it, which lets SetLock renew it.
                bRetWert = False
                Exit Try
            End If

            'Wenn es bis hier her gekommen ist, gilt der Lock (Objekt gelockt)
            bRetWert = True

        Catch myException As Exception
            MessageBox.Show("Error in IsLocked.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        IsLocked = bRetWert

    End Function

    ''' <summary>
    ''' Returns the stored UserName whether the lock is held, released or expired: "" when there is
    ''' no row, Nothing when the read failed.
    ''' </summary>
    Public Function GetLastUser(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal MyLockName As COperationLock.eLockName, Optional ByVal UserDefinedLock As String = "", Optional ByVal TooOldInMinutes As Integer = 120) As String
        Dim strUserName As String
        Dim bRetWert As Boolean

        'Variablen initialisieren
        bRetWert = True

        'UserName des letzten Locks aus DB lesen
        strUserName = GetLockValue(ProviderNr, ProviderSystemname, constr, MyLockName, UserDefinedLock, m_strColUserName)

        GetLastUser = strUserName

    End Function

    ''' <summary>
    ''' The lock owner is the computer name plus "_" plus the connection string without its
    ''' password, which the shared lock table must not show. The same machine connected to
    ''' another database therefore gets a different ID.
    ''' </summary>
    Private Function BuildLockID(ByVal constr As String) As String
        Dim myRetWert As String

        Try

            ' Example: on a computer named PC1, "Server=S1;Database=D1;Pwd=x;" gives
            ' "PC1_Server=S1;Database=D1;". The pattern drops each Password or Pwd key in any
            ' case, up to and including its semicolon, and keeps the rest as written, so a
            ' differently written connection string to the same database yields a different ID.
            myRetWert = My.Computer.Name & "_" & System.Text.RegularExpressions.Regex.Replace(constr, "(?i)\b(Password|Pwd)\s*=[^;]*;?", "")

        Catch myException As Exception
            ' A Nothing constr makes Regex.Replace throw; the result is then Nothing, and IsLocked
            ' and UnLock fail on its Trim in turn.
            MessageBox.Show("Error in BuildLockID.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        BuildLockID = myRetWert

    End Function

    ''' <summary>
    ''' Reads one column from the row whose LockName matches, through SelectWhereOneResult. The
    ''' return value lets callers tell "no row" ("") from "read failed" (Nothing, since strFuncRet
    ''' is only set once the select returns).
    ''' </summary>
    Private Function GetLockValue(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal MyLockName As COperationLock.eLockName, Optional ByVal UserDefinedLock As String = "", Optional ByVal LockColumn As String = "TimeStamp") As String

        'CDBCom
        Dim datKomm As New CDbCom_L1
        Dim InfoArray As New System.Collections.ArrayList
        Dim ColumnArray As New System.Collections.ArrayList
        Dim ParameterInfoArray As New System.Collections.ArrayList
        Dim strFuncRet As String
        Dim strLockNameForSelect As String

        Try

            If MyLockName = COperationLock.eLockName.MRPLINK_UserDefined Then
                strLockNameForSelect = UserDefinedLock
            Else
                strLockNameForSelect = MyLockName.ToString
            End If

            InfoArray.Add(m_strLockTable)

            ColumnArray.Add(m_strLockTable)
            ColumnArray.Add(LockColumn)

            ParameterInfoArray.Add(m_strLockTable)
            ParameterInfoArray.Add(m_strColLockName)
            ParameterInfoArray.Add("=")
            ' The lock name becomes a quoted SQL literal with single quotes doubled.
            ParameterInfoArray.Add("'" & Replace(strLockNameForSelect, "'", "''") & "'")

            strFuncRet = datKomm.SelectWhereOneResult(ProviderNr, ProviderSystemname, constr, InfoArray, ColumnArray, ParameterInfoArray)

            ' A missing row becomes "", so callers can call string methods on the result.
            If strFuncRet Is Nothing Then strFuncRet = ""

        Catch myException As Exception
            MessageBox.Show("Error in GetLockValue.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        GetLockValue = strFuncRet

    End Function

    ''' <summary>
    ''' DateDiff in minutes counts minute boundaries crossed, not elapsed time: a stamp of 08:30:59
    ''' and a server time of 10:30:00 give 120, so with the default the lock has expired after 119
    ''' minutes and 1 second. Starts from True.
    ''' </summary>
    Private Function IsTimeTooOld(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal MyLockName As COperationLock.eLockName, Optional ByVal UserDefinedLock As String = "", Optional ByVal TooOldInMinutes As Integer = 120) As Boolean
        Dim bRetWert As Boolean

        'CDBCom
        Dim datKomm As New CDbCom_L1

        'Parameter für Lockprüfung
        Dim strLockTimestamp As String
        Dim strCurrTimestamp As String
        Dim lngDateDiff As Long

        'Parameter initialisieren
        bRetWert = True

        'Variablen initialisieren
        Try
            'mit aktueller Serverzeit aus DB abgleichen, um Client Zeitdifferenzen zu eliminieren
            strCurrTimestamp = datKomm.GetCurrentSQLTime()
            strLockTimestamp = GetLockValue(ProviderNr, ProviderSystemname, constr, MyLockName, UserDefinedLock, m_strColTimeStamp)

            'Differenz zwischen Locktimestamp und aktuellem Timestamp bilden
            lngDateDiff = DateDiff(DateInterval.Minute, CDate(strLockTimestamp), CDate(strCurrTimestamp))

            'Prüfen ob zu alt
            If lngDateDiff >= TooOldInMinutes Then
                bRetWert = True
            Else
                bRetWert = False
            End If

        Catch myException As Exception
            ' bRetWert is still True here, so an unreadable stamp counts as expired and IsLocked
            ' then reports a set lock as free.
            MessageBox.Show("Error in IsTimeTooOld.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        IsTimeTooOld = bRetWert

    End Function

End Class
