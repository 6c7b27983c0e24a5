Imports System.Xml
Imports WindowsApplication1.CSform
Imports System.IO
Imports System.Text
Imports System.Data.Odbc
Imports System.Xml.Schema
Imports System.Xml.Xsl

''' <summary>
''' Builds an XML report from data tables and writes the matching XSL stylesheet, so a browser
''' shows the report as an HTML page.
''' </summary>
Public Class CReport

#Region " Methods "

    ''' <summary>
    ''' Writes the given tables into one XML file named ReportFileName in FilePath. RootTag is
    ''' the root element, and the file links to the stylesheet. Tables passed as Nothing are
    ''' left out. Errors are shown in a message box, not thrown.
    ''' </summary>
    Public Function WriteXMLReport(ByVal TableHead As DataTable, ByVal TableValue As System.Data.DataTable, ByVal Properties As DataTable, ByVal FilePath As String, Optional ByVal ReportFileName As String = "Report.xml", Optional ByVal StylesheetFileName As String = "ReportStyle.xsl", Optional ByVal RootTag As String = "Report") As Boolean

        Dim DS As New DataSet()
        Dim Values As New ArrayList()
        Dim Columns As New ArrayList()
        Dim CDBC1 As New CDbCom_L1
        Dim ReportPath As String
        Dim writer As Xml.XmlWriter
        Dim WriteReturn As Boolean
        Dim transform As New System.Xml.Xsl.XslTransform()
        Dim settings As New XmlWriterSettings()
        Dim StyleFullPath As String

        ' Appends a backslash so the file name can be joined to the path, e.g. "C:\Out" gives
        ' "C:\Out\Report.xml".
        If FilePath.EndsWith("\") Then
        Else
            FilePath = FilePath & "\"
        End If

        'Path to report and stylesheet are the same
        ReportPath = FilePath & ReportFileName

        'Preparation of writer and xml-document
        settings.Indent = True
        settings.IndentChars = ("   ")
        ' The writer is created outside the Try, so a failure to create the report file
        ' reaches the caller instead of the message box. An existing file of the same name is
        ' overwritten.
        writer = Xml.XmlWriter.Create(ReportPath, settings)

        Try

            'Give tables names and add them
            If TableHead Is Nothing Then
            Else
                ' These table names become the element names that WriteXml writes for each
                ' row. The stylesheet from WriteXSLStyleSheet selects "TableValue" and
                ' "Properties" by exactly these names. Renaming changes the caller's table.
                ' DataSet.Tables.Add throws if the table already belongs to another DataSet,
                ' and the Catch below reports that.
                TableHead.TableName = "TableHead"
                DS.Tables.Add(TableHead)
            End If

            If TableValue Is Nothing Then
            Else
                TableValue.TableName = "TableValue"
                DS.Tables.Add(TableValue)
            End If

            If Properties Is Nothing Then
            Else
                Properties.TableName = "Properties"
                DS.Tables.Add(Properties)
            End If

            '**************************************************************************************
            'Add Root-Element (in my case "Report") to the document
            DS.DataSetName = RootTag
            ' The processing instruction has to come before the root element, so it is written
            ' before WriteXml. The href is the bare file name, so the browser looks for the
            ' stylesheet next to the report. For example, "ReportStyle.xsl" gives
            ' type="text/xsl" href="ReportStyle.xsl". An empty name writes no instruction.
            If StylesheetFileName = "" Then
            Else
                StyleFullPath = "type=""text/xsl"" href=""" & StylesheetFileName & """"
                writer.WriteProcessingInstruction("xml-stylesheet", StyleFullPath)
            End If
            ' WriteXml uses DataSetName as the root element, which the stylesheet template
            ' matches.
            DS.WriteXml(writer)
            writer.Close()
            WriteXMLReport = True

        Catch ex As Exception
            'Show exception if it fails
            MessageBox.Show(ex.ToString)
            ' Closing here releases the file, but whatever was written before the error stays
            ' as incomplete XML.
            writer.Close()
        Finally
            ' Detaches the caller's tables so they can be added to another DataSet later.
            DS.Tables.Clear()
        End Try

    End Function

    ''' <summary>
    ''' Builds the single-row table that WriteXMLReport writes under "Properties". Its column
    ''' names become element names, so they are the values to pass as Properties to
    ''' WriteXSLStyleSheet.
    ''' </summary>
    Public Function GetReportPropertyTable() As DataTable

        Dim PropertiesT As New DataTable
        Dim Row As DataRow
        Dim CDBC1 As New CDbCom_L1

        'Define "properties" which are shown at the buttom of the report
        'You will be able to sort, select and search by these defined values
        PropertiesT.Columns.Add("CreatedBy")
        PropertiesT.Columns.Add("ExportTimeSql")
        PropertiesT.Columns.Add("ExportTimeLocal")
        Row = PropertiesT.NewRow()

        ' Items are filled by position, so they must follow the order of the Columns.Add calls
        ' above: CreatedBy, ExportTimeSql, ExportTimeLocal.
        Row.Item(0) = CDBC1.CurrentUser(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)
        Row.Item(1) = CDBC1.GetCurrentSQLTime()
        ' Local time as text in the current culture's format, next to the database time from
        ' the line above.
        Row.Item(2) = Now.ToString
        PropertiesT.Rows.Add(Row)
        PropertiesT.TableName = "Properties"
        Return PropertiesT

    End Function

    ''' <summary>
    ''' Writes an XSLT 1.0 stylesheet, encoded as ISO-8859-1, with one template that turns the
    ''' report from WriteXMLReport into an HTML page. The page holds the title, an optional logo
    ''' and background, one line per entry of Properties, then a table with a header row and one
    ''' row per TableValue element. Empty strings for the logo, background or color leave out
    ''' the matching element or attribute. Errors are shown in a message box, not thrown.
    ''' </summary>
    Public Function WriteXSLStyleSheet(ByVal Properties As ArrayList, ByVal FilePath As String, Optional ByVal StylesheetFileName As String = "ReportStyle.xsl", Optional ByVal RootTag As String = "Report", Optional ByVal ReportTitle As String = "Report", Optional ByVal HeaderLogoFullPath As String = "http://www.company.example/Image/logo.jpg", Optional ByVal HexTableColor As String = "#ffffff88", Optional ByVal TableBorder As Integer = 1, Optional ByVal TableWidth As Integer = 400, Optional ByVal BackGroundImageFullPath As String = "") As Boolean
        'Standalone function (no interference with lower functions)
        'Creates xsl-stylesheet which formats the XML (html in this function) beginning with Root-Element e.g. Report
        'So the combination of XML and XSL results in a good looking html with ONLY xml! (no javascript or other)

        ' Define the namespaces.
        Dim root As XmlWriter
        Dim XSLStylesheetFile As String
        Dim writer As XmlWriter
        Dim settings As New XmlWriterSettings()
        Dim NameSpaceURI As String = "http://www.w3.org/1999/XSL/Transform"
        Dim NamespacePrefix As String = "xsl"
        Dim TableHeadName As String = "TableHead"
        Dim TableValueName As String = "TableValue"
        Dim PropertiesName As String = "Properties"
        Dim TempString As String = ""
        Dim Dummy1 As Integer
        Dim i As Integer
        Dim Selectlocation As String

        'Default settings
        settings.Encoding = Encoding.GetEncoding("ISO-8859-1")
        settings.Indent = True
        settings.IndentChars = ("   ")

        If FilePath.EndsWith("\") Then
        Else
            FilePath &= "\"
        End If

        'Write xsl
        Try

            XSLStylesheetFile = FilePath & StylesheetFileName

            ' XmlWriter.Create replaces an existing stylesheet file of the same name.
            root = XmlWriter.Create(XSLStylesheetFile, settings)

            writer = root

            'XML-Prefix
            writer.WriteStartDocument()

            'Define namespace, name of file and version with prefix
            writer.WriteStartElement(NamespacePrefix, "stylesheet", NameSpaceURI) 'Root of XSL
            writer.WriteAttributeString("version", "1.0")

            'Write template for complete Report (begins with Root-Element, here "Report"), no further searching further if I found this template
            writer.WriteStartElement("template", NameSpaceURI)
            ' Must equal the RootTag given to WriteXMLReport, because that becomes the
            ' DataSetName and so the root element. If the two differ, this template never
            ' fires.
            writer.WriteAttributeString("match", RootTag)

            writer.WriteStartElement("html")            'To understand as html

            'header: title
            writer.WriteStartElement("head")
            writer.WriteStartElement("Title")
            writer.WriteString(ReportTitle)
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteComment("Begin of 'visible-code'")

            'body
            writer.WriteStartElement("body")
            If BackGroundImageFullPath = "" Then
            Else
                writer.WriteAttributeString("background", BackGroundImageFullPath)
            End If

            If HeaderLogoFullPath = "" Then
            Else

                writer.WriteComment("Logo-Example")
                writer.WriteStartElement("img")
                writer.WriteAttributeString("src", HeaderLogoFullPath) 'relative path or URL
                writer.WriteEndElement()

            End If
            ' This font element wraps the title, properties and table, and is closed only
            ' after the table.
            writer.WriteStartElement("font")
            writer.WriteAttributeString("face", "Microsoft Sans Serif,helvetica,arial")

            writer.WriteElementString("h2", ReportTitle) 'Define a title for my report

            writer.WriteElementString("br", "")          'Line break

            writer.WriteComment("Begin of properties at table-top. Here you can modify your properties-selection, order, location etc.")

            'write "Properties" again    (XPath search through tree, hihest element first)
            'Search Properties 
            'No FOR-EACH needed, its such small table

            'write variable propperty names
            Dummy1 = Properties.Count
            ' An empty Properties list writes no property lines, only the line breaks around
            ' them.
            For i = 0 To Dummy1 - 1
                TempString = Properties.Item(i).ToString

                ' The path is relative to the matched root element, e.g. "CreatedBy" gives
                ' "./Properties/CreatedBy". Each entry must be a valid XML name. An entry with
                ' no matching column in the Properties table prints nothing.
                Selectlocation = "./" & PropertiesName & "/" & TempString

                writer.WriteStartElement("value-of", NameSpaceURI)
                writer.WriteAttributeString("select", Selectlocation) 'Copy property to table in html
                writer.WriteEndElement()
                writer.WriteElementString("br", "")          'Line break     
            Next

            writer.WriteElementString("br", "")          'Line break 

            'Begin of table
            writer.WriteStartElement("table")
            writer.WriteAttributeString("width", TableWidth.ToString)
            writer.WriteAttributeString("border", TableBorder.ToString) '0,1
            writer.WriteAttributeString("rules", "all")
            writer.WriteAttributeString("frame", "box")
            If HexTableColor = "" Then
            Else
                writer.WriteAttributeString("bgcolor", HexTableColor)
            End If

            'For-Each TableValue
            writer.WriteStartElement("for-each", NameSpaceURI)
            writer.WriteAttributeString("select", TableValueName)

            'If position=1 write Headline
            writer.WriteStartElement("if", NameSpaceURI)
            ' The header row is written inside the loop over data rows, for the first row
            ' only, so it appears once above the values. Its cell texts are the element names
            ' of that first TableValue row, not the contents of the TableHead table.
            ' DataSet.WriteXml leaves out elements for null values, so a column that is null
            ' in the first row gets no header cell.
            writer.WriteAttributeString("test", "position()=1")

            'Here write column names for table from xml-column-element 'TableHead'
            writer.WriteStartElement("tr")
            writer.WriteStartElement("for-each", NameSpaceURI)
            writer.WriteAttributeString("select", "child::*")
            writer.WriteStartElement("td")

            writer.WriteStartElement("font")
            writer.WriteAttributeString("size", "2")
            writer.WriteAttributeString("face", " Microsoft Sans Serif,helvetica,arial")

            writer.WriteStartElement("value-of", NameSpaceURI)
            writer.WriteAttributeString("select", "local-name(.)")
            ' Six closes: value-of, font, td, for-each, tr and the position()=1 test. The
            ' outer for-each stays open for the value row.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()


            'Write VALUES (all children= values at tablerows)
            writer.WriteStartElement("tr")
            ' child::* walks the column elements of the current row in document order, which
            ' is the column order of the DataTable.
            writer.WriteStartElement("for-each", NameSpaceURI)
            writer.WriteAttributeString("select", "child::*")

            writer.WriteStartElement("td")
            writer.WriteStartElement("font")
            writer.WriteAttributeString("size", "1")
            writer.WriteAttributeString("face", " Microsoft Sans Serif,helvetica,arial")
            writer.WriteStartElement("value-of", NameSpaceURI)
            writer.WriteAttributeString("select", ".")

            ' Six closes: value-of, font, td, inner for-each, tr, and the outer for-each over
            ' TableValue.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteEndElement() 'table
            writer.WriteEndElement() 'Font

            writer.WriteEndElement() 'body

            writer.WriteEndElement() 'html
            writer.WriteEndElement() 'template
            writer.WriteEndElement() 'stylesheet

            ' Closing flushes the buffered output; without it the file can stay empty or
            ' incomplete.
            root.Close()
            WriteXSLStyleSheet = True
            writer = Nothing
        Catch ex As Exception
            MessageBox.Show("Error in WriteXSLStyleSheet." & vbCrLf & ex.ToString)
        End Try

    End Function

    ''' <summary>
    ''' Variant of WriteXSLStyleSheet with a fixed table border and color, no width or
    ''' background, the logo always written, and header cells wrapped in a th element.
    ''' </summary>
    Public Function WriteXSLStyleSheetOld(ByVal Properties As ArrayList, ByVal FilePath As String, Optional ByVal StylesheetFileName As String = "ReportStyle.xsl", Optional ByVal RootTag As String = "Report", Optional ByVal ReportTitle As String = "Report", Optional ByVal HeaderLogoFullPath As String = "http://www.company.example/Image/logo.jpg") As Boolean
        'Standalone function (no interference with lower functions)
        'Creates xsl-stylesheet which formats the XML (html in this function) beginning with Root-Element e.g. Report
        'So the combination of XML and XSL results in a good looking html with ONLY xml! (no javascript or other)

        ' Define the namespaces.
        Dim root As XmlWriter
        Dim XSLStylesheetFile As String
        Dim writer As XmlWriter
        Dim settings As New XmlWriterSettings()
        Dim NameSpaceURI As String = "http://www.w3.org/1999/XSL/Transform"
        Dim NamespacePrefix As String = "xsl"
        Dim TableHeadName As String = "TableHead"
        Dim TableValueName As String = "TableValue"
        Dim PropertiesName As String = "Properties"
        Dim TempString As String = ""
        Dim Dummy1 As Integer
        Dim i As Integer
        Dim Selectlocation As String

        'Default settings
        settings.Encoding = Encoding.GetEncoding("ISO-8859-1")
        settings.Indent = True
        settings.IndentChars = ("   ")

        If FilePath.EndsWith("\") Then
        Else
            FilePath = FilePath & "\"
        End If

        'Write xsl
        Try

            XSLStylesheetFile = FilePath & StylesheetFileName

            root = XmlWriter.Create(XSLStylesheetFile, settings)

            writer = root

            'XML-Prefix
            writer.WriteStartDocument()

            'Define namespace, name of file and version with prefix
            writer.WriteStartElement(NamespacePrefix, "stylesheet", NameSpaceURI) 'Root of XSL
            writer.WriteAttributeString("version", "1.0")

            'Write template for complete Report (begins with Root-Element, here "Report"), no further searching further if I found this template
            writer.WriteStartElement("template", NameSpaceURI)
            writer.WriteAttributeString("match", RootTag)

            writer.WriteStartElement("html")            'To understand as html

            'header: title
            writer.WriteStartElement("head")
            writer.WriteStartElement("Title")
            writer.WriteString(ReportTitle)
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteComment("Begin of 'visible-code'")

            'body
            writer.WriteStartElement("body")
            ' The logo is written unconditionally, so an empty HeaderLogoFullPath still yields
            ' an img element with an empty src.
            writer.WriteComment("Logo-Example")
            writer.WriteStartElement("img")
            writer.WriteAttributeString("src", HeaderLogoFullPath) 'relative path or URL
            writer.WriteEndElement()
            writer.WriteStartElement("font")
            writer.WriteAttributeString("face", "helvetica,arial")

            writer.WriteElementString("h2", ReportTitle)   'Define a title for my report

            writer.WriteElementString("br", "")          'Line break

            writer.WriteComment("Begin of properties at table-top. Here you can modify your properties-selection, order, location etc.")

            'write "Properties" again    (XPath search through tree, hihest element first)
            'Search Properties 
            'No FOR-EACH needed, its such small table

            'write variable propperty names
            Dummy1 = Properties.Count
            For i = 0 To Dummy1 - 1
                TempString = Properties.Item(i).ToString

                Selectlocation = "./" & PropertiesName & "/" & TempString

                writer.WriteStartElement("value-of", NameSpaceURI)
                writer.WriteAttributeString("select", Selectlocation) 'Copy property to table in html
                writer.WriteEndElement()
                writer.WriteElementString("br", "")          'Line break     
            Next

            writer.WriteElementString("br", "")          'Line break 

            'Begin of table
            writer.WriteStartElement("table")
            writer.WriteAttributeString("border", "1")   '0,1
            writer.WriteAttributeString("rules", "all")
            writer.WriteAttributeString("frame", "box")
            writer.WriteAttributeString("bgcolor", "#ffffff88")

            'For-Each TableValue
            writer.WriteStartElement("for-each", NameSpaceURI)
            writer.WriteAttributeString("select", TableValueName)

            'If position=1 write Headline
            writer.WriteStartElement("if", NameSpaceURI)
            writer.WriteAttributeString("test", "position()=1")
            writer.WriteStartElement("th")        'Catches line two (TableHead)

            'Here write column names for table from xml-column-element 'TableHead'
            writer.WriteStartElement("tr")
            writer.WriteStartElement("for-each", NameSpaceURI)
            writer.WriteAttributeString("select", "child::*")
            writer.WriteStartElement("td")
            writer.WriteStartElement("value-of", NameSpaceURI)
            writer.WriteAttributeString("select", "local-name(.)")
            ' Six closes: value-of, td, for-each, tr, th and the position()=1 test.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()


            'Write VALUES (all children= values at tablerows)
            writer.WriteStartElement("tr")
            writer.WriteStartElement("for-each", NameSpaceURI)
            writer.WriteAttributeString("select", "child::*")

            writer.WriteStartElement("td")
            writer.WriteStartElement("value-of", NameSpaceURI)
            writer.WriteAttributeString("select", ".")
            ' Six closes: value-of, td, for-each, tr, the outer for-each over TableValue, and
            ' table.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()


            ' Closes font; the table was already closed above.
            writer.WriteEndElement() 'Font
            writer.WriteEndElement() 'body

            writer.WriteEndElement() 'html
            writer.WriteEndElement() 'template
            writer.WriteEndElement() 'stylesheet

            root.Close()
            writer = Nothing
        Catch ex As Exception
            MessageBox.Show("Error in WriteXSLStyleSheet." & vbCrLf & ex.ToString)
        End Try

    End Function

#End Region

End Class
