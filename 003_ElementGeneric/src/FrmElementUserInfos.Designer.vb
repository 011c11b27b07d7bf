<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmElementUserInfos
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmElementUserInfos))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.DropDownCulture = New System.Windows.Forms.ToolStripDropDownButton()
        Me.MenuItemEN = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemFR = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComboBoxGroup = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxName = New System.Windows.Forms.TextBox()
        Me.TextBoxDescr = New System.Windows.Forms.TextBox()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.TextBoxAuthor = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxHelpUrl = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxAbout = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxSiteUrl = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DropDownCulture})
        resources.ApplyResources(Me.ToolStrip, "ToolStrip")
        Me.ToolStrip.Name = "ToolStrip"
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
        'ComboBoxGroup
        '
        Me.ComboBoxGroup.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxGroup, "ComboBoxGroup")
        Me.ComboBoxGroup.Name = "ComboBoxGroup"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'TextBoxName
        '
        resources.ApplyResources(Me.TextBoxName, "TextBoxName")
        Me.TextBoxName.Name = "TextBoxName"
        '
        'TextBoxDescr
        '
        resources.ApplyResources(Me.TextBoxDescr, "TextBoxDescr")
        Me.TextBoxDescr.Name = "TextBoxDescr"
        '
        'ButtonCancel
        '
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        resources.ApplyResources(Me.ButtonOK, "ButtonOK")
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'TextBoxAuthor
        '
        resources.ApplyResources(Me.TextBoxAuthor, "TextBoxAuthor")
        Me.TextBoxAuthor.Name = "TextBoxAuthor"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'TextBoxHelpUrl
        '
        resources.ApplyResources(Me.TextBoxHelpUrl, "TextBoxHelpUrl")
        Me.TextBoxHelpUrl.Name = "TextBoxHelpUrl"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'TextBoxAbout
        '
        resources.ApplyResources(Me.TextBoxAbout, "TextBoxAbout")
        Me.TextBoxAbout.Name = "TextBoxAbout"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'TextBoxSiteUrl
        '
        resources.ApplyResources(Me.TextBoxSiteUrl, "TextBoxSiteUrl")
        Me.TextBoxSiteUrl.Name = "TextBoxSiteUrl"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'FrmElementUserInfos
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TextBoxSiteUrl)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBoxAbout)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBoxHelpUrl)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBoxAuthor)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.TextBoxDescr)
        Me.Controls.Add(Me.TextBoxName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBoxGroup)
        Me.Controls.Add(Me.ToolStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmElementUserInfos"
        Me.ShowInTaskbar = False
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip As ToolStrip
    Friend WithEvents DropDownCulture As ToolStripDropDownButton
    Friend WithEvents MenuItemEN As ToolStripMenuItem
    Friend WithEvents MenuItemFR As ToolStripMenuItem
    Friend WithEvents ComboBoxGroup As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBoxName As TextBox
    Friend WithEvents TextBoxDescr As TextBox
    Friend WithEvents ButtonCancel As Button
    Friend WithEvents ButtonOK As Button
    Friend WithEvents TextBoxAuthor As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBoxHelpUrl As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBoxAbout As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBoxSiteUrl As TextBox
    Friend WithEvents Label7 As Label
End Class
