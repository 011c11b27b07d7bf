Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlFileSystem
    Inherits DevExpress.XtraEditors.XtraUserControl

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlFileSystem))
        Me.TreeList1 = New DevExpress.XtraTreeList.TreeList
        Me.ObjectName = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.FullPath = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.ImageList = New DevExpress.Utils.ImageCollection(Me.components)
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TreeList1
        '
        Me.TreeList1.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TreeList1.Appearance.FocusedRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TreeList1.Appearance.FocusedRow.Options.UseBackColor = True
        Me.TreeList1.Appearance.SelectedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TreeList1.Appearance.SelectedRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TreeList1.Appearance.SelectedRow.Options.UseBackColor = True
        Me.TreeList1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Style3D
        Me.TreeList1.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.ObjectName, Me.FullPath})
        Me.TreeList1.ColumnsImageList = Me.ImageList
        resources.ApplyResources(Me.TreeList1, "TreeList1")
        Me.TreeList1.Name = "TreeList1"
        Me.TreeList1.OptionsBehavior.Editable = False
        Me.TreeList1.OptionsView.ShowColumns = False
        Me.TreeList1.OptionsView.ShowHorzLines = False
        Me.TreeList1.OptionsView.ShowIndicator = False
        Me.TreeList1.SelectImageList = Me.ImageList
        Me.TreeList1.StateImageList = Me.ImageList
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
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageList.Images.SetKeyName(0, "folder.png")
        Me.ImageList.Images.SetKeyName(1, "document.png")
        Me.ImageList.Images.SetKeyName(2, "form_blue.png")
        Me.ImageList.Images.SetKeyName(3, "desktop.png")
        Me.ImageList.Images.SetKeyName(4, "Localharddisk.png")
        Me.ImageList.Images.SetKeyName(5, "diskdrive.png")
        Me.ImageList.Images.SetKeyName(6, "home.png")
        Me.ImageList.Images.SetKeyName(7, "index.png")
        Me.ImageList.Images.SetKeyName(8, "brilavik.png")
        Me.ImageList.Images.SetKeyName(9, "indexPicture.png")
        '
        'CtlFileSystem
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TreeList1)
        Me.Name = "CtlFileSystem"
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TreeList1 As DevExpress.XtraTreeList.TreeList
    Friend WithEvents ImageList As DevExpress.Utils.ImageCollection
End Class
End Namespace
