<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlFotolia
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl1 remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlFotolia))
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BBIHome = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIBack = New DevExpress.XtraBars.BarButtonItem()
        Me.BBINext = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIRefresh = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIWilogo = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.PanelContent = New DevExpress.XtraEditors.PanelControl()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelContent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBIWilogo, Me.BBIHome, Me.BBIBack, Me.BBINext, Me.BBIRefresh})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 7
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIHome), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIBack), New DevExpress.XtraBars.LinkPersistInfo(Me.BBINext), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIRefresh), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIWilogo, True)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar2, "Bar2")
        '
        'BBIHome
        '
        Me.BBIHome.Glyph = CType(resources.GetObject("BBIHome.Glyph"), System.Drawing.Image)
        resources.ApplyResources(Me.BBIHome, "BBIHome")
        Me.BBIHome.Id = 3
        Me.BBIHome.Name = "BBIHome"
        '
        'BBIBack
        '
        Me.BBIBack.Glyph = CType(resources.GetObject("BBIBack.Glyph"), System.Drawing.Image)
        resources.ApplyResources(Me.BBIBack, "BBIBack")
        Me.BBIBack.Id = 4
        Me.BBIBack.Name = "BBIBack"
        '
        'BBINext
        '
        Me.BBINext.Glyph = CType(resources.GetObject("BBINext.Glyph"), System.Drawing.Image)
        resources.ApplyResources(Me.BBINext, "BBINext")
        Me.BBINext.Id = 5
        Me.BBINext.Name = "BBINext"
        '
        'BBIRefresh
        '
        Me.BBIRefresh.Glyph = CType(resources.GetObject("BBIRefresh.Glyph"), System.Drawing.Image)
        resources.ApplyResources(Me.BBIRefresh, "BBIRefresh")
        Me.BBIRefresh.Id = 6
        Me.BBIRefresh.Name = "BBIRefresh"
        '
        'BBIWilogo
        '
        resources.ApplyResources(Me.BBIWilogo, "BBIWilogo")
        Me.BBIWilogo.Glyph = CType(resources.GetObject("BBIWilogo.Glyph"), System.Drawing.Image)
        Me.BBIWilogo.Id = 0
        Me.BBIWilogo.Name = "BBIWilogo"
        Me.BBIWilogo.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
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
        'PanelContent
        '
        resources.ApplyResources(Me.PanelContent, "PanelContent")
        Me.PanelContent.Name = "PanelContent"
        '
        'CtlFotolia
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelContent)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "CtlFotolia"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelContent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents BBIWilogo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents PanelContent As DevExpress.XtraEditors.PanelControl
    Friend WithEvents BBIHome As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIBack As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBINext As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIRefresh As DevExpress.XtraBars.BarButtonItem

End Class
