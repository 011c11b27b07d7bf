Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlDebug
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlDebug))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        ToolTipItem3 = New DevExpress.Utils.ToolTipItem
        Me.Bar5 = New DevExpress.XtraBars.Bar
        Me.MemoEditJsLog = New DevExpress.XtraEditors.MemoEdit
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar = New DevExpress.XtraBars.Bar
        Me.BarSubItem2 = New DevExpress.XtraBars.BarSubItem
        Me.BarCheckActive = New DevExpress.XtraBars.BarCheckItem
        Me.BBIClear = New DevExpress.XtraBars.BarButtonItem
        Me.BarSubItem3 = New DevExpress.XtraBars.BarSubItem
        Me.BBIBitmap = New DevExpress.XtraBars.BarButtonItem
        Me.BBILinkMapViewer = New DevExpress.XtraBars.BarButtonItem
        Me.BBIDataEditViewer = New DevExpress.XtraBars.BarButtonItem
        Me.BSI_updateSiteSync = New DevExpress.XtraBars.BarSubItem
        Me.BBI_updateSS_Site = New DevExpress.XtraBars.BarButtonItem
        Me.BBI_updateSS_server = New DevExpress.XtraBars.BarButtonItem
        Me.BarSubItem4 = New DevExpress.XtraBars.BarSubItem
        Me.BBIAllowDeleteElem = New DevExpress.XtraBars.BarSubItem
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem
        Me.BBIScreenTest1024 = New DevExpress.XtraBars.BarButtonItem
        Me.BarSubItem5 = New DevExpress.XtraBars.BarSubItem
        Me.BBIMemorySelectElement = New DevExpress.XtraBars.BarButtonItem
        Me.BSIChromium = New DevExpress.XtraBars.BarSubItem
        Me.BCIChromiumActive = New DevExpress.XtraBars.BarCheckItem
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.BBI = New DevExpress.XtraBars.BarButtonItem
        CType(Me.MemoEditJsLog.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'MemoEditJsLog
        '
        resources.ApplyResources(Me.MemoEditJsLog, "MemoEditJsLog")
        Me.MemoEditJsLog.Name = "MemoEditJsLog"
        Me.MemoEditJsLog.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.MemoEditJsLog.Properties.Appearance.ForeColor = System.Drawing.Color.White
        Me.MemoEditJsLog.Properties.Appearance.Options.UseBackColor = True
        Me.MemoEditJsLog.Properties.Appearance.Options.UseForeColor = True
        Me.MemoEditJsLog.Properties.ReadOnly = True
        Me.MemoEditJsLog.TabStop = False
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBIClear, Me.BarCheckActive, Me.BBIDataEditViewer, Me.BBI, Me.BBILinkMapViewer, Me.BSI_updateSiteSync, Me.BBI_updateSS_server, Me.BBI_updateSS_Site, Me.BarSubItem1, Me.BBIScreenTest1024, Me.BBIAllowDeleteElem, Me.BBIBitmap, Me.BarSubItem2, Me.BarSubItem3, Me.BarSubItem4, Me.BarSubItem5, Me.BBIMemorySelectElement, Me.BSIChromium, Me.BCIChromiumActive})
        Me.BarManager1.MainMenu = Me.Bar
        Me.BarManager1.MaxItemId = 28
        '
        'Bar
        '
        Me.Bar.BarName = "Main menu"
        Me.Bar.DockCol = 0
        Me.Bar.DockRow = 0
        Me.Bar.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem2), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem3), New DevExpress.XtraBars.LinkPersistInfo(Me.BSI_updateSiteSync), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem4), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem5), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIChromium)})
        Me.Bar.OptionsBar.DrawDragBorder = False
        Me.Bar.OptionsBar.MultiLine = True
        Me.Bar.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar, "Bar")
        '
        'BarSubItem2
        '
        resources.ApplyResources(Me.BarSubItem2, "BarSubItem2")
        Me.BarSubItem2.Id = 17
        Me.BarSubItem2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarCheckActive), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIClear)})
        Me.BarSubItem2.Name = "BarSubItem2"
        '
        'BarCheckActive
        '
        resources.ApplyResources(Me.BarCheckActive, "BarCheckActive")
        Me.BarCheckActive.Id = 2
        Me.BarCheckActive.Name = "BarCheckActive"
        '
        'BBIClear
        '
        resources.ApplyResources(Me.BBIClear, "BBIClear")
        Me.BBIClear.Id = 1
        Me.BBIClear.Name = "BBIClear"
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
        resources.ApplyResources(ToolTipTitleItem3, "ToolTipTitleItem3")
        ToolTipItem3.LeftIndent = 6
        resources.ApplyResources(ToolTipItem3, "ToolTipItem3")
        SuperToolTip1.Items.Add(ToolTipTitleItem3)
        SuperToolTip1.Items.Add(ToolTipItem3)
        Me.BBIAllowDeleteElem.SuperTip = SuperToolTip1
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
        'BSIChromium
        '
        resources.ApplyResources(Me.BSIChromium, "BSIChromium")
        Me.BSIChromium.Id = 23
        Me.BSIChromium.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BCIChromiumActive)})
        Me.BSIChromium.Name = "BSIChromium"
        '
        'BCIChromiumActive
        '
        resources.ApplyResources(Me.BCIChromiumActive, "BCIChromiumActive")
        Me.BCIChromiumActive.Id = 24
        Me.BCIChromiumActive.Name = "BCIChromiumActive"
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
        'BBI
        '
        resources.ApplyResources(Me.BBI, "BBI")
        Me.BBI.Id = 6
        Me.BBI.Name = "BBI"
        '
        'CtlDebug
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.MemoEditJsLog)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "CtlDebug"
        CType(Me.MemoEditJsLog.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MemoEditJsLog As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents BCIChromiumActive As DevExpress.XtraBars.BarCheckItem
End Class
End Namespace
