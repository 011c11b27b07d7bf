Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPageView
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
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPageView))
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar = New DevExpress.XtraBars.Bar()
        Me.BBIHome = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIBack = New DevExpress.XtraBars.BarButtonItem()
        Me.BBINext = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIRefresh = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIOpenNew = New DevExpress.XtraBars.BarButtonItem()
        Me.BEIURL = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.BBIURLGo = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.ImageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Images = Me.ImageCollection1
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBIHome, Me.BBIBack, Me.BBINext, Me.BBIRefresh, Me.BBIOpenNew, Me.BEIURL, Me.BBIURLGo})
        Me.BarManager1.MainMenu = Me.Bar
        Me.BarManager1.MaxItemId = 9
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTextEdit1})
        '
        'Bar
        '
        Me.Bar.BarName = "Main menu"
        Me.Bar.DockCol = 0
        Me.Bar.DockRow = 0
        Me.Bar.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIHome), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIBack), New DevExpress.XtraBars.LinkPersistInfo(Me.BBINext), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIRefresh), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIOpenNew), New DevExpress.XtraBars.LinkPersistInfo(Me.BEIURL), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIURLGo)})
        Me.Bar.OptionsBar.AllowQuickCustomization = False
        Me.Bar.OptionsBar.DrawDragBorder = False
        Me.Bar.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar, "Bar")
        '
        'BBIHome
        '
        resources.ApplyResources(Me.BBIHome, "BBIHome")
        Me.BBIHome.Glyph = CType(resources.GetObject("BBIHome.Glyph"), System.Drawing.Image)
        Me.BBIHome.Id = 1
        Me.BBIHome.Name = "BBIHome"
        '
        'BBIBack
        '
        resources.ApplyResources(Me.BBIBack, "BBIBack")
        Me.BBIBack.Glyph = CType(resources.GetObject("BBIBack.Glyph"), System.Drawing.Image)
        Me.BBIBack.Id = 2
        Me.BBIBack.Name = "BBIBack"
        '
        'BBINext
        '
        resources.ApplyResources(Me.BBINext, "BBINext")
        Me.BBINext.Glyph = CType(resources.GetObject("BBINext.Glyph"), System.Drawing.Image)
        Me.BBINext.Id = 3
        Me.BBINext.Name = "BBINext"
        '
        'BBIRefresh
        '
        resources.ApplyResources(Me.BBIRefresh, "BBIRefresh")
        Me.BBIRefresh.Glyph = CType(resources.GetObject("BBIRefresh.Glyph"), System.Drawing.Image)
        Me.BBIRefresh.Id = 5
        Me.BBIRefresh.Name = "BBIRefresh"
        '
        'BBIOpenNew
        '
        resources.ApplyResources(Me.BBIOpenNew, "BBIOpenNew")
        Me.BBIOpenNew.Glyph = CType(resources.GetObject("BBIOpenNew.Glyph"), System.Drawing.Image)
        Me.BBIOpenNew.Id = 6
        Me.BBIOpenNew.Name = "BBIOpenNew"
        Me.BBIOpenNew.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.BBIOpenNew.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BEIURL
        '
        Me.BEIURL.AutoFillWidth = True
        resources.ApplyResources(Me.BEIURL, "BEIURL")
        Me.BEIURL.Edit = Me.RepositoryItemTextEdit1
        Me.BEIURL.Id = 7
        Me.BEIURL.Name = "BEIURL"
        Me.BEIURL.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'RepositoryItemTextEdit1
        '
        resources.ApplyResources(Me.RepositoryItemTextEdit1, "RepositoryItemTextEdit1")
        Me.RepositoryItemTextEdit1.Mask.EditMask = resources.GetString("RepositoryItemTextEdit1.Mask.EditMask")
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        Me.RepositoryItemTextEdit1.ValidateOnEnterKey = True
        '
        'BBIURLGo
        '
        resources.ApplyResources(Me.BBIURLGo, "BBIURLGo")
        Me.BBIURLGo.Id = 8
        Me.BBIURLGo.Name = "BBIURLGo"
        Me.BBIURLGo.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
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
        'ImageCollection1
        '
        Me.ImageCollection1.ImageStream = CType(resources.GetObject("ImageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection1.Images.SetKeyName(0, "help_earth")
        '
        'FrmPageView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "FrmPageView"
        Me.ShowIcon = False
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BBIHome As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIBack As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBINext As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIRefresh As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ImageCollection1 As DevExpress.Utils.ImageCollection
    Friend WithEvents BBIOpenNew As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BEIURL As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents BBIURLGo As DevExpress.XtraBars.BarButtonItem
End Class
End Namespace
