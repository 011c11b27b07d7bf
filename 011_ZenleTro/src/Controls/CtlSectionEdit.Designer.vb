Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlSectionEdit
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlSectionEdit))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.CheckActivate = New DevExpress.XtraEditors.CheckEdit()
        Me.BarManager = New DevExpress.XtraBars.BarManager()
        Me.Bar = New DevExpress.XtraBars.Bar()
        Me.BSIMediaQueries = New DevExpress.XtraBars.BarSubItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.ImageList = New System.Windows.Forms.ImageList()
        Me.BarCheckItem1 = New DevExpress.XtraBars.BarCheckItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIMediaQueryEdit = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIMediaQueryDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.TabControl = New DevExpress.XtraTab.XtraTabControl()
        Me.TabPageMain = New DevExpress.XtraTab.XtraTabPage()
        Me.CtlSectionDataMain = New zenleTro.Controls.CtlSectionData()
        Me.TabPageLeft = New DevExpress.XtraTab.XtraTabPage()
        Me.CtlSectionDataLeft = New zenleTro.Controls.CtlSectionData()
        Me.TabPageTop = New DevExpress.XtraTab.XtraTabPage()
        Me.CtlSectionDataTop = New zenleTro.Controls.CtlSectionData()
        Me.TabPageRight = New DevExpress.XtraTab.XtraTabPage()
        Me.CtlSectionDataRight = New zenleTro.Controls.CtlSectionData()
        Me.TabPageBottom = New DevExpress.XtraTab.XtraTabPage()
        Me.CtlSectionDataBottom = New zenleTro.Controls.CtlSectionData()
        Me.CtlSection = New zenleTro.Controls.CtlSection()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutCheckActivate = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.CheckActivate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        Me.TabPageMain.SuspendLayout()
        Me.TabPageLeft.SuspendLayout()
        Me.TabPageTop.SuspendLayout()
        Me.TabPageRight.SuspendLayout()
        Me.TabPageBottom.SuspendLayout()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutCheckActivate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.CheckActivate)
        Me.LayoutControl1.Controls.Add(Me.TabControl)
        Me.LayoutControl1.Controls.Add(Me.CtlSection)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'CheckActivate
        '
        resources.ApplyResources(Me.CheckActivate, "CheckActivate")
        Me.CheckActivate.MenuManager = Me.BarManager
        Me.CheckActivate.Name = "CheckActivate"
        Me.CheckActivate.Properties.Caption = resources.GetString("CheckActivate.Properties.Caption")
        Me.CheckActivate.StyleController = Me.LayoutControl1
        '
        'BarManager
        '
        Me.BarManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar})
        Me.BarManager.DockControls.Add(Me.barDockControlTop)
        Me.BarManager.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager.DockControls.Add(Me.barDockControlRight)
        Me.BarManager.Form = Me
        Me.BarManager.Images = Me.ImageList
        Me.BarManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BSIMediaQueries, Me.BarCheckItem1, Me.BarButtonItem1, Me.BBIMediaQueryEdit, Me.BBIMediaQueryDelete})
        Me.BarManager.MainMenu = Me.Bar
        Me.BarManager.MaxItemId = 10
        '
        'Bar
        '
        Me.Bar.BarName = "Main menu"
        Me.Bar.DockCol = 0
        Me.Bar.DockRow = 0
        Me.Bar.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BSIMediaQueries)})
        Me.Bar.OptionsBar.AllowQuickCustomization = False
        Me.Bar.OptionsBar.DrawDragBorder = False
        Me.Bar.OptionsBar.MultiLine = True
        Me.Bar.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar, "Bar")
        '
        'BSIMediaQueries
        '
        resources.ApplyResources(Me.BSIMediaQueries, "BSIMediaQueries")
        Me.BSIMediaQueries.Id = 0
        Me.BSIMediaQueries.ImageIndex = 1
        Me.BSIMediaQueries.Name = "BSIMediaQueries"
        Me.BSIMediaQueries.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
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
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "check")
        Me.ImageList.Images.SetKeyName(1, "screen")
        '
        'BarCheckItem1
        '
        resources.ApplyResources(Me.BarCheckItem1, "BarCheckItem1")
        Me.BarCheckItem1.Id = 5
        Me.BarCheckItem1.Name = "BarCheckItem1"
        '
        'BarButtonItem1
        '
        resources.ApplyResources(Me.BarButtonItem1, "BarButtonItem1")
        Me.BarButtonItem1.Id = 6
        Me.BarButtonItem1.ImageIndex = 0
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BBIMediaQueryEdit
        '
        resources.ApplyResources(Me.BBIMediaQueryEdit, "BBIMediaQueryEdit")
        Me.BBIMediaQueryEdit.Id = 8
        Me.BBIMediaQueryEdit.Name = "BBIMediaQueryEdit"
        '
        'BBIMediaQueryDelete
        '
        resources.ApplyResources(Me.BBIMediaQueryDelete, "BBIMediaQueryDelete")
        Me.BBIMediaQueryDelete.Id = 9
        Me.BBIMediaQueryDelete.Name = "BBIMediaQueryDelete"
        '
        'TabControl
        '
        resources.ApplyResources(Me.TabControl, "TabControl")
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedTabPage = Me.TabPageMain
        Me.TabControl.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TabPageMain, Me.TabPageLeft, Me.TabPageTop, Me.TabPageRight, Me.TabPageBottom})
        '
        'TabPageMain
        '
        Me.TabPageMain.Controls.Add(Me.CtlSectionDataMain)
        Me.TabPageMain.Name = "TabPageMain"
        resources.ApplyResources(Me.TabPageMain, "TabPageMain")
        '
        'CtlSectionDataMain
        '
        resources.ApplyResources(Me.CtlSectionDataMain, "CtlSectionDataMain")
        Me.CtlSectionDataMain.Name = "CtlSectionDataMain"
        '
        'TabPageLeft
        '
        Me.TabPageLeft.Controls.Add(Me.CtlSectionDataLeft)
        Me.TabPageLeft.Name = "TabPageLeft"
        resources.ApplyResources(Me.TabPageLeft, "TabPageLeft")
        '
        'CtlSectionDataLeft
        '
        resources.ApplyResources(Me.CtlSectionDataLeft, "CtlSectionDataLeft")
        Me.CtlSectionDataLeft.Name = "CtlSectionDataLeft"
        '
        'TabPageTop
        '
        Me.TabPageTop.Controls.Add(Me.CtlSectionDataTop)
        Me.TabPageTop.Name = "TabPageTop"
        resources.ApplyResources(Me.TabPageTop, "TabPageTop")
        '
        'CtlSectionDataTop
        '
        resources.ApplyResources(Me.CtlSectionDataTop, "CtlSectionDataTop")
        Me.CtlSectionDataTop.Name = "CtlSectionDataTop"
        '
        'TabPageRight
        '
        Me.TabPageRight.Controls.Add(Me.CtlSectionDataRight)
        Me.TabPageRight.Name = "TabPageRight"
        resources.ApplyResources(Me.TabPageRight, "TabPageRight")
        '
        'CtlSectionDataRight
        '
        resources.ApplyResources(Me.CtlSectionDataRight, "CtlSectionDataRight")
        Me.CtlSectionDataRight.Name = "CtlSectionDataRight"
        '
        'TabPageBottom
        '
        Me.TabPageBottom.Controls.Add(Me.CtlSectionDataBottom)
        Me.TabPageBottom.Name = "TabPageBottom"
        resources.ApplyResources(Me.TabPageBottom, "TabPageBottom")
        '
        'CtlSectionDataBottom
        '
        resources.ApplyResources(Me.CtlSectionDataBottom, "CtlSectionDataBottom")
        Me.CtlSectionDataBottom.Name = "CtlSectionDataBottom"
        '
        'CtlSection
        '
        resources.ApplyResources(Me.CtlSection, "CtlSection")
        Me.CtlSection.Name = "CtlSection"
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2, Me.LayoutCheckActivate})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(424, 469)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.CtlSection
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 23)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(414, 282)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.TabControl
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.FillControlToClientArea = False
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 305)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(414, 154)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextToControlDistance = 0
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutCheckActivate
        '
        Me.LayoutCheckActivate.Control = Me.CheckActivate
        resources.ApplyResources(Me.LayoutCheckActivate, "LayoutCheckActivate")
        Me.LayoutCheckActivate.Location = New System.Drawing.Point(0, 0)
        Me.LayoutCheckActivate.Name = "LayoutCheckActivate"
        Me.LayoutCheckActivate.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 2, 2, 2)
        Me.LayoutCheckActivate.Size = New System.Drawing.Size(414, 23)
        Me.LayoutCheckActivate.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutCheckActivate.TextToControlDistance = 0
        Me.LayoutCheckActivate.TextVisible = False
        '
        'CtlSectionEdit
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "CtlSectionEdit"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.CheckActivate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        Me.TabPageMain.ResumeLayout(False)
        Me.TabPageLeft.ResumeLayout(False)
        Me.TabPageTop.ResumeLayout(False)
        Me.TabPageRight.ResumeLayout(False)
        Me.TabPageBottom.ResumeLayout(False)
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutCheckActivate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents CtlSection As CtlSection
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TabControl As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents TabPageMain As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents TabPageLeft As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TabPageTop As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents TabPageRight As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents TabPageBottom As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents CtlSectionDataMain As CtlSectionData
    Friend WithEvents CtlSectionDataLeft As CtlSectionData
    Friend WithEvents CtlSectionDataTop As CtlSectionData
    Friend WithEvents CtlSectionDataRight As CtlSectionData
    Friend WithEvents CtlSectionDataBottom As CtlSectionData
    Friend WithEvents BarManager As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar As DevExpress.XtraBars.Bar
    Friend WithEvents BSIMediaQueries As DevExpress.XtraBars.BarSubItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarCheckItem1 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents CheckActivate As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutCheckActivate As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BBIMediaQueryEdit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIMediaQueryDelete As DevExpress.XtraBars.BarButtonItem

End Class
End Namespace
