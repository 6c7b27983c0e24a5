' Converts a parts library text file into eight temporary CSV tables and returns a list that pairs
' each table name with its CSV file name. LibToCsv loads the file as a list of lines. Every line
' before the first line starting with '.' becomes a root-table row. After that, each line is
' classified by its leading character: part header, component, '*' attribute, '$ % ~ @' attribute,
' '/' signal name, symbol or pin position. Each row is a list of alternating column names and
' values, and it is passed to WritePartsCSVLine together with that table's column list. Attribute
' rows are held back until the next header or '.END', so they can be repeated for every part name
' that shares one definition. Collected names, the pending symbol, per-part sub-indices and
' several flags carry over from line to line in local variables, so the lines must be processed in
' file order.
Partial Public Class CCadstarCom
    Private Function LibToCsv(ByVal Path As String, ByVal LibName As String, ByVal PathID As String, _
                              ByVal OldAttributes As System.Collections.ArrayList, _
                              ByVal NewAttributes As System.Collections.ArrayList, _
                              ByVal Signames As System.Collections.ArrayList) As System.Collections.ArrayList
        ' ImportLib is used only to load the library file into an ArrayList of lines, read as ANSI
        ' through TextFileToArraylist.
        Dim ImportLib As New CString
        Dim ExternalFileLine As String
        Dim ExternalFileLineDes As String
        Dim ExternalFile As System.Collections.ArrayList
        ' isComponent becomes True right after a part header. While it holds, the next line that
        ' does not start with $, %, ~ or @ is read as the component line. A header that directly
        ' follows another header adds its name to CellsPartsName instead of starting a new list.
        Dim isComponent As Boolean
        ' isMapping tells whether the current symbol (ImportFileSym/ImportFileAlterSym) has
        ' already produced mapping rows. False means a symbol line is pending and still owes a row
        ' without a pin position.
        Dim isMapping As Boolean
        Dim isPartname As Boolean
        Dim thisLineType As eLineType
        Dim isMultiline As Boolean
        ' isFirstPart stays True until the first part header. That header writes the opening rows
        ' of the four attribute tables instead of flushing a previous definition.
        Dim isFirstPart As Boolean
        Dim isDebug As Boolean
        ' These hold the before and after values of the most recent symbol line. They start as
        ' Nothing and are copied into every mapping row until the next symbol line replaces them.
        Dim ImportFileAlterSym, ImportFileSym As String
        Dim rgbcolor, colorstring As String
        ' CellsPartsName collects the names of consecutive header lines. Every attribute, signal,
        ' symbol and pin row of the following definition is written once for each name in it.
        Dim CellsPartsName As System.Collections.ArrayList
        Dim CellsPartsAll As System.Collections.ArrayList
        Dim Cells_Parts_AttProps As System.Collections.ArrayList
        Dim CellsParts As System.Collections.ArrayList
        Dim Cells_Parts_sym As System.Collections.ArrayList
        Dim CellsPartsOld As System.Collections.ArrayList
        Dim CellsPartsOldS As System.Collections.ArrayList
        Dim CellsPartsNew As System.Collections.ArrayList
        Dim CellsPartsNeuS As System.Collections.ArrayList
        Dim CellsPartsSternS As System.Collections.ArrayList
        Dim CellsPartsRoot As System.Collections.ArrayList
        Dim Cells_PartsNeu As System.Collections.ArrayList
        Dim Cells_Parts_Sterns As System.Collections.ArrayList
        Dim CellsMap As System.Collections.ArrayList
        Dim CellsPartsSternSym As System.Collections.ArrayList
        Dim Cells_Parts As System.Collections.ArrayList
        Dim Cells_PartsOld As System.Collections.ArrayList
        Dim Cells_PartsOldS As System.Collections.ArrayList
        Dim Cells_PartsRoot As System.Collections.ArrayList
        Dim Cells_PartsNew As System.Collections.ArrayList
        Dim Cells_PartsPropS As System.Collections.ArrayList
        Dim Cells_PartsCon As System.Collections.ArrayList
        Dim Cells_Map As System.Collections.ArrayList
        Dim Cells_PartsProp As System.Collections.ArrayList
        Dim MapExist As Boolean
        Dim ImportExist As Boolean
        Dim isOldAttribute_Symbole As Boolean
        Dim count_parts, count_lines, attr_count, count_Attr, i, j As Integer
        Dim count_Parts_s, count_Parts_Old, count_Parts_Sym, count_Parts_Neu, count_Names As Integer
        Dim relation_sub_index, relation_sub_index_pne, relation_sub_index_S, relation_sub_index_sym As Integer
        Dim relation_sub_index_S_pne, relation_sub_index_S_Sym, count_parts_root As Integer
        Dim FirstIndex, SecondIndex, semicolonIndex As Integer
        Dim FileImportLib As Integer
        Dim TimeSpan1 As CTimeSpan
        Dim myELineType As eLineType
        Dim str_symbole As String
        Dim str_altsymbole As String
        Dim str_pinnumpos As String
        Dim strPartname, strPartnumber, strDescription, strVersionCon As String
        Dim tmpValueBefore, tmpValueAfter As String
        Dim tmpSkip As String
        Dim dummyString As String = ""
        ' tmpMostFKChildID is the node name set by the latest '+' root line. It becomes the
        ' RootNode of every following root line until another '+' line replaces it, and it is
        ' empty before the first such line.
        Dim tmpMostFKChildID As String = ""
        Dim tmpMostFKValue As String
        ' Lists named like Cells_Parts, Cells_Map or Cells_PartsOld are passed as a table's column
        ' list. CellsParts, CellsMap, CellsPartsOld and the like hold rows of alternating column
        ' name and value. Cells_PartsProp is a scratch row reused by the flushes.
        ExternalFile = New System.Collections.ArrayList
        CellsPartsName = New System.Collections.ArrayList
        CellsPartsAll = New System.Collections.ArrayList
        Cells_Parts_AttProps = New System.Collections.ArrayList
        CellsParts = New System.Collections.ArrayList
        Cells_Parts_sym = New System.Collections.ArrayList
        CellsPartsOld = New System.Collections.ArrayList
        CellsPartsOldS = New System.Collections.ArrayList
        CellsPartsNew = New System.Collections.ArrayList
        CellsPartsNeuS = New System.Collections.ArrayList
        CellsPartsSternS = New System.Collections.ArrayList
        CellsPartsRoot = New System.Collections.ArrayList
        Cells_PartsNeu = New System.Collections.ArrayList
        Cells_Parts_Sterns = New System.Collections.ArrayList
        CellsMap = New System.Collections.ArrayList
        CellsPartsSternSym = New System.Collections.ArrayList
        Cells_Parts = New System.Collections.ArrayList
        Cells_PartsOld = New System.Collections.ArrayList
        Cells_PartsOldS = New System.Collections.ArrayList
        Cells_PartsRoot = New System.Collections.ArrayList
        Cells_PartsNew = New System.Collections.ArrayList
        Cells_PartsPropS = New System.Collections.ArrayList
        Cells_PartsCon = New System.Collections.ArrayList
        Cells_Map = New System.Collections.ArrayList
        Cells_PartsProp = New System.Collections.ArrayList
        MapExist = False
        ImportExist = False
        isMultiline = False
        isFirstPart = True
        count_parts = 0
        relation_sub_index_S_Sym = 0
        relation_sub_index = 0
        relation_sub_index_S_pne = 0
        relation_sub_index_pne = 0
        relation_sub_index_S = 0
        relation_sub_index_sym = 0
        count_parts_root = 0
        ' Progress and error lines go through TimeSpan1 into Report_libtocsv.csv in the temp
        ' folder. The per-line isDebug entries appear only when isDebug is True, and the loop sets
        ' it to False.
        TimeSpan1 = New CTimeSpan
        TimeSpan1.Filename = "Report_libtocsv.csv"   '-- implementTS
        TimeSpan1.Path = _TempFolder
        TimeSpan1.StartTimer()
        TimeSpan1.WriteReportLine("Start Lib to csv")
        Try
            FileImportLib = 1
            ' The backslash is appended only when missing, so 'Lib' and 'Lib\' give the same full
            ' file name.
            If Not Path.EndsWith("\") Then Path = Path & "\"
            ExternalFileLine = Path & LibName
            If System.IO.File.Exists(ExternalFileLine) Then
                ExternalFile = ImportLib.TextFileToArraylist(ExternalFileLine, CString.eCharacterFormat.ANSI)
            Else
                ' A missing file leaves through Exit Function before any temp CSV is touched, so
                ' the caller gets Nothing. An exception inside the Try instead reaches the Return
                ' below with CellsPartsAll.
                ExternalFile.Clear()
                ExternalFile.Add("")
                TimeSpan1.WriteReportLine("ERROR in LibToCsv. Cannot find '" & ExternalFileLine & "'.")
                MessageBox.Show("Cannot find '" & ExternalFileLine & "'.")
                Exit Function
            End If
            '-----------------------------------------
            'Vorher ImportPart-Dateien löschen
            System.IO.File.Delete(_TempFolder & "_ImportParts.csv")
            ' File.Delete does nothing when a file is absent, so these calls need no existence
            ' checks. A missing _TempFolder directory raises an exception that ends in the Catch
            ' at the bottom.
            System.IO.File.Delete(_TempFolder & "_ImportPartsOldAttributesSym.csv")
            System.IO.File.Delete(_TempFolder & "_ImportPartsOldAttributes.csv")
            System.IO.File.Delete(_TempFolder & "_ImportPartsNewAttributes.csv")
            System.IO.File.Delete(_TempFolder & "_ImportPartsSignames.csv")
            System.IO.File.Delete(_TempFolder & "_ImportPartsMapping.csv")
            System.IO.File.Delete(_TempFolder & "_ImportPartsNewAttributesProp.csv")
            System.IO.File.Delete(_TempFolder & "_ImportPartsRoot.csv")

            'HAuptpartstabelle
            ' "_ImportParts.csv"
            Cells_Parts.Add(m_strColSubIndex) 'HAuptrelationindex
            ' _ImportParts.csv has eight columns. Component and AlterComponent receive values only
            ' when a component line follows the header.
            Cells_Parts.Add(m_strColPartName) 'Partname
            Cells_Parts.Add(m_strFKColFile_Infos) 'Fremdschlüssel
            Cells_Parts.Add(m_strColPartNumber) 'Partnumber
            Cells_Parts.Add(m_strColDescription) 'Description
            Cells_Parts.Add(m_strColComponent) 'Component
            Cells_Parts.Add(m_strColAlterComponent) 'AlterComponent
            Cells_Parts.Add(m_strColVersionControl) 'Versioncontrol

            'bräuchte doppelt
            CellsParts.Add(m_strColSubIndex)
            ' The row form pairs each column name with itself. The first part header passes this
            ' list to WritePartsCSVLine, so the first row handed over for _ImportParts.csv carries
            ' the column names as values.
            CellsParts.Add(m_strColSubIndex)
            CellsParts.Add(m_strColPartName)
            CellsParts.Add(m_strColPartName)
            CellsParts.Add(m_strFKColFile_Infos)
            CellsParts.Add(m_strFKColFile_Infos)
            CellsParts.Add(m_strColPartNumber)
            CellsParts.Add(m_strColPartNumber)
            CellsParts.Add(m_strColDescription)
            CellsParts.Add(m_strColDescription)
            CellsParts.Add(m_strColComponent)
            CellsParts.Add(m_strColComponent)
            CellsParts.Add(m_strColAlterComponent)
            CellsParts.Add(m_strColAlterComponent)
            CellsParts.Add(m_strColVersionControl)
            CellsParts.Add(m_strColVersionControl)

            '_ImportPartsOldAttributesSym.csv
            Cells_PartsOldS.Add(m_strColSubIndex) 'HAuptrelationindex
            Cells_PartsOldS.Add(m_strColPartName) 'Partname
            Cells_PartsOldS.Add(m_strFKColFile_Infos)
            Cells_PartsOldS.Add(m_strColSym)
            Cells_PartsOldS.Add(m_strColExt)
            Cells_PartsOldS.Add(m_strColInt)

            'bräuchte doppelt
            CellsPartsOldS.Add(m_strColSubIndex)
            ' The same name-with-itself start is used for each table below. Each such list is the
            ' first row passed for its file, whenever that file is written at all.
            CellsPartsOldS.Add(m_strColSubIndex)
            CellsPartsOldS.Add(m_strColPartName)
            CellsPartsOldS.Add(m_strColPartName)
            CellsPartsOldS.Add(m_strFKColFile_Infos)
            CellsPartsOldS.Add(m_strFKColFile_Infos)
            CellsPartsOldS.Add(m_strColSym)
            CellsPartsOldS.Add(m_strColSym)
            CellsPartsOldS.Add(m_strColExt)
            CellsPartsOldS.Add(m_strColExt)
            CellsPartsOldS.Add(m_strColInt)
            CellsPartsOldS.Add(m_strColInt)

            'Mappingtabelle
            'def _ImportPartsMapping
            Cells_Map.Add(m_strColSubIndex)
            Cells_Map.Add(m_strColPartName)
            Cells_Map.Add(m_strFKColFile_Infos)
            Cells_Map.Add(m_strColSymbole)
            Cells_Map.Add(m_strColAlterSymbole)
            Cells_Map.Add(m_strColPinnumPos)

            ' The first header writes CellsMap through its Not isMapping branch. The name loop
            ' there adds nothing because CellsPartsName is still empty, so only these name pairs
            ' go out.
            CellsMap.Add(m_strColSubIndex)
            CellsMap.Add(m_strColSubIndex)
            CellsMap.Add(m_strColPartName)
            CellsMap.Add(m_strColPartName)
            CellsMap.Add(m_strFKColFile_Infos)
            CellsMap.Add(m_strFKColFile_Infos)
            CellsMap.Add(m_strColSymbole)
            CellsMap.Add(m_strColSymbole)
            CellsMap.Add(m_strColAlterSymbole)
            CellsMap.Add(m_strColAlterSymbole)
            CellsMap.Add(m_strColPinnumPos)
            CellsMap.Add(m_strColPinnumPos)

            '_Import altes Attribut Sternchen
            attr_count = OldAttributes.Count
            Cells_PartsOld.Add(m_strColSubIndex)
            CellsPartsOld.Add(m_strColSubIndex)
            CellsPartsOld.Add(m_strColSubIndex)
            Cells_PartsOld.Add(m_strColPartName)
            CellsPartsOld.Add(m_strColPartName)
            CellsPartsOld.Add(m_strColPartName)
            Cells_PartsOld.Add(m_strFKColFile_Infos)
            CellsPartsOld.Add(m_strFKColFile_Infos)
            CellsPartsOld.Add(m_strFKColFile_Infos)
            ' Each attribute name is added once to the column list and twice to the row list,
            ' matching the name-with-itself pattern. An empty OldAttributes leaves only the three
            ' key columns.
            For i = 0 To (attr_count - 1) Step +1
                Cells_PartsOld.Add(OldAttributes.Item(i).ToString)
                CellsPartsOld.Add(OldAttributes.Item(i).ToString)
                CellsPartsOld.Add(OldAttributes.Item(i).ToString)
            Next

            'Cells_PartsNew für importPartsnewattribute
            attr_count = NewAttributes.Count
            Cells_PartsNew.Add(m_strColSubIndex)
            CellsPartsNew.Add(m_strColSubIndex)
            CellsPartsNew.Add(m_strColSubIndex)
            Cells_PartsNew.Add(m_strColPartName)
            CellsPartsNew.Add(m_strColPartName)
            CellsPartsNew.Add(m_strColPartName)
            Cells_PartsNew.Add(m_strFKColFile_Infos)
            CellsPartsNew.Add(m_strFKColFile_Infos)
            CellsPartsNew.Add(m_strFKColFile_Infos)
            For i = 0 To (attr_count - 1) Step +1
                Cells_PartsNew.Add(NewAttributes.Item(i).ToString)
                CellsPartsNew.Add(NewAttributes.Item(i).ToString)
                CellsPartsNew.Add(NewAttributes.Item(i).ToString)
            Next

            'cells_partsnewS für importPartsnewattributeproperties
            attr_count = NewAttributes.Count
            Cells_PartsPropS.Add(m_strColSubIndex)
            CellsPartsNeuS.Add(m_strColSubIndex)
            CellsPartsNeuS.Add(m_strColSubIndex)
            Cells_PartsPropS.Add(m_strColPartName)
            CellsPartsNeuS.Add(m_strColPartName)
            CellsPartsNeuS.Add(m_strColPartName)
            Cells_PartsPropS.Add(m_strFKColFile_Infos)
            CellsPartsNeuS.Add(m_strFKColFile_Infos)
            CellsPartsNeuS.Add(m_strFKColFile_Infos)
            For i = 0 To (attr_count - 1) Step +1
                Cells_PartsPropS.Add(NewAttributes.Item(i).ToString)
                CellsPartsNeuS.Add(NewAttributes.Item(i).ToString)
                CellsPartsNeuS.Add(NewAttributes.Item(i).ToString)
            Next
            'cells_partssignams für cells_partnames
            attr_count = Signames.Count
            ' The signal-name table has a fixed shape: the three key columns plus ConValue. Each
            ' '/' line later gives one ConValue row for each collected part name.
            Cells_PartsCon.Add(m_strColSubIndex)
            CellsPartsSternS.Add(m_strColSubIndex)
            CellsPartsSternS.Add(m_strColSubIndex)
            Cells_PartsCon.Add(m_strColPartName)
            CellsPartsSternS.Add(m_strColPartName)
            CellsPartsSternS.Add(m_strColPartName)
            Cells_PartsCon.Add(m_strFKColFile_Infos)
            CellsPartsSternS.Add(m_strFKColFile_Infos)
            CellsPartsSternS.Add(m_strFKColFile_Infos)
            Cells_PartsCon.Add(m_strColConValue)
            CellsPartsSternS.Add(m_strColConValue)
            CellsPartsSternS.Add(m_strColConValue)
            'PartsRoot
            Cells_PartsRoot.Add(m_strColSubIndex)
            ' The root table has no part-number key. Its rows hold the running root line number,
            ' the raw line (RootValue), the current '+' node (RootNode) and a derived name in the
            ' PartName column.
            CellsPartsRoot.Add(m_strColSubIndex)
            CellsPartsRoot.Add(m_strColSubIndex)
            Cells_PartsRoot.Add(m_strFKColFile_Infos)
            CellsPartsRoot.Add(m_strFKColFile_Infos)
            CellsPartsRoot.Add(m_strFKColFile_Infos)
            Cells_PartsRoot.Add(m_strColRootValue)
            CellsPartsRoot.Add(m_strColRootValue)
            CellsPartsRoot.Add(m_strColRootValue)
            Cells_PartsRoot.Add(m_strColRootNode)
            CellsPartsRoot.Add(m_strColRootNode)
            CellsPartsRoot.Add(m_strColRootNode)
            Cells_PartsRoot.Add(m_strColPartName)
            CellsPartsRoot.Add(m_strColPartName)
            CellsPartsRoot.Add(m_strColPartName)
            ' The root table's first row is written at once because root rows are written one by
            ' one from the top of the file. The other tables write their first rows at the first
            ' header.
            WritePartsCSVLine(_TempFolder, "_ImportPartsRoot.csv", Cells_PartsRoot, CellsPartsRoot, eTableType.PartsRoot, False) 'stern1

            count_lines = ExternalFile.Count
            isDebug = False
            ' i is also advanced inside the loop when '&' continuation lines are joined, so the
            ' For loop does not visit those lines again.
            For i = 0 To count_lines - 1 Step +1
                If isDebug Then TimeSpan1.WriteReportLine("Zeile lesen:" & i & " von " & count_lines & "")
                ExternalFileLine = ExternalFile.Item(i).ToString
                ' ImportExist switches on at the first line starting with '.' and never switches
                ' back. Every earlier line is a root line and every later one belongs to the part
                ' section.
                If ExternalFileLine.StartsWith(".") Then ImportExist = True
                If ImportExist Then
                    ' '#' lines inside the part section are dropped entirely. '#' lines before it
                    ' still produce a root row with an empty name.
                    If Not ExternalFileLine.StartsWith("#") Then
                        If ExternalFileLine.StartsWith("'") Then
                            'Comments kommentarzeilen ebenfalls verarbeiten
                        End If
                        If ExternalFileLine.StartsWith(".") Then
                            ' The comparison ignores case but covers the whole line, so '.end'
                            ' ends the part section while '.END ' with a trailing space is read as
                            ' another header. Lines after '.END' are still classified and
                            ' processed.
                            If Not ExternalFileLine.ToUpper = ".END" Then
                                thisLineType = eLineType.Partname
                            Else
                                thisLineType = eLineType.LineEND
                            End If
                        ElseIf isComponent And (Not ExternalFileLine.StartsWith("$")) And (Not ExternalFileLine.StartsWith("%")) _
                              And (Not ExternalFileLine.StartsWith("~")) And (Not ExternalFileLine.StartsWith("@")) Then
                            ' This test runs before the '*' and '/' tests. Right after a header,
                            ' any line not starting with $, %, ~ or @, even one starting with '*'
                            ' or '/', is taken as the component line.
                            thisLineType = eLineType.Component
                        ElseIf ExternalFileLine.StartsWith("*") Then
                            'kommen eventuell sternzeilen entweder *SYM *EXT uind *INT bei unverlinkten PartNummern
                            If ExternalFileLine.ToUpper.StartsWith("*SYM") Or ExternalFileLine.ToUpper.StartsWith("*INT") Or ExternalFileLine.ToUpper.StartsWith("*EXT") Then
                                thisLineType = eLineType.OldAttributeSym
                            Else
                                thisLineType = eLineType.OldAttribute
                            End If
                        ElseIf ExternalFileLine.StartsWith("$") Or ExternalFileLine.StartsWith("%") Or ExternalFileLine.StartsWith("~") Or ExternalFileLine.StartsWith("@") Then
                            ' The markers $, %, ~ and @ are accepted both right after a header and
                            ' later, because the component test above excludes them.
                            thisLineType = eLineType.NewAttribute
                        ElseIf ExternalFileLine.StartsWith("/") Then
                            thisLineType = eLineType.Signame
                        ElseIf Not isComponent And (Not ExternalFileLine.StartsWith("$")) And (Not ExternalFileLine.StartsWith("%")) _
                              And (Not ExternalFileLine.StartsWith("~")) And (Not ExternalFileLine.StartsWith("@")) _
                              And (Not ExternalFileLine.StartsWith("/")) Then

                            ' Whatever remains while no component is expected is a symbol line
                            ' unless IsPinnumPos accepts it as a pin position. A blank line also
                            ' lands here, since it matches none of the prefixes.
                            If Not IsPinnumPos(ExternalFileLine) Then
                                thisLineType = eLineType.Symbole
                            Else
                                thisLineType = eLineType.PinnumPos
                            End If
                        Else
                            If System.Diagnostics.Debugger.IsAttached Then Stop
                        End If

                        ' The type is decided from the first physical line before any joining.
                        ' Further lines are appended with CRLF as long as the joined text ends
                        ' with '&', and the '&' characters stay in the text. A last line ending in
                        ' '&' makes Item(i) read past the list, which throws and ends in the
                        ' Catch.
                        Do
                            ' behebt bug #18849 und #18847
                            If ExternalFileLine.EndsWith("&") Then
                                isMultiline = True
                                i = i + 1
                                ExternalFileLine = ExternalFileLine & vbCrLf & ExternalFile.Item(i).ToString
                            Else
                                isMultiline = False
                            End If
                        Loop Until Not isMultiline

                        If isDebug Then TimeSpan1.WriteReportLine("Eintrags-Typ festgestellt: " & thisLineType.ToString)
                        Select Case thisLineType
                            Case eLineType.Partname '0
                                'relation_sub_index ist der Index der Parts_relation, die zum unterschied vom technischen 
                                ' name im mapping ntig ist
                                count_Parts_Sym = CellsPartsName.Count
                                'Terminieren des letzten satzstücks der anzahl die vorhandenen partnamen hat

                                'Erstes durchlaufen sofern neues_part_Attr befüllt und man noch keinen partnamen hat
                                If isFirstPart = False Then
                                    ' For each collected name, this writes the pending new
                                    ' attributes, their markers, the '*' attributes and the *SYM
                                    ' rows of the ending definition, keyed by that name and
                                    ' PathID. Each pending list is cleared inside this loop, and
                                    ' each sub-index advances once per name.
                                    For count_Parts_s = 0 To (count_Parts_Sym - 1) Step +1
                                        Cells_PartsProp.Clear()
                                        Cells_PartsProp.Add(m_strColSubIndex)
                                        ' Both new-attribute tables use relation_sub_index_S_pne,
                                        ' so a value row and its marker row carry the same
                                        ' sub-index.
                                        Cells_PartsProp.Add(relation_sub_index_S_pne)
                                        Cells_PartsProp.Add(m_strColPartName)
                                        Cells_PartsProp.Add(CellsPartsName.Item(count_Parts_s).ToString)
                                        Cells_PartsProp.Add(m_strFKColFile_Infos)
                                        Cells_PartsProp.Add(PathID)
                                        count_Attr = CellsPartsNew.Count
                                        For count_Parts_Old = 0 To (count_Attr - 1) Step +1
                                            Cells_PartsProp.Add(CellsPartsNew.Item(count_Parts_Old).ToString)
                                        Next
                                        WritePartsCSVLine(_TempFolder, "_ImportPartsNewAttributes.csv", Cells_PartsNew, Cells_PartsProp, eTableType.PartsAtt, False)
                                        'Terminieren des letzten satzstücks der anzahl die vorhandenen partnamen
                                        Cells_PartsProp.Clear()
                                        Cells_PartsProp.Add(m_strColSubIndex)
                                        Cells_PartsProp.Add(relation_sub_index_S_pne)
                                        Cells_PartsProp.Add(m_strColPartName)
                                        Cells_PartsProp.Add(CellsPartsName.Item(count_Parts_s).ToString)
                                        Cells_PartsProp.Add(m_strFKColFile_Infos)
                                        Cells_PartsProp.Add(PathID)
                                        count_Attr = CellsPartsNeuS.Count
                                        For count_Parts_Old = 0 To (count_Attr - 1) Step +1
                                            Cells_PartsProp.Add(CellsPartsNeuS.Item(count_Parts_Old).ToString)
                                        Next
                                        WritePartsCSVLine(_TempFolder, "_ImportPartsNewAttributesProp.csv", Cells_PartsPropS, Cells_PartsProp, eTableType.PartsAttProps, False)
                                        CellsPartsNew.Clear() 'geleert
                                        CellsPartsNeuS.Clear()
                                        relation_sub_index_S_pne = relation_sub_index_S_pne + 1

                                        Cells_PartsProp.Clear()
                                        Cells_PartsProp.Add(m_strColSubIndex)
                                        Cells_PartsProp.Add(relation_sub_index)
                                        Cells_PartsProp.Add(m_strColPartName)
                                        Cells_PartsProp.Add(CellsPartsName.Item(count_Parts_s).ToString)
                                        Cells_PartsProp.Add(m_strFKColFile_Infos)
                                        Cells_PartsProp.Add(PathID)
                                        count_Attr = CellsPartsOld.Count
                                        For count_Parts_Old = 0 To (count_Attr - 1) Step +1
                                            Cells_PartsProp.Add(CellsPartsOld.Item(count_Parts_Old).ToString)
                                        Next
                                        WritePartsCSVLine(_TempFolder, "_ImportPartsOldAttributes.csv", Cells_PartsOld, Cells_PartsProp, eTableType.PartsStern, False)
                                        CellsPartsOld.Clear() 'geleert
                                        relation_sub_index = relation_sub_index + 1

                                        Cells_PartsProp.Clear()
                                        count_Attr = CellsPartsOldS.Count
                                        For count_Parts_Old = 0 To (count_Attr - 1) Step +1
                                            Cells_PartsProp.Add(CellsPartsOldS.Item(count_Parts_Old).ToString)
                                        Next
                                        WritePartsCSVLine(_TempFolder, "_ImportPartsOldAttributesSym.csv", Cells_PartsOldS, Cells_PartsProp, eTableType.PartsSternSym, False)
                                        CellsPartsOldS.Clear()    'geleert
                                        relation_sub_index_S_Sym = relation_sub_index_S_Sym + 1
                                    Next
                                Else
                                    'Log "Name vorhanden"
                                    'write part into csv
                                    WritePartsCSVLine(_TempFolder, "_ImportPartsNewAttributes.csv", Cells_PartsNew, CellsPartsNew, eTableType.PartsAtt, False)
                                    WritePartsCSVLine(_TempFolder, "_ImportPartsNewAttributesProp.csv", Cells_PartsPropS, CellsPartsNeuS, eTableType.PartsAttProps, False)
                                    WritePartsCSVLine(_TempFolder, "_ImportPartsOldAttributesSym.csv", Cells_PartsOldS, CellsPartsOldS, eTableType.PartsSternSym, False)
                                    WritePartsCSVLine(_TempFolder, "_ImportPartsOldAttributes.csv", Cells_PartsOld, CellsPartsOld, eTableType.PartsStern, False)

                                    CellsPartsNew.Clear() 'geleert
                                    CellsPartsNeuS.Clear()
                                    CellsPartsOld.Clear() 'geleert
                                    CellsPartsOldS.Clear()
                                    isFirstPart = False
                                End If

                                'Terminieren des Mapping als letztes Mapping 

                                'Neueintrag in Parts.cvs
                                If Not isComponent Then
                                    ' This runs only when the previous line was not another
                                    ' header. A symbol still pending (isMapping False) gets one
                                    ' mapping row per collected name without a pin position. The
                                    ' names are then dropped so the new header starts a fresh
                                    ' list. When a header follows a header, CellsPartsName keeps
                                    ' growing instead.
                                    If Not isMapping Then
                                        count_Parts_Sym = CellsPartsName.Count
                                        'Terminieren des letzten satzstücks der anzahl die vorhandenen partnamen
                                        For count_Parts_s = 0 To (count_Parts_Sym - 1) Step +1
                                            CellsMap.Add(m_strColSubIndex)
                                            CellsMap.Add(relation_sub_index_sym)
                                            CellsMap.Add(m_strColPartName)
                                            CellsMap.Add(CellsPartsName.Item(count_Parts_s).ToString)
                                            CellsMap.Add(m_strFKColFile_Infos)
                                            CellsMap.Add(PathID)
                                            CellsMap.Add(m_strColSymbole)
                                            CellsMap.Add(ImportFileSym)
                                            CellsMap.Add(m_strColAlterSymbole)
                                            CellsMap.Add(ImportFileAlterSym)
                                        Next
                                        WritePartsCSVLine(_TempFolder, "_ImportPartsMapping.csv", Cells_Map, CellsMap, eTableType.PartsMap, False)
                                        isMapping = True

                                    End If

                                    CellsMap.Clear()
                                    CellsPartsName.Clear()
                                End If

                                ' CellsParts holds the previous header's row, with its component
                                ' pair if a component line came, or the name-with-itself row on
                                ' the first header. It is written before being rebuilt, and FK and
                                ' PathID lead every rebuilt row.
                                WritePartsCSVLine(_TempFolder, "_ImportParts.csv", Cells_Parts, CellsParts, eTableType.Parts, False)
                                CellsParts.Clear()
                                CellsParts.Add(m_strFKColFile_Infos)
                                CellsParts.Add(PathID)


                                ' The bracket form applies when '(' is past position 0 and comes
                                ' before the first ';', or when no ';' follows position 0. The
                                ' part number ends at ')', at an earlier ';', or at the line end
                                ' when neither exists. For '.ABC (123) :V1 ;desc', '(' is at 5,
                                ' ')' at 9 and ';' at 15. The name is '.ABC' with its dot kept,
                                ' the number '123', the version 'V1' and the description 'desc'.
                                If (ExternalFileLine.IndexOf("(") > 0) And ((ExternalFileLine.IndexOf("(") < ExternalFileLine.IndexOf(";")) Or (ExternalFileLine.IndexOf(";") < 1)) Then
                                    FirstIndex = ExternalFileLine.IndexOf("(")
                                    SecondIndex = ExternalFileLine.IndexOf(")")
                                    semicolonIndex = ExternalFileLine.IndexOf(";")
                                    If ((semicolonIndex < SecondIndex) And (semicolonIndex > 0)) Then
                                        SecondIndex = semicolonIndex
                                    ElseIf ((SecondIndex < 1) And (semicolonIndex > 0)) Then
                                        SecondIndex = semicolonIndex
                                    ElseIf ((SecondIndex < 1) And (semicolonIndex < 1)) Then
                                        SecondIndex = ExternalFileLine.Length  'rest of the line is the partname, the partnumber is empty
                                    End If
                                    ' The name length is FirstIndex - 1, so the character just
                                    ' before '(' is excluded; in '.ABC (123)' that character is
                                    ' the space.
                                    strPartname = ExternalFileLine.Substring(0, FirstIndex - 1)
                                    strPartname = strPartname.Trim
                                    strPartnumber = ExternalFileLine.Substring(FirstIndex + 1, SecondIndex - FirstIndex - 1)
                                    strPartnumber = strPartnumber.Trim
                                    ' Description and version are searched only after the first
                                    ' ')'. Without a ')', IndexOf gives -1 and the search covers
                                    ' the whole line.
                                    ExternalFileLineDes = ExternalFileLine.Substring(ExternalFileLine.IndexOf(")") + 1)
                                    If ExternalFileLineDes.IndexOf(";") >= 0 Then
                                        FirstIndex = ExternalFileLineDes.IndexOf(";")
                                        strDescription = ExternalFileLineDes.Substring(FirstIndex + 1)
                                        strDescription = strDescription.Trim
                                    Else
                                        strDescription = ""
                                    End If
                                    ' The version is the text after ':' up to the next ';', or to
                                    ' the end of the line when there is no ';'. A ':' that follows
                                    ' the ';' belongs to the description and gives no version.
                                    If (ExternalFileLineDes.IndexOf(":") >= 0) And ((ExternalFileLineDes.IndexOf(":") < ExternalFileLineDes.IndexOf(";")) Or (ExternalFileLineDes.IndexOf(";") < 0)) Then
                                        FirstIndex = ExternalFileLineDes.IndexOf(":")
                                        SecondIndex = ExternalFileLineDes.IndexOf(";")
                                        If SecondIndex < 0 Then
                                            strVersionCon = ExternalFileLineDes.Substring(FirstIndex + 1)
                                        Else
                                            strVersionCon = ExternalFileLineDes.Substring(FirstIndex + 1, SecondIndex - FirstIndex - 1)
                                        End If
                                        strVersionCon = strVersionCon.Trim
                                    Else
                                        strVersionCon = ""
                                    End If
                                Else    'Bug #1853 Wenn Hand Ausgefüllt keine Klammer
                                    ' Without a part number the header is split on ':' and ';'
                                    ' only. '.XYZ :V2 ;text' gives the name '.XYZ', the version
                                    ' 'V2' and the description 'text', and the part number stays
                                    ' empty. Here too the character just before the separator is
                                    ' left out of the name.
                                    If (ExternalFileLine.IndexOf(":") >= 0) And ((ExternalFileLine.IndexOf(":") < ExternalFileLine.IndexOf(";")) Or (ExternalFileLine.IndexOf(";") < 0)) Then
                                        FirstIndex = ExternalFileLine.IndexOf(":")
                                        strPartname = ExternalFileLine.Substring(0, FirstIndex - 1)
                                        strPartname = strPartname.Trim
                                        strPartnumber = ""
                                        If ExternalFileLine.IndexOf(";") >= 0 Then
                                            FirstIndex = ExternalFileLine.IndexOf(";")
                                            strDescription = ExternalFileLine.Substring(FirstIndex + 1)
                                            strDescription = strDescription.Trim
                                        Else
                                            strDescription = ""
                                        End If
                                        If (ExternalFileLine.IndexOf(":") >= 0) And ((ExternalFileLine.IndexOf(":") < ExternalFileLine.IndexOf(";")) Or (ExternalFileLine.IndexOf(";") < 0)) Then
                                            FirstIndex = ExternalFileLine.IndexOf(":")
                                            SecondIndex = ExternalFileLine.IndexOf(";")
                                            If SecondIndex < 0 Then
                                                strVersionCon = ExternalFileLine.Substring(FirstIndex + 1)
                                            Else
                                                strVersionCon = ExternalFileLine.Substring(FirstIndex + 1, SecondIndex - FirstIndex - 1)
                                            End If
                                            strVersionCon = strVersionCon.Trim
                                        Else
                                            strVersionCon = ""
                                        End If
                                    ElseIf ExternalFileLine.IndexOf(";") > 0 Then
                                        ' Only a ';' is present: '.XYZ ;text' gives the name
                                        ' '.XYZ' and the description 'text'.
                                        FirstIndex = ExternalFileLine.IndexOf(";")
                                        strPartname = ExternalFileLine.Substring(0, FirstIndex - 1)
                                        strPartname = strPartname.Trim
                                        strPartnumber = ""
                                        strDescription = ExternalFileLine.Substring(FirstIndex + 1)
                                        strDescription = strDescription.Trim
                                        strVersionCon = ""
                                    Else
                                        strPartname = ExternalFileLine.Trim  'rest of the line is the partname, the other values are empty
                                        strPartnumber = ""
                                        strDescription = ""
                                        strVersionCon = ""
                                    End If
                                End If

                                CellsParts.Add(m_strColSubIndex)
                                ' A part's SubIndex is count_parts, the zero-based count of header
                                ' lines seen so far in the whole file. It is never reset between
                                ' parts.
                                CellsParts.Add(count_parts)
                                CellsParts.Add(m_strColPartName)
                                If strPartname Is Nothing Then strPartname = ""
                                CellsParts.Add(strPartname)
                                CellsParts.Add(m_strColPartNumber)
                                If strPartnumber Is Nothing Then strPartnumber = ""
                                CellsParts.Add(strPartnumber)
                                CellsParts.Add(m_strColDescription)
                                If strDescription Is Nothing Then strDescription = ""
                                CellsParts.Add(strDescription)
                                CellsParts.Add(m_strColVersionControl)
                                If strVersionCon Is Nothing Then strVersionCon = ""
                                CellsParts.Add(strVersionCon)
                                'for parts_relation in new pas change index
                                CellsPartsName.Add(strPartname)
                                count_parts = count_parts + 1
                                ' Each row kind starts again at 0 for the new part.
                                ' relation_sub_index_sym is incremented when a symbol line is
                                ' read, so the first symbol of a part gets 1.
                                relation_sub_index_S_Sym = 0
                                relation_sub_index = 0
                                relation_sub_index_S_pne = 0
                                relation_sub_index_S = 0
                                relation_sub_index_sym = 0
                                MapExist = False
                                ' The next line is then either the component line or another
                                ' header that shares this definition.
                                isComponent = True
                            Case eLineType.Component '1
                                ' Component and AlterComponent come from the before and after
                                ' values that BracketsValue returns for the line. They are
                                ' appended to the current header's row.
                                tmpValueBefore = BracketsValue(ExternalFileLine, eAction.Before).Item(0).ToString
                                tmpValueAfter = BracketsValue(ExternalFileLine, eAction.After).Item(0).ToString
                                CellsParts.Add(m_strColComponent)
                                CellsParts.Add(tmpValueBefore)
                                CellsParts.Add(m_strColAlterComponent)
                                CellsParts.Add(tmpValueAfter)
                                count_Names = CellsPartsName.Count

                                ' With more than one collected name, the loop steps back through
                                ' CellsParts by six, starting six entries from its end, and stores
                                ' the pair in the two entries before each step. With the usual 16
                                ' entries, j is 10 and then 4, so entries 8 and 9 are set, then 2
                                ' and 3.
                                If count_Names > 1 Then

                                    For j = (CellsParts.Count - 6) To (CellsParts.Count - 12) Step -6
                                        CellsParts.Item(j - 1) = tmpValueAfter
                                        CellsParts.Item(j - 2) = tmpValueBefore
                                    Next
                                End If
                                MapExist = False
                                ' Every non-header case clears isComponent, so only the first line
                                ' after a header can be a component line.
                                isComponent = False
                            Case eLineType.OldAttribute '2
                                'nur jeweils den ein und die zweiten Klumerwert adden
                                tmpValueBefore = SpaceValue(ExternalFileLine, eAction.Before, True).Item(0).ToString
                                tmpValueAfter = SpaceValue(ExternalFileLine, eAction.After, True).Item(0).ToString
                                count_Parts_Sym = CellsPartsName.Count
                                CellsPartsOld.Add(tmpValueBefore)
                                CellsPartsOld.Add(tmpValueAfter)
                                MapExist = False
                                isComponent = False
                            Case eLineType.OldAttributeSym '3
                                WritePartsCSVLine(_TempFolder, "_ImportPartsOldAttributesSym.csv", Cells_PartsOldS, CellsPartsOldS, eTableType.PartsSternSym, False)
                                CellsPartsOldS.Clear()
                                tmpValueBefore = SpaceValue(ExternalFileLine, eAction.Before, True).Item(0).ToString
                                tmpValueAfter = SpaceValue(ExternalFileLine, eAction.After, True).Item(0).ToString
                                count_Parts_Sym = CellsPartsName.Count
                                ' Each collected name gets eight entries sharing
                                ' relation_sub_index_S_Sym. The before value sits in the
                                ' column-name slot of the final pair and the after value in its
                                ' value slot.
                                For count_Parts_s = 0 To (count_Parts_Sym - 1) Step +1
                                    CellsPartsOldS.Add(m_strColSubIndex)
                                    CellsPartsOldS.Add(relation_sub_index_S_Sym)
                                    CellsPartsOldS.Add(m_strColPartName)
                                    CellsPartsOldS.Add(CellsPartsName.Item(count_Parts_s).ToString)
                                    CellsPartsOldS.Add(m_strFKColFile_Infos)
                                    CellsPartsOldS.Add(PathID)
                                    CellsPartsOldS.Add(tmpValueBefore)
                                    CellsPartsOldS.Add(tmpValueAfter)
                                Next
                                relation_sub_index_S_Sym = relation_sub_index_S_Sym + 1
                                MapExist = False
                                isComponent = False

                            Case eLineType.NewAttribute '4
                                tmpValueBefore = BracketsValue(ExternalFileLine, eAction.Before).Item(0).ToString
                                ' The marker is the first character, or the first two when the
                                ' second is '!'. A before value of '$!ABC' gives marker '$!' and
                                ' name 'ABC'; '%ABC' gives '%' and 'ABC'.
                                If tmpValueBefore.IndexOf("!") = 1 Then
                                    tmpSkip = tmpValueBefore.Substring(0, 2)
                                    tmpValueBefore = tmpValueBefore.Substring(2)
                                Else
                                    tmpSkip = tmpValueBefore.Substring(0, 1)
                                    tmpValueBefore = tmpValueBefore.Substring(1)
                                End If
                                tmpValueAfter = BracketsValue(ExternalFileLine, eAction.After).Item(0).ToString


                                'Einfügen in neue Attribute
                                count_Parts_Sym = CellsPartsName.Count
                                ' The name/value pair goes to CellsPartsNew and the name/marker
                                ' pair to CellsPartsNeuS. Both wait for the next header or '.END'
                                ' flush.
                                CellsPartsNew.Add(tmpValueBefore)
                                CellsPartsNew.Add(tmpValueAfter)
                                CellsPartsNeuS.Add(tmpValueBefore)
                                CellsPartsNeuS.Add(tmpSkip)
                                MapExist = False
                                isComponent = False

                            Case eLineType.Signame '5
                                ' As with *SYM lines, the previous '/' line's rows go out first.
                                ' The ConValue stored below is the whole line, including the '/'
                                ' and any joined continuation lines.
                                WritePartsCSVLine(_TempFolder, "_ImportPartsSignames.csv", Cells_PartsCon, CellsPartsSternS, eTableType.PartsCon, False)
                                CellsPartsSternS.Clear()
                                tmpValueAfter = ExternalFileLine
                                count_Parts_Sym = CellsPartsName.Count
                                For count_Parts_s = 0 To (count_Parts_Sym - 1) Step +1
                                    CellsPartsSternS.Add(m_strColSubIndex)
                                    CellsPartsSternS.Add(relation_sub_index_S)
                                    CellsPartsSternS.Add(m_strColPartName)
                                    CellsPartsSternS.Add(CellsPartsName.Item(count_Parts_s).ToString)
                                    CellsPartsSternS.Add(m_strFKColFile_Infos)
                                    CellsPartsSternS.Add(PathID)
                                    CellsPartsSternS.Add(m_strColConValue)
                                    CellsPartsSternS.Add(tmpValueAfter)
                                Next
                                relation_sub_index_S = relation_sub_index_S + 1
                                MapExist = False
                                isComponent = False
                            Case eLineType.Symbole '6
                                ' A symbol still pending, one that no pin line followed, is
                                ' written now with its own sub-index and no pin position before
                                ' the new symbol replaces it.
                                If Not isMapping Then
                                    count_Parts_Sym = CellsPartsName.Count
                                    'Terminieren des letzten satzstücks der anzahl die vorhandenen partnamen
                                    For count_Parts_s = 0 To (count_Parts_Sym - 1) Step +1
                                        CellsMap.Add(m_strColSubIndex)
                                        CellsMap.Add(relation_sub_index_sym)
                                        CellsMap.Add(m_strColPartName)
                                        CellsMap.Add(CellsPartsName.Item(count_Parts_s).ToString)
                                        CellsMap.Add(m_strFKColFile_Infos)
                                        CellsMap.Add(PathID)
                                        CellsMap.Add(m_strColSymbole)
                                        CellsMap.Add(ImportFileSym)
                                        CellsMap.Add(m_strColAlterSymbole)
                                        CellsMap.Add(ImportFileAlterSym)
                                    Next
                                    WritePartsCSVLine(_TempFolder, "_ImportPartsMapping.csv", Cells_Map, CellsMap, eTableType.PartsMap, False)
                                    isMapping = True
                                End If

                                CellsMap.Clear()
                                ' The new symbol becomes pending. It is written by a pin line, the
                                ' next symbol line, the next header that follows a non-header
                                ' line, or '.END'.
                                ImportFileSym = BracketsValue(ExternalFileLine, eAction.Before).Item(0).ToString
                                ImportFileAlterSym = BracketsValue(ExternalFileLine, eAction.After).Item(0).ToString
                                relation_sub_index_sym = relation_sub_index_sym + 1
                                isMapping = False
                                MapExist = True
                                isComponent = False
                            Case eLineType.PinnumPos '7
                                ' Each pin line writes one mapping row per collected name with the
                                ' current symbol and this pin position. It then marks the symbol
                                ' as mapped so it is not written again without a pin.
                                str_pinnumpos = BracketsValue(ExternalFileLine, eAction.Before).Item(0).ToString
                                count_Parts_Sym = CellsPartsName.Count
                                'Terminieren des letzten satzstücks der anzahl die vorhandenen partnamen
                                For count_Parts_s = 0 To (count_Parts_Sym - 1) Step +1
                                    CellsMap.Add(m_strColSubIndex)
                                    CellsMap.Add(relation_sub_index_sym)
                                    CellsMap.Add(m_strColPartName)
                                    CellsMap.Add(CellsPartsName.Item(count_Parts_s).ToString)
                                    CellsMap.Add(m_strFKColFile_Infos)
                                    CellsMap.Add(PathID)
                                    CellsMap.Add(m_strColSymbole)
                                    CellsMap.Add(ImportFileSym)
                                    CellsMap.Add(m_strColAlterSymbole)
                                    CellsMap.Add(ImportFileAlterSym)
                                    CellsMap.Add(m_strColPinnumPos)
                                    CellsMap.Add(str_pinnumpos)
                                Next
                                WritePartsCSVLine(_TempFolder, "_ImportPartsMapping.csv", Cells_Map, CellsMap, eTableType.PartsMap, False)
                                CellsMap.Clear()
                                isMapping = True
                                MapExist = False
                                isComponent = False
                            Case eLineType.LineEND '8
                                'Bug #2249 wenn ende wird letzte sterns geschrieben
                                count_Parts_Sym = CellsPartsName.Count

                                ' '.END' repeats the header flush for the last definition but
                                ' skips empty lists. It then writes the last header row, the last
                                ' '/' rows and any pending symbol.
                                If Not isFirstPart Then
                                    For count_Parts_s = 0 To (count_Parts_Sym - 1) Step +1
                                        Cells_PartsProp.Clear()
                                        Cells_PartsProp.Add(m_strColSubIndex)
                                        Cells_PartsProp.Add(relation_sub_index_S_pne)
                                        Cells_PartsProp.Add(m_strColPartName)
                                        Cells_PartsProp.Add(CellsPartsName.Item(count_Parts_s).ToString)
                                        Cells_PartsProp.Add(m_strFKColFile_Infos)
                                        Cells_PartsProp.Add(PathID)
                                        count_Attr = CellsPartsNew.Count
                                        If count_Attr > 0 Then
                                            For count_Parts_Old = 0 To (count_Attr - 1) Step +1
                                                Cells_PartsProp.Add(CellsPartsNew.Item(count_Parts_Old).ToString)
                                            Next
                                            WritePartsCSVLine(_TempFolder, "_ImportPartsNewAttributes.csv", Cells_PartsNew, Cells_PartsProp, eTableType.PartsAtt, False)
                                        End If
                                        'Terminieren des letzten satzstücks der anzahl die vorhandenen partnamen

                                        Cells_PartsProp.Clear()
                                        Cells_PartsProp.Add(m_strColSubIndex)
                                        Cells_PartsProp.Add(relation_sub_index_S_pne)
                                        Cells_PartsProp.Add(m_strColPartName)
                                        Cells_PartsProp.Add(CellsPartsName.Item(count_Parts_s).ToString)
                                        Cells_PartsProp.Add(m_strFKColFile_Infos)
                                        Cells_PartsProp.Add(PathID)
                                        count_Attr = CellsPartsNeuS.Count
                                        If count_Attr > 0 Then
                                            For count_Parts_Old = 0 To (count_Attr - 1) Step +1
                                                Cells_PartsProp.Add(CellsPartsNeuS.Item(count_Parts_Old).ToString)
                                            Next
                                            WritePartsCSVLine(_TempFolder, "_ImportPartsNewAttributesProp.csv", Cells_PartsPropS, Cells_PartsProp, eTableType.PartsAttProps, False)
                                        End If
                                        CellsPartsNew.Clear() 'geleert
                                        CellsPartsNeuS.Clear() 'geleert
                                        relation_sub_index_S_pne = relation_sub_index_S_pne + 1

                                        Cells_PartsProp.Clear()
                                        Cells_PartsProp.Add(m_strColSubIndex)
                                        Cells_PartsProp.Add(relation_sub_index)
                                        Cells_PartsProp.Add(m_strColPartName)
                                        Cells_PartsProp.Add(CellsPartsName.Item(count_Parts_s).ToString)
                                        Cells_PartsProp.Add(m_strFKColFile_Infos)
                                        Cells_PartsProp.Add(PathID)

                                        count_Attr = CellsPartsOld.Count
                                        If count_Attr > 0 Then
                                            For count_Parts_Old = 0 To (count_Attr - 1) Step +1
                                                Cells_PartsProp.Add(CellsPartsOld.Item(count_Parts_Old).ToString)
                                            Next
                                            WritePartsCSVLine(_TempFolder, "_ImportPartsOldAttributes.csv", Cells_PartsOld, Cells_PartsProp, eTableType.PartsStern, False)
                                        End If
                                        CellsPartsOld.Clear() 'geleert
                                        relation_sub_index = relation_sub_index + 1

                                        Cells_PartsProp.Clear()

                                        count_Attr = CellsPartsOldS.Count
                                        If count_Attr > 0 Then
                                            For count_Parts_Old = 0 To (count_Attr - 1) Step +1
                                                Cells_PartsProp.Add(CellsPartsOldS.Item(count_Parts_Old).ToString)
                                            Next
                                            WritePartsCSVLine(_TempFolder, "_ImportPartsOldAttributesSym.csv", Cells_PartsOldS, Cells_PartsProp, eTableType.PartsSternSym, False)
                                        End If
                                        CellsPartsOldS.Clear()    'geleert
                                        relation_sub_index_S_Sym = relation_sub_index_S_Sym + 1
                                    Next
                                End If
                                ' These writes happen even when '.END' is the first part line. In
                                ' that case CellsParts and CellsPartsSternS still hold their
                                ' name-with-itself rows.
                                WritePartsCSVLine(_TempFolder, "_ImportParts.csv", Cells_Parts, CellsParts, eTableType.Parts, False)
                                WritePartsCSVLine(_TempFolder, "_ImportPartsSignames.csv", Cells_PartsCon, CellsPartsSternS, eTableType.PartsCon, False)
                                If Not isMapping Then
                                    count_Parts_Sym = CellsPartsName.Count
                                    'Terminieren des letzten satzstücks der anzahl die vorhandenen partnamen
                                    For count_Parts_s = 0 To (count_Parts_Sym - 1) Step +1
                                        CellsMap.Add(m_strColSubIndex)
                                        CellsMap.Add(relation_sub_index_sym)
                                        CellsMap.Add(m_strColPartName)
                                        CellsMap.Add(CellsPartsName.Item(count_Parts_s).ToString)
                                        CellsMap.Add(m_strFKColFile_Infos)
                                        CellsMap.Add(PathID)
                                        CellsMap.Add(m_strColSymbole)
                                        CellsMap.Add(ImportFileSym)
                                        CellsMap.Add(m_strColAlterSymbole)
                                        CellsMap.Add(ImportFileAlterSym)
                                    Next
                                    WritePartsCSVLine(_TempFolder, "_ImportPartsMapping.csv", Cells_Map, CellsMap, eTableType.PartsMap, False)
                                End If
                                ' Setting isMapping after '.END' keeps a later header from writing
                                ' the same symbol again.
                                isMapping = True
                                CellsMap.Clear()

                        End Select
                    End If
                Else
                    ' Root rows are numbered from 1 in file order, and RootValue keeps the raw
                    ' line. RootNode and PartName are set below.
                    count_parts_root = count_parts_root + 1
                    CellsPartsRoot.Clear()
                    CellsPartsRoot.Add(m_strColSubIndex)
                    CellsPartsRoot.Add(count_parts_root)
                    CellsPartsRoot.Add(m_strFKColFile_Infos)
                    CellsPartsRoot.Add(PathID)
                    CellsPartsRoot.Add(m_strColRootValue)
                    CellsPartsRoot.Add(ExternalFileLine)

                    ' '#' root lines get an empty name but still carry the current
                    ' tmpMostFKChildID as their node.
                    If ExternalFileLine.Trim.StartsWith("#") Then
                        dummyString = ""
                    Else
                        dummyString = ExtractRootValue(ExternalFileLine)
                        ' '+N0' must be tested before the general '+' case, which it also matches.
                        ' It names the tree root after the library file: 'PARTS.LIB' gives
                        ' 'PARTS'. The search ignores case, so only a LibName without '.LIB'
                        ' makes Substring throw.
                        If ExternalFileLine.Trim.StartsWith("+N0") Then
                            Dim parentnode As String
                            parentnode = LibName
                            parentnode = parentnode.Substring(0, parentnode.IndexOf(".LIB", StringComparison.OrdinalIgnoreCase))
                            tmpMostFKChildID = parentnode
                            dummyString = parentnode
                        Else
                            If ExternalFileLine.Trim.StartsWith("+") Then
                                ' A '+' line names a new node. Its extracted value becomes both
                                ' its own RootNode and the node of the lines after it.
                                tmpMostFKChildID = dummyString
                            Else
                                ' Other root lines get a leading '.', the same prefix that part
                                ' names keep from their header lines, and they hang under the
                                ' latest '+' node.
                                dummyString = "." & dummyString
                            End If
                        End If
                    End If

                    CellsPartsRoot.Add(m_strColRootNode)
                    CellsPartsRoot.Add(tmpMostFKChildID)
                    CellsPartsRoot.Add(m_strColPartName)
                    CellsPartsRoot.Add(dummyString)

                    ' Each root line is written at once; nothing from the root section is held
                    ' back.
                    WritePartsCSVLine(_TempFolder, "_ImportPartsRoot.csv", Cells_PartsRoot, CellsPartsRoot, eTableType.PartsRoot, False)

                End If

                If isDebug Then TimeSpan1.WriteReportLine("(Weg geschrieben) Line fertig und in STr-VAriable geschrieben")

            Next i
            count_Parts_Neu = m_arlParts_Att.Count 'unnütz
            ' Each member stores the column count of one table's column list. With two
            ' OldAttributes, m_intParts_SternC is 5, and Cells_Parts and Cells_PartsRoot always
            ' give 8 and 5.
            m_intPartsC = Cells_Parts.Count     'Variablen werden für SendImportErrorlog() gebraucht, die ist global
            m_intParts_AttC = Cells_PartsNew.Count
            m_intParts_Att_PropsC = Cells_PartsPropS.Count
            m_intParts_ConC = Cells_PartsCon.Count
            m_intParts_MapC = Cells_Map.Count
            m_intParts_SternC = Cells_PartsOld.Count
            m_intParts_SternSymC = Cells_PartsOldS.Count
            m_intParts_RootC = Cells_PartsRoot.Count
            TimeSpan1.WriteReportLine("Start NEU Weg geschrieben")
            ' This is the only call with an empty file name and True as its last argument. It runs
            ' once, after every row has been passed on.
            WritePartsCSVLine(_TempFolder, "", Cells_PartsRoot, CellsPartsRoot, eTableType.Parts, True) 'stern1
            TimeSpan1.WriteReportLine("Ende NEU Weg geschrieben")
            'array erstellen die alle APIs beinhaltet

            CellsPartsAll.Add(m_strTabParts)
            ' The result lists eight pairs in this order: a table name followed by the CSV file
            ' written for it.
            CellsPartsAll.Add("_ImportParts.csv")

            CellsPartsAll.Add(m_strTabParts_Stern)
            CellsPartsAll.Add("_ImportPartsOldAttributes.csv")

            CellsPartsAll.Add(m_strTabParts_SternSym)
            CellsPartsAll.Add("_ImportPartsOldAttributesSym.csv")

            CellsPartsAll.Add(m_strTabParts_Att)
            CellsPartsAll.Add("_ImportPartsNewAttributes.csv")

            CellsPartsAll.Add(m_strTabParts_Att_Props)
            CellsPartsAll.Add("_ImportPartsNewAttributesProp.csv")

            CellsPartsAll.Add(m_strTabParts_Con)
            CellsPartsAll.Add("_ImportPartsSignames.csv")

            CellsPartsAll.Add(m_strTabParts_Map)
            CellsPartsAll.Add("_ImportPartsMapping.csv")

            CellsPartsAll.Add(m_strTabParts_Root)
            CellsPartsAll.Add("_ImportPartsRoot.csv")

        Catch ex As Exception
            ' Any exception in reading, parsing or writing is shown in a message box and not
            ' rethrown. CSV files already written stay in _TempFolder. An exception before the
            ' table list is built returns it empty.
            MessageBox.Show(ex.ToString, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CellsPartsAll
    End Function

End Class
