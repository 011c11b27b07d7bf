Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSimpleFolderDialog
    Inherits DevExpress.XtraEditors.XtraForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSimpleFolderDialog))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl
        Me.BtnOk = New DevExpress.XtraEditors.SimpleButton
        Me.BtnCancel = New DevExpress.XtraEditors.SimpleButton
        Me.Btn_MyDocument = New DevExpress.XtraEditors.SimpleButton
        Me.BtnNewFolder = New DevExpress.XtraEditors.PictureEdit
        Me.BtnComputer = New DevExpress.XtraEditors.SimpleButton
        Me.BtnDesktop = New DevExpress.XtraEditors.SimpleButton
        Me.BtnFirstButton = New DevExpress.XtraEditors.SimpleButton
        Me.TxtPath = New DevExpress.XtraEditors.TextEdit
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.EmptySpaceItem6 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.EmptySpaceItem5 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.ImageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.CtlFileSystem1 = New ZenleTro.Controls.CtlFileSystem
        Me.LayoutZenleTro = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutDesktop = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutComputer = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.BtnNewFolder.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtPath.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutZenleTro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutDesktop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutComputer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AllowCustomizationMenu = False
        Me.LayoutControl1.Controls.Add(Me.BtnOk)
        Me.LayoutControl1.Controls.Add(Me.BtnCancel)
        Me.LayoutControl1.Controls.Add(Me.Btn_MyDocument)
        Me.LayoutControl1.Controls.Add(Me.BtnNewFolder)
        Me.LayoutControl1.Controls.Add(Me.BtnComputer)
        Me.LayoutControl1.Controls.Add(Me.BtnDesktop)
        Me.LayoutControl1.Controls.Add(Me.CtlFileSystem1)
        Me.LayoutControl1.Controls.Add(Me.BtnFirstButton)
        Me.LayoutControl1.Controls.Add(Me.TxtPath)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'BtnOk
        '
        Me.BtnOk.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BtnOk, "BtnOk")
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.StyleController = Me.LayoutControl1
        '
        'BtnCancel
        '
        Me.BtnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BtnCancel, "BtnCancel")
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.StyleController = Me.LayoutControl1
        '
        'Btn_MyDocument
        '
        Me.Btn_MyDocument.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_MyDocument.Image = CType(resources.GetObject("Btn_MyDocument.Image"), System.Drawing.Image)
        Me.Btn_MyDocument.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        resources.ApplyResources(Me.Btn_MyDocument, "Btn_MyDocument")
        Me.Btn_MyDocument.Name = "Btn_MyDocument"
        Me.Btn_MyDocument.StyleController = Me.LayoutControl1
        '
        'BtnNewFolder
        '
        Me.BtnNewFolder.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BtnNewFolder, "BtnNewFolder")
        Me.BtnNewFolder.Name = "BtnNewFolder"
        Me.BtnNewFolder.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.BtnNewFolder.Properties.Appearance.Options.UseBackColor = True
        Me.BtnNewFolder.StyleController = Me.LayoutControl1
        resources.ApplyResources(ToolTipTitleItem1, "ToolTipTitleItem1")
        ToolTipItem1.LeftIndent = 6
        resources.ApplyResources(ToolTipItem1, "ToolTipItem1")
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        Me.BtnNewFolder.SuperTip = SuperToolTip1
        '
        'BtnComputer
        '
        Me.BtnComputer.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnComputer.Image = CType(resources.GetObject("BtnComputer.Image"), System.Drawing.Image)
        Me.BtnComputer.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        resources.ApplyResources(Me.BtnComputer, "BtnComputer")
        Me.BtnComputer.Name = "BtnComputer"
        Me.BtnComputer.StyleController = Me.LayoutControl1
        '
        'BtnDesktop
        '
        Me.BtnDesktop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnDesktop.Image = CType(resources.GetObject("BtnDesktop.Image"), System.Drawing.Image)
        Me.BtnDesktop.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        resources.ApplyResources(Me.BtnDesktop, "BtnDesktop")
        Me.BtnDesktop.Name = "BtnDesktop"
        Me.BtnDesktop.StyleController = Me.LayoutControl1
        '
        'BtnFirstButton
        '
        Me.BtnFirstButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnFirstButton.Image = CType(resources.GetObject("BtnFirstButton.Image"), System.Drawing.Image)
        Me.BtnFirstButton.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        resources.ApplyResources(Me.BtnFirstButton, "BtnFirstButton")
        Me.BtnFirstButton.Name = "BtnFirstButton"
        Me.BtnFirstButton.StyleController = Me.LayoutControl1
        '
        'TxtPath
        '
        resources.ApplyResources(Me.TxtPath, "TxtPath")
        Me.TxtPath.Name = "TxtPath"
        Me.TxtPath.Properties.ReadOnly = True
        Me.TxtPath.StyleController = Me.LayoutControl1
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutZenleTro, Me.LayoutDesktop, Me.LayoutComputer, Me.EmptySpaceItem4, Me.EmptySpaceItem6, Me.LayoutControlItem2, Me.EmptySpaceItem1, Me.EmptySpaceItem2, Me.LayoutControlItem3, Me.LayoutControlItem1, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.LayoutControlItem6, Me.EmptySpaceItem3, Me.EmptySpaceItem5})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(618, 492)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'EmptySpaceItem4
        '
        resources.ApplyResources(Me.EmptySpaceItem4, "EmptySpaceItem4")
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(0, 95)
        Me.EmptySpaceItem4.MaxSize = New System.Drawing.Size(90, 10)
        Me.EmptySpaceItem4.MinSize = New System.Drawing.Size(90, 10)
        Me.EmptySpaceItem4.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(90, 10)
        Me.EmptySpaceItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem6
        '
        resources.ApplyResources(Me.EmptySpaceItem6, "EmptySpaceItem6")
        Me.EmptySpaceItem6.Location = New System.Drawing.Point(0, 293)
        Me.EmptySpaceItem6.MaxSize = New System.Drawing.Size(90, 10)
        Me.EmptySpaceItem6.MinSize = New System.Drawing.Size(90, 10)
        Me.EmptySpaceItem6.Name = "EmptySpaceItem6"
        Me.EmptySpaceItem6.Size = New System.Drawing.Size(90, 10)
        Me.EmptySpaceItem6.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem6.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem1
        '
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 197)
        Me.EmptySpaceItem1.MaxSize = New System.Drawing.Size(90, 10)
        Me.EmptySpaceItem1.MinSize = New System.Drawing.Size(90, 10)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(90, 10)
        Me.EmptySpaceItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem2
        '
        resources.ApplyResources(Me.EmptySpaceItem2, "EmptySpaceItem2")
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 403)
        Me.EmptySpaceItem2.MaxSize = New System.Drawing.Size(90, 35)
        Me.EmptySpaceItem2.MinSize = New System.Drawing.Size(90, 35)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(90, 35)
        Me.EmptySpaceItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem3
        '
        resources.ApplyResources(Me.EmptySpaceItem3, "EmptySpaceItem3")
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(0, 438)
        Me.EmptySpaceItem3.MinSize = New System.Drawing.Size(104, 24)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(350, 34)
        Me.EmptySpaceItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem5
        '
        resources.ApplyResources(Me.EmptySpaceItem5, "EmptySpaceItem5")
        Me.EmptySpaceItem5.Location = New System.Drawing.Point(0, 390)
        Me.EmptySpaceItem5.MinSize = New System.Drawing.Size(86, 1)
        Me.EmptySpaceItem5.Name = "EmptySpaceItem5"
        Me.EmptySpaceItem5.Size = New System.Drawing.Size(90, 13)
        Me.EmptySpaceItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem5.TextSize = New System.Drawing.Size(0, 0)
        '
        'ImageCollection1
        '
        resources.ApplyResources(Me.ImageCollection1, "ImageCollection1")
        Me.ImageCollection1.ImageStream = CType(resources.GetObject("ImageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection1.Images.SetKeyName(0, "photo_portrait.png")
        '
        'CtlFileSystem1
        '
        resources.ApplyResources(Me.CtlFileSystem1, "CtlFileSystem1")
        Me.CtlFileSystem1.Name = "CtlFileSystem1"
        '
        'LayoutZenleTro
        '
        Me.LayoutZenleTro.Control = Me.BtnFirstButton
        resources.ApplyResources(Me.LayoutZenleTro, "LayoutZenleTro")
        Me.LayoutZenleTro.Location = New System.Drawing.Point(0, 0)
        Me.LayoutZenleTro.MaxSize = New System.Drawing.Size(90, 95)
        Me.LayoutZenleTro.MinSize = New System.Drawing.Size(90, 95)
        Me.LayoutZenleTro.Name = "LayoutZenleTro"
        Me.LayoutZenleTro.Size = New System.Drawing.Size(90, 95)
        Me.LayoutZenleTro.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutZenleTro.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutZenleTro.TextToControlDistance = 0
        Me.LayoutZenleTro.TextVisible = False
        '
        'LayoutDesktop
        '
        Me.LayoutDesktop.Control = Me.BtnDesktop
        resources.ApplyResources(Me.LayoutDesktop, "LayoutDesktop")
        Me.LayoutDesktop.ImageAlignment = System.Drawing.ContentAlignment.TopCenter
        Me.LayoutDesktop.Location = New System.Drawing.Point(0, 207)
        Me.LayoutDesktop.MaxSize = New System.Drawing.Size(90, 86)
        Me.LayoutDesktop.MinSize = New System.Drawing.Size(90, 86)
        Me.LayoutDesktop.Name = "LayoutDesktop"
        Me.LayoutDesktop.Size = New System.Drawing.Size(90, 86)
        Me.LayoutDesktop.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutDesktop.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutDesktop.TextToControlDistance = 0
        Me.LayoutDesktop.TextVisible = False
        '
        'LayoutComputer
        '
        Me.LayoutComputer.Control = Me.BtnComputer
        resources.ApplyResources(Me.LayoutComputer, "LayoutComputer")
        Me.LayoutComputer.Location = New System.Drawing.Point(0, 303)
        Me.LayoutComputer.MaxSize = New System.Drawing.Size(90, 87)
        Me.LayoutComputer.MinSize = New System.Drawing.Size(90, 87)
        Me.LayoutComputer.Name = "LayoutComputer"
        Me.LayoutComputer.Size = New System.Drawing.Size(90, 87)
        Me.LayoutComputer.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutComputer.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutComputer.TextToControlDistance = 0
        Me.LayoutComputer.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.TxtPath
        Me.LayoutControlItem2.ControlAlignment = System.Drawing.ContentAlignment.MiddleCenter
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.FillControlToClientArea = False
        Me.LayoutControlItem2.Location = New System.Drawing.Point(90, 403)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(100, 30)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(478, 35)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(42, 13)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.BtnNewFolder
        Me.LayoutControlItem3.ControlAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
        Me.LayoutControlItem3.FillControlToClientArea = False
        Me.LayoutControlItem3.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.LayoutControlItem3.Location = New System.Drawing.Point(568, 403)
        Me.LayoutControlItem3.MaxSize = New System.Drawing.Size(30, 30)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(30, 30)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(30, 35)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextToControlDistance = 0
        Me.LayoutControlItem3.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.CtlFileSystem1
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(90, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(508, 403)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.Btn_MyDocument
        resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 105)
        Me.LayoutControlItem4.MaxSize = New System.Drawing.Size(90, 92)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(90, 92)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(90, 92)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextToControlDistance = 0
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.BtnCancel
        resources.ApplyResources(Me.LayoutControlItem5, "LayoutControlItem5")
        Me.LayoutControlItem5.Location = New System.Drawing.Point(474, 438)
        Me.LayoutControlItem5.MaxSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextToControlDistance = 0
        Me.LayoutControlItem5.TextVisible = False
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.BtnOk
        resources.ApplyResources(Me.LayoutControlItem6, "LayoutControlItem6")
        Me.LayoutControlItem6.Location = New System.Drawing.Point(350, 438)
        Me.LayoutControlItem6.MaxSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem6.MinSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem6.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextToControlDistance = 0
        Me.LayoutControlItem6.TextVisible = False
        '
        'FrmSimpleFolderDialog
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.MinimizeBox = False
        Me.Name = "FrmSimpleFolderDialog"
        Me.ShowInTaskbar = False
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.BtnNewFolder.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtPath.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutZenleTro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutDesktop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutComputer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
