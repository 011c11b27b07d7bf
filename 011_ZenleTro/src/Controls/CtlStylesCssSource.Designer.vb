Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlStylesCssSource
    Inherits DevExpress.XtraEditors.XtraUserControl

    'XtraUserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlStylesCssSource))
        Me.RTECodeSkin = New DevExpress.XtraRichEdit.RichEditControl()
        Me.LayoutControl = New DevExpress.XtraLayout.LayoutControl()
        Me.RTECodeSkinMedia = New DevExpress.XtraRichEdit.RichEditControl()
        Me.RTECodeMedia = New DevExpress.XtraRichEdit.RichEditControl()
        Me.RTECode = New DevExpress.XtraRichEdit.RichEditControl()
        Me.GroupAll = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.GroupSkin = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutSkin = New DevExpress.XtraLayout.LayoutControlItem()
        Me.GroupElement = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutElement = New DevExpress.XtraLayout.LayoutControlItem()
        Me.GroupMedia = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutMedia = New DevExpress.XtraLayout.LayoutControlItem()
        Me.GroupSkinMedia = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LayoutControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl.SuspendLayout()
        CType(Me.GroupAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupSkin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutSkin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupElement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutElement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupMedia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutMedia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupSkinMedia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RTECodeSkin
        '
        Me.RTECodeSkin.ActiveViewType = DevExpress.XtraRichEdit.RichEditViewType.Simple
        resources.ApplyResources(Me.RTECodeSkin, "RTECodeSkin")
        Me.RTECodeSkin.Name = "RTECodeSkin"
        Me.RTECodeSkin.Options.Behavior.ShowPopupMenu = DevExpress.XtraRichEdit.DocumentCapability.Disabled
        Me.RTECodeSkin.Options.DocumentCapabilities.Hyperlinks = DevExpress.XtraRichEdit.DocumentCapability.Enabled
        Me.RTECodeSkin.Options.HorizontalRuler.Visibility = DevExpress.XtraRichEdit.RichEditRulerVisibility.Hidden
        Me.RTECodeSkin.Options.Hyperlinks.ModifierKeys = System.Windows.Forms.Keys.None
        Me.RTECodeSkin.Options.Hyperlinks.ShowToolTip = False
        Me.RTECodeSkin.Options.VerticalRuler.Visibility = DevExpress.XtraRichEdit.RichEditRulerVisibility.Hidden
        Me.RTECodeSkin.ReadOnly = True
        Me.RTECodeSkin.Views.SimpleView.Padding = New System.Windows.Forms.Padding(2, 4, 2, 0)
        '
        'LayoutControl
        '
        Me.LayoutControl.AllowCustomization = False
        Me.LayoutControl.Controls.Add(Me.RTECodeSkinMedia)
        Me.LayoutControl.Controls.Add(Me.RTECodeMedia)
        Me.LayoutControl.Controls.Add(Me.RTECode)
        Me.LayoutControl.Controls.Add(Me.RTECodeSkin)
        resources.ApplyResources(Me.LayoutControl, "LayoutControl")
        Me.LayoutControl.Name = "LayoutControl"
        Me.LayoutControl.Root = Me.GroupAll
        '
        'RTECodeSkinMedia
        '
        Me.RTECodeSkinMedia.ActiveViewType = DevExpress.XtraRichEdit.RichEditViewType.Simple
        resources.ApplyResources(Me.RTECodeSkinMedia, "RTECodeSkinMedia")
        Me.RTECodeSkinMedia.Name = "RTECodeSkinMedia"
        Me.RTECodeSkinMedia.Options.Behavior.ShowPopupMenu = DevExpress.XtraRichEdit.DocumentCapability.Disabled
        Me.RTECodeSkinMedia.Options.DocumentCapabilities.Hyperlinks = DevExpress.XtraRichEdit.DocumentCapability.Enabled
        Me.RTECodeSkinMedia.Options.HorizontalRuler.Visibility = DevExpress.XtraRichEdit.RichEditRulerVisibility.Hidden
        Me.RTECodeSkinMedia.Options.Hyperlinks.ModifierKeys = System.Windows.Forms.Keys.None
        Me.RTECodeSkinMedia.Options.Hyperlinks.ShowToolTip = False
        Me.RTECodeSkinMedia.Options.VerticalRuler.Visibility = DevExpress.XtraRichEdit.RichEditRulerVisibility.Hidden
        Me.RTECodeSkinMedia.ReadOnly = True
        Me.RTECodeSkinMedia.Views.SimpleView.Padding = New System.Windows.Forms.Padding(2, 4, 2, 0)
        '
        'RTECodeMedia
        '
        Me.RTECodeMedia.ActiveViewType = DevExpress.XtraRichEdit.RichEditViewType.Simple
        resources.ApplyResources(Me.RTECodeMedia, "RTECodeMedia")
        Me.RTECodeMedia.Name = "RTECodeMedia"
        Me.RTECodeMedia.Options.Behavior.ShowPopupMenu = DevExpress.XtraRichEdit.DocumentCapability.Disabled
        Me.RTECodeMedia.Options.DocumentCapabilities.Hyperlinks = DevExpress.XtraRichEdit.DocumentCapability.Enabled
        Me.RTECodeMedia.Options.HorizontalRuler.Visibility = DevExpress.XtraRichEdit.RichEditRulerVisibility.Hidden
        Me.RTECodeMedia.Options.Hyperlinks.ModifierKeys = System.Windows.Forms.Keys.None
        Me.RTECodeMedia.Options.Hyperlinks.ShowToolTip = False
        Me.RTECodeMedia.Options.VerticalRuler.Visibility = DevExpress.XtraRichEdit.RichEditRulerVisibility.Hidden
        Me.RTECodeMedia.ReadOnly = True
        Me.RTECodeMedia.Views.SimpleView.Padding = New System.Windows.Forms.Padding(2, 4, 2, 0)
        '
        'RTECode
        '
        Me.RTECode.ActiveViewType = DevExpress.XtraRichEdit.RichEditViewType.Simple
        resources.ApplyResources(Me.RTECode, "RTECode")
        Me.RTECode.Name = "RTECode"
        Me.RTECode.Options.Behavior.ShowPopupMenu = DevExpress.XtraRichEdit.DocumentCapability.Disabled
        Me.RTECode.Options.DocumentCapabilities.Hyperlinks = DevExpress.XtraRichEdit.DocumentCapability.Enabled
        Me.RTECode.Options.HorizontalRuler.Visibility = DevExpress.XtraRichEdit.RichEditRulerVisibility.Hidden
        Me.RTECode.Options.Hyperlinks.ModifierKeys = System.Windows.Forms.Keys.None
        Me.RTECode.Options.Hyperlinks.ShowToolTip = False
        Me.RTECode.Options.VerticalRuler.Visibility = DevExpress.XtraRichEdit.RichEditRulerVisibility.Hidden
        Me.RTECode.ReadOnly = True
        Me.RTECode.Views.SimpleView.Padding = New System.Windows.Forms.Padding(2, 4, 2, 0)
        '
        'GroupAll
        '
        resources.ApplyResources(Me.GroupAll, "GroupAll")
        Me.GroupAll.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.GroupAll.GroupBordersVisible = False
        Me.GroupAll.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.GroupSkin, Me.GroupElement, Me.GroupMedia, Me.GroupSkinMedia})
        Me.GroupAll.Location = New System.Drawing.Point(0, 0)
        Me.GroupAll.Name = "GroupAll"
        Me.GroupAll.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 2)
        Me.GroupAll.Size = New System.Drawing.Size(269, 345)
        Me.GroupAll.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.GroupAll.TextVisible = False
        '
        'GroupSkin
        '
        resources.ApplyResources(Me.GroupSkin, "GroupSkin")
        Me.GroupSkin.ExpandButtonVisible = True
        Me.GroupSkin.Expanded = False
        Me.GroupSkin.ExpandOnDoubleClick = True
        Me.GroupSkin.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutSkin})
        Me.GroupSkin.Location = New System.Drawing.Point(0, 0)
        Me.GroupSkin.Name = "GroupSkin"
        Me.GroupSkin.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.GroupSkin.Size = New System.Drawing.Size(265, 25)
        Me.GroupSkin.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        '
        'LayoutSkin
        '
        Me.LayoutSkin.Control = Me.RTECodeSkin
        resources.ApplyResources(Me.LayoutSkin, "LayoutSkin")
        Me.LayoutSkin.Location = New System.Drawing.Point(0, 0)
        Me.LayoutSkin.MinSize = New System.Drawing.Size(104, 24)
        Me.LayoutSkin.Name = "LayoutSkin"
        Me.LayoutSkin.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutSkin.Size = New System.Drawing.Size(263, 24)
        Me.LayoutSkin.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutSkin.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutSkin.TextToControlDistance = 0
        Me.LayoutSkin.TextVisible = False
        '
        'GroupElement
        '
        resources.ApplyResources(Me.GroupElement, "GroupElement")
        Me.GroupElement.ExpandButtonVisible = True
        Me.GroupElement.ExpandOnDoubleClick = True
        Me.GroupElement.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutElement})
        Me.GroupElement.Location = New System.Drawing.Point(0, 50)
        Me.GroupElement.Name = "GroupElement"
        Me.GroupElement.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.GroupElement.Size = New System.Drawing.Size(265, 266)
        Me.GroupElement.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        '
        'LayoutElement
        '
        Me.LayoutElement.Control = Me.RTECode
        resources.ApplyResources(Me.LayoutElement, "LayoutElement")
        Me.LayoutElement.Location = New System.Drawing.Point(0, 0)
        Me.LayoutElement.MinSize = New System.Drawing.Size(104, 24)
        Me.LayoutElement.Name = "LayoutElement"
        Me.LayoutElement.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutElement.Size = New System.Drawing.Size(263, 244)
        Me.LayoutElement.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutElement.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutElement.TextToControlDistance = 0
        Me.LayoutElement.TextVisible = False
        '
        'GroupMedia
        '
        resources.ApplyResources(Me.GroupMedia, "GroupMedia")
        Me.GroupMedia.ExpandButtonVisible = True
        Me.GroupMedia.Expanded = False
        Me.GroupMedia.ExpandOnDoubleClick = True
        Me.GroupMedia.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutMedia})
        Me.GroupMedia.Location = New System.Drawing.Point(0, 316)
        Me.GroupMedia.Name = "GroupMedia"
        Me.GroupMedia.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.GroupMedia.Size = New System.Drawing.Size(265, 25)
        Me.GroupMedia.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        '
        'LayoutMedia
        '
        Me.LayoutMedia.Control = Me.RTECodeMedia
        resources.ApplyResources(Me.LayoutMedia, "LayoutMedia")
        Me.LayoutMedia.Location = New System.Drawing.Point(0, 0)
        Me.LayoutMedia.MinSize = New System.Drawing.Size(104, 24)
        Me.LayoutMedia.Name = "LayoutMedia"
        Me.LayoutMedia.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutMedia.Size = New System.Drawing.Size(263, 30)
        Me.LayoutMedia.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutMedia.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutMedia.TextToControlDistance = 0
        Me.LayoutMedia.TextVisible = False
        '
        'GroupSkinMedia
        '
        resources.ApplyResources(Me.GroupSkinMedia, "GroupSkinMedia")
        Me.GroupSkinMedia.ExpandButtonVisible = True
        Me.GroupSkinMedia.Expanded = False
        Me.GroupSkinMedia.ExpandOnDoubleClick = True
        Me.GroupSkinMedia.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1})
        Me.GroupSkinMedia.Location = New System.Drawing.Point(0, 25)
        Me.GroupSkinMedia.Name = "GroupSkinMedia"
        Me.GroupSkinMedia.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.GroupSkinMedia.Size = New System.Drawing.Size(265, 25)
        Me.GroupSkinMedia.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.RTECodeSkinMedia
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(104, 24)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem1.Size = New System.Drawing.Size(263, 120)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'CtlStylesCssSource
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl)
        Me.Name = "CtlStylesCssSource"
        CType(Me.LayoutControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl.ResumeLayout(False)
        CType(Me.GroupAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupSkin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutSkin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupElement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutElement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupMedia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutMedia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupSkinMedia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RTECodeSkin As DevExpress.XtraRichEdit.RichEditControl
    Friend WithEvents LayoutControl As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents RTECodeMedia As DevExpress.XtraRichEdit.RichEditControl
    Friend WithEvents RTECode As DevExpress.XtraRichEdit.RichEditControl
    Friend WithEvents GroupAll As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents GroupSkin As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutSkin As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents GroupElement As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutElement As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents GroupMedia As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutMedia As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents RTECodeSkinMedia As DevExpress.XtraRichEdit.RichEditControl
    Friend WithEvents GroupSkinMedia As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem

End Class
End Namespace
