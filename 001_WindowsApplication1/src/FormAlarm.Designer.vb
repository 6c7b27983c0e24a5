<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAlarm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtText = New System.Windows.Forms.TextBox
        Me.txtSoundFullPath = New System.Windows.Forms.TextBox
        Me.cbxActive = New System.Windows.Forms.ComboBox
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdApply = New System.Windows.Forms.Button
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.dtpTime = New System.Windows.Forms.DateTimePicker
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.cboSoundfile = New System.Windows.Forms.ComboBox
        Me.cmdClearSoundFile = New System.Windows.Forms.Button
        Me.cmdPlay = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txtText
        '
        Me.txtText.Location = New System.Drawing.Point(109, 113)
        Me.txtText.Multiline = True
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(186, 126)
        Me.txtText.TabIndex = 4
        '
        'txtSoundFullPath
        '
        Me.txtSoundFullPath.Enabled = False
        Me.txtSoundFullPath.Location = New System.Drawing.Point(109, 272)
        Me.txtSoundFullPath.Name = "txtSoundFullPath"
        Me.txtSoundFullPath.Size = New System.Drawing.Size(186, 20)
        Me.txtSoundFullPath.TabIndex = 5
        '
        'cbxActive
        '
        Me.cbxActive.FormattingEnabled = True
        Me.cbxActive.Location = New System.Drawing.Point(109, 85)
        Me.cbxActive.Name = "cbxActive"
        Me.cbxActive.Size = New System.Drawing.Size(186, 21)
        Me.cbxActive.TabIndex = 7
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(12, 336)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(90, 26)
        Me.cmdOk.TabIndex = 9
        Me.cmdOk.Text = "OK"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(109, 336)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 26)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdApply
        '
        Me.cmdApply.Location = New System.Drawing.Point(205, 336)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(90, 26)
        Me.cmdApply.TabIndex = 11
        Me.cmdApply.Text = "Apply"
        Me.cmdApply.UseVisualStyleBackColor = True
        '
        'dtpDate
        '
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.Location = New System.Drawing.Point(109, 59)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dtpDate.Size = New System.Drawing.Size(90, 20)
        Me.dtpDate.TabIndex = 12
        '
        'dtpTime
        '
        Me.dtpTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpTime.Location = New System.Drawing.Point(205, 59)
        Me.dtpTime.Name = "dtpTime"
        Me.dtpTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dtpTime.ShowUpDown = True
        Me.dtpTime.Size = New System.Drawing.Size(90, 20)
        Me.dtpTime.TabIndex = 13
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Active:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 113)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Message:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 248)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 13)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Soundfile:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(109, 12)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(186, 20)
        Me.txtName.TabIndex = 20
        Me.txtName.Text = "Alarm"
        '
        'cboSoundfile
        '
        Me.cboSoundfile.FormattingEnabled = True
        Me.cboSoundfile.Location = New System.Drawing.Point(109, 245)
        Me.cboSoundfile.Name = "cboSoundfile"
        Me.cboSoundfile.Size = New System.Drawing.Size(186, 21)
        Me.cboSoundfile.TabIndex = 23
        '
        'cmdClearSoundFile
        '
        Me.cmdClearSoundFile.Location = New System.Drawing.Point(205, 298)
        Me.cmdClearSoundFile.Name = "cmdClearSoundFile"
        Me.cmdClearSoundFile.Size = New System.Drawing.Size(90, 26)
        Me.cmdClearSoundFile.TabIndex = 24
        Me.cmdClearSoundFile.Text = "Clear"
        Me.cmdClearSoundFile.UseVisualStyleBackColor = True
        '
        'cmdPlay
        '
        Me.cmdPlay.Location = New System.Drawing.Point(12, 268)
        Me.cmdPlay.Name = "cmdPlay"
        Me.cmdPlay.Size = New System.Drawing.Size(90, 26)
        Me.cmdPlay.TabIndex = 25
        Me.cmdPlay.Text = "Play"
        Me.cmdPlay.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Title:"
        '
        'FormAlarm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(307, 374)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdPlay)
        Me.Controls.Add(Me.cboSoundfile)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.cmdClearSoundFile)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.dtpTime)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.txtSoundFullPath)
        Me.Controls.Add(Me.cbxActive)
        Me.Controls.Add(Me.Label1)
        Me.Name = "FormAlarm"
        Me.ShowIcon = False
        Me.Text = "Alarm-Clock"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents txtSoundFullPath As System.Windows.Forms.TextBox
    Friend WithEvents cbxActive As System.Windows.Forms.ComboBox
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents cboSoundfile As System.Windows.Forms.ComboBox
    Friend WithEvents cmdClearSoundFile As System.Windows.Forms.Button
    Friend WithEvents cmdPlay As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
