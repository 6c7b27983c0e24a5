<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCadstarApp_ws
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
        Me.cmdBringToFront = New System.Windows.Forms.Button
        Me.cmdCheckFeatureAuth = New System.Windows.Forms.Button
        Me.cmdCommand = New System.Windows.Forms.Button
        Me.cmdExit = New System.Windows.Forms.Button
        Me.GetCadstarPath = New System.Windows.Forms.Button
        Me.GetCadstarVersion = New System.Windows.Forms.Button
        Me.cmdGetColourFilesPath = New System.Windows.Forms.Button
        Me.cmdGetCurrentDesign = New System.Windows.Forms.Button
        Me.cmdGetImageForSymbol = New System.Windows.Forms.Button
        Me.cmdGetInitialDesignPath = New System.Windows.Forms.Button
        Me.cmdGetLibraries = New System.Windows.Forms.Button
        Me.cmdGetLibrariesForPath = New System.Windows.Forms.Button
        Me.cmdGetLibraryPath = New System.Windows.Forms.Button
        Me.cmdGetMacrosPath = New System.Windows.Forms.Button
        Me.cmdGetManufacturingOutputPath = New System.Windows.Forms.Button
        Me.cmdGetNextLibraryPath = New System.Windows.Forms.Button
        Me.cmdGetOutputReportFilesPath = New System.Windows.Forms.Button
        Me.cmdGetSelectionFilesPath = New System.Windows.Forms.Button
        Me.cmdGetSimulationLibrariesPath = New System.Windows.Forms.Button
        Me.cmdGetTemplatesFilesPath = New System.Windows.Forms.Button
        Me.cmdGetUserFilesPath = New System.Windows.Forms.Button
        Me.cmdNewDesign = New System.Windows.Forms.Button
        Me.cmdOLEProcessingDialog = New System.Windows.Forms.Button
        Me.cmdOpen = New System.Windows.Forms.Button
        Me.cmdOpenArchive = New System.Windows.Forms.Button
        Me.cmdOpenAsReadOnly = New System.Windows.Forms.Button
        Me.cmdRunMacro = New System.Windows.Forms.Button
        Me.cmdRunReport = New System.Windows.Forms.Button
        Me.cmdSelect = New System.Windows.Forms.Button
        Me.cmdSetClientAdvisor = New System.Windows.Forms.Button
        Me.cmdSelectClientAdvisorFlags = New System.Windows.Forms.Button
        Me.cmdVisible = New System.Windows.Forms.Button
        Me.cmdZoomInStep = New System.Windows.Forms.Button
        Me.cmdZoomOutStep = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdConnect = New System.Windows.Forms.Button
        Me.cmdGetDesign = New System.Windows.Forms.Button
        Me.cmdAddPart = New System.Windows.Forms.Button
        Me.cmdGetLibrariePaths = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmdBringToFront
        '
        Me.cmdBringToFront.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBringToFront.Location = New System.Drawing.Point(12, 12)
        Me.cmdBringToFront.Name = "cmdBringToFront"
        Me.cmdBringToFront.Size = New System.Drawing.Size(177, 32)
        Me.cmdBringToFront.TabIndex = 0
        Me.cmdBringToFront.Text = "BringToFront"
        Me.cmdBringToFront.UseVisualStyleBackColor = True
        '
        'cmdCheckFeatureAuth
        '
        Me.cmdCheckFeatureAuth.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCheckFeatureAuth.Location = New System.Drawing.Point(12, 50)
        Me.cmdCheckFeatureAuth.Name = "cmdCheckFeatureAuth"
        Me.cmdCheckFeatureAuth.Size = New System.Drawing.Size(177, 32)
        Me.cmdCheckFeatureAuth.TabIndex = 1
        Me.cmdCheckFeatureAuth.Text = "CheckFeatureAuth"
        Me.cmdCheckFeatureAuth.UseVisualStyleBackColor = True
        '
        'cmdCommand
        '
        Me.cmdCommand.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCommand.Location = New System.Drawing.Point(12, 88)
        Me.cmdCommand.Name = "cmdCommand"
        Me.cmdCommand.Size = New System.Drawing.Size(177, 32)
        Me.cmdCommand.TabIndex = 2
        Me.cmdCommand.Text = "Command"
        Me.cmdCommand.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdExit.Location = New System.Drawing.Point(12, 128)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(177, 32)
        Me.cmdExit.TabIndex = 3
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'GetCadstarPath
        '
        Me.GetCadstarPath.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GetCadstarPath.Location = New System.Drawing.Point(12, 166)
        Me.GetCadstarPath.Name = "GetCadstarPath"
        Me.GetCadstarPath.Size = New System.Drawing.Size(177, 32)
        Me.GetCadstarPath.TabIndex = 4
        Me.GetCadstarPath.Text = "GetCadstarPath"
        Me.GetCadstarPath.UseVisualStyleBackColor = True
        '
        'GetCadstarVersion
        '
        Me.GetCadstarVersion.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GetCadstarVersion.Location = New System.Drawing.Point(12, 204)
        Me.GetCadstarVersion.Name = "GetCadstarVersion"
        Me.GetCadstarVersion.Size = New System.Drawing.Size(177, 32)
        Me.GetCadstarVersion.TabIndex = 5
        Me.GetCadstarVersion.Text = "GetCadstarVersion"
        Me.GetCadstarVersion.UseVisualStyleBackColor = True
        '
        'cmdGetColourFilesPath
        '
        Me.cmdGetColourFilesPath.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGetColourFilesPath.Location = New System.Drawing.Point(12, 242)
        Me.cmdGetColourFilesPath.Name = "cmdGetColourFilesPath"
        Me.cmdGetColourFilesPath.Size = New System.Drawing.Size(177, 32)
        Me.cmdGetColourFilesPath.TabIndex = 6
        Me.cmdGetColourFilesPath.Text = "GetColourFilesPath"
        Me.cmdGetColourFilesPath.UseVisualStyleBackColor = True
        '
        'cmdGetCurrentDesign
        '
        Me.cmdGetCurrentDesign.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGetCurrentDesign.Location = New System.Drawing.Point(12, 280)
        Me.cmdGetCurrentDesign.Name = "cmdGetCurrentDesign"
        Me.cmdGetCurrentDesign.Size = New System.Drawing.Size(177, 32)
        Me.cmdGetCurrentDesign.TabIndex = 7
        Me.cmdGetCurrentDesign.Text = "GetCurrentDesign"
        Me.cmdGetCurrentDesign.UseVisualStyleBackColor = True
        '
        'cmdGetImageForSymbol
        '
        Me.cmdGetImageForSymbol.Location = New System.Drawing.Point(12, 318)
        Me.cmdGetImageForSymbol.Name = "cmdGetImageForSymbol"
        Me.cmdGetImageForSymbol.Size = New System.Drawing.Size(177, 32)
        Me.cmdGetImageForSymbol.TabIndex = 8
        Me.cmdGetImageForSymbol.Text = "GetImageForSymbol"
        Me.cmdGetImageForSymbol.UseVisualStyleBackColor = True
        '
        'cmdGetInitialDesignPath
        '
        Me.cmdGetInitialDesignPath.Location = New System.Drawing.Point(12, 356)
        Me.cmdGetInitialDesignPath.Name = "cmdGetInitialDesignPath"
        Me.cmdGetInitialDesignPath.Size = New System.Drawing.Size(177, 32)
        Me.cmdGetInitialDesignPath.TabIndex = 9
        Me.cmdGetInitialDesignPath.Text = "GetInitialDesignPath"
        Me.cmdGetInitialDesignPath.UseVisualStyleBackColor = True
        '
        'cmdGetLibraries
        '
        Me.cmdGetLibraries.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGetLibraries.Location = New System.Drawing.Point(12, 394)
        Me.cmdGetLibraries.Name = "cmdGetLibraries"
        Me.cmdGetLibraries.Size = New System.Drawing.Size(177, 32)
        Me.cmdGetLibraries.TabIndex = 10
        Me.cmdGetLibraries.Text = "GetLibraries"
        Me.cmdGetLibraries.UseVisualStyleBackColor = True
        '
        'cmdGetLibrariesForPath
        '
        Me.cmdGetLibrariesForPath.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGetLibrariesForPath.Location = New System.Drawing.Point(12, 432)
        Me.cmdGetLibrariesForPath.Name = "cmdGetLibrariesForPath"
        Me.cmdGetLibrariesForPath.Size = New System.Drawing.Size(177, 32)
        Me.cmdGetLibrariesForPath.TabIndex = 11
        Me.cmdGetLibrariesForPath.Text = "GetLibrariesForPath"
        Me.cmdGetLibrariesForPath.UseVisualStyleBackColor = True
        '
        'cmdGetLibraryPath
        '
        Me.cmdGetLibraryPath.Location = New System.Drawing.Point(12, 470)
        Me.cmdGetLibraryPath.Name = "cmdGetLibraryPath"
        Me.cmdGetLibraryPath.Size = New System.Drawing.Size(177, 32)
        Me.cmdGetLibraryPath.TabIndex = 12
        Me.cmdGetLibraryPath.Text = "GetLibraryPath"
        Me.cmdGetLibraryPath.UseVisualStyleBackColor = True
        '
        'cmdGetMacrosPath
        '
        Me.cmdGetMacrosPath.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGetMacrosPath.Location = New System.Drawing.Point(201, 12)
        Me.cmdGetMacrosPath.Name = "cmdGetMacrosPath"
        Me.cmdGetMacrosPath.Size = New System.Drawing.Size(177, 32)
        Me.cmdGetMacrosPath.TabIndex = 13
        Me.cmdGetMacrosPath.Text = "GetMacrosPath"
        Me.cmdGetMacrosPath.UseVisualStyleBackColor = True
        '
        'cmdGetManufacturingOutputPath
        '
        Me.cmdGetManufacturingOutputPath.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGetManufacturingOutputPath.Location = New System.Drawing.Point(201, 50)
        Me.cmdGetManufacturingOutputPath.Name = "cmdGetManufacturingOutputPath"
        Me.cmdGetManufacturingOutputPath.Size = New System.Drawing.Size(177, 32)
        Me.cmdGetManufacturingOutputPath.TabIndex = 14
        Me.cmdGetManufacturingOutputPath.Text = "GetManufacturingOutputPath"
        Me.cmdGetManufacturingOutputPath.UseVisualStyleBackColor = True
        '
        'cmdGetNextLibraryPath
        '
        Me.cmdGetNextLibraryPath.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGetNextLibraryPath.Location = New System.Drawing.Point(201, 88)
        Me.cmdGetNextLibraryPath.Name = "cmdGetNextLibraryPath"
        Me.cmdGetNextLibraryPath.Size = New System.Drawing.Size(177, 32)
        Me.cmdGetNextLibraryPath.TabIndex = 15
        Me.cmdGetNextLibraryPath.Text = "GetNextLibraryPath"
        Me.cmdGetNextLibraryPath.UseVisualStyleBackColor = True
        '
        'cmdGetOutputReportFilesPath
        '
        Me.cmdGetOutputReportFilesPath.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGetOutputReportFilesPath.Location = New System.Drawing.Point(201, 126)
        Me.cmdGetOutputReportFilesPath.Name = "cmdGetOutputReportFilesPath"
        Me.cmdGetOutputReportFilesPath.Size = New System.Drawing.Size(177, 32)
        Me.cmdGetOutputReportFilesPath.TabIndex = 16
        Me.cmdGetOutputReportFilesPath.Text = "GetOutputReportFilesPath"
        Me.cmdGetOutputReportFilesPath.UseVisualStyleBackColor = True
        '
        'cmdGetSelectionFilesPath
        '
        Me.cmdGetSelectionFilesPath.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGetSelectionFilesPath.Location = New System.Drawing.Point(201, 164)
        Me.cmdGetSelectionFilesPath.Name = "cmdGetSelectionFilesPath"
        Me.cmdGetSelectionFilesPath.Size = New System.Drawing.Size(177, 32)
        Me.cmdGetSelectionFilesPath.TabIndex = 17
        Me.cmdGetSelectionFilesPath.Text = "GetSelectionFilesPath"
        Me.cmdGetSelectionFilesPath.UseVisualStyleBackColor = True
        '
        'cmdGetSimulationLibrariesPath
        '
        Me.cmdGetSimulationLibrariesPath.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGetSimulationLibrariesPath.Location = New System.Drawing.Point(201, 204)
        Me.cmdGetSimulationLibrariesPath.Name = "cmdGetSimulationLibrariesPath"
        Me.cmdGetSimulationLibrariesPath.Size = New System.Drawing.Size(177, 32)
        Me.cmdGetSimulationLibrariesPath.TabIndex = 18
        Me.cmdGetSimulationLibrariesPath.Text = "GetSimulationLibrariesPath"
        Me.cmdGetSimulationLibrariesPath.UseVisualStyleBackColor = True
        '
        'cmdGetTemplatesFilesPath
        '
        Me.cmdGetTemplatesFilesPath.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGetTemplatesFilesPath.Location = New System.Drawing.Point(201, 242)
        Me.cmdGetTemplatesFilesPath.Name = "cmdGetTemplatesFilesPath"
        Me.cmdGetTemplatesFilesPath.Size = New System.Drawing.Size(177, 32)
        Me.cmdGetTemplatesFilesPath.TabIndex = 19
        Me.cmdGetTemplatesFilesPath.Text = "GetTemplatesFilesPath"
        Me.cmdGetTemplatesFilesPath.UseVisualStyleBackColor = True
        '
        'cmdGetUserFilesPath
        '
        Me.cmdGetUserFilesPath.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGetUserFilesPath.Location = New System.Drawing.Point(201, 280)
        Me.cmdGetUserFilesPath.Name = "cmdGetUserFilesPath"
        Me.cmdGetUserFilesPath.Size = New System.Drawing.Size(177, 32)
        Me.cmdGetUserFilesPath.TabIndex = 20
        Me.cmdGetUserFilesPath.Text = "GetUserFilesPath"
        Me.cmdGetUserFilesPath.UseVisualStyleBackColor = True
        '
        'cmdNewDesign
        '
        Me.cmdNewDesign.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdNewDesign.Location = New System.Drawing.Point(201, 318)
        Me.cmdNewDesign.Name = "cmdNewDesign"
        Me.cmdNewDesign.Size = New System.Drawing.Size(177, 32)
        Me.cmdNewDesign.TabIndex = 21
        Me.cmdNewDesign.Text = "NewDesign"
        Me.cmdNewDesign.UseVisualStyleBackColor = True
        '
        'cmdOLEProcessingDialog
        '
        Me.cmdOLEProcessingDialog.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdOLEProcessingDialog.Location = New System.Drawing.Point(201, 356)
        Me.cmdOLEProcessingDialog.Name = "cmdOLEProcessingDialog"
        Me.cmdOLEProcessingDialog.Size = New System.Drawing.Size(177, 32)
        Me.cmdOLEProcessingDialog.TabIndex = 22
        Me.cmdOLEProcessingDialog.Text = "OLEProcessingDialog"
        Me.cmdOLEProcessingDialog.UseVisualStyleBackColor = True
        '
        'cmdOpen
        '
        Me.cmdOpen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdOpen.Location = New System.Drawing.Point(201, 394)
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.Size = New System.Drawing.Size(177, 32)
        Me.cmdOpen.TabIndex = 23
        Me.cmdOpen.Text = "Open"
        Me.cmdOpen.UseVisualStyleBackColor = True
        '
        'cmdOpenArchive
        '
        Me.cmdOpenArchive.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdOpenArchive.Location = New System.Drawing.Point(201, 432)
        Me.cmdOpenArchive.Name = "cmdOpenArchive"
        Me.cmdOpenArchive.Size = New System.Drawing.Size(177, 32)
        Me.cmdOpenArchive.TabIndex = 24
        Me.cmdOpenArchive.Text = "OpenArchive"
        Me.cmdOpenArchive.UseVisualStyleBackColor = True
        '
        'cmdOpenAsReadOnly
        '
        Me.cmdOpenAsReadOnly.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdOpenAsReadOnly.Location = New System.Drawing.Point(201, 470)
        Me.cmdOpenAsReadOnly.Name = "cmdOpenAsReadOnly"
        Me.cmdOpenAsReadOnly.Size = New System.Drawing.Size(177, 32)
        Me.cmdOpenAsReadOnly.TabIndex = 25
        Me.cmdOpenAsReadOnly.Text = "OpenAsReadOnly"
        Me.cmdOpenAsReadOnly.UseVisualStyleBackColor = True
        '
        'cmdRunMacro
        '
        Me.cmdRunMacro.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRunMacro.Location = New System.Drawing.Point(386, 12)
        Me.cmdRunMacro.Name = "cmdRunMacro"
        Me.cmdRunMacro.Size = New System.Drawing.Size(177, 32)
        Me.cmdRunMacro.TabIndex = 26
        Me.cmdRunMacro.Text = "RunMacro"
        Me.cmdRunMacro.UseVisualStyleBackColor = True
        '
        'cmdRunReport
        '
        Me.cmdRunReport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRunReport.Location = New System.Drawing.Point(386, 50)
        Me.cmdRunReport.Name = "cmdRunReport"
        Me.cmdRunReport.Size = New System.Drawing.Size(177, 32)
        Me.cmdRunReport.TabIndex = 27
        Me.cmdRunReport.Text = "RunReport"
        Me.cmdRunReport.UseVisualStyleBackColor = True
        '
        'cmdSelect
        '
        Me.cmdSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSelect.Location = New System.Drawing.Point(386, 88)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.Size = New System.Drawing.Size(177, 32)
        Me.cmdSelect.TabIndex = 28
        Me.cmdSelect.Text = "Select"
        Me.cmdSelect.UseVisualStyleBackColor = True
        '
        'cmdSetClientAdvisor
        '
        Me.cmdSetClientAdvisor.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSetClientAdvisor.Location = New System.Drawing.Point(386, 126)
        Me.cmdSetClientAdvisor.Name = "cmdSetClientAdvisor"
        Me.cmdSetClientAdvisor.Size = New System.Drawing.Size(177, 32)
        Me.cmdSetClientAdvisor.TabIndex = 29
        Me.cmdSetClientAdvisor.Text = "SetClientAdvisor"
        Me.cmdSetClientAdvisor.UseVisualStyleBackColor = True
        '
        'cmdSelectClientAdvisorFlags
        '
        Me.cmdSelectClientAdvisorFlags.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSelectClientAdvisorFlags.Location = New System.Drawing.Point(386, 164)
        Me.cmdSelectClientAdvisorFlags.Name = "cmdSelectClientAdvisorFlags"
        Me.cmdSelectClientAdvisorFlags.Size = New System.Drawing.Size(177, 32)
        Me.cmdSelectClientAdvisorFlags.TabIndex = 30
        Me.cmdSelectClientAdvisorFlags.Text = "SelectClientAdvisorFlags"
        Me.cmdSelectClientAdvisorFlags.UseVisualStyleBackColor = True
        '
        'cmdVisible
        '
        Me.cmdVisible.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdVisible.Location = New System.Drawing.Point(386, 202)
        Me.cmdVisible.Name = "cmdVisible"
        Me.cmdVisible.Size = New System.Drawing.Size(177, 32)
        Me.cmdVisible.TabIndex = 31
        Me.cmdVisible.Text = "Visible"
        Me.cmdVisible.UseVisualStyleBackColor = True
        '
        'cmdZoomInStep
        '
        Me.cmdZoomInStep.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdZoomInStep.Location = New System.Drawing.Point(386, 240)
        Me.cmdZoomInStep.Name = "cmdZoomInStep"
        Me.cmdZoomInStep.Size = New System.Drawing.Size(177, 32)
        Me.cmdZoomInStep.TabIndex = 32
        Me.cmdZoomInStep.Text = "ZoomInStep"
        Me.cmdZoomInStep.UseVisualStyleBackColor = True
        '
        'cmdZoomOutStep
        '
        Me.cmdZoomOutStep.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdZoomOutStep.Location = New System.Drawing.Point(386, 278)
        Me.cmdZoomOutStep.Name = "cmdZoomOutStep"
        Me.cmdZoomOutStep.Size = New System.Drawing.Size(177, 32)
        Me.cmdZoomOutStep.TabIndex = 33
        Me.cmdZoomOutStep.Text = "ZoomOutStep"
        Me.cmdZoomOutStep.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(417, 343)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(359, 146)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "Label1"
        '
        'cmdConnect
        '
        Me.cmdConnect.Location = New System.Drawing.Point(640, 12)
        Me.cmdConnect.Name = "cmdConnect"
        Me.cmdConnect.Size = New System.Drawing.Size(146, 32)
        Me.cmdConnect.TabIndex = 36
        Me.cmdConnect.Text = "Connect"
        Me.cmdConnect.UseVisualStyleBackColor = True
        '
        'cmdGetDesign
        '
        Me.cmdGetDesign.Location = New System.Drawing.Point(640, 50)
        Me.cmdGetDesign.Name = "cmdGetDesign"
        Me.cmdGetDesign.Size = New System.Drawing.Size(146, 32)
        Me.cmdGetDesign.TabIndex = 37
        Me.cmdGetDesign.Text = "Get Design"
        Me.cmdGetDesign.UseVisualStyleBackColor = True
        '
        'cmdAddPart
        '
        Me.cmdAddPart.Location = New System.Drawing.Point(640, 88)
        Me.cmdAddPart.Name = "cmdAddPart"
        Me.cmdAddPart.Size = New System.Drawing.Size(146, 32)
        Me.cmdAddPart.TabIndex = 38
        Me.cmdAddPart.Text = "AddPart"
        Me.cmdAddPart.UseVisualStyleBackColor = True
        '
        'cmdGetLibrariePaths
        '
        Me.cmdGetLibrariePaths.Location = New System.Drawing.Point(593, 218)
        Me.cmdGetLibrariePaths.Name = "cmdGetLibrariePaths"
        Me.cmdGetLibrariePaths.Size = New System.Drawing.Size(167, 54)
        Me.cmdGetLibrariePaths.TabIndex = 39
        Me.cmdGetLibrariePaths.Text = "GetLibrariePaths"
        Me.cmdGetLibrariePaths.UseVisualStyleBackColor = True
        '
        'FormCadstarApp_ws
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(798, 511)
        Me.Controls.Add(Me.cmdGetLibrariePaths)
        Me.Controls.Add(Me.cmdAddPart)
        Me.Controls.Add(Me.cmdGetDesign)
        Me.Controls.Add(Me.cmdConnect)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdZoomOutStep)
        Me.Controls.Add(Me.cmdZoomInStep)
        Me.Controls.Add(Me.cmdVisible)
        Me.Controls.Add(Me.cmdSelectClientAdvisorFlags)
        Me.Controls.Add(Me.cmdSetClientAdvisor)
        Me.Controls.Add(Me.cmdSelect)
        Me.Controls.Add(Me.cmdRunReport)
        Me.Controls.Add(Me.cmdRunMacro)
        Me.Controls.Add(Me.cmdOpenAsReadOnly)
        Me.Controls.Add(Me.cmdOpenArchive)
        Me.Controls.Add(Me.cmdOpen)
        Me.Controls.Add(Me.cmdOLEProcessingDialog)
        Me.Controls.Add(Me.cmdNewDesign)
        Me.Controls.Add(Me.cmdGetUserFilesPath)
        Me.Controls.Add(Me.cmdGetTemplatesFilesPath)
        Me.Controls.Add(Me.cmdGetSimulationLibrariesPath)
        Me.Controls.Add(Me.cmdGetSelectionFilesPath)
        Me.Controls.Add(Me.cmdGetOutputReportFilesPath)
        Me.Controls.Add(Me.cmdGetNextLibraryPath)
        Me.Controls.Add(Me.cmdGetManufacturingOutputPath)
        Me.Controls.Add(Me.cmdGetMacrosPath)
        Me.Controls.Add(Me.cmdGetLibraryPath)
        Me.Controls.Add(Me.cmdGetLibrariesForPath)
        Me.Controls.Add(Me.cmdGetLibraries)
        Me.Controls.Add(Me.cmdGetInitialDesignPath)
        Me.Controls.Add(Me.cmdGetImageForSymbol)
        Me.Controls.Add(Me.cmdGetCurrentDesign)
        Me.Controls.Add(Me.cmdGetColourFilesPath)
        Me.Controls.Add(Me.GetCadstarVersion)
        Me.Controls.Add(Me.GetCadstarPath)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdCommand)
        Me.Controls.Add(Me.cmdCheckFeatureAuth)
        Me.Controls.Add(Me.cmdBringToFront)
        Me.Name = "FormCadstarApp_ws"
        Me.Text = "FormCadstarApp"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdBringToFront As System.Windows.Forms.Button
    Friend WithEvents cmdCheckFeatureAuth As System.Windows.Forms.Button
    Friend WithEvents cmdCommand As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents GetCadstarPath As System.Windows.Forms.Button
    Friend WithEvents GetCadstarVersion As System.Windows.Forms.Button
    Friend WithEvents cmdGetColourFilesPath As System.Windows.Forms.Button
    Friend WithEvents cmdGetCurrentDesign As System.Windows.Forms.Button
    Friend WithEvents cmdGetImageForSymbol As System.Windows.Forms.Button
    Friend WithEvents cmdGetInitialDesignPath As System.Windows.Forms.Button
    Friend WithEvents cmdGetLibraries As System.Windows.Forms.Button
    Friend WithEvents cmdGetLibrariesForPath As System.Windows.Forms.Button
    Friend WithEvents cmdGetLibraryPath As System.Windows.Forms.Button
    Friend WithEvents cmdGetMacrosPath As System.Windows.Forms.Button
    Friend WithEvents cmdGetManufacturingOutputPath As System.Windows.Forms.Button
    Friend WithEvents cmdGetNextLibraryPath As System.Windows.Forms.Button
    Friend WithEvents cmdGetOutputReportFilesPath As System.Windows.Forms.Button
    Friend WithEvents cmdGetSelectionFilesPath As System.Windows.Forms.Button
    Friend WithEvents cmdGetSimulationLibrariesPath As System.Windows.Forms.Button
    Friend WithEvents cmdGetTemplatesFilesPath As System.Windows.Forms.Button
    Friend WithEvents cmdGetUserFilesPath As System.Windows.Forms.Button
    Friend WithEvents cmdNewDesign As System.Windows.Forms.Button
    Friend WithEvents cmdOLEProcessingDialog As System.Windows.Forms.Button
    Friend WithEvents cmdOpen As System.Windows.Forms.Button
    Friend WithEvents cmdOpenArchive As System.Windows.Forms.Button
    Friend WithEvents cmdOpenAsReadOnly As System.Windows.Forms.Button
    Friend WithEvents cmdRunMacro As System.Windows.Forms.Button
    Friend WithEvents cmdRunReport As System.Windows.Forms.Button
    Friend WithEvents cmdSelect As System.Windows.Forms.Button
    Friend WithEvents cmdSetClientAdvisor As System.Windows.Forms.Button
    Friend WithEvents cmdSelectClientAdvisorFlags As System.Windows.Forms.Button
    Friend WithEvents cmdVisible As System.Windows.Forms.Button
    Friend WithEvents cmdZoomInStep As System.Windows.Forms.Button
    Friend WithEvents cmdZoomOutStep As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdConnect As System.Windows.Forms.Button
    Friend WithEvents cmdGetDesign As System.Windows.Forms.Button
    Friend WithEvents cmdAddPart As System.Windows.Forms.Button
    Friend WithEvents cmdGetLibrariePaths As System.Windows.Forms.Button
End Class
