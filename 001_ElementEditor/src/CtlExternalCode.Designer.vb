<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlExternalCode
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlExternalCode))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.BtnScripts = New System.Windows.Forms.ToolStripDropDownButton()
        Me.MenuItemJS = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemPHP = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemCSS = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemHTML = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemOther = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScriptSeperator = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnSharedScripts = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnAddNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.LabelName = New System.Windows.Forms.ToolStripLabel()
        Me.Separator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnProperties = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnPosition = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnHeight = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnActiveInEditor = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnActiveInEditorNo = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnActiveInEditorYes = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnDesign = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnAddMainLoop = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnAddEditor = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnAddStylesZone = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnUsersProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnAddResXText = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnAddResXImages = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnAddResXFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.Separator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnDelete = New System.Windows.Forms.ToolStripButton()
        Me.BtnGroupSpecial = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddCSSStylesAtRuntimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddremoveACustomClassToTheElementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnScripts, Me.Separator1, Me.LabelName, Me.Separator2, Me.BtnProperties, Me.BtnDesign, Me.Separator3, Me.BtnDelete})
        resources.ApplyResources(Me.ToolStrip, "ToolStrip")
        Me.ToolStrip.Name = "ToolStrip"
        '
        'BtnScripts
        '
        Me.BtnScripts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemJS, Me.MenuItemPHP, Me.MenuItemCSS, Me.MenuItemHTML, Me.MenuItemOther, Me.ScriptSeperator, Me.BtnSharedScripts, Me.ToolStripMenuItem1, Me.BtnAddNew})
        resources.ApplyResources(Me.BtnScripts, "BtnScripts")
        Me.BtnScripts.Name = "BtnScripts"
        '
        'MenuItemJS
        '
        Me.MenuItemJS.Name = "MenuItemJS"
        resources.ApplyResources(Me.MenuItemJS, "MenuItemJS")
        '
        'MenuItemPHP
        '
        Me.MenuItemPHP.Name = "MenuItemPHP"
        resources.ApplyResources(Me.MenuItemPHP, "MenuItemPHP")
        '
        'MenuItemCSS
        '
        Me.MenuItemCSS.Name = "MenuItemCSS"
        resources.ApplyResources(Me.MenuItemCSS, "MenuItemCSS")
        '
        'MenuItemHTML
        '
        Me.MenuItemHTML.Name = "MenuItemHTML"
        resources.ApplyResources(Me.MenuItemHTML, "MenuItemHTML")
        '
        'MenuItemOther
        '
        Me.MenuItemOther.Name = "MenuItemOther"
        resources.ApplyResources(Me.MenuItemOther, "MenuItemOther")
        '
        'ScriptSeperator
        '
        Me.ScriptSeperator.Name = "ScriptSeperator"
        resources.ApplyResources(Me.ScriptSeperator, "ScriptSeperator")
        '
        'BtnSharedScripts
        '
        resources.ApplyResources(Me.BtnSharedScripts, "BtnSharedScripts")
        Me.BtnSharedScripts.Name = "BtnSharedScripts"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'BtnAddNew
        '
        Me.BtnAddNew.Name = "BtnAddNew"
        resources.ApplyResources(Me.BtnAddNew, "BtnAddNew")
        '
        'Separator1
        '
        Me.Separator1.Name = "Separator1"
        resources.ApplyResources(Me.Separator1, "Separator1")
        '
        'LabelName
        '
        resources.ApplyResources(Me.LabelName, "LabelName")
        Me.LabelName.Name = "LabelName"
        '
        'Separator2
        '
        Me.Separator2.Name = "Separator2"
        resources.ApplyResources(Me.Separator2, "Separator2")
        '
        'BtnProperties
        '
        Me.BtnProperties.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnPosition, Me.BtnHeight, Me.BtnActiveInEditor})
        resources.ApplyResources(Me.BtnProperties, "BtnProperties")
        Me.BtnProperties.Name = "BtnProperties"
        '
        'BtnPosition
        '
        resources.ApplyResources(Me.BtnPosition, "BtnPosition")
        Me.BtnPosition.Name = "BtnPosition"
        '
        'BtnHeight
        '
        resources.ApplyResources(Me.BtnHeight, "BtnHeight")
        Me.BtnHeight.Name = "BtnHeight"
        '
        'BtnActiveInEditor
        '
        Me.BtnActiveInEditor.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnActiveInEditorNo, Me.BtnActiveInEditorYes})
        Me.BtnActiveInEditor.Name = "BtnActiveInEditor"
        resources.ApplyResources(Me.BtnActiveInEditor, "BtnActiveInEditor")
        '
        'BtnActiveInEditorNo
        '
        Me.BtnActiveInEditorNo.Checked = True
        Me.BtnActiveInEditorNo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BtnActiveInEditorNo.Name = "BtnActiveInEditorNo"
        resources.ApplyResources(Me.BtnActiveInEditorNo, "BtnActiveInEditorNo")
        '
        'BtnActiveInEditorYes
        '
        Me.BtnActiveInEditorYes.Name = "BtnActiveInEditorYes"
        resources.ApplyResources(Me.BtnActiveInEditorYes, "BtnActiveInEditorYes")
        '
        'BtnDesign
        '
        Me.BtnDesign.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnAddMainLoop, Me.ToolStripSeparator1, Me.BtnAddEditor, Me.BtnAddStylesZone, Me.BtnUsersProperties, Me.BtnAddResXText, Me.BtnAddResXImages, Me.BtnAddResXFiles, Me.BtnGroupSpecial})
        resources.ApplyResources(Me.BtnDesign, "BtnDesign")
        Me.BtnDesign.Name = "BtnDesign"
        '
        'BtnAddMainLoop
        '
        Me.BtnAddMainLoop.Name = "BtnAddMainLoop"
        resources.ApplyResources(Me.BtnAddMainLoop, "BtnAddMainLoop")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'BtnAddEditor
        '
        resources.ApplyResources(Me.BtnAddEditor, "BtnAddEditor")
        Me.BtnAddEditor.Name = "BtnAddEditor"
        '
        'BtnAddStylesZone
        '
        resources.ApplyResources(Me.BtnAddStylesZone, "BtnAddStylesZone")
        Me.BtnAddStylesZone.Name = "BtnAddStylesZone"
        '
        'BtnUsersProperties
        '
        resources.ApplyResources(Me.BtnUsersProperties, "BtnUsersProperties")
        Me.BtnUsersProperties.Name = "BtnUsersProperties"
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
        'Separator3
        '
        Me.Separator3.Name = "Separator3"
        resources.ApplyResources(Me.Separator3, "Separator3")
        '
        'BtnDelete
        '
        Me.BtnDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.BtnDelete, "BtnDelete")
        Me.BtnDelete.Name = "BtnDelete"
        '
        'BtnGroupSpecial
        '
        Me.BtnGroupSpecial.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddCSSStylesAtRuntimeToolStripMenuItem, Me.AddremoveACustomClassToTheElementToolStripMenuItem})
        Me.BtnGroupSpecial.Name = "BtnGroupSpecial"
        resources.ApplyResources(Me.BtnGroupSpecial, "BtnGroupSpecial")
        '
        'AddCSSStylesAtRuntimeToolStripMenuItem
        '
        Me.AddCSSStylesAtRuntimeToolStripMenuItem.Name = "AddCSSStylesAtRuntimeToolStripMenuItem"
        resources.ApplyResources(Me.AddCSSStylesAtRuntimeToolStripMenuItem, "AddCSSStylesAtRuntimeToolStripMenuItem")
        '
        'AddremoveACustomClassToTheElementToolStripMenuItem
        '
        Me.AddremoveACustomClassToTheElementToolStripMenuItem.Name = "AddremoveACustomClassToTheElementToolStripMenuItem"
        resources.ApplyResources(Me.AddremoveACustomClassToTheElementToolStripMenuItem, "AddremoveACustomClassToTheElementToolStripMenuItem")
        '
        'CtlExternalCode
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.Controls.Add(Me.ToolStrip)
        Me.Name = "CtlExternalCode"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip As ToolStrip
    Friend WithEvents BtnScripts As ToolStripDropDownButton
    Friend WithEvents MenuItemJS As ToolStripMenuItem
    Friend WithEvents MenuItemPHP As ToolStripMenuItem
    Friend WithEvents ScriptSeperator As ToolStripSeparator
    Friend WithEvents BtnAddNew As ToolStripMenuItem
    Friend WithEvents MenuItemCSS As ToolStripMenuItem
    Friend WithEvents MenuItemOther As ToolStripMenuItem
    Friend WithEvents LabelName As ToolStripLabel
    Friend WithEvents Separator1 As ToolStripSeparator
    Friend WithEvents Separator2 As ToolStripSeparator
    Friend WithEvents BtnDelete As ToolStripButton
    Friend WithEvents BtnDesign As ToolStripDropDownButton
    Friend WithEvents BtnAddEditor As ToolStripMenuItem
    Friend WithEvents BtnAddStylesZone As ToolStripMenuItem
    Friend WithEvents BtnAddResXText As ToolStripMenuItem
    Friend WithEvents BtnAddMainLoop As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents Separator3 As ToolStripSeparator
    Friend WithEvents BtnUsersProperties As ToolStripMenuItem
    Friend WithEvents BtnAddResXImages As ToolStripMenuItem
    Friend WithEvents BtnAddResXFiles As ToolStripMenuItem
    Friend WithEvents MenuItemHTML As ToolStripMenuItem
    Friend WithEvents BtnProperties As ToolStripDropDownButton
    Friend WithEvents BtnPosition As ToolStripMenuItem
    Friend WithEvents BtnHeight As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents BtnSharedScripts As ToolStripMenuItem
    Friend WithEvents BtnActiveInEditor As ToolStripMenuItem
    Friend WithEvents BtnActiveInEditorNo As ToolStripMenuItem
    Friend WithEvents BtnActiveInEditorYes As ToolStripMenuItem
    Friend WithEvents BtnGroupSpecial As ToolStripMenuItem
    Friend WithEvents AddCSSStylesAtRuntimeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AddremoveACustomClassToTheElementToolStripMenuItem As ToolStripMenuItem
End Class
