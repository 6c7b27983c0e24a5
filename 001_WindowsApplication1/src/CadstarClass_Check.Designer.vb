<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CadstarClass_Check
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
        Me.cmdCadstarApp = New System.Windows.Forms.Button
        Me.cmdLibrary = New System.Windows.Forms.Button
        Me.cmdLibraries = New System.Windows.Forms.Button
        Me.cmdDesign = New System.Windows.Forms.Button
        Me.cmdParts = New System.Windows.Forms.Button
        Me.cmdPart = New System.Windows.Forms.Button
        Me.cmdComponents = New System.Windows.Forms.Button
        Me.cmdComponent = New System.Windows.Forms.Button
        Me.cmdNets = New System.Windows.Forms.Button
        Me.cmdNet = New System.Windows.Forms.Button
        Me.cmdTemplates = New System.Windows.Forms.Button
        Me.cmdTemplate = New System.Windows.Forms.Button
        Me.cmdCopperShapes = New System.Windows.Forms.Button
        Me.cmdCopperShape = New System.Windows.Forms.Button
        Me.cmdFigures = New System.Windows.Forms.Button
        Me.cmdFigure = New System.Windows.Forms.Button
        Me.cmdAreas = New System.Windows.Forms.Button
        Me.cmdArea = New System.Windows.Forms.Button
        Me.cmdBoard = New System.Windows.Forms.Button
        Me.cmdShapePt = New System.Windows.Forms.Button
        Me.cmdPins = New System.Windows.Forms.Button
        Me.cmdPin = New System.Windows.Forms.Button
        Me.cmdAttributes = New System.Windows.Forms.Button
        Me.cmdAttribute = New System.Windows.Forms.Button
        Me.cmdPadAssign = New System.Windows.Forms.Button
        Me.cmdNetNodes = New System.Windows.Forms.Button
        Me.cmdNetNode = New System.Windows.Forms.Button
        Me.cmdVias = New System.Windows.Forms.Button
        Me.cmdVia = New System.Windows.Forms.Button
        Me.cmdConnections = New System.Windows.Forms.Button
        Me.cmdConnection = New System.Windows.Forms.Button
        Me.Button32 = New System.Windows.Forms.Button
        Me.cmdRoutePt = New System.Windows.Forms.Button
        Me.cmdVariants = New System.Windows.Forms.Button
        Me.cmdVariant = New System.Windows.Forms.Button
        Me.cmdLayers = New System.Windows.Forms.Button
        Me.cmdLayer = New System.Windows.Forms.Button
        Me.cmdMaterial = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmdCadstarApp
        '
        Me.cmdCadstarApp.Location = New System.Drawing.Point(12, 12)
        Me.cmdCadstarApp.Name = "cmdCadstarApp"
        Me.cmdCadstarApp.Size = New System.Drawing.Size(142, 27)
        Me.cmdCadstarApp.TabIndex = 0
        Me.cmdCadstarApp.Text = "CadstarApp"
        Me.cmdCadstarApp.UseVisualStyleBackColor = True
        '
        'cmdLibrary
        '
        Me.cmdLibrary.Location = New System.Drawing.Point(13, 45)
        Me.cmdLibrary.Name = "cmdLibrary"
        Me.cmdLibrary.Size = New System.Drawing.Size(142, 27)
        Me.cmdLibrary.TabIndex = 1
        Me.cmdLibrary.Text = "Library"
        Me.cmdLibrary.UseVisualStyleBackColor = True
        '
        'cmdLibraries
        '
        Me.cmdLibraries.Location = New System.Drawing.Point(12, 78)
        Me.cmdLibraries.Name = "cmdLibraries"
        Me.cmdLibraries.Size = New System.Drawing.Size(142, 27)
        Me.cmdLibraries.TabIndex = 2
        Me.cmdLibraries.Text = "Libraries"
        Me.cmdLibraries.UseVisualStyleBackColor = True
        '
        'cmdDesign
        '
        Me.cmdDesign.Location = New System.Drawing.Point(13, 111)
        Me.cmdDesign.Name = "cmdDesign"
        Me.cmdDesign.Size = New System.Drawing.Size(142, 27)
        Me.cmdDesign.TabIndex = 3
        Me.cmdDesign.Text = "Design"
        Me.cmdDesign.UseVisualStyleBackColor = True
        '
        'cmdParts
        '
        Me.cmdParts.Location = New System.Drawing.Point(13, 145)
        Me.cmdParts.Name = "cmdParts"
        Me.cmdParts.Size = New System.Drawing.Size(142, 27)
        Me.cmdParts.TabIndex = 4
        Me.cmdParts.Text = "Parts"
        Me.cmdParts.UseVisualStyleBackColor = True
        '
        'cmdPart
        '
        Me.cmdPart.Location = New System.Drawing.Point(13, 178)
        Me.cmdPart.Name = "cmdPart"
        Me.cmdPart.Size = New System.Drawing.Size(142, 27)
        Me.cmdPart.TabIndex = 5
        Me.cmdPart.Text = "Part"
        Me.cmdPart.UseVisualStyleBackColor = True
        '
        'cmdComponents
        '
        Me.cmdComponents.Location = New System.Drawing.Point(13, 211)
        Me.cmdComponents.Name = "cmdComponents"
        Me.cmdComponents.Size = New System.Drawing.Size(142, 27)
        Me.cmdComponents.TabIndex = 6
        Me.cmdComponents.Text = "Components"
        Me.cmdComponents.UseVisualStyleBackColor = True
        '
        'cmdComponent
        '
        Me.cmdComponent.Location = New System.Drawing.Point(13, 244)
        Me.cmdComponent.Name = "cmdComponent"
        Me.cmdComponent.Size = New System.Drawing.Size(142, 27)
        Me.cmdComponent.TabIndex = 7
        Me.cmdComponent.Text = "Component"
        Me.cmdComponent.UseVisualStyleBackColor = True
        '
        'cmdNets
        '
        Me.cmdNets.Location = New System.Drawing.Point(169, 12)
        Me.cmdNets.Name = "cmdNets"
        Me.cmdNets.Size = New System.Drawing.Size(142, 27)
        Me.cmdNets.TabIndex = 8
        Me.cmdNets.Text = "Nets"
        Me.cmdNets.UseVisualStyleBackColor = True
        '
        'cmdNet
        '
        Me.cmdNet.Location = New System.Drawing.Point(169, 45)
        Me.cmdNet.Name = "cmdNet"
        Me.cmdNet.Size = New System.Drawing.Size(142, 27)
        Me.cmdNet.TabIndex = 9
        Me.cmdNet.Text = "Net"
        Me.cmdNet.UseVisualStyleBackColor = True
        '
        'cmdTemplates
        '
        Me.cmdTemplates.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdTemplates.Location = New System.Drawing.Point(169, 78)
        Me.cmdTemplates.Name = "cmdTemplates"
        Me.cmdTemplates.Size = New System.Drawing.Size(142, 27)
        Me.cmdTemplates.TabIndex = 10
        Me.cmdTemplates.Text = "Templates"
        Me.cmdTemplates.UseVisualStyleBackColor = True
        '
        'cmdTemplate
        '
        Me.cmdTemplate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdTemplate.Location = New System.Drawing.Point(169, 111)
        Me.cmdTemplate.Name = "cmdTemplate"
        Me.cmdTemplate.Size = New System.Drawing.Size(142, 27)
        Me.cmdTemplate.TabIndex = 11
        Me.cmdTemplate.Text = "Template"
        Me.cmdTemplate.UseVisualStyleBackColor = True
        '
        'cmdCopperShapes
        '
        Me.cmdCopperShapes.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCopperShapes.Location = New System.Drawing.Point(168, 144)
        Me.cmdCopperShapes.Name = "cmdCopperShapes"
        Me.cmdCopperShapes.Size = New System.Drawing.Size(142, 27)
        Me.cmdCopperShapes.TabIndex = 12
        Me.cmdCopperShapes.Text = "CopperShapes"
        Me.cmdCopperShapes.UseVisualStyleBackColor = True
        '
        'cmdCopperShape
        '
        Me.cmdCopperShape.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCopperShape.Location = New System.Drawing.Point(169, 177)
        Me.cmdCopperShape.Name = "cmdCopperShape"
        Me.cmdCopperShape.Size = New System.Drawing.Size(142, 27)
        Me.cmdCopperShape.TabIndex = 13
        Me.cmdCopperShape.Text = "CopperShape"
        Me.cmdCopperShape.UseVisualStyleBackColor = True
        '
        'cmdFigures
        '
        Me.cmdFigures.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdFigures.Location = New System.Drawing.Point(169, 211)
        Me.cmdFigures.Name = "cmdFigures"
        Me.cmdFigures.Size = New System.Drawing.Size(142, 27)
        Me.cmdFigures.TabIndex = 14
        Me.cmdFigures.Text = "Figures"
        Me.cmdFigures.UseVisualStyleBackColor = True
        '
        'cmdFigure
        '
        Me.cmdFigure.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdFigure.Location = New System.Drawing.Point(169, 244)
        Me.cmdFigure.Name = "cmdFigure"
        Me.cmdFigure.Size = New System.Drawing.Size(142, 27)
        Me.cmdFigure.TabIndex = 15
        Me.cmdFigure.Text = "Figure"
        Me.cmdFigure.UseVisualStyleBackColor = True
        '
        'cmdAreas
        '
        Me.cmdAreas.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAreas.Location = New System.Drawing.Point(326, 12)
        Me.cmdAreas.Name = "cmdAreas"
        Me.cmdAreas.Size = New System.Drawing.Size(142, 27)
        Me.cmdAreas.TabIndex = 16
        Me.cmdAreas.Text = "Areas"
        Me.cmdAreas.UseVisualStyleBackColor = True
        '
        'cmdArea
        '
        Me.cmdArea.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdArea.Location = New System.Drawing.Point(326, 45)
        Me.cmdArea.Name = "cmdArea"
        Me.cmdArea.Size = New System.Drawing.Size(142, 27)
        Me.cmdArea.TabIndex = 17
        Me.cmdArea.Text = "Area"
        Me.cmdArea.UseVisualStyleBackColor = True
        '
        'cmdBoard
        '
        Me.cmdBoard.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBoard.Location = New System.Drawing.Point(326, 78)
        Me.cmdBoard.Name = "cmdBoard"
        Me.cmdBoard.Size = New System.Drawing.Size(142, 27)
        Me.cmdBoard.TabIndex = 18
        Me.cmdBoard.Text = "Board"
        Me.cmdBoard.UseVisualStyleBackColor = True
        '
        'cmdShapePt
        '
        Me.cmdShapePt.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdShapePt.Location = New System.Drawing.Point(326, 111)
        Me.cmdShapePt.Name = "cmdShapePt"
        Me.cmdShapePt.Size = New System.Drawing.Size(142, 27)
        Me.cmdShapePt.TabIndex = 19
        Me.cmdShapePt.Text = "ShapePt"
        Me.cmdShapePt.UseVisualStyleBackColor = True
        '
        'cmdPins
        '
        Me.cmdPins.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPins.Location = New System.Drawing.Point(326, 144)
        Me.cmdPins.Name = "cmdPins"
        Me.cmdPins.Size = New System.Drawing.Size(142, 27)
        Me.cmdPins.TabIndex = 20
        Me.cmdPins.Text = "Pins"
        Me.cmdPins.UseVisualStyleBackColor = True
        '
        'cmdPin
        '
        Me.cmdPin.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPin.Location = New System.Drawing.Point(326, 178)
        Me.cmdPin.Name = "cmdPin"
        Me.cmdPin.Size = New System.Drawing.Size(142, 27)
        Me.cmdPin.TabIndex = 21
        Me.cmdPin.Text = "Pin"
        Me.cmdPin.UseVisualStyleBackColor = True
        '
        'cmdAttributes
        '
        Me.cmdAttributes.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAttributes.Location = New System.Drawing.Point(326, 211)
        Me.cmdAttributes.Name = "cmdAttributes"
        Me.cmdAttributes.Size = New System.Drawing.Size(142, 27)
        Me.cmdAttributes.TabIndex = 22
        Me.cmdAttributes.Text = "Attributes"
        Me.cmdAttributes.UseVisualStyleBackColor = True
        '
        'cmdAttribute
        '
        Me.cmdAttribute.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAttribute.Location = New System.Drawing.Point(326, 244)
        Me.cmdAttribute.Name = "cmdAttribute"
        Me.cmdAttribute.Size = New System.Drawing.Size(142, 27)
        Me.cmdAttribute.TabIndex = 23
        Me.cmdAttribute.Text = "Attribute"
        Me.cmdAttribute.UseVisualStyleBackColor = True
        '
        'cmdPadAssign
        '
        Me.cmdPadAssign.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPadAssign.Location = New System.Drawing.Point(485, 12)
        Me.cmdPadAssign.Name = "cmdPadAssign"
        Me.cmdPadAssign.Size = New System.Drawing.Size(142, 27)
        Me.cmdPadAssign.TabIndex = 24
        Me.cmdPadAssign.Text = "PadAssign"
        Me.cmdPadAssign.UseVisualStyleBackColor = True
        '
        'cmdNetNodes
        '
        Me.cmdNetNodes.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdNetNodes.Location = New System.Drawing.Point(485, 45)
        Me.cmdNetNodes.Name = "cmdNetNodes"
        Me.cmdNetNodes.Size = New System.Drawing.Size(142, 27)
        Me.cmdNetNodes.TabIndex = 25
        Me.cmdNetNodes.Text = "NetNodes"
        Me.cmdNetNodes.UseVisualStyleBackColor = True
        '
        'cmdNetNode
        '
        Me.cmdNetNode.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdNetNode.Location = New System.Drawing.Point(485, 78)
        Me.cmdNetNode.Name = "cmdNetNode"
        Me.cmdNetNode.Size = New System.Drawing.Size(142, 27)
        Me.cmdNetNode.TabIndex = 26
        Me.cmdNetNode.Text = "NetNode"
        Me.cmdNetNode.UseVisualStyleBackColor = True
        '
        'cmdVias
        '
        Me.cmdVias.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdVias.Location = New System.Drawing.Point(485, 111)
        Me.cmdVias.Name = "cmdVias"
        Me.cmdVias.Size = New System.Drawing.Size(142, 27)
        Me.cmdVias.TabIndex = 27
        Me.cmdVias.Text = "Vias"
        Me.cmdVias.UseVisualStyleBackColor = True
        '
        'cmdVia
        '
        Me.cmdVia.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdVia.Location = New System.Drawing.Point(485, 145)
        Me.cmdVia.Name = "cmdVia"
        Me.cmdVia.Size = New System.Drawing.Size(142, 27)
        Me.cmdVia.TabIndex = 28
        Me.cmdVia.Text = "Via"
        Me.cmdVia.UseVisualStyleBackColor = True
        '
        'cmdConnections
        '
        Me.cmdConnections.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdConnections.Location = New System.Drawing.Point(485, 178)
        Me.cmdConnections.Name = "cmdConnections"
        Me.cmdConnections.Size = New System.Drawing.Size(142, 27)
        Me.cmdConnections.TabIndex = 29
        Me.cmdConnections.Text = "Connections"
        Me.cmdConnections.UseVisualStyleBackColor = True
        '
        'cmdConnection
        '
        Me.cmdConnection.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdConnection.Location = New System.Drawing.Point(485, 211)
        Me.cmdConnection.Name = "cmdConnection"
        Me.cmdConnection.Size = New System.Drawing.Size(142, 27)
        Me.cmdConnection.TabIndex = 30
        Me.cmdConnection.Text = "Connection"
        Me.cmdConnection.UseVisualStyleBackColor = True
        '
        'Button32
        '
        Me.Button32.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button32.Location = New System.Drawing.Point(485, 244)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(142, 27)
        Me.Button32.TabIndex = 31
        Me.Button32.Text = "Route"
        Me.Button32.UseVisualStyleBackColor = True
        '
        'cmdRoutePt
        '
        Me.cmdRoutePt.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRoutePt.Location = New System.Drawing.Point(649, 12)
        Me.cmdRoutePt.Name = "cmdRoutePt"
        Me.cmdRoutePt.Size = New System.Drawing.Size(142, 27)
        Me.cmdRoutePt.TabIndex = 32
        Me.cmdRoutePt.Text = "RoutePt"
        Me.cmdRoutePt.UseVisualStyleBackColor = True
        '
        'cmdVariants
        '
        Me.cmdVariants.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdVariants.Location = New System.Drawing.Point(649, 45)
        Me.cmdVariants.Name = "cmdVariants"
        Me.cmdVariants.Size = New System.Drawing.Size(142, 27)
        Me.cmdVariants.TabIndex = 33
        Me.cmdVariants.Text = "Variants"
        Me.cmdVariants.UseVisualStyleBackColor = True
        '
        'cmdVariant
        '
        Me.cmdVariant.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdVariant.Location = New System.Drawing.Point(649, 78)
        Me.cmdVariant.Name = "cmdVariant"
        Me.cmdVariant.Size = New System.Drawing.Size(142, 27)
        Me.cmdVariant.TabIndex = 34
        Me.cmdVariant.Text = "Variant"
        Me.cmdVariant.UseVisualStyleBackColor = True
        '
        'cmdLayers
        '
        Me.cmdLayers.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdLayers.Location = New System.Drawing.Point(649, 111)
        Me.cmdLayers.Name = "cmdLayers"
        Me.cmdLayers.Size = New System.Drawing.Size(142, 27)
        Me.cmdLayers.TabIndex = 35
        Me.cmdLayers.Text = "Layers"
        Me.cmdLayers.UseVisualStyleBackColor = True
        '
        'cmdLayer
        '
        Me.cmdLayer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdLayer.Location = New System.Drawing.Point(649, 144)
        Me.cmdLayer.Name = "cmdLayer"
        Me.cmdLayer.Size = New System.Drawing.Size(142, 27)
        Me.cmdLayer.TabIndex = 36
        Me.cmdLayer.Text = "Layer"
        Me.cmdLayer.UseVisualStyleBackColor = True
        '
        'cmdMaterial
        '
        Me.cmdMaterial.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdMaterial.Location = New System.Drawing.Point(649, 177)
        Me.cmdMaterial.Name = "cmdMaterial"
        Me.cmdMaterial.Size = New System.Drawing.Size(142, 27)
        Me.cmdMaterial.TabIndex = 37
        Me.cmdMaterial.Text = "Material"
        Me.cmdMaterial.UseVisualStyleBackColor = True
        '
        'CadstarClass_Check
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(803, 313)
        Me.Controls.Add(Me.cmdMaterial)
        Me.Controls.Add(Me.cmdLayer)
        Me.Controls.Add(Me.cmdLayers)
        Me.Controls.Add(Me.cmdVariant)
        Me.Controls.Add(Me.cmdVariants)
        Me.Controls.Add(Me.cmdRoutePt)
        Me.Controls.Add(Me.Button32)
        Me.Controls.Add(Me.cmdConnection)
        Me.Controls.Add(Me.cmdConnections)
        Me.Controls.Add(Me.cmdVia)
        Me.Controls.Add(Me.cmdVias)
        Me.Controls.Add(Me.cmdNetNode)
        Me.Controls.Add(Me.cmdNetNodes)
        Me.Controls.Add(Me.cmdPadAssign)
        Me.Controls.Add(Me.cmdAttribute)
        Me.Controls.Add(Me.cmdAttributes)
        Me.Controls.Add(Me.cmdPin)
        Me.Controls.Add(Me.cmdPins)
        Me.Controls.Add(Me.cmdShapePt)
        Me.Controls.Add(Me.cmdBoard)
        Me.Controls.Add(Me.cmdArea)
        Me.Controls.Add(Me.cmdAreas)
        Me.Controls.Add(Me.cmdFigure)
        Me.Controls.Add(Me.cmdFigures)
        Me.Controls.Add(Me.cmdCopperShape)
        Me.Controls.Add(Me.cmdCopperShapes)
        Me.Controls.Add(Me.cmdTemplate)
        Me.Controls.Add(Me.cmdTemplates)
        Me.Controls.Add(Me.cmdNet)
        Me.Controls.Add(Me.cmdNets)
        Me.Controls.Add(Me.cmdComponent)
        Me.Controls.Add(Me.cmdComponents)
        Me.Controls.Add(Me.cmdPart)
        Me.Controls.Add(Me.cmdParts)
        Me.Controls.Add(Me.cmdDesign)
        Me.Controls.Add(Me.cmdLibraries)
        Me.Controls.Add(Me.cmdLibrary)
        Me.Controls.Add(Me.cmdCadstarApp)
        Me.Name = "CadstarClass_Check"
        Me.Text = "Form_CadstarClass_Check"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCadstarApp As System.Windows.Forms.Button
    Friend WithEvents cmdLibrary As System.Windows.Forms.Button
    Friend WithEvents cmdLibraries As System.Windows.Forms.Button
    Friend WithEvents cmdDesign As System.Windows.Forms.Button
    Friend WithEvents cmdParts As System.Windows.Forms.Button
    Friend WithEvents cmdPart As System.Windows.Forms.Button
    Friend WithEvents cmdComponents As System.Windows.Forms.Button
    Friend WithEvents cmdComponent As System.Windows.Forms.Button
    Friend WithEvents cmdNets As System.Windows.Forms.Button
    Friend WithEvents cmdNet As System.Windows.Forms.Button
    Friend WithEvents cmdTemplates As System.Windows.Forms.Button
    Friend WithEvents cmdTemplate As System.Windows.Forms.Button
    Friend WithEvents cmdCopperShapes As System.Windows.Forms.Button
    Friend WithEvents cmdCopperShape As System.Windows.Forms.Button
    Friend WithEvents cmdFigures As System.Windows.Forms.Button
    Friend WithEvents cmdFigure As System.Windows.Forms.Button
    Friend WithEvents cmdAreas As System.Windows.Forms.Button
    Friend WithEvents cmdArea As System.Windows.Forms.Button
    Friend WithEvents cmdBoard As System.Windows.Forms.Button
    Friend WithEvents cmdShapePt As System.Windows.Forms.Button
    Friend WithEvents cmdPins As System.Windows.Forms.Button
    Friend WithEvents cmdPin As System.Windows.Forms.Button
    Friend WithEvents cmdAttributes As System.Windows.Forms.Button
    Friend WithEvents cmdAttribute As System.Windows.Forms.Button
    Friend WithEvents cmdPadAssign As System.Windows.Forms.Button
    Friend WithEvents cmdNetNodes As System.Windows.Forms.Button
    Friend WithEvents cmdNetNode As System.Windows.Forms.Button
    Friend WithEvents cmdVias As System.Windows.Forms.Button
    Friend WithEvents cmdVia As System.Windows.Forms.Button
    Friend WithEvents cmdConnections As System.Windows.Forms.Button
    Friend WithEvents cmdConnection As System.Windows.Forms.Button
    Friend WithEvents Button32 As System.Windows.Forms.Button
    Friend WithEvents cmdRoutePt As System.Windows.Forms.Button
    Friend WithEvents cmdVariants As System.Windows.Forms.Button
    Friend WithEvents cmdVariant As System.Windows.Forms.Button
    Friend WithEvents cmdLayers As System.Windows.Forms.Button
    Friend WithEvents cmdLayer As System.Windows.Forms.Button
    Friend WithEvents cmdMaterial As System.Windows.Forms.Button
End Class
