<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Main
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.NouveauToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabPageHome = New System.Windows.Forms.TabPage()
        Me.TabPageInfos = New System.Windows.Forms.TabPage()
        Me.CtlInfos = New ElementEditor.CtlInfos()
        Me.TabPageProperty = New System.Windows.Forms.TabPage()
        Me.CtlListOfProperty = New ElementGeneric.Controls.CtlListOf()
        Me.TabPageElementCode = New System.Windows.Forms.TabPage()
        Me.CtlElementCode = New ElementEditor.CtlElementCode()
        Me.TabPageStylesZone = New System.Windows.Forms.TabPage()
        Me.CtlListOfStylesZones = New ElementGeneric.Controls.CtlListOf()
        Me.TabPageExternalCode = New System.Windows.Forms.TabPage()
        Me.CtlExternalCode = New ElementEditor.CtlExternalCode()
        Me.TabPageResources = New System.Windows.Forms.TabPage()
        Me.CtlRessources = New ElementEditor.CtlResX()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.MenuStrip.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.TabPageInfos.SuspendLayout()
        Me.TabPageProperty.SuspendLayout()
        Me.TabPageElementCode.SuspendLayout()
        Me.TabPageStylesZone.SuspendLayout()
        Me.TabPageExternalCode.SuspendLayout()
        Me.TabPageResources.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NouveauToolStripMenuItem})
        resources.ApplyResources(Me.MenuStrip, "MenuStrip")
        Me.MenuStrip.Name = "MenuStrip"
        '
        'NouveauToolStripMenuItem
        '
        Me.NouveauToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnNew, Me.BtnOpen, Me.ToolStripMenuItem1, Me.BtnSave, Me.BtnSaveAs, Me.ToolStripMenuItem2, Me.BtnExit})
        Me.NouveauToolStripMenuItem.Name = "NouveauToolStripMenuItem"
        resources.ApplyResources(Me.NouveauToolStripMenuItem, "NouveauToolStripMenuItem")
        '
        'BtnNew
        '
        Me.BtnNew.Name = "BtnNew"
        resources.ApplyResources(Me.BtnNew, "BtnNew")
        '
        'BtnOpen
        '
        Me.BtnOpen.Name = "BtnOpen"
        resources.ApplyResources(Me.BtnOpen, "BtnOpen")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'BtnSave
        '
        Me.BtnSave.Name = "BtnSave"
        resources.ApplyResources(Me.BtnSave, "BtnSave")
        '
        'BtnSaveAs
        '
        Me.BtnSaveAs.Name = "BtnSaveAs"
        resources.ApplyResources(Me.BtnSaveAs, "BtnSaveAs")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'BtnExit
        '
        Me.BtnExit.Name = "BtnExit"
        resources.ApplyResources(Me.BtnExit, "BtnExit")
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TabPageHome)
        Me.TabControl.Controls.Add(Me.TabPageInfos)
        Me.TabControl.Controls.Add(Me.TabPageProperty)
        Me.TabControl.Controls.Add(Me.TabPageElementCode)
        Me.TabControl.Controls.Add(Me.TabPageStylesZone)
        Me.TabControl.Controls.Add(Me.TabPageExternalCode)
        Me.TabControl.Controls.Add(Me.TabPageResources)
        resources.ApplyResources(Me.TabControl, "TabControl")
        Me.TabControl.ImageList = Me.ImageList
        Me.TabControl.Multiline = True
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        '
        'TabPageHome
        '
        resources.ApplyResources(Me.TabPageHome, "TabPageHome")
        Me.TabPageHome.Name = "TabPageHome"
        Me.TabPageHome.UseVisualStyleBackColor = True
        '
        'TabPageInfos
        '
        resources.ApplyResources(Me.TabPageInfos, "TabPageInfos")
        Me.TabPageInfos.Controls.Add(Me.CtlInfos)
        Me.TabPageInfos.Name = "TabPageInfos"
        Me.TabPageInfos.UseVisualStyleBackColor = True
        '
        'CtlInfos
        '
        resources.ApplyResources(Me.CtlInfos, "CtlInfos")
        Me.CtlInfos.Name = "CtlInfos"
        '
        'TabPageProperty
        '
        Me.TabPageProperty.Controls.Add(Me.CtlListOfProperty)
        resources.ApplyResources(Me.TabPageProperty, "TabPageProperty")
        Me.TabPageProperty.Name = "TabPageProperty"
        Me.TabPageProperty.UseVisualStyleBackColor = True
        '
        'CtlListOfProperty
        '
        resources.ApplyResources(Me.CtlListOfProperty, "CtlListOfProperty")
        Me.CtlListOfProperty.Name = "CtlListOfProperty"
        '
        'TabPageElementCode
        '
        Me.TabPageElementCode.Controls.Add(Me.CtlElementCode)
        resources.ApplyResources(Me.TabPageElementCode, "TabPageElementCode")
        Me.TabPageElementCode.Name = "TabPageElementCode"
        Me.TabPageElementCode.UseVisualStyleBackColor = True
        '
        'CtlElementCode
        '
        Me.CtlElementCode.BackColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.CtlElementCode, "CtlElementCode")
        Me.CtlElementCode.Name = "CtlElementCode"
        '
        'TabPageStylesZone
        '
        Me.TabPageStylesZone.Controls.Add(Me.CtlListOfStylesZones)
        resources.ApplyResources(Me.TabPageStylesZone, "TabPageStylesZone")
        Me.TabPageStylesZone.Name = "TabPageStylesZone"
        Me.TabPageStylesZone.UseVisualStyleBackColor = True
        '
        'CtlListOfStylesZones
        '
        resources.ApplyResources(Me.CtlListOfStylesZones, "CtlListOfStylesZones")
        Me.CtlListOfStylesZones.Name = "CtlListOfStylesZones"
        '
        'TabPageExternalCode
        '
        Me.TabPageExternalCode.Controls.Add(Me.CtlExternalCode)
        resources.ApplyResources(Me.TabPageExternalCode, "TabPageExternalCode")
        Me.TabPageExternalCode.Name = "TabPageExternalCode"
        Me.TabPageExternalCode.UseVisualStyleBackColor = True
        '
        'CtlExternalCode
        '
        Me.CtlExternalCode.BackColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.CtlExternalCode, "CtlExternalCode")
        Me.CtlExternalCode.Name = "CtlExternalCode"
        '
        'TabPageResources
        '
        Me.TabPageResources.Controls.Add(Me.CtlRessources)
        resources.ApplyResources(Me.TabPageResources, "TabPageResources")
        Me.TabPageResources.Name = "TabPageResources"
        Me.TabPageResources.UseVisualStyleBackColor = True
        '
        'CtlRessources
        '
        resources.ApplyResources(Me.CtlRessources, "CtlRessources")
        Me.CtlRessources.Name = "CtlRessources"
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "home.png")
        Me.ImageList.Images.SetKeyName(1, "information.png")
        Me.ImageList.Images.SetKeyName(2, "text_code_edit.png")
        Me.ImageList.Images.SetKeyName(3, "branch_element_new.png")
        Me.ImageList.Images.SetKeyName(4, "user1_edit.png")
        Me.ImageList.Images.SetKeyName(5, "book_blue.png")
        Me.ImageList.Images.SetKeyName(6, "brush1.png")
        Me.ImageList.Images.SetKeyName(7, "users_into.png")
        '
        'Main
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.MenuStrip)
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "Main"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.TabControl.ResumeLayout(False)
        Me.TabPageInfos.ResumeLayout(False)
        Me.TabPageProperty.ResumeLayout(False)
        Me.TabPageElementCode.ResumeLayout(False)
        Me.TabPageStylesZone.ResumeLayout(False)
        Me.TabPageExternalCode.ResumeLayout(False)
        Me.TabPageResources.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip As MenuStrip
    Friend WithEvents TabControl As TabControl
    Friend WithEvents TabPageInfos As TabPage
    Friend WithEvents TabPageElementCode As TabPage
    Friend WithEvents TabPageResources As TabPage
    Friend WithEvents TabPageProperty As TabPage
    Friend WithEvents NouveauToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BtnNew As ToolStripMenuItem
    Friend WithEvents BtnOpen As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents BtnExit As ToolStripMenuItem
    Friend WithEvents ColName As DataGridViewTextBoxColumn
    Friend WithEvents ColValue As DataGridViewTextBoxColumn
    Friend WithEvents CtlInfos As CtlInfos
    Friend WithEvents CtlElementCode As CtlElementCode
    Friend WithEvents CtlListOfProperty As ElementGeneric.Controls.CtlListOf
    Friend WithEvents CtlRessources As CtlResX
    Friend WithEvents TabPageExternalCode As TabPage
    Friend WithEvents CtlExternalCode As CtlExternalCode
    Friend WithEvents TabPageHome As TabPage
    Friend WithEvents BtnSave As ToolStripMenuItem
    Friend WithEvents BtnSaveAs As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents ImageList As ImageList
    Friend WithEvents TabPageStylesZone As TabPage
    Friend WithEvents CtlListOfStylesZones As ElementGeneric.Controls.CtlListOf
End Class
