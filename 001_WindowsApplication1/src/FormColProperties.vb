''' <summary>
''' A dialog that sets a column's type marker and write-protect flag and stores them for a table
''' column. The caller fills the table, column, provider and connection properties before showing
''' it. On load it sets its minimum size and fills the controls through LoadProperties. OK builds
''' the format string and, only for the PARTS_ATT table, sends it through CDbCom_L1.UpdateWhere to
''' that table's "_Properties" table, then closes.
''' </summary>
Public Class FormColProperties

    Public Enum eShowFormat
        Edit = 0
        EditPartsStock = 1
        AddColumn = 2
        RenameColumn = 3
        Partstock = 4
        CadstarParts = 5
        Partslist = 6
        KeyInsert = 7
        CSVExport = 8
    End Enum


    Public Property ShowFormat As eShowFormat
        Get
            Return _ShowFormat
        End Get
        Set(ByVal Value As eShowFormat)
            _ShowFormat = Value
        End Set
    End Property
    Public Property EditTable As String
        Get
            Return _EditTable
        End Get
        Set(ByVal Value As String)
            _EditTable = Value
        End Set
    End Property
    Public Property EditColumn As String
        Get
            Return _EditColumn
        End Get
        Set(ByVal Value As String)
            _EditColumn = Value
        End Set
    End Property
    Public Property Providernr As Integer
        Get
            Return _Providernr
        End Get
        Set(ByVal Value As Integer)
            _Providernr = Value
        End Set
    End Property
    Public Property ProviderSystemname As String
        Get
            Return _Providersystemname
        End Get
        Set(ByVal Value As String)
            _Providersystemname = Value
        End Set
    End Property
    Public Property Constr As String
        Get
            Return _Constr
        End Get
        Set(ByVal Value As String)
            _Constr = Value
        End Set
    End Property

    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

    End Sub

    Private _EditTable As String = ""
    Private _EditColumn As String = ""
    Private _Providernr As Integer
    Private _Providersystemname As String = ""
    Private _Constr As String = ""
    Private _ShowFormat As eShowFormat

    Private Sub FormColProperties_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Fixes the designed size as the minimum so the layout cannot be shrunk.
        Me.MinimumSize = Me.Size

        LoadProperties()

    End Sub

    ''' <summary>
    ''' Resets the controls from the stored fields and defaults, so any earlier edits in the form
    ''' are discarded.
    ''' </summary>
    Public Sub LoadProperties()

        txtTable.Text = _EditTable
        txtColumn.Text = _EditColumn

        cboType.Items.Clear()
        cboType.Items.Add("@")
        cboType.Items.Add("~")
        cboType.Items.Add("%")
        cboType.Items.Add("$")
        ' Each load starts at "@" with write protection on.
        cboType.SelectedIndex = 0
        cbxWriteProtected.Checked = True


    End Sub

    Private Sub cboType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboType.SelectedIndexChanged

    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click


        ' The form closes after this call whether or not the table matched and a row was written.
        InsertTypeFormat()
        Me.Close()

    End Sub


    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' Cancel only restores the defaults and leaves the form open.
        LoadProperties()

    End Sub

    Public Sub InsertTypeFormat()
        Dim qC As New CDbCom_L1
        Dim qTables As ArrayList
        Dim qValues As ArrayList
        qTables = New ArrayList
        qValues = New ArrayList
        Dim tempWP As String = ""
        Dim tempTypeFormat As String = ""
        Dim qString As String
        Dim dummy As Double

        If cbxWriteProtected.Checked = True Then
            tempWP = "!"
        End If
        tempTypeFormat = cboType.Text
        ' Example: "%" with the box checked gives "%!", and with it unchecked gives "%".
        tempTypeFormat += tempWP

        ' ToUpper makes the match case-insensitive, so "parts_att" also qualifies; any other table
        ' writes nothing.
        If _EditTable.ToUpper = "PARTS_ATT" Then
            qString = _EditTable & "_Properties"
            qTables.Clear()
            qTables.Add(qString)
            qValues.Add(qString)
            qValues.Add(_EditColumn)
            ' The format is wrapped in single quotes, after the properties table name and the
            ' column.
            qValues.Add("'" & tempTypeFormat & "'")
            dummy = qC.UpdateWhere(_Providernr, _Providersystemname, _Constr, qTables, qValues, Nothing)
        End If

    End Sub


End Class
