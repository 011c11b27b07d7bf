Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlToolsBox
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlToolsBox))
        Me.NavBarControl = New DevExpress.XtraNavBar.NavBarControl
        Me.NBGroupStandard = New DevExpress.XtraNavBar.NavBarGroup
        Me.NBGroupNavigate = New DevExpress.XtraNavBar.NavBarGroup
        Me.NBGroupContainers = New DevExpress.XtraNavBar.NavBarGroup
        Me.NBGroupMedia = New DevExpress.XtraNavBar.NavBarGroup
        Me.NBGroupForm = New DevExpress.XtraNavBar.NavBarGroup
        Me.NBGroupAnimation = New DevExpress.XtraNavBar.NavBarGroup
        Me.NBGroupInteractivity = New DevExpress.XtraNavBar.NavBarGroup
        Me.NBGroupCommunity = New DevExpress.XtraNavBar.NavBarGroup
        Me.NBGroupSecurity = New DevExpress.XtraNavBar.NavBarGroup
        Me.NBGroupStats = New DevExpress.XtraNavBar.NavBarGroup
        Me.NBGroupOther = New DevExpress.XtraNavBar.NavBarGroup
        Me.ImageCollection16x16 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.TimerCancelDrag = New System.Windows.Forms.Timer(Me.components)
        CType(Me.NavBarControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection16x16, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NavBarControl
        '
        Me.NavBarControl.ActiveGroup = Me.NBGroupStandard
        Me.NavBarControl.ContentButtonHint = Nothing
        resources.ApplyResources(Me.NavBarControl, "NavBarControl")
        Me.NavBarControl.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.NBGroupStandard, Me.NBGroupNavigate, Me.NBGroupContainers, Me.NBGroupMedia, Me.NBGroupForm, Me.NBGroupAnimation, Me.NBGroupInteractivity, Me.NBGroupCommunity, Me.NBGroupSecurity, Me.NBGroupStats, Me.NBGroupOther})
        Me.NavBarControl.Name = "NavBarControl"
        Me.NavBarControl.OptionsNavPane.ExpandedWidth = CType(resources.GetObject("resource.ExpandedWidth"), Integer)
        Me.NavBarControl.ShowHintInterval = 300
        Me.NavBarControl.SmallImages = Me.ImageCollection16x16
        Me.NavBarControl.StoreDefaultPaintStyleName = True
        Me.NavBarControl.ToolTipController = Me.ToolTipController1
        '
        'NBGroupStandard
        '
        resources.ApplyResources(Me.NBGroupStandard, "NBGroupStandard")
        Me.NBGroupStandard.Expanded = True
        Me.NBGroupStandard.Name = "NBGroupStandard"
        '
        'NBGroupNavigate
        '
        resources.ApplyResources(Me.NBGroupNavigate, "NBGroupNavigate")
        Me.NBGroupNavigate.Expanded = True
        Me.NBGroupNavigate.Name = "NBGroupNavigate"
        '
        'NBGroupContainers
        '
        resources.ApplyResources(Me.NBGroupContainers, "NBGroupContainers")
        Me.NBGroupContainers.Expanded = True
        Me.NBGroupContainers.Name = "NBGroupContainers"
        '
        'NBGroupMedia
        '
        resources.ApplyResources(Me.NBGroupMedia, "NBGroupMedia")
        Me.NBGroupMedia.Expanded = True
        Me.NBGroupMedia.Name = "NBGroupMedia"
        '
        'NBGroupForm
        '
        resources.ApplyResources(Me.NBGroupForm, "NBGroupForm")
        Me.NBGroupForm.Name = "NBGroupForm"
        '
        'NBGroupAnimation
        '
        resources.ApplyResources(Me.NBGroupAnimation, "NBGroupAnimation")
        Me.NBGroupAnimation.Name = "NBGroupAnimation"
        '
        'NBGroupInteractivity
        '
        resources.ApplyResources(Me.NBGroupInteractivity, "NBGroupInteractivity")
        Me.NBGroupInteractivity.Name = "NBGroupInteractivity"
        '
        'NBGroupCommunity
        '
        resources.ApplyResources(Me.NBGroupCommunity, "NBGroupCommunity")
        Me.NBGroupCommunity.Name = "NBGroupCommunity"
        '
        'NBGroupSecurity
        '
        resources.ApplyResources(Me.NBGroupSecurity, "NBGroupSecurity")
        Me.NBGroupSecurity.Name = "NBGroupSecurity"
        '
        'NBGroupStats
        '
        resources.ApplyResources(Me.NBGroupStats, "NBGroupStats")
        Me.NBGroupStats.Name = "NBGroupStats"
        '
        'NBGroupOther
        '
        resources.ApplyResources(Me.NBGroupOther, "NBGroupOther")
        Me.NBGroupOther.Name = "NBGroupOther"
        '
        'ImageCollection16x16
        '
        Me.ImageCollection16x16.ImageStream = CType(resources.GetObject("ImageCollection16x16.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection16x16.Images.SetKeyName(0, "component.png")
        '
        'ToolTipController1
        '
        Me.ToolTipController1.AllowHtmlText = True
        Me.ToolTipController1.AutoPopDelay = 10000
        Me.ToolTipController1.InitialDelay = 100
        Me.ToolTipController1.Rounded = True
        Me.ToolTipController1.RoundRadius = 4
        Me.ToolTipController1.ToolTipLocation = DevExpress.Utils.ToolTipLocation.BottomLeft
        Me.ToolTipController1.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip
        '
        'TimerCancelDrag
        '
        Me.TimerCancelDrag.Interval = 1000
        '
        'CtlToolsBox
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.NavBarControl)
        Me.Name = "CtlToolsBox"
        CType(Me.NavBarControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection16x16, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NBGroupSecurity As DevExpress.XtraNavBar.NavBarGroup

End Class
End Namespace
