''' <summary>
''' A small modal dialog that edits one value (EditIDValue). In its KeyInsert format it takes the
''' licence key and stores it where FormMaster_Load reads it back.
''' </summary>
Public Class FormEditField

    Public Enum eShowFormat
        OnlyValue
        KeyInsert
    End Enum

    Private _ShowFormat As eShowFormat = eShowFormat.OnlyValue
    Private _EditIDValue As String = ""

    Public Property ShowFormat() As eShowFormat
        Get
            Return _ShowFormat
        End Get
        Set(ByVal value As eShowFormat)
            _ShowFormat = value
        End Set
    End Property

    Public Property EditIDValue() As String
        Get
            Return _EditIDValue
        End Get
        Set(ByVal value As String)
            _EditIDValue = value
        End Set
    End Property

    Private Sub FormEditField_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If _ShowFormat = eShowFormat.KeyInsert Then
            Me.Text = "Licence key"
            lblDescription.Text = "Licence key:"
            txtValue.Text = ""
        Else
            txtValue.Text = _EditIDValue
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        _EditIDValue = txtValue.Text
        If _ShowFormat = eShowFormat.KeyInsert Then
            Dim reg As New CRegistry
            reg.SetKeyValue("Software", "CAD Systeme Nordanix\MRPLINK\10.0\", "LibSearcherLicence", _EditIDValue.Trim, CRegistry.eRegFolder.LocalMachine)
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' A cancelled dialog leaves no value.
        _EditIDValue = ""
        Me.Close()
    End Sub

End Class
