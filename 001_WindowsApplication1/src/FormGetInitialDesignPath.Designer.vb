<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGetInitialDesignPath
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdGetInitialDesignPath = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.cmdGetTemplateFilesPath = New System.Windows.Forms.Button
        Me.cmdGetMacrosPath = New System.Windows.Forms.Button
        Me.cmdGetColourFilesPath = New System.Windows.Forms.Button
        Me.cmdGetSelectionFilesPath = New System.Windows.Forms.Button
        Me.cmdGetUserFilesPath = New System.Windows.Forms.Button
        Me.cmdGetManufacturingOutputPath = New System.Windows.Forms.Button
        Me.cmdGetOutputReportFilesPath = New System.Windows.Forms.Button
        Me.GetSimulationLibrariesPath = New System.Windows.Forms.Button
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmdGetInitialDesignPath
        '
        Me.cmdGetInitialDesignPath.Location = New System.Drawing.Point(12, 24)
        Me.cmdGetInitialDesignPath.Name = "cmdGetInitialDesignPath"
        Me.cmdGetInitialDesignPath.Size = New System.Drawing.Size(167, 29)
        Me.cmdGetInitialDesignPath.TabIndex = 0
        Me.cmdGetInitialDesignPath.Text = "GetInitialDesignPath"
        Me.cmdGetInitialDesignPath.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(210, 29)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(459, 20)
        Me.TextBox1.TabIndex = 1
        '
        'cmdGetTemplateFilesPath
        '
        Me.cmdGetTemplateFilesPath.Location = New System.Drawing.Point(12, 59)
        Me.cmdGetTemplateFilesPath.Name = "cmdGetTemplateFilesPath"
        Me.cmdGetTemplateFilesPath.Size = New System.Drawing.Size(167, 29)
        Me.cmdGetTemplateFilesPath.TabIndex = 2
        Me.cmdGetTemplateFilesPath.Text = "GetTemplateFilesPath"
        Me.cmdGetTemplateFilesPath.UseVisualStyleBackColor = True
        '
        'cmdGetMacrosPath
        '
        Me.cmdGetMacrosPath.Location = New System.Drawing.Point(12, 94)
        Me.cmdGetMacrosPath.Name = "cmdGetMacrosPath"
        Me.cmdGetMacrosPath.Size = New System.Drawing.Size(167, 29)
        Me.cmdGetMacrosPath.TabIndex = 3
        Me.cmdGetMacrosPath.Text = "GetMacrosPath"
        Me.cmdGetMacrosPath.UseVisualStyleBackColor = True
        '
        'cmdGetColourFilesPath
        '
        Me.cmdGetColourFilesPath.Location = New System.Drawing.Point(12, 129)
        Me.cmdGetColourFilesPath.Name = "cmdGetColourFilesPath"
        Me.cmdGetColourFilesPath.Size = New System.Drawing.Size(167, 29)
        Me.cmdGetColourFilesPath.TabIndex = 4
        Me.cmdGetColourFilesPath.Text = "GetColourFilesPath"
        Me.cmdGetColourFilesPath.UseVisualStyleBackColor = True
        '
        'cmdGetSelectionFilesPath
        '
        Me.cmdGetSelectionFilesPath.Location = New System.Drawing.Point(12, 164)
        Me.cmdGetSelectionFilesPath.Name = "cmdGetSelectionFilesPath"
        Me.cmdGetSelectionFilesPath.Size = New System.Drawing.Size(167, 29)
        Me.cmdGetSelectionFilesPath.TabIndex = 5
        Me.cmdGetSelectionFilesPath.Text = "GetSelectionFilesPath"
        Me.cmdGetSelectionFilesPath.UseVisualStyleBackColor = True
        '
        'cmdGetUserFilesPath
        '
        Me.cmdGetUserFilesPath.Location = New System.Drawing.Point(12, 199)
        Me.cmdGetUserFilesPath.Name = "cmdGetUserFilesPath"
        Me.cmdGetUserFilesPath.Size = New System.Drawing.Size(167, 29)
        Me.cmdGetUserFilesPath.TabIndex = 6
        Me.cmdGetUserFilesPath.Text = "GetUserFilesPath"
        Me.cmdGetUserFilesPath.UseVisualStyleBackColor = True
        '
        'cmdGetManufacturingOutputPath
        '
        Me.cmdGetManufacturingOutputPath.Location = New System.Drawing.Point(12, 234)
        Me.cmdGetManufacturingOutputPath.Name = "cmdGetManufacturingOutputPath"
        Me.cmdGetManufacturingOutputPath.Size = New System.Drawing.Size(167, 29)
        Me.cmdGetManufacturingOutputPath.TabIndex = 7
        Me.cmdGetManufacturingOutputPath.Text = "GetManufacturingOutputPath"
        Me.cmdGetManufacturingOutputPath.UseVisualStyleBackColor = True
        '
        'cmdGetOutputReportFilesPath
        '
        Me.cmdGetOutputReportFilesPath.Location = New System.Drawing.Point(12, 269)
        Me.cmdGetOutputReportFilesPath.Name = "cmdGetOutputReportFilesPath"
        Me.cmdGetOutputReportFilesPath.Size = New System.Drawing.Size(167, 29)
        Me.cmdGetOutputReportFilesPath.TabIndex = 8
        Me.cmdGetOutputReportFilesPath.Text = "GetOutputReportFilesPath"
        Me.cmdGetOutputReportFilesPath.UseVisualStyleBackColor = True
        '
        'GetSimulationLibrariesPath
        '
        Me.GetSimulationLibrariesPath.Location = New System.Drawing.Point(12, 304)
        Me.GetSimulationLibrariesPath.Name = "GetSimulationLibrariesPath"
        Me.GetSimulationLibrariesPath.Size = New System.Drawing.Size(167, 29)
        Me.GetSimulationLibrariesPath.TabIndex = 9
        Me.GetSimulationLibrariesPath.Text = "GetSimulationLibrariesPath"
        Me.GetSimulationLibrariesPath.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(210, 64)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(459, 20)
        Me.TextBox2.TabIndex = 10
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(210, 99)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(459, 20)
        Me.TextBox3.TabIndex = 11
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(210, 134)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(459, 20)
        Me.TextBox4.TabIndex = 12
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(210, 169)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(459, 20)
        Me.TextBox5.TabIndex = 13
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(210, 204)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(459, 20)
        Me.TextBox6.TabIndex = 14
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(210, 239)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(459, 20)
        Me.TextBox7.TabIndex = 15
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(210, 274)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(459, 20)
        Me.TextBox8.TabIndex = 16
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(210, 309)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(459, 20)
        Me.TextBox9.TabIndex = 17
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(12, 348)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(165, 34)
        Me.Button1.TabIndex = 18
        Me.Button1.Text = "Clear"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'FormGetInitialDesignPath
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(681, 391)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.GetSimulationLibrariesPath)
        Me.Controls.Add(Me.cmdGetOutputReportFilesPath)
        Me.Controls.Add(Me.cmdGetManufacturingOutputPath)
        Me.Controls.Add(Me.cmdGetUserFilesPath)
        Me.Controls.Add(Me.cmdGetSelectionFilesPath)
        Me.Controls.Add(Me.cmdGetColourFilesPath)
        Me.Controls.Add(Me.cmdGetMacrosPath)
        Me.Controls.Add(Me.cmdGetTemplateFilesPath)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.cmdGetInitialDesignPath)
        Me.Name = "FormGetInitialDesignPath"
        Me.Text = "FormGetInitialDesignPath"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdGetInitialDesignPath As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents cmdGetTemplateFilesPath As System.Windows.Forms.Button
    Friend WithEvents cmdGetMacrosPath As System.Windows.Forms.Button
    Friend WithEvents cmdGetColourFilesPath As System.Windows.Forms.Button
    Friend WithEvents cmdGetSelectionFilesPath As System.Windows.Forms.Button
    Friend WithEvents cmdGetUserFilesPath As System.Windows.Forms.Button
    Friend WithEvents cmdGetManufacturingOutputPath As System.Windows.Forms.Button
    Friend WithEvents cmdGetOutputReportFilesPath As System.Windows.Forms.Button
    Friend WithEvents GetSimulationLibrariesPath As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
