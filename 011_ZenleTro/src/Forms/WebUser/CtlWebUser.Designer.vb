Namespace Forms.WebUser
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlWebUser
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
  Private components As System.ComponentModel.IContainer

  'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
  'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
  'Ne la modifiez pas à l'aide de l'éditeur de code.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlWebUser))
    Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
    Me.Bar2 = New DevExpress.XtraBars.Bar
    Me.BBIClose = New DevExpress.XtraBars.BarButtonItem
    Me.BBIHome = New DevExpress.XtraBars.BarButtonItem
    Me.BBIRefresh = New DevExpress.XtraBars.BarButtonItem
    Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
    Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
    Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
    Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
    CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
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
    Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBIClose, Me.BBIRefresh, Me.BBIHome})
    Me.BarManager1.MainMenu = Me.Bar2
    Me.BarManager1.MaxItemId = 3
    '
    'Bar2
    '
    Me.Bar2.BarName = "Main menu"
    Me.Bar2.DockCol = 0
    Me.Bar2.DockRow = 0
    Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
    Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIClose), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIHome, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIRefresh)})
    Me.Bar2.OptionsBar.AllowQuickCustomization = False
    Me.Bar2.OptionsBar.DrawDragBorder = False
    Me.Bar2.OptionsBar.MultiLine = True
    Me.Bar2.OptionsBar.UseWholeRow = True
    resources.ApplyResources(Me.Bar2, "Bar2")
    '
    'BBIClose
    '
    resources.ApplyResources(Me.BBIClose, "BBIClose")
    Me.BBIClose.Glyph = CType(resources.GetObject("BBIClose.Glyph"), System.Drawing.Image)
    Me.BBIClose.Id = 0
    Me.BBIClose.Name = "BBIClose"
    Me.BBIClose.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
    '
    'BBIHome
    '
    resources.ApplyResources(Me.BBIHome, "BBIHome")
    Me.BBIHome.Glyph = CType(resources.GetObject("BBIHome.Glyph"), System.Drawing.Image)
    Me.BBIHome.Id = 2
    Me.BBIHome.Name = "BBIHome"
    '
    'BBIRefresh
    '
    resources.ApplyResources(Me.BBIRefresh, "BBIRefresh")
    Me.BBIRefresh.Glyph = CType(resources.GetObject("BBIRefresh.Glyph"), System.Drawing.Image)
    Me.BBIRefresh.Id = 1
    Me.BBIRefresh.Name = "BBIRefresh"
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
    'CtlWebUser
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.barDockControlLeft)
    Me.Controls.Add(Me.barDockControlRight)
    Me.Controls.Add(Me.barDockControlBottom)
    Me.Controls.Add(Me.barDockControlTop)
    Me.Name = "CtlWebUser"
    CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
  Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
  Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
  Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
  Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
  Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
  Friend WithEvents BBIClose As DevExpress.XtraBars.BarButtonItem
  Friend WithEvents BBIRefresh As DevExpress.XtraBars.BarButtonItem
  Friend WithEvents BBIHome As DevExpress.XtraBars.BarButtonItem

End Class
End Namespace
