Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CtlFileSystem
    Inherits DevExpress.XtraEditors.XtraUserControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlFileSystem))
        Me.TreeList = New DevExpress.XtraTreeList.TreeList()
        Me.ObjectName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.FullPath = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.SkinsImages16 = New zenleTro.SkinsImages16(Me.components)
        CType(Me.TreeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SkinsImages16, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TreeList
        '
        Me.TreeList.Appearance.FocusedRow.BackColor = CType(resources.GetObject("TreeList.Appearance.FocusedRow.BackColor"), System.Drawing.Color)
        Me.TreeList.Appearance.FocusedRow.BackColor2 = CType(resources.GetObject("TreeList.Appearance.FocusedRow.BackColor2"), System.Drawing.Color)
        Me.TreeList.Appearance.FocusedRow.Options.UseBackColor = True
        Me.TreeList.Appearance.SelectedRow.BackColor = CType(resources.GetObject("TreeList.Appearance.SelectedRow.BackColor"), System.Drawing.Color)
        Me.TreeList.Appearance.SelectedRow.BackColor2 = CType(resources.GetObject("TreeList.Appearance.SelectedRow.BackColor2"), System.Drawing.Color)
        Me.TreeList.Appearance.SelectedRow.Options.UseBackColor = True
        Me.TreeList.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.ObjectName, Me.FullPath})
        resources.ApplyResources(Me.TreeList, "TreeList")
        Me.TreeList.ImageIndexFieldName = ""
        Me.TreeList.Name = "TreeList"
        Me.TreeList.OptionsBehavior.Editable = False
        Me.TreeList.OptionsView.ShowColumns = False
        Me.TreeList.OptionsView.ShowHorzLines = False
        Me.TreeList.OptionsView.ShowIndicator = False
        Me.TreeList.OptionsView.ShowVertLines = False
        Me.TreeList.SelectImageList = Me.SkinsImages16
        '
        'ObjectName
        '
        resources.ApplyResources(Me.ObjectName, "ObjectName")
        Me.ObjectName.FieldName = "ObjectName"
        Me.ObjectName.Name = "ObjectName"
        '
        'FullPath
        '
        resources.ApplyResources(Me.FullPath, "FullPath")
        Me.FullPath.FieldName = "FullPath"
        Me.FullPath.Name = "FullPath"
        '
        'SkinsImages16
        '
        resources.ApplyResources(Me.SkinsImages16, "SkinsImages16")
        Me.SkinsImages16.ImageStream = CType(resources.GetObject("SkinsImages16.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.SkinsImages16.RegisterAssemblies(New String() {"LibImg16"})
        Me.SkinsImages16.InsertImage(1, "cd_drive.png", "LibImg16.cd_drive.png", 0)
        Me.SkinsImages16.Images.SetKeyName(0, "cd_drive.png")
        Me.SkinsImages16.InsertImage(1, "folder.png", "LibImg16.folder.png", 1)
        Me.SkinsImages16.Images.SetKeyName(1, "folder.png")
        Me.SkinsImages16.InsertImage(1, "folder_open.png", "LibImg16.folder_open.png", 2)
        Me.SkinsImages16.Images.SetKeyName(2, "folder_open.png")
        Me.SkinsImages16.InsertImage(1, "hard_drive.png", "LibImg16.hard_drive.png", 3)
        Me.SkinsImages16.Images.SetKeyName(3, "hard_drive.png")
        Me.SkinsImages16.InsertImage(1, "home.png", "LibImg16.home.png", 4)
        Me.SkinsImages16.Images.SetKeyName(4, "home.png")
        Me.SkinsImages16.InsertImage(1, "photos.png", "LibImg16.photos.png", 5)
        Me.SkinsImages16.Images.SetKeyName(5, "photos.png")
        Me.SkinsImages16.InsertImage(1, "plug_usb.png", "LibImg16.plug_usb.png", 6)
        Me.SkinsImages16.Images.SetKeyName(6, "plug_usb.png")
        Me.SkinsImages16.InsertImage(1, "desktop.png", "LibImg16.desktop.png", 7)
        Me.SkinsImages16.Images.SetKeyName(7, "desktop.png")
        Me.SkinsImages16.InsertImage(1, "cabinet.png", "LibImg16.cabinet.png", 8)
        Me.SkinsImages16.Images.SetKeyName(8, "cabinet.png")
        Me.SkinsImages16.InsertImage(1, "document_empty.png", "LibImg16.document_empty.png", 9)
        Me.SkinsImages16.Images.SetKeyName(9, "document_empty.png")
        Me.SkinsImages16.InsertImage(1, "__zenleTro.png", "LibImg16.__zenleTro.png", 10)
        Me.SkinsImages16.Images.SetKeyName(10, "__zenleTro.png")
        '
        'CtlFileSystem
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TreeList)
        Me.Name = "CtlFileSystem"
        CType(Me.TreeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SkinsImages16, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TreeList As DevExpress.XtraTreeList.TreeList
    Friend WithEvents ObjectName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents FullPath As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents SkinsImages16 As SkinsImages16
End Class
End Namespace
