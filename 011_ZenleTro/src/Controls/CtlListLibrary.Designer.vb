Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlListLibrary
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlListLibrary))
        Me.ListView = New System.Windows.Forms.ListView()
        Me.ICList128x128Base = New System.Windows.Forms.ImageList(Me.components)
        Me.ICList48x48Base = New System.Windows.Forms.ImageList(Me.components)
        Me.ICList128x128 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ICList48x48 = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'ListView
        '
        Me.ListView.AllowDrop = True
        Me.ListView.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.ListView, "ListView")
        Me.ListView.HideSelection = False
        Me.ListView.LabelEdit = True
        Me.ListView.LargeImageList = Me.ICList128x128Base
        Me.ListView.Name = "ListView"
        Me.ListView.ShowGroups = False
        Me.ListView.TileSize = New System.Drawing.Size(2, 2)
        Me.ListView.UseCompatibleStateImageBehavior = False
        '
        'ICList128x128Base
        '
        Me.ICList128x128Base.ImageStream = CType(resources.GetObject("ICList128x128Base.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ICList128x128Base.TransparentColor = System.Drawing.Color.Transparent
        Me.ICList128x128Base.Images.SetKeyName(0, "folder.png")
        Me.ICList128x128Base.Images.SetKeyName(1, "folder_up.png")
        Me.ICList128x128Base.Images.SetKeyName(2, "movie.png")
        Me.ICList128x128Base.Images.SetKeyName(3, "music.png")
        Me.ICList128x128Base.Images.SetKeyName(4, "cabinet_flash.png")
        '
        'ICList48x48Base
        '
        Me.ICList48x48Base.ImageStream = CType(resources.GetObject("ICList48x48Base.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ICList48x48Base.TransparentColor = System.Drawing.Color.Transparent
        Me.ICList48x48Base.Images.SetKeyName(0, "folder.png")
        Me.ICList48x48Base.Images.SetKeyName(1, "folder_up.png")
        Me.ICList48x48Base.Images.SetKeyName(2, "movie.png")
        Me.ICList48x48Base.Images.SetKeyName(3, "music.png")
        Me.ICList48x48Base.Images.SetKeyName(4, "cabinet_flash.png")
        '
        'ICList128x128
        '
        Me.ICList128x128.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        resources.ApplyResources(Me.ICList128x128, "ICList128x128")
        Me.ICList128x128.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "folder.png")
        Me.ImageList1.Images.SetKeyName(1, "folder_up.png")
        Me.ImageList1.Images.SetKeyName(2, "movie.png")
        Me.ImageList1.Images.SetKeyName(3, "music.png")
        Me.ImageList1.Images.SetKeyName(4, "cabinet_flash.png")
        '
        'ICList48x48
        '
        Me.ICList48x48.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        resources.ApplyResources(Me.ICList48x48, "ICList48x48")
        Me.ICList48x48.TransparentColor = System.Drawing.Color.Transparent
        '
        'CtlListLibrary
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ListView)
        Me.DoubleBuffered = True
        Me.Name = "CtlListLibrary"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListView As System.Windows.Forms.ListView
    Friend WithEvents ICList128x128Base As System.Windows.Forms.ImageList
    Friend WithEvents ICList48x48Base As System.Windows.Forms.ImageList
    Friend WithEvents ICList128x128 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ICList48x48 As System.Windows.Forms.ImageList
End Class
End Namespace
