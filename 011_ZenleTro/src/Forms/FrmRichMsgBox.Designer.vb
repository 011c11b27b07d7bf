Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmRichMsgBox
    Inherits zenleTro.OEXtraForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmRichMsgBox))
        Me.ImageCollectionMsgBox = New DevExpress.Utils.ImageCollection(Me.components)
        Me.CheckBox = New DevExpress.XtraEditors.CheckEdit()
        Me.ImagePrincipal = New DevExpress.XtraEditors.PictureEdit()
        Me.BTN_No = New DevExpress.XtraEditors.SimpleButton()
        Me.BTN_Ok_Yes = New DevExpress.XtraEditors.SimpleButton()
        Me.BTN_cancel = New DevExpress.XtraEditors.SimpleButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.LabelMessage = New DevExpress.XtraEditors.LabelControl()
        CType(Me.ImageCollectionMsgBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImagePrincipal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageCollectionMsgBox
        '
        resources.ApplyResources(Me.ImageCollectionMsgBox, "ImageCollectionMsgBox")
        Me.ImageCollectionMsgBox.ImageStream = CType(resources.GetObject("ImageCollectionMsgBox.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollectionMsgBox.Images.SetKeyName(0, "warning.png")
        '
        'CheckBox
        '
        resources.ApplyResources(Me.CheckBox, "CheckBox")
        Me.CheckBox.Name = "CheckBox"
        Me.CheckBox.Properties.Appearance.Options.UseTextOptions = True
        Me.CheckBox.Properties.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.CheckBox.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.CheckBox.Properties.Caption = resources.GetString("CheckBox.Properties.Caption")
        '
        'ImagePrincipal
        '
        Me.ImagePrincipal.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.ImagePrincipal, "ImagePrincipal")
        Me.ImagePrincipal.MaximumSize = New System.Drawing.Size(50, 50)
        Me.ImagePrincipal.MinimumSize = New System.Drawing.Size(50, 50)
        Me.ImagePrincipal.Name = "ImagePrincipal"
        Me.ImagePrincipal.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ImagePrincipal.Properties.Appearance.Options.UseBackColor = True
        Me.ImagePrincipal.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default
        '
        'BTN_No
        '
        Me.BTN_No.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BTN_No, "BTN_No")
        Me.BTN_No.Name = "BTN_No"
        '
        'BTN_Ok_Yes
        '
        Me.BTN_Ok_Yes.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BTN_Ok_Yes, "BTN_Ok_Yes")
        Me.BTN_Ok_Yes.Name = "BTN_Ok_Yes"
        '
        'BTN_cancel
        '
        Me.BTN_cancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTN_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.BTN_cancel, "BTN_cancel")
        Me.BTN_cancel.Name = "BTN_cancel"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.ImagePrincipal, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckBox, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelMessage, 1, 0)
        Me.TableLayoutPanel1.MinimumSize = New System.Drawing.Size(0, 120)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.BTN_Ok_Yes)
        Me.FlowLayoutPanel1.Controls.Add(Me.BTN_No)
        Me.FlowLayoutPanel1.Controls.Add(Me.BTN_cancel)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'LabelMessage
        '
        Me.LabelMessage.Appearance.Options.UseTextOptions = True
        Me.LabelMessage.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.LabelMessage.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LabelMessage.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        resources.ApplyResources(Me.LabelMessage, "LabelMessage")
        Me.LabelMessage.MinimumSize = New System.Drawing.Size(0, 50)
        Me.LabelMessage.Name = "LabelMessage"
        '
        'FrmRichMsgBox
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BTN_cancel
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmRichMsgBox"
        Me.SaveAndRestaurePosition = False
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.TopMost = True
        CType(Me.ImageCollectionMsgBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImagePrincipal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ImageCollectionMsgBox As DevExpress.Utils.ImageCollection
    Friend WithEvents ImagePrincipal As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents CheckBox As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents BTN_No As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BTN_Ok_Yes As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BTN_cancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents LabelMessage As DevExpress.XtraEditors.LabelControl
End Class
End Namespace
