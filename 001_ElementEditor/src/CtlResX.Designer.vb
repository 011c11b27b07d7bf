<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CtlResX
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlResX))
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip()
        Me.DropDownCulture = New System.Windows.Forms.ToolStripDropDownButton()
        Me.MenuItemEN = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemFR = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnAddImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnAddFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TMIExportTranslation = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMIImportTranslation = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabTextUser = New System.Windows.Forms.TabPage()
        Me.CtlResXTextUser = New ElementEditor.CtlResXText()
        Me.TabImage = New System.Windows.Forms.TabPage()
        Me.CtlResXFileImage = New ElementEditor.CtlResXFile()
        Me.TabFile = New System.Windows.Forms.TabPage()
        Me.CtlResXFileOther = New ElementEditor.CtlResXFile()
        Me.TabTextAutoEnum = New System.Windows.Forms.TabPage()
        Me.CtlResXTextEnum = New ElementEditor.CtlResXText()
        Me.ToolStripAutoEnum = New System.Windows.Forms.ToolStrip()
        Me.BtnRefreshEnum = New System.Windows.Forms.ToolStripButton()
        Me.TabTextAutoPrty = New System.Windows.Forms.TabPage()
        Me.CtlResXTextPrty = New ElementEditor.CtlResXText()
        Me.ToolStripAutoPrty = New System.Windows.Forms.ToolStrip()
        Me.BtnRefreshPrty = New System.Windows.Forms.ToolStripButton()
        Me.SaveFileDialog_Translations = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog_Translations = New System.Windows.Forms.OpenFileDialog()
        Me.ToolStrip4.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.TabTextUser.SuspendLayout()
        Me.TabImage.SuspendLayout()
        Me.TabFile.SuspendLayout()
        Me.TabTextAutoEnum.SuspendLayout()
        Me.ToolStripAutoEnum.SuspendLayout()
        Me.TabTextAutoPrty.SuspendLayout()
        Me.ToolStripAutoPrty.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip4
        '
        Me.ToolStrip4.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DropDownCulture, Me.ToolStripDropDownButton2, Me.ToolStripDropDownButton1})
        resources.ApplyResources(Me.ToolStrip4, "ToolStrip4")
        Me.ToolStrip4.Name = "ToolStrip4"
        '
        'DropDownCulture
        '
        Me.DropDownCulture.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemEN, Me.MenuItemFR})
        resources.ApplyResources(Me.DropDownCulture, "DropDownCulture")
        Me.DropDownCulture.Name = "DropDownCulture"
        '
        'MenuItemEN
        '
        resources.ApplyResources(Me.MenuItemEN, "MenuItemEN")
        Me.MenuItemEN.Name = "MenuItemEN"
        '
        'MenuItemFR
        '
        resources.ApplyResources(Me.MenuItemFR, "MenuItemFR")
        Me.MenuItemFR.Name = "MenuItemFR"
        '
        'ToolStripDropDownButton2
        '
        Me.ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnAddImage, Me.BtnAddFile})
        resources.ApplyResources(Me.ToolStripDropDownButton2, "ToolStripDropDownButton2")
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        '
        'BtnAddImage
        '
        Me.BtnAddImage.Name = "BtnAddImage"
        resources.ApplyResources(Me.BtnAddImage, "BtnAddImage")
        '
        'BtnAddFile
        '
        Me.BtnAddFile.Name = "BtnAddFile"
        resources.ApplyResources(Me.BtnAddFile, "BtnAddFile")
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TMIExportTranslation, Me.TMIImportTranslation})
        resources.ApplyResources(Me.ToolStripDropDownButton1, "ToolStripDropDownButton1")
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        '
        'TMIExportTranslation
        '
        Me.TMIExportTranslation.Name = "TMIExportTranslation"
        resources.ApplyResources(Me.TMIExportTranslation, "TMIExportTranslation")
        '
        'TMIImportTranslation
        '
        Me.TMIImportTranslation.Name = "TMIImportTranslation"
        resources.ApplyResources(Me.TMIImportTranslation, "TMIImportTranslation")
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TabTextUser)
        Me.TabControl.Controls.Add(Me.TabImage)
        Me.TabControl.Controls.Add(Me.TabFile)
        Me.TabControl.Controls.Add(Me.TabTextAutoEnum)
        Me.TabControl.Controls.Add(Me.TabTextAutoPrty)
        resources.ApplyResources(Me.TabControl, "TabControl")
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        '
        'TabTextUser
        '
        Me.TabTextUser.Controls.Add(Me.CtlResXTextUser)
        resources.ApplyResources(Me.TabTextUser, "TabTextUser")
        Me.TabTextUser.Name = "TabTextUser"
        Me.TabTextUser.UseVisualStyleBackColor = True
        '
        'CtlResXTextUser
        '
        resources.ApplyResources(Me.CtlResXTextUser, "CtlResXTextUser")
        Me.CtlResXTextUser.Name = "CtlResXTextUser"
        '
        'TabImage
        '
        Me.TabImage.Controls.Add(Me.CtlResXFileImage)
        resources.ApplyResources(Me.TabImage, "TabImage")
        Me.TabImage.Name = "TabImage"
        Me.TabImage.UseVisualStyleBackColor = True
        '
        'CtlResXFileImage
        '
        resources.ApplyResources(Me.CtlResXFileImage, "CtlResXFileImage")
        Me.CtlResXFileImage.Name = "CtlResXFileImage"
        '
        'TabFile
        '
        Me.TabFile.Controls.Add(Me.CtlResXFileOther)
        resources.ApplyResources(Me.TabFile, "TabFile")
        Me.TabFile.Name = "TabFile"
        Me.TabFile.UseVisualStyleBackColor = True
        '
        'CtlResXFileOther
        '
        resources.ApplyResources(Me.CtlResXFileOther, "CtlResXFileOther")
        Me.CtlResXFileOther.Name = "CtlResXFileOther"
        '
        'TabTextAutoEnum
        '
        Me.TabTextAutoEnum.Controls.Add(Me.CtlResXTextEnum)
        Me.TabTextAutoEnum.Controls.Add(Me.ToolStripAutoEnum)
        resources.ApplyResources(Me.TabTextAutoEnum, "TabTextAutoEnum")
        Me.TabTextAutoEnum.Name = "TabTextAutoEnum"
        Me.TabTextAutoEnum.UseVisualStyleBackColor = True
        '
        'CtlResXTextEnum
        '
        resources.ApplyResources(Me.CtlResXTextEnum, "CtlResXTextEnum")
        Me.CtlResXTextEnum.Name = "CtlResXTextEnum"
        '
        'ToolStripAutoEnum
        '
        Me.ToolStripAutoEnum.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripAutoEnum.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnRefreshEnum})
        resources.ApplyResources(Me.ToolStripAutoEnum, "ToolStripAutoEnum")
        Me.ToolStripAutoEnum.Name = "ToolStripAutoEnum"
        '
        'BtnRefreshEnum
        '
        resources.ApplyResources(Me.BtnRefreshEnum, "BtnRefreshEnum")
        Me.BtnRefreshEnum.Name = "BtnRefreshEnum"
        '
        'TabTextAutoPrty
        '
        Me.TabTextAutoPrty.Controls.Add(Me.CtlResXTextPrty)
        Me.TabTextAutoPrty.Controls.Add(Me.ToolStripAutoPrty)
        resources.ApplyResources(Me.TabTextAutoPrty, "TabTextAutoPrty")
        Me.TabTextAutoPrty.Name = "TabTextAutoPrty"
        Me.TabTextAutoPrty.UseVisualStyleBackColor = True
        '
        'CtlResXTextPrty
        '
        resources.ApplyResources(Me.CtlResXTextPrty, "CtlResXTextPrty")
        Me.CtlResXTextPrty.Name = "CtlResXTextPrty"
        '
        'ToolStripAutoPrty
        '
        Me.ToolStripAutoPrty.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripAutoPrty.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnRefreshPrty})
        resources.ApplyResources(Me.ToolStripAutoPrty, "ToolStripAutoPrty")
        Me.ToolStripAutoPrty.Name = "ToolStripAutoPrty"
        '
        'BtnRefreshPrty
        '
        resources.ApplyResources(Me.BtnRefreshPrty, "BtnRefreshPrty")
        Me.BtnRefreshPrty.Name = "BtnRefreshPrty"
        '
        'SaveFileDialog_Translations
        '
        Me.SaveFileDialog_Translations.DefaultExt = "txt"
        resources.ApplyResources(Me.SaveFileDialog_Translations, "SaveFileDialog_Translations")
        '
        'OpenFileDialog_Translations
        '
        Me.OpenFileDialog_Translations.DefaultExt = "txt"
        Me.OpenFileDialog_Translations.FileName = "OpenFileDialog1"
        resources.ApplyResources(Me.OpenFileDialog_Translations, "OpenFileDialog_Translations")
        Me.OpenFileDialog_Translations.ReadOnlyChecked = True
        Me.OpenFileDialog_Translations.ShowReadOnly = True
        '
        'CtlResX
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.ToolStrip4)
        Me.Name = "CtlResX"
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.TabControl.ResumeLayout(False)
        Me.TabTextUser.ResumeLayout(False)
        Me.TabImage.ResumeLayout(False)
        Me.TabFile.ResumeLayout(False)
        Me.TabTextAutoEnum.ResumeLayout(False)
        Me.TabTextAutoEnum.PerformLayout()
        Me.ToolStripAutoEnum.ResumeLayout(False)
        Me.ToolStripAutoEnum.PerformLayout()
        Me.TabTextAutoPrty.ResumeLayout(False)
        Me.TabTextAutoPrty.PerformLayout()
        Me.ToolStripAutoPrty.ResumeLayout(False)
        Me.ToolStripAutoPrty.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip4 As ToolStrip
    Friend WithEvents ToolStripDropDownButton2 As ToolStripDropDownButton
    Friend WithEvents BtnAddImage As ToolStripMenuItem
    Friend WithEvents TabControl As TabControl
    Friend WithEvents TabTextUser As TabPage
    Friend WithEvents TabImage As TabPage
    Friend WithEvents TabFile As TabPage
    Friend WithEvents BtnAddFile As ToolStripMenuItem
    Friend WithEvents CtlResXTextUser As CtlResXText
    Friend WithEvents DropDownCulture As ToolStripDropDownButton
    Friend WithEvents MenuItemEN As ToolStripMenuItem
    Friend WithEvents MenuItemFR As ToolStripMenuItem
    Friend WithEvents TabTextAutoEnum As TabPage
    Friend WithEvents CtlResXTextEnum As CtlResXText
    Friend WithEvents CtlResXFileImage As CtlResXFile
    Friend WithEvents CtlResXFileOther As CtlResXFile
    Friend WithEvents ToolStripAutoEnum As ToolStrip
    Friend WithEvents BtnRefreshEnum As ToolStripButton
    Friend WithEvents TabTextAutoPrty As TabPage
    Friend WithEvents ToolStripAutoPrty As ToolStrip
    Friend WithEvents BtnRefreshPrty As ToolStripButton
    Friend WithEvents CtlResXTextPrty As CtlResXText
    Friend WithEvents ToolStripDropDownButton1 As ToolStripDropDownButton
    Friend WithEvents TMIExportTranslation As ToolStripMenuItem
    Friend WithEvents TMIImportTranslation As ToolStripMenuItem
    Friend WithEvents SaveFileDialog_Translations As SaveFileDialog
    Friend WithEvents OpenFileDialog_Translations As OpenFileDialog
End Class
