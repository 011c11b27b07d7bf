Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlPageTitleBar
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
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlPageTitleBar))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem4 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem5 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip4 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem6 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.BarTitle = New DevExpress.XtraBars.Bar()
        Me.BBIOpenAllMeta = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIRemoveTitlePagesTemplates = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIAddTitlePagesTemplates = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.BEITitle = New DevExpress.XtraBars.BarEditItem()
        Me.RITETitle = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BSITitlePagesTemplates = New DevExpress.XtraBars.BarStaticItem()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RITETitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.AllowCustomization = False
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.BarTitle})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BEITitle, Me.BBIOpenAllMeta, Me.BarStaticItem1, Me.BSITitlePagesTemplates, Me.BBIRemoveTitlePagesTemplates, Me.BBIAddTitlePagesTemplates})
        Me.BarManager1.MaxItemId = 35
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RITETitle})
        '
        'BarTitle
        '
        Me.BarTitle.BarName = "Custom 4"
        Me.BarTitle.DockCol = 0
        Me.BarTitle.DockRow = 0
        Me.BarTitle.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.BarTitle.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIOpenAllMeta), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIRemoveTitlePagesTemplates), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIAddTitlePagesTemplates), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.BSITitlePagesTemplates), New DevExpress.XtraBars.LinkPersistInfo(Me.BEITitle)})
        Me.BarTitle.OptionsBar.AllowQuickCustomization = False
        Me.BarTitle.OptionsBar.DrawDragBorder = False
        resources.ApplyResources(Me.BarTitle, "BarTitle")
        '
        'BBIOpenAllMeta
        '
        resources.ApplyResources(Me.BBIOpenAllMeta, "BBIOpenAllMeta")
        Me.BBIOpenAllMeta.Glyph = CType(resources.GetObject("BBIOpenAllMeta.Glyph"), System.Drawing.Image)
        Me.BBIOpenAllMeta.Id = 29
        Me.BBIOpenAllMeta.Name = "BBIOpenAllMeta"
        resources.ApplyResources(ToolTipTitleItem1, "ToolTipTitleItem1")
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        Me.BBIOpenAllMeta.SuperTip = SuperToolTip1
        '
        'BBIRemoveTitlePagesTemplates
        '
        Me.BBIRemoveTitlePagesTemplates.Glyph = CType(resources.GetObject("BBIRemoveTitlePagesTemplates.Glyph"), System.Drawing.Image)
        Me.BBIRemoveTitlePagesTemplates.Id = 32
        Me.BBIRemoveTitlePagesTemplates.Name = "BBIRemoveTitlePagesTemplates"
        resources.ApplyResources(ToolTipTitleItem2, "ToolTipTitleItem2")
        ToolTipItem4.LeftIndent = 6
        resources.ApplyResources(ToolTipItem4, "ToolTipItem1")
        SuperToolTip2.Items.Add(ToolTipTitleItem2)
        SuperToolTip2.Items.Add(ToolTipItem4)
        Me.BBIRemoveTitlePagesTemplates.SuperTip = SuperToolTip2
        Me.BBIRemoveTitlePagesTemplates.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BBIAddTitlePagesTemplates
        '
        Me.BBIAddTitlePagesTemplates.Glyph = CType(resources.GetObject("BBIAddTitlePagesTemplates.Glyph"), System.Drawing.Image)
        Me.BBIAddTitlePagesTemplates.Id = 33
        Me.BBIAddTitlePagesTemplates.Name = "BBIAddTitlePagesTemplates"
        resources.ApplyResources(ToolTipTitleItem3, "ToolTipTitleItem3")
        ToolTipItem5.LeftIndent = 6
        resources.ApplyResources(ToolTipItem5, "ToolTipItem2")
        SuperToolTip3.Items.Add(ToolTipTitleItem3)
        SuperToolTip3.Items.Add(ToolTipItem5)
        Me.BBIAddTitlePagesTemplates.SuperTip = SuperToolTip3
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BarStaticItem1.Appearance.Options.UseFont = True
        Me.BarStaticItem1.Border = DevExpress.XtraEditors.Controls.BorderStyles.Default
        resources.ApplyResources(Me.BarStaticItem1, "BarStaticItem1")
        Me.BarStaticItem1.Id = 30
        Me.BarStaticItem1.Name = "BarStaticItem1"
        Me.BarStaticItem1.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BEITitle
        '
        Me.BEITitle.AutoFillWidth = True
        Me.BEITitle.Edit = Me.RITETitle
        Me.BEITitle.Id = 28
        Me.BEITitle.Name = "BEITitle"
        '
        'RITETitle
        '
        Me.RITETitle.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        resources.ApplyResources(Me.RITETitle, "RITETitle")
        Me.RITETitle.MaxLength = 100
        Me.RITETitle.Name = "RITETitle"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        resources.ApplyResources(Me.barDockControlTop, "barDockControlTop")
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        resources.ApplyResources(Me.barDockControlBottom, "barDockControlBottom")
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        resources.ApplyResources(Me.barDockControlLeft, "barDockControlLeft")
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        resources.ApplyResources(Me.barDockControlRight, "barDockControlRight")
        '
        'BSITitlePagesTemplates
        '
        Me.BSITitlePagesTemplates.Appearance.BackColor = System.Drawing.Color.White
        Me.BSITitlePagesTemplates.Appearance.Options.UseBackColor = True
        Me.BSITitlePagesTemplates.Border = DevExpress.XtraEditors.Controls.BorderStyles.Default
        resources.ApplyResources(Me.BSITitlePagesTemplates, "BSITitlePagesTemplates")
        Me.BSITitlePagesTemplates.Id = 31
        Me.BSITitlePagesTemplates.Name = "BSITitlePagesTemplates"
        resources.ApplyResources(ToolTipTitleItem4, "ToolTipTitleItem4")
        ToolTipItem6.LeftIndent = 6
        resources.ApplyResources(ToolTipItem6, "ToolTipItem3")
        SuperToolTip4.Items.Add(ToolTipTitleItem4)
        SuperToolTip4.Items.Add(ToolTipItem6)
        Me.BSITitlePagesTemplates.SuperTip = SuperToolTip4
        Me.BSITitlePagesTemplates.TextAlignment = System.Drawing.StringAlignment.Near
        Me.BSITitlePagesTemplates.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'CtlPageTitleBar
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "CtlPageTitleBar"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RITETitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents BarTitle As DevExpress.XtraBars.Bar
    Friend WithEvents BBIOpenAllMeta As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIRemoveTitlePagesTemplates As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIAddTitlePagesTemplates As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BEITitle As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RITETitle As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BSITitlePagesTemplates As DevExpress.XtraBars.BarStaticItem
End Class
End Namespace
