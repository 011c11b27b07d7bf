Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlProjectRecent
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl 폼은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlProjectRecent))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl
        Me.LabelName = New DevExpress.XtraEditors.LabelControl
        Me.LabelPath = New DevExpress.XtraEditors.LabelControl
        Me.Image_delete = New DevExpress.XtraEditors.PictureEdit
        Me.Vignette = New DevExpress.XtraEditors.PictureEdit
        Me.Image_open = New DevExpress.XtraEditors.PictureEdit
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LabelLastUpload = New DevExpress.XtraLayout.SimpleLabelItem
        Me.LabelLastAccess = New DevExpress.XtraLayout.SimpleLabelItem
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.Image_delete.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Vignette.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image_open.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelLastUpload, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelLastAccess, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AllowCustomizationMenu = False
        Me.LayoutControl1.Controls.Add(Me.LabelName)
        Me.LayoutControl1.Controls.Add(Me.LabelPath)
        Me.LayoutControl1.Controls.Add(Me.Image_delete)
        Me.LayoutControl1.Controls.Add(Me.Vignette)
        Me.LayoutControl1.Controls.Add(Me.Image_open)
        Me.LayoutControl1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'LabelName
        '
        Me.LabelName.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelName.Appearance.Options.UseFont = True
        Me.LabelName.Appearance.Options.UseTextOptions = True
        Me.LabelName.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.LabelName.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom
        Me.LabelName.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LabelName, "LabelName")
        Me.LabelName.Name = "LabelName"
        Me.LabelName.StyleController = Me.LayoutControl1
        '
        'LabelPath
        '
        Me.LabelPath.Appearance.Options.UseTextOptions = True
        Me.LabelPath.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.LabelPath.Appearance.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisWord
        Me.LabelPath.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom
        Me.LabelPath.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LabelPath, "LabelPath")
        Me.LabelPath.Name = "LabelPath"
        Me.LabelPath.StyleController = Me.LayoutControl1
        '
        'Image_delete
        '
        Me.Image_delete.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Image_delete, "Image_delete")
        Me.Image_delete.Name = "Image_delete"
        Me.Image_delete.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.Image_delete.Properties.Appearance.Options.UseBackColor = True
        Me.Image_delete.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.Image_delete.StyleController = Me.LayoutControl1
        '
        'Vignette
        '
        Me.Vignette.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Vignette, "Vignette")
        Me.Vignette.Name = "Vignette"
        Me.Vignette.Properties.NullText = resources.GetString("Vignette.Properties.NullText")
        Me.Vignette.Properties.ReadOnly = True
        Me.Vignette.Properties.ShowMenu = False
        Me.Vignette.StyleController = Me.LayoutControl1
        '
        'Image_open
        '
        Me.Image_open.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Image_open, "Image_open")
        Me.Image_open.Name = "Image_open"
        Me.Image_open.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.Image_open.Properties.Appearance.Options.UseBackColor = True
        Me.Image_open.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.Image_open.StyleController = Me.LayoutControl1
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.LabelLastUpload, Me.LabelLastAccess, Me.LayoutControlItem1, Me.LayoutControlItem3, Me.LayoutControlItem5, Me.LayoutControlItem4})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(530, 80)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.Vignette
        Me.LayoutControlItem2.ControlAlignment = System.Drawing.ContentAlignment.MiddleCenter
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(71, 80)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(71, 80)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 9, 5, 5)
        Me.LayoutControlItem2.Size = New System.Drawing.Size(71, 80)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextToControlDistance = 0
        Me.LayoutControlItem2.TextVisible = False
        '
        'LabelLastUpload
        '
        Me.LabelLastUpload.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LabelLastUpload.AppearanceItemCaption.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        resources.ApplyResources(Me.LabelLastUpload, "LabelLastUpload")
        Me.LabelLastUpload.Location = New System.Drawing.Point(300, 40)
        Me.LabelLastUpload.MinSize = New System.Drawing.Size(107, 17)
        Me.LabelLastUpload.Name = "LabelLastUpload"
        Me.LabelLastUpload.Size = New System.Drawing.Size(182, 40)
        Me.LabelLastUpload.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LabelLastUpload.TextSize = New System.Drawing.Size(103, 13)
        '
        'LabelLastAccess
        '
        Me.LabelLastAccess.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LabelLastAccess.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LabelLastAccess.AppearanceItemCaption.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        resources.ApplyResources(Me.LabelLastAccess, "LabelLastAccess")
        Me.LabelLastAccess.Location = New System.Drawing.Point(71, 40)
        Me.LabelLastAccess.MinSize = New System.Drawing.Size(107, 17)
        Me.LabelLastAccess.Name = "LabelLastAccess"
        Me.LabelLastAccess.Size = New System.Drawing.Size(229, 40)
        Me.LabelLastAccess.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LabelLastAccess.TextSize = New System.Drawing.Size(103, 13)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.Image_delete
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(482, 40)
        Me.LayoutControlItem1.MaxSize = New System.Drawing.Size(48, 0)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(48, 24)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(48, 40)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem3.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom
        Me.LayoutControlItem3.Control = Me.LabelPath
        resources.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
        Me.LayoutControlItem3.Location = New System.Drawing.Point(71, 20)
        Me.LayoutControlItem3.MaxSize = New System.Drawing.Size(0, 20)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(66, 20)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem3.Size = New System.Drawing.Size(411, 20)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(42, 13)
        Me.LayoutControlItem3.TextToControlDistance = 5
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem5.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom
        Me.LayoutControlItem5.Control = Me.LabelName
        resources.ApplyResources(Me.LayoutControlItem5, "LayoutControlItem5")
        Me.LayoutControlItem5.Location = New System.Drawing.Point(71, 0)
        Me.LayoutControlItem5.MaxSize = New System.Drawing.Size(0, 20)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(66, 20)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem5.Size = New System.Drawing.Size(411, 20)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(75, 13)
        Me.LayoutControlItem5.TextToControlDistance = 8
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.Image_open
        resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
        Me.LayoutControlItem4.Location = New System.Drawing.Point(482, 0)
        Me.LayoutControlItem4.MaxSize = New System.Drawing.Size(48, 0)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(48, 24)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(48, 40)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextToControlDistance = 0
        Me.LayoutControlItem4.TextVisible = False
        '
        'CtlProjectRecent
        '
        Me.Appearance.BorderColor = System.Drawing.Color.Transparent
        Me.Appearance.Options.UseBorderColor = True
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Name = "CtlProjectRecent"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.Image_delete.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Vignette.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image_open.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelLastUpload, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelLastAccess, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
