Imports System.Text                                 'Encode and decode
Imports System.Xml                                  'for readers
Imports System.IO
Imports WindowsApplication1.CSform                  'for formcontrols
Imports WindowsApplication1.CSform.CCommon          'for formcontrols

''' <summary>
''' Reads the items of an RSS file into a table with the columns Title, Link and Description.
''' </summary>
Public Class CRss

    Private _RssFile As String = ""
    ' Empty, with the three columns that ProcessNode fills.
    Private _ValueDT As DataTable = GetItemTable("")
    Private m_dsAllTables As New DataSet
    Private m_arlRss As New ArrayList


#Region "property"
    Public Property RssFile() As String
        Get
            Return _RssFile
        End Get
        Set(ByVal value As String)
            ' Setting the path parses the file at once and replaces ValueDT. A missing file
            ' gives an empty table with the three columns.
            _RssFile = value
            _ValueDT = GetItemTable(_RssFile)
        End Set
    End Property

    Public ReadOnly Property ValueDT() As DataTable
        Get
            Return _ValueDT
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Builds rows from the flat name/value list of ReadDocument. A row is added when an ITEM
    ''' or ITEMS marker is reached, and at the end of the list for the last item, where the title
    ''' and description collected since the last marker are both non-empty; the link may be empty.
    ''' The collected values are cleared at each marker. The values before the first marker are
    ''' the channel's, not an item's, and make no row.
    ''' </summary>
    Private Function GetItemTable(ByVal FullPath As String) As DataTable
        'Returns table with parsed "Items" of rss

        Dim ReadXMLAL As New ArrayList      'I support xml, so I read all xml into an arraylist
        Dim ResTable As New DataTable       'This table I read into later (without bad html-code like hug 'These.Velocity.NET.Skin.Headlines.css' />  </link>  </rss>)
        ReadXMLAL = ReadDocument(FullPath)

        'Add columns
        ResTable.Columns.Add("Title")
        ResTable.Columns.Add("Link")
        ResTable.Columns.Add("Description")


        Dim CountInt As Integer = ReadXMLAL.Count
        Dim i As Integer            'Counter1
        Dim j As Integer            'Counter2
        Dim tempstring As String    'To search by ToUpper
        Dim tempstring0 As String
        Dim tempstring1 As String
        Dim tempstring2 As String
        Dim tempstring3 As String

        tempstring1 = ""
        tempstring2 = ""
        tempstring3 = ""

        Dim NewRow As DataRow       'Define without datarow
        Dim blnInItem As Boolean = False
        ' Entries come in pairs, so j walks the names and j + 1 is the value. Stopping at
        ' CountInt - 2 keeps j + 1 in range.
        For j = 0 To CountInt - 2 Step 2    'Per row, I have 2 entries: name/value.
            NewRow = ResTable.NewRow
            tempstring = ReadXMLAL.Item(j).ToString
            Select Case tempstring.ToUpper
                Case "ITEM", "ITEMS"
                    If blnInItem And Not tempstring1 = "" And Not tempstring2 = "" Then
                        NewRow.Item("Title") = tempstring1
                        NewRow.Item("Description") = tempstring2
                        NewRow.Item("Link") = tempstring3
                        ResTable.Rows.Add(NewRow)
                    End If

                    tempstring1 = ""
                    tempstring2 = ""
                    tempstring3 = ""
                    blnInItem = True
                Case "TITLE"
                    ' A later TITLE value overwrites an earlier one, so of several text or
                    ' CDATA parts only the last is kept.
                    tempstring1 = ReadXMLAL.Item(j + 1).ToString
                Case "DESCRIPTION"
                    tempstring2 = ReadXMLAL.Item(j + 1).ToString
                Case "LINK"
                    tempstring3 = ReadXMLAL.Item(j + 1).ToString
            End Select

        Next j
        If blnInItem And Not tempstring1 = "" And Not tempstring2 = "" Then ResTable.Rows.Add(tempstring1, tempstring3, tempstring2)

        Return ResTable

    End Function


    ''' <summary>
    ''' Returns a flat list of pairs: the element name and text for every text or CDATA node,
    ''' plus the pair (name, "") for each ITEM or ITEMS element as a marker. Text is paired with
    ''' the last element started, not necessarily its own parent. A missing file gives an empty
    ''' list. A parse error ends reading silently and keeps what was read so far.
    ''' </summary>
    Public Function ReadDocument(ByVal FullPath As String) As ArrayList
        'Alternative solution, reads all xml-data to Arraylist (names, values, names, values,...)

        Dim ResultAL As New ArrayList   'Return cooked 
        Dim Encode1252 As Encoding = Encoding.GetEncoding(1252) 'ISO-8859-1
        Dim ValueString As String
        Dim NameString As String

        If File.Exists(FullPath) Then
            ' The StreamReader decodes the file as code page 1252 before the XML parser sees
            ' it.
            Dim sr As New StreamReader(FullPath, Encode1252)
            Dim reader As Xml.XmlReader = New Xml.XmlTextReader(FullPath, sr)
            CType(reader, Xml.XmlTextReader).XmlResolver = Nothing     'No external entities

            Try
                While reader.Read()

                    Select Case reader.NodeType
                        Case Xml.XmlNodeType.Element ' The node is an element.
                            Try
                                NameString = reader.Name
                            Catch ex As Exception

                            End Try

                            Select Case NameString.ToUpper
                                Case "ITEM", "ITEMS"
                                    ResultAL.Add(NameString)
                                    ' Markers are added as pairs too, because GetItemTable
                                    ' steps through the list two entries at a time.
                                    ResultAL.Add("")
                                Case Else

                            End Select

                            If reader.AttributeCount > 0 Then
                                While reader.MoveToNextAttribute()
                                    'Haben doch keine attribute ;-)
                                End While
                            End If

                        Case Xml.XmlNodeType.Text ' The node is an text.
                            ValueString = reader.Value()
                            ResultAL.Add(NameString)
                            ResultAL.Add(ValueString)
                        Case Xml.XmlNodeType.CDATA
                            ValueString = reader.Value()
                            ResultAL.Add(NameString)
                            ResultAL.Add(ValueString)
                    End Select
                End While
            Catch ex As Exception
            End Try
            reader.Close()
        End If
        Return ResultAL
    End Function




    ''' <summary>
    ''' Errors go to the console only; nothing is shown or thrown.
    ''' </summary>
    Public Sub GetFeed(ByVal FullPath As String)
        Try
            ' Create an XPathDocument that points to the RSS feed.
            Dim dataset As New Xml.XPath.XPathDocument(FullPath)
            Dim node As Xml.XPath.XPathNavigator = dataset.CreateNavigator()

            ' Get an XPathNodeIterator of all item nodes.
            Dim xpath As String = "rss/channel/item"
            Dim nodes As Xml.XPath.XPathNodeIterator
            nodes = node.Select(xpath)

            ' Loop over the "Item" nodes.
            While nodes.MoveNext()
                ProcessNode(nodes.Current)
            End While

        Catch ex As Exception
            ' Display an error message if the XML source is not a valid RSS feed.
            Console.WriteLine(ex.Message.ToString())
        End Try

    End Sub

#Region " 5 "
    ''' <summary>
    ''' Collects the values of descendant elements whose names match the strings below, compared
    ''' without regard to case. A later match overwrites an earlier one.
    ''' </summary>
    Public Sub ProcessNode(ByVal lstNav As Xml.XPath.XPathNavigator)
        ' Create a Navigator object using the current node (lstNav)
        ' and iterate over all of its Element child nodes.

        ' Get the element child nodes and insert into DataRow.
        Dim Temptitle As String = ""
        Dim Templink As String = ""
        Dim Tempdescr As String = ""
        Dim tempTitlestring As String = "Title"
        Dim templinkstring As String = "Link"
        Dim tempdescrstring As String = "Description"

        ' False leaves the item node itself out of the descendants.
        Dim Node As Xml.XPath.XPathNodeIterator = lstNav.SelectDescendants(Xml.XPath.XPathNodeType.Element, False)

        While Node.MoveNext()
            Dim NodeName As String = Node.Current.Name
            If NodeName.ToUpper = tempTitlestring.ToUpper Then
                Temptitle = Node.Current.Value
            End If
            If NodeName.ToUpper = templinkstring.ToUpper Then
                Templink = Node.Current.Value
            End If
            If NodeName.ToUpper = tempdescrstring.ToUpper Then
                Tempdescr = Node.Current.Value
            End If
        End While


        'Delete wrong entries since feed is webserver which loses its brain from time to time!
        If Templink.Length > 10 And Temptitle.Length > 10 Then
            Dim NewRow As DataRow = _ValueDT.NewRow()
            NewRow.Item(tempTitlestring) = Temptitle
            NewRow.Item(templinkstring) = Templink
            NewRow.Item(tempdescrstring) = Tempdescr
            _ValueDT.Rows.Add(NewRow)
        End If

    End Sub
#End Region

End Class
