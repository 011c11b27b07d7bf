<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlElementCode
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlElementCode))
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.BtnProperties = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EcrireLaValeurToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConditionSurLaValeurToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BoucleSurLaListeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnDesign = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnAddEditor = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnAddElementsZone = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnAddStylesZone = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnAddResXText = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnAddResXImages = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnAddResXFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip3.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip3
        '
        Me.ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnProperties, Me.BtnDesign})
        resources.ApplyResources(Me.ToolStrip3, "ToolStrip3")
        Me.ToolStrip3.Name = "ToolStrip3"
        '
        'BtnProperties
        '
        Me.BtnProperties.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TestToolStripMenuItem})
        resources.ApplyResources(Me.BtnProperties, "BtnProperties")
        Me.BtnProperties.Name = "BtnProperties"
        '
        'TestToolStripMenuItem
        '
        Me.TestToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EcrireLaValeurToolStripMenuItem, Me.ConditionSurLaValeurToolStripMenuItem, Me.BoucleSurLaListeToolStripMenuItem})
        Me.TestToolStripMenuItem.Name = "TestToolStripMenuItem"
        resources.ApplyResources(Me.TestToolStripMenuItem, "TestToolStripMenuItem")
        '
        'EcrireLaValeurToolStripMenuItem
        '
        Me.EcrireLaValeurToolStripMenuItem.Name = "EcrireLaValeurToolStripMenuItem"
        resources.ApplyResources(Me.EcrireLaValeurToolStripMenuItem, "EcrireLaValeurToolStripMenuItem")
        '
        'ConditionSurLaValeurToolStripMenuItem
        '
        Me.ConditionSurLaValeurToolStripMenuItem.Name = "ConditionSurLaValeurToolStripMenuItem"
        resources.ApplyResources(Me.ConditionSurLaValeurToolStripMenuItem, "ConditionSurLaValeurToolStripMenuItem")
        '
        'BoucleSurLaListeToolStripMenuItem
        '
        Me.BoucleSurLaListeToolStripMenuItem.Name = "BoucleSurLaListeToolStripMenuItem"
        resources.ApplyResources(Me.BoucleSurLaListeToolStripMenuItem, "BoucleSurLaListeToolStripMenuItem")
        '
        'BtnDesign
        '
        Me.BtnDesign.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnAddEditor, Me.BtnAddElementsZone, Me.BtnAddStylesZone, Me.BtnAddResXText, Me.BtnAddResXImages, Me.BtnAddResXFiles})
        resources.ApplyResources(Me.BtnDesign, "BtnDesign")
        Me.BtnDesign.Name = "BtnDesign"
        '
        'BtnAddEditor
        '
        resources.ApplyResources(Me.BtnAddEditor, "BtnAddEditor")
        Me.BtnAddEditor.Name = "BtnAddEditor"
        '
        'BtnAddElementsZone
        '
        resources.ApplyResources(Me.BtnAddElementsZone, "BtnAddElementsZone")
        Me.BtnAddElementsZone.Name = "BtnAddElementsZone"
        '
        'BtnAddStylesZone
        '
        resources.ApplyResources(Me.BtnAddStylesZone, "BtnAddStylesZone")
        Me.BtnAddStylesZone.Name = "BtnAddStylesZone"
        '
        'BtnAddResXText
        '
        resources.ApplyResources(Me.BtnAddResXText, "BtnAddResXText")
        Me.BtnAddResXText.Name = "BtnAddResXText"
        '
        'BtnAddResXImages
        '
        resources.ApplyResources(Me.BtnAddResXImages, "BtnAddResXImages")
        Me.BtnAddResXImages.Name = "BtnAddResXImages"
        '
        'BtnAddResXFiles
        '
        resources.ApplyResources(Me.BtnAddResXFiles, "BtnAddResXFiles")
        Me.BtnAddResXFiles.Name = "BtnAddResXFiles"
        '
        'CtlElementCode
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.Controls.Add(Me.ToolStrip3)
        Me.Name = "CtlElementCode"
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip3 As Windows.Forms.ToolStrip
    Friend WithEvents BtnProperties As Windows.Forms.ToolStripDropDownButton
    Friend WithEvents TestToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents EcrireLaValeurToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConditionSurLaValeurToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents BoucleSurLaListeToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnDesign As Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnAddEditor As Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnAddElementsZone As Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnAddStylesZone As Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnAddResXText As Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnAddResXImages As Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnAddResXFiles As Windows.Forms.ToolStripMenuItem

End Class
