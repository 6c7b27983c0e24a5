' Holds the state of a BOM export form: component data tables, selected column names, part and
' component exclusion lists with their file paths, output path and name fields, and fixed name
' strings.
Imports Microsoft.Win32
Imports ControlLibrary

Public Class FormCadstarBOMExport


#Region "Dim var's Form"

    ''' <summary>
    ''' Unlike the other tables, this one is declared without New, so it stays Nothing until it is
    ''' assigned.
    ''' </summary>
    Dim m_dtAllComponentsTable As DataTable
    Dim m_dtSelComponentsTable As New DataTable
    Dim m_dtSelRowTable As New DataTable
    Dim m_arlComponentColumnsSel As New ArrayList
    Dim m_arlPartExclusion As New ArrayList
    Dim m_arlComponentExclusion As New ArrayList
    Dim m_strSchemaName As String
    Dim m_strExclusionPartFilePath As String
    Dim m_strExclusionCompFilePath As String


    Dim m_strCSVPathName As String
    Dim m_strXMLName As String

    Private m_blnWriteReg As Boolean = True
    Dim m_blnCompleteTable As Boolean

    ''' <summary>
    ''' Each of these fields starts with fixed text, except m_strSchemaSelectedColumns, which starts
    ''' as Nothing.
    ''' </summary>
    Private m_strSoftware As String = "Software"
    Private m_strCADSystemeNordanix As String = "CAD Systeme Nordanix"
    Private m_strMRPLINK As String = "MRPLINK"
    Private m_strVersionNr As String = "10.0"
    Private m_strForms As String = "Forms"
    Private m_strCadstarBOMExport As String = "Cadstar BOM Export"
    Private m_strSchemata As String = "Schemata"
    Private m_strSchemaSelectedColumns As String
    Private m_strKeyColumns As String = "Columns"
#End Region


End Class
