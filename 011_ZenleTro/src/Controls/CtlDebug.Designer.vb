Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlDebug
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlDebug))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Me.Bar5 = New DevExpress.XtraBars.Bar()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar = New DevExpress.XtraBars.Bar()
        Me.BarSubItem3 = New DevExpress.XtraBars.BarSubItem()
        Me.BBIBitmap = New DevExpress.XtraBars.BarButtonItem()
        Me.BBILinkMapViewer = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIDataEditViewer = New DevExpress.XtraBars.BarButtonItem()
        Me.BSI_updateSiteSync = New DevExpress.XtraBars.BarSubItem()
        Me.BBI_updateSS_Site = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_updateSS_server = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem4 = New DevExpress.XtraBars.BarSubItem()
        Me.BBIAllowDeleteElem = New DevExpress.XtraBars.BarSubItem()
        Me.BSIChromium = New DevExpress.XtraBars.BarSubItem()
        Me.BCIChromiumDevTools = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem2 = New DevExpress.XtraBars.BarSubItem()
        Me.BarCheckItem1 = New DevExpress.XtraBars.BarCheckItem()
        Me.BarSubItem6 = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItem5 = New DevExpress.XtraBars.BarSubItem()
        Me.BBIMemorySelectElement = New DevExpress.XtraBars.BarButtonItem()
        Me.BBILoading = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.BBIScreenTest1024 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BBIClear = New DevExpress.XtraBars.BarButtonItem()
        Me.BarCheckActive = New DevExpress.XtraBars.BarCheckItem()
        Me.BBI = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Bar5
        '
        Me.Bar5.BarName = "Main menu"
        Me.Bar5.DockCol = 0
        Me.Bar5.DockRow = 0
        Me.Bar5.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar5.OptionsBar.MultiLine = True
        Me.Bar5.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar5, "Bar5")
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBIClear, Me.BarCheckActive, Me.BBIDataEditViewer, Me.BBI, Me.BBILinkMapViewer, Me.BSI_updateSiteSync, Me.BBI_updateSS_server, Me.BBI_updateSS_Site, Me.BarSubItem1, Me.BBIScreenTest1024, Me.BBIAllowDeleteElem, Me.BBIBitmap, Me.BarSubItem3, Me.BarSubItem4, Me.BarSubItem5, Me.BBIMemorySelectElement, Me.BSIChromium, Me.BCIChromiumDevTools, Me.BarSubItem2, Me.BarCheckItem1, Me.BBILoading, Me.BarSubItem6, Me.BarButtonItem1, Me.BarButtonItem2, Me.BarButtonItem3})
        Me.BarManager1.MainMenu = Me.Bar
        Me.BarManager1.MaxItemId = 38
        '
        'Bar
        '
        Me.Bar.BarName = "Main menu"
        Me.Bar.DockCol = 0
        Me.Bar.DockRow = 0
        Me.Bar.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem3), New DevExpress.XtraBars.LinkPersistInfo(Me.BSI_updateSiteSync), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem4), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIChromium), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem2), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem6)})
        Me.Bar.OptionsBar.AllowQuickCustomization = False
        Me.Bar.OptionsBar.DisableCustomization = True
        Me.Bar.OptionsBar.DrawDragBorder = False
        Me.Bar.OptionsBar.MultiLine = True
        Me.Bar.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar, "Bar")
        '
        'BarSubItem3
        '
        resources.ApplyResources(Me.BarSubItem3, "BarSubItem3")
        Me.BarSubItem3.Id = 18
        Me.BarSubItem3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIBitmap), New DevExpress.XtraBars.LinkPersistInfo(Me.BBILinkMapViewer), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIDataEditViewer)})
        Me.BarSubItem3.Name = "BarSubItem3"
        '
        'BBIBitmap
        '
        resources.ApplyResources(Me.BBIBitmap, "BBIBitmap")
        Me.BBIBitmap.Id = 16
        Me.BBIBitmap.Name = "BBIBitmap"
        '
        'BBILinkMapViewer
        '
        resources.ApplyResources(Me.BBILinkMapViewer, "BBILinkMapViewer")
        Me.BBILinkMapViewer.Id = 7
        Me.BBILinkMapViewer.Name = "BBILinkMapViewer"
        '
        'BBIDataEditViewer
        '
        resources.ApplyResources(Me.BBIDataEditViewer, "BBIDataEditViewer")
        Me.BBIDataEditViewer.Id = 3
        Me.BBIDataEditViewer.Name = "BBIDataEditViewer"
        '
        'BSI_updateSiteSync
        '
        resources.ApplyResources(Me.BSI_updateSiteSync, "BSI_updateSiteSync")
        Me.BSI_updateSiteSync.Id = 9
        Me.BSI_updateSiteSync.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_updateSS_Site), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_updateSS_server)})
        Me.BSI_updateSiteSync.Name = "BSI_updateSiteSync"
        '
        'BBI_updateSS_Site
        '
        resources.ApplyResources(Me.BBI_updateSS_Site, "BBI_updateSS_Site")
        Me.BBI_updateSS_Site.Id = 12
        Me.BBI_updateSS_Site.Name = "BBI_updateSS_Site"
        '
        'BBI_updateSS_server
        '
        resources.ApplyResources(Me.BBI_updateSS_server, "BBI_updateSS_server")
        Me.BBI_updateSS_server.Id = 11
        Me.BBI_updateSS_server.Name = "BBI_updateSS_server"
        '
        'BarSubItem4
        '
        resources.ApplyResources(Me.BarSubItem4, "BarSubItem4")
        Me.BarSubItem4.Id = 19
        Me.BarSubItem4.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIAllowDeleteElem)})
        Me.BarSubItem4.Name = "BarSubItem4"
        '
        'BBIAllowDeleteElem
        '
        resources.ApplyResources(Me.BBIAllowDeleteElem, "BBIAllowDeleteElem")
        Me.BBIAllowDeleteElem.Id = 15
        Me.BBIAllowDeleteElem.Name = "BBIAllowDeleteElem"
        resources.ApplyResources(ToolTipTitleItem1, "ToolTipTitleItem1")
        ToolTipItem1.LeftIndent = 6
        resources.ApplyResources(ToolTipItem1, "ToolTipItem1")
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        Me.BBIAllowDeleteElem.SuperTip = SuperToolTip1
        '
        'BSIChromium
        '
        resources.ApplyResources(Me.BSIChromium, "BSIChromium")
        Me.BSIChromium.Id = 23
        Me.BSIChromium.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BCIChromiumDevTools)})
        Me.BSIChromium.Name = "BSIChromium"
        '
        'BCIChromiumDevTools
        '
        resources.ApplyResources(Me.BCIChromiumDevTools, "BCIChromiumDevTools")
        Me.BCIChromiumDevTools.Id = 28
        Me.BCIChromiumDevTools.Name = "BCIChromiumDevTools"
        '
        'BarSubItem2
        '
        resources.ApplyResources(Me.BarSubItem2, "BarSubItem2")
        Me.BarSubItem2.Id = 30
        Me.BarSubItem2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarCheckItem1)})
        Me.BarSubItem2.Name = "BarSubItem2"
        '
        'BarCheckItem1
        '
        resources.ApplyResources(Me.BarCheckItem1, "BarCheckItem1")
        Me.BarCheckItem1.Checked = True
        Me.BarCheckItem1.Id = 31
        Me.BarCheckItem1.Name = "BarCheckItem1"
        '
        'BarSubItem6
        '
        resources.ApplyResources(Me.BarSubItem6, "BarSubItem6")
        Me.BarSubItem6.Id = 34
        Me.BarSubItem6.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem5), New DevExpress.XtraBars.LinkPersistInfo(Me.BBILoading), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem2), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem3)})
        Me.BarSubItem6.Name = "BarSubItem6"
        '
        'BarSubItem5
        '
        resources.ApplyResources(Me.BarSubItem5, "BarSubItem5")
        Me.BarSubItem5.Id = 20
        Me.BarSubItem5.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIMemorySelectElement)})
        Me.BarSubItem5.Name = "BarSubItem5"
        '
        'BBIMemorySelectElement
        '
        resources.ApplyResources(Me.BBIMemorySelectElement, "BBIMemorySelectElement")
        Me.BBIMemorySelectElement.Id = 21
        Me.BBIMemorySelectElement.Name = "BBIMemorySelectElement"
        '
        'BBILoading
        '
        resources.ApplyResources(Me.BBILoading, "BBILoading")
        Me.BBILoading.Id = 32
        Me.BBILoading.Name = "BBILoading"
        '
        'BarSubItem1
        '
        resources.ApplyResources(Me.BarSubItem1, "BarSubItem1")
        Me.BarSubItem1.Id = 13
        Me.BarSubItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIScreenTest1024)})
        Me.BarSubItem1.Name = "BarSubItem1"
        '
        'BBIScreenTest1024
        '
        resources.ApplyResources(Me.BBIScreenTest1024, "BBIScreenTest1024")
        Me.BBIScreenTest1024.Id = 14
        Me.BBIScreenTest1024.Name = "BBIScreenTest1024"
        '
        'BarButtonItem1
        '
        resources.ApplyResources(Me.BarButtonItem1, "BarButtonItem1")
        Me.BarButtonItem1.Id = 35
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarButtonItem2
        '
        resources.ApplyResources(Me.BarButtonItem2, "BarButtonItem2")
        Me.BarButtonItem2.Id = 36
        Me.BarButtonItem2.Name = "BarButtonItem2"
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
        'BBIClear
        '
        resources.ApplyResources(Me.BBIClear, "BBIClear")
        Me.BBIClear.Id = 1
        Me.BBIClear.Name = "BBIClear"
        '
        'BarCheckActive
        '
        resources.ApplyResources(Me.BarCheckActive, "BarCheckActive")
        Me.BarCheckActive.Id = 2
        Me.BarCheckActive.Name = "BarCheckActive"
        '
        'BBI
        '
        resources.ApplyResources(Me.BBI, "BBI")
        Me.BBI.Id = 6
        Me.BBI.Name = "BBI"
        '
        'BarButtonItem3
        '
        resources.ApplyResources(Me.BarButtonItem3, "BarButtonItem3")
        Me.BarButtonItem3.Id = 37
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'CtlDebug
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "CtlDebug"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Bar5 As DevExpress.XtraBars.Bar
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BBIClear As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarCheckActive As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BBIDataEditViewer As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBILinkMapViewer As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BSI_updateSiteSync As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BBI_updateSS_server As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_updateSS_Site As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem1 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BBIScreenTest1024 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIAllowDeleteElem As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BBIBitmap As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem3 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarSubItem4 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarSubItem5 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BBIMemorySelectElement As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BSIChromium As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BCIChromiumDevTools As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem2 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarCheckItem1 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BBILoading As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem6 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
End Class
End Namespace
