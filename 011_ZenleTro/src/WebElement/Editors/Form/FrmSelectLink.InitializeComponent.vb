Namespace WebElement.Editors.Form
    ' Builds the controls that FrmSelectLink.Designer.vb declares (that designer file holds no
    ' InitializeComponent), laid out as their names pair them (each page's layout root and items,
    ' the form's tool bar and layout), and the handlers of the tab buttons and the filter.
    Partial Class FrmSelectLink

        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.TabControlLink = New DevExpress.XtraTab.XtraTabControl()
            Me.Tab_Link = New DevExpress.XtraTab.XtraTabPage()
            Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
            Me.TextEditExterneLink = New DevExpress.XtraEditors.TextEdit()
            Me.AutoCultureCheck = New DevExpress.XtraEditors.CheckEdit()
            Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
            Me.DDL_languageListe = New DevExpress.XtraEditors.ImageComboBoxEdit()
            Me.LabelConsigne = New DevExpress.XtraEditors.LabelControl()
            Me.TreeList = New DevExpress.XtraTreeList.TreeList()
            Me.PresentationName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
            Me.Extension = New DevExpress.XtraTreeList.Columns.TreeListColumn()
            Me.BaseName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
            Me.FullName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
            Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
            Me.Tab_Target = New DevExpress.XtraTab.XtraTabPage()
            Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
            Me.CheckEditLeftAuto = New DevExpress.XtraEditors.CheckEdit()
            Me.CheckEditTopAuto = New DevExpress.XtraEditors.CheckEdit()
            Me.SpinEditLeft = New DevExpress.XtraEditors.SpinEdit()
            Me.SpinEditTop = New DevExpress.XtraEditors.SpinEdit()
            Me.SpinEditHeight = New DevExpress.XtraEditors.SpinEdit()
            Me.RadioGroupTarget = New DevExpress.XtraEditors.RadioGroup()
            Me.SpinEditWidth = New DevExpress.XtraEditors.SpinEdit()
            Me.CheckedListBoxOptions = New DevExpress.XtraEditors.CheckedListBoxControl()
            Me.LayoutControlGroupPopup = New DevExpress.XtraLayout.LayoutControlGroup()
            Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
            Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
            Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
            Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
            Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
            Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem()
            Me.LayoutControlItem18 = New DevExpress.XtraLayout.LayoutControlItem()
            Me.LayoutControlItem19 = New DevExpress.XtraLayout.LayoutControlItem()
            Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
            Me.SimpleSeparator2 = New DevExpress.XtraLayout.SimpleSeparator()
            Me.ButtonOk = New DevExpress.XtraEditors.SimpleButton()
            Me.ButtonCancel = New DevExpress.XtraEditors.SimpleButton()
            Me.ICTreeList = New DevExpress.Utils.ImageCollection()
            Me.TreeListBlending = New DevExpress.XtraTreeList.Blending.XtraTreeListBlending()
            Me.GroupePopup = New DevExpress.XtraLayout.LayoutControlGroup()
            Me.ICFlag = New DevExpress.Utils.ImageCollection()
            Me.TypeNode = New DevExpress.XtraTreeList.Columns.TreeListColumn()
            Me.DDBFreeUrlType = New DevExpress.XtraEditors.DropDownButton()
            Me.PMProtocol = New DevExpress.XtraBars.PopupMenu()
            Me.FreeUrlTypeLocal = New DevExpress.XtraBars.BarButtonItem()
            Me.FreeUrlTypeMail = New DevExpress.XtraBars.BarButtonItem()
            Me.BMPopUp = New DevExpress.XtraBars.BarManager()
            Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
            Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
            Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
            Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
            Me.FreeUrlTypeJS = New DevExpress.XtraBars.BarButtonItem()
            Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
            Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
            Me.LayoutLanguage = New DevExpress.XtraLayout.LayoutControlItem()
            Me.LayoutAuto = New DevExpress.XtraLayout.LayoutControlItem()
            Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
            Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
            Me.LayoutTextEditExterneLink = New DevExpress.XtraLayout.LayoutControlItem()
            Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
            Me.FreeUrlTypeHttp = New DevExpress.XtraBars.BarButtonItem()
            Me.FreeUrlTypeHttps = New DevExpress.XtraBars.BarButtonItem()
            Me.Tab_Advenced = New DevExpress.XtraTab.XtraTabPage()
            Me.LayoutControl3 = New DevExpress.XtraLayout.LayoutControl()
            Me.CBEAttrRel = New DevExpress.XtraEditors.ComboBoxEdit()
            Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
            Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
            Me.BarDockControl3 = New DevExpress.XtraBars.BarDockControl()
            Me.BarDockControl4 = New DevExpress.XtraBars.BarDockControl()
            Me.BarDockControl2 = New DevExpress.XtraBars.BarDockControl()
            Me.BarDockControl1 = New DevExpress.XtraBars.BarDockControl()
            Me.BMToolBar = New DevExpress.XtraBars.BarManager()
            Me.Bar2 = New DevExpress.XtraBars.Bar()
            Me.BSILangue = New DevExpress.XtraBars.BarSubItem()
            Me.BBIOpenTabWindow = New DevExpress.XtraBars.BarButtonItem()
            Me.BBIOpenTabAdv = New DevExpress.XtraBars.BarButtonItem()
            Me.LayoutControl4 = New DevExpress.XtraLayout.LayoutControl()
            Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
            Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
            Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
            Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
            Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
            Me.TEResult = New DevExpress.XtraEditors.TextEdit()
            Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
            Me.BBIOpenTabLink = New DevExpress.XtraBars.BarButtonItem()
            Me.RepositoryItemImageComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
            Me.TEFilter = New DevExpress.XtraEditors.TextEdit()
            Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
            Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()

            Me.TabControlLink.Name = "TabControlLink"
            Me.TabControlLink.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.Tab_Link, Me.Tab_Target})
            Me.Tab_Link.Controls.Add(Me.LayoutControl1)
            Me.Tab_Link.Name = "Tab_Link"
            Me.LayoutControl1.Controls.Add(Me.TextEditExterneLink)
            Me.LayoutControl1.Controls.Add(Me.AutoCultureCheck)
            Me.LayoutControl1.Controls.Add(Me.LabelControl1)
            Me.LayoutControl1.Controls.Add(Me.DDL_languageListe)
            Me.LayoutControl1.Controls.Add(Me.LabelConsigne)
            Me.LayoutControl1.Name = "LayoutControl1"
            Me.LayoutControl1.Root = Me.LayoutControlGroup1
            Me.TextEditExterneLink.Name = "TextEditExterneLink"
            Me.AutoCultureCheck.Name = "AutoCultureCheck"
            Me.LabelControl1.Name = "LabelControl1"
            Me.DDL_languageListe.Name = "DDL_languageListe"
            Me.LabelConsigne.Name = "LabelConsigne"
            Me.PresentationName.Name = "PresentationName"
            Me.Extension.Name = "Extension"
            Me.BaseName.Name = "BaseName"
            Me.FullName.Name = "FullName"
            Me.TypeNode.Name = "TypeNode"
            ' The link page: the filter box above the tree of the site's pages, the language of a page link,
            ' then an address outside the site (its protocol and its text).
            Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem10, Me.LayoutControlItem4, Me.LayoutControlItem1, Me.LayoutLanguage, Me.LayoutAuto, Me.LayoutControlItem3, Me.LayoutControlItem5, Me.LayoutTextEditExterneLink})
            Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
            Me.LayoutControlGroup1.Name = "Root"
            Me.LayoutControlGroup1.Size = New System.Drawing.Size(356, 408)
            Me.LayoutControlItem10.Control = Me.TEFilter
            Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 0)
            Me.LayoutControlItem10.Name = "LayoutControlItem10"
            Me.LayoutControlItem10.Size = New System.Drawing.Size(356, 26)
            Me.LayoutControlItem10.Text = "Filter"
            Me.LayoutControlItem4.Control = Me.LabelConsigne
            Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 26)
            Me.LayoutControlItem4.Name = "LayoutControlItem4"
            Me.LayoutControlItem4.Size = New System.Drawing.Size(356, 20)
            Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 46)
            Me.LayoutControlItem1.Name = "LayoutControlItem1"
            Me.LayoutControlItem1.Size = New System.Drawing.Size(356, 290)
            Me.LayoutLanguage.Control = Me.DDL_languageListe
            Me.LayoutLanguage.Location = New System.Drawing.Point(0, 336)
            Me.LayoutLanguage.Name = "LayoutLanguage"
            Me.LayoutLanguage.Size = New System.Drawing.Size(256, 26)
            Me.LayoutLanguage.Text = "Language"
            Me.LayoutAuto.Control = Me.AutoCultureCheck
            Me.LayoutAuto.Location = New System.Drawing.Point(256, 336)
            Me.LayoutAuto.Name = "LayoutAuto"
            Me.LayoutAuto.Size = New System.Drawing.Size(100, 26)
            Me.LayoutControlItem3.Control = Me.LabelControl1
            Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 362)
            Me.LayoutControlItem3.Name = "LayoutControlItem3"
            Me.LayoutControlItem3.Size = New System.Drawing.Size(356, 20)
            Me.LayoutControlItem5.Control = Me.DDBFreeUrlType
            Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 382)
            Me.LayoutControlItem5.Name = "LayoutControlItem5"
            Me.LayoutControlItem5.Size = New System.Drawing.Size(90, 26)
            Me.LayoutTextEditExterneLink.Control = Me.TextEditExterneLink
            Me.LayoutTextEditExterneLink.Location = New System.Drawing.Point(90, 382)
            Me.LayoutTextEditExterneLink.Name = "LayoutTextEditExterneLink"
            Me.LayoutTextEditExterneLink.Size = New System.Drawing.Size(266, 26)
            Me.LabelConsigne.Text = "Choose the page the link opens:"
            Me.LabelControl1.Text = "Or an address outside the site:"
            Me.AutoCultureCheck.Properties.Caption = "Auto"
            Me.Tab_Target.Controls.Add(Me.LayoutControl2)
            Me.Tab_Target.Name = "Tab_Target"
            Me.LayoutControl2.Controls.Add(Me.CheckEditLeftAuto)
            Me.LayoutControl2.Controls.Add(Me.CheckEditTopAuto)
            Me.LayoutControl2.Controls.Add(Me.SpinEditLeft)
            Me.LayoutControl2.Controls.Add(Me.SpinEditTop)
            Me.LayoutControl2.Controls.Add(Me.SpinEditHeight)
            Me.LayoutControl2.Controls.Add(Me.RadioGroupTarget)
            Me.LayoutControl2.Controls.Add(Me.SpinEditWidth)
            Me.LayoutControl2.Controls.Add(Me.CheckedListBoxOptions)
            Me.LayoutControl2.Name = "LayoutControl2"
            Me.LayoutControl2.Root = Me.LayoutControlGroupPopup
            Me.CheckEditLeftAuto.Name = "CheckEditLeftAuto"
            Me.CheckEditTopAuto.Name = "CheckEditTopAuto"
            Me.SpinEditLeft.Name = "SpinEditLeft"
            Me.SpinEditTop.Name = "SpinEditTop"
            Me.SpinEditHeight.Name = "SpinEditHeight"
            Me.RadioGroupTarget.Name = "RadioGroupTarget"
            Me.SpinEditWidth.Name = "SpinEditWidth"
            Me.CheckedListBoxOptions.Name = "CheckedListBoxOptions"
            Me.LayoutControlGroupPopup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem19, Me.EmptySpaceItem1, Me.GroupePopup})
            Me.LayoutControlGroupPopup.Location = New System.Drawing.Point(0, 0)
            Me.LayoutControlGroupPopup.Name = "Root"
            Me.LayoutControlGroupPopup.Size = New System.Drawing.Size(357, 461)
            Me.LayoutControlItem19.Control = Me.RadioGroupTarget
            Me.LayoutControlItem19.Location = New System.Drawing.Point(0, 0)
            Me.LayoutControlItem19.Name = "LayoutControlItem19"
            Me.LayoutControlItem19.Size = New System.Drawing.Size(337, 77)
            Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 362)
            Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
            Me.EmptySpaceItem1.Size = New System.Drawing.Size(337, 79)
            Me.GroupePopup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem16, Me.LayoutControlItem18, Me.LayoutControlItem15, Me.LayoutControlItem17, Me.LayoutControlItem14, Me.LayoutControlItem13, Me.SimpleSeparator2, Me.LayoutControlItem12})
            Me.GroupePopup.Location = New System.Drawing.Point(0, 77)
            Me.GroupePopup.Name = "GroupePopup"
            Me.GroupePopup.Size = New System.Drawing.Size(337, 285)
            Me.LayoutControlItem16.Control = Me.CheckedListBoxOptions
            Me.LayoutControlItem16.Location = New System.Drawing.Point(0, 98)
            Me.LayoutControlItem16.Name = "LayoutControlItem5"
            Me.LayoutControlItem16.Size = New System.Drawing.Size(313, 143)
            Me.LayoutControlItem18.Control = Me.CheckEditLeftAuto
            Me.LayoutControlItem18.Location = New System.Drawing.Point(262, 74)
            Me.LayoutControlItem18.Name = "LayoutControlItem7"
            Me.LayoutControlItem18.Size = New System.Drawing.Size(51, 24)
            Me.LayoutControlItem15.Control = Me.SpinEditLeft
            Me.LayoutControlItem15.Location = New System.Drawing.Point(0, 74)
            Me.LayoutControlItem15.Name = "LayoutControlItem4"
            Me.LayoutControlItem15.Size = New System.Drawing.Size(262, 24)
            Me.LayoutControlItem17.Control = Me.CheckEditTopAuto
            Me.LayoutControlItem17.Location = New System.Drawing.Point(262, 50)
            Me.LayoutControlItem17.Name = "LayoutControlItem6"
            Me.LayoutControlItem17.Size = New System.Drawing.Size(51, 24)
            Me.LayoutControlItem14.Control = Me.SpinEditTop
            Me.LayoutControlItem14.Location = New System.Drawing.Point(0, 50)
            Me.LayoutControlItem14.Name = "LayoutControlItem3"
            Me.LayoutControlItem14.Size = New System.Drawing.Size(262, 24)
            Me.LayoutControlItem13.Control = Me.SpinEditHeight
            Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 26)
            Me.LayoutControlItem13.Name = "LayoutControlItem2"
            Me.LayoutControlItem13.Size = New System.Drawing.Size(313, 24)
            Me.SimpleSeparator2.Location = New System.Drawing.Point(0, 24)
            Me.SimpleSeparator2.Name = "SimpleSeparator2"
            Me.SimpleSeparator2.Size = New System.Drawing.Size(313, 2)
            Me.LayoutControlItem12.Control = Me.SpinEditWidth
            Me.LayoutControlItem12.Location = New System.Drawing.Point(0, 0)
            Me.LayoutControlItem12.Name = "LayoutControlItem1"
            Me.LayoutControlItem12.Size = New System.Drawing.Size(313, 24)
            Me.ButtonOk.Name = "ButtonOk"
            Me.ButtonCancel.Name = "ButtonCancel"
            Me.TreeList.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.PresentationName, Me.Extension, Me.BaseName, Me.FullName, Me.TypeNode})
            Me.TreeList.Name = "TreeList"
            Me.LayoutControl1.Controls.Add(Me.TreeList)
            Me.LayoutControlItem1.Control = Me.TreeList
            Me.LayoutControl1.Controls.Add(Me.TEFilter)
            Me.TEFilter.Name = "TEFilter"
            Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.LayoutControl2.Dock = System.Windows.Forms.DockStyle.Fill
            Me.TabControlLink.TabPages.Add(Me.Tab_Advenced)
            Me.Tab_Link.Text = "Link"
            Me.Tab_Target.Text = "Target"
            Me.Tab_Advenced.Text = "Advanced"
            Me.Tab_Advenced.Name = "Tab_Advenced"
            Me.Tab_Advenced.Controls.Add(Me.LayoutControl3)
            Me.LayoutControl3.Name = "LayoutControl3"
            Me.LayoutControl3.Dock = System.Windows.Forms.DockStyle.Fill
            Me.LayoutControl3.Controls.Add(Me.CBEAttrRel)
            Me.CBEAttrRel.Name = "CBEAttrRel"
            ' The advanced page: the link's rel attribute.
            Me.LayoutControl3.Root = Me.LayoutControlGroup2
            Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.EmptySpaceItem3})
            Me.LayoutControlGroup2.Name = "Root"
            Me.LayoutControlGroup2.Size = New System.Drawing.Size(356, 408)
            Me.LayoutControlItem2.Control = Me.CBEAttrRel
            Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 0)
            Me.LayoutControlItem2.Name = "LayoutControlItem2"
            Me.LayoutControlItem2.Size = New System.Drawing.Size(356, 26)
            Me.LayoutControlItem2.Text = "rel"
            Me.EmptySpaceItem3.Location = New System.Drawing.Point(0, 26)
            Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
            Me.EmptySpaceItem3.Size = New System.Drawing.Size(356, 382)
            ' The target page: the window the link opens in, and the popup's size, place and options.
            Me.RadioGroupTarget.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem("_top", "Same window"), New DevExpress.XtraEditors.Controls.RadioGroupItem("_blank", "New window"), New DevExpress.XtraEditors.Controls.RadioGroupItem("_popup", "Popup window")})
            Me.CheckedListBoxOptions.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem("resizable", "Resizable"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("toolbar", "Tool bar"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("location", "Address bar"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("directories", "Directories"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("status", "Status bar"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("menubar", "Menu bar"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("scrollbars", "Scroll bars")})
            Me.GroupePopup.Text = "Popup window"
            Me.LayoutControlItem12.Text = "Width"
            Me.LayoutControlItem13.Text = "Height"
            Me.LayoutControlItem14.Text = "Top"
            Me.LayoutControlItem15.Text = "Left"
            Me.CheckEditTopAuto.Properties.Caption = "Auto"
            Me.CheckEditLeftAuto.Properties.Caption = "Auto"
            Me.ButtonOk.Text = "OK"
            Me.ButtonOk.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.ButtonCancel.Text = "Cancel"
            Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.BMPopUp.Form = Me
            Me.DDBFreeUrlType.DropDownControl = Me.PMProtocol
            Me.PMProtocol.Manager = Me.BMPopUp
            Me.PMProtocol.AddItems(New DevExpress.XtraBars.BarItem() {Me.FreeUrlTypeLocal, Me.FreeUrlTypeHttp, Me.FreeUrlTypeHttps, Me.FreeUrlTypeMail, Me.FreeUrlTypeJS})
            ' The protocols of an outside address: captions and prefixes as SelectAndRemoveFreeUrlType names them.
            Me.DDBFreeUrlType.Text = "LOCAL :"
            Me.FreeUrlTypeLocal.Caption = "LOCAL :"
            Me.FreeUrlTypeLocal.Tag = ""
            Me.FreeUrlTypeHttp.Caption = "HTTP :"
            Me.FreeUrlTypeHttp.Tag = "http://"
            Me.FreeUrlTypeHttps.Caption = "HTTPS :"
            Me.FreeUrlTypeHttps.Tag = "https://"
            Me.FreeUrlTypeMail.Caption = "MAIL :"
            Me.FreeUrlTypeMail.Tag = "mailto:"
            Me.FreeUrlTypeJS.Caption = "JS :"
            Me.FreeUrlTypeJS.Tag = "javascript:"
            Me.CancelButton = Me.ButtonCancel
            Me.ClientSize = New System.Drawing.Size(364, 526)
            ' The form: its tool bar (the three pages, whose tab headers are hidden, and the language) above
            ' the pages, then the link they make and the buttons.
            Me.BMToolBar.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2})
            Me.BarDockControl1.Dock = System.Windows.Forms.DockStyle.Top
            Me.BMToolBar.DockControls.Add(Me.BarDockControl1)
            Me.BMToolBar.Form = Me
            Me.BMToolBar.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBIOpenTabLink, Me.BBIOpenTabWindow, Me.BBIOpenTabAdv, Me.BSILangue})
            Me.Bar2.BarName = "Tools"
            Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
            Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIOpenTabLink), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIOpenTabWindow), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIOpenTabAdv), New DevExpress.XtraBars.LinkPersistInfo(Me.BSILangue)})
            Me.BBIOpenTabLink.Caption = "Link"
            Me.BBIOpenTabWindow.Caption = "Target"
            Me.BBIOpenTabAdv.Caption = "Advanced"
            Me.BSILangue.Caption = "Language"
            Me.BSILangue.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
            Me.LayoutControl4.Dock = System.Windows.Forms.DockStyle.Fill
            Me.LayoutControl4.Name = "LayoutControl4"
            Me.LayoutControl4.Root = Me.LayoutControlGroup3
            Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem6, Me.LayoutControlItem9, Me.EmptySpaceItem2, Me.LayoutControlItem7, Me.LayoutControlItem8})
            Me.LayoutControlGroup3.Name = "Root"
            Me.LayoutControlGroup3.Size = New System.Drawing.Size(364, 501)
            Me.LayoutControlItem6.Control = Me.TabControlLink
            Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 0)
            Me.LayoutControlItem6.Name = "LayoutControlItem6"
            Me.LayoutControlItem6.Size = New System.Drawing.Size(364, 443)
            Me.LayoutControlItem9.Control = Me.TEResult
            Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 443)
            Me.LayoutControlItem9.Name = "LayoutControlItem9"
            Me.LayoutControlItem9.Size = New System.Drawing.Size(364, 26)
            Me.LayoutControlItem9.Text = "Link"
            Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 469)
            Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
            Me.EmptySpaceItem2.Size = New System.Drawing.Size(196, 32)
            Me.LayoutControlItem7.Control = Me.ButtonOk
            Me.LayoutControlItem7.Location = New System.Drawing.Point(196, 469)
            Me.LayoutControlItem7.Name = "LayoutControlItem7"
            Me.LayoutControlItem7.Size = New System.Drawing.Size(84, 32)
            Me.LayoutControlItem8.Control = Me.ButtonCancel
            Me.LayoutControlItem8.Location = New System.Drawing.Point(280, 469)
            Me.LayoutControlItem8.Name = "LayoutControlItem8"
            Me.LayoutControlItem8.Size = New System.Drawing.Size(84, 32)
            Me.TEResult.Properties.ReadOnly = True
            Me.Controls.Add(Me.LayoutControl4)
            Me.Controls.Add(Me.BarDockControl1)
            Me.Name = "FrmSelectLink"
            Me.Text = "Link"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        End Sub

        Private Sub BBIOpenTabLink_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIOpenTabLink.ItemClick
            TabControlLink.SelectedTabPage = Tab_Link
        End Sub

        Private Sub BBIOpenTabWindow_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIOpenTabWindow.ItemClick
            TabControlLink.SelectedTabPage = Tab_Target
        End Sub

        Private Sub BBIOpenTabAdv_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIOpenTabAdv.ItemClick
            TabControlLink.SelectedTabPage = Tab_Advenced
        End Sub

        ''' <summary>
        ''' Shows only the tree nodes whose name contains the filter text (and their parents).
        ''' </summary>
        Private Sub TEFilter_EditValueChanged(sender As Object, e As EventArgs) Handles TEFilter.EditValueChanged
            Dim filter As String = If(TEFilter.Text, "").Trim
            If filter = _LastFilterText Then Exit Sub
            _LastFilterText = filter
            For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeList.Nodes
                FilterNode(node, filter)
            Next
        End Sub

        Private Function FilterNode(node As DevExpress.XtraTreeList.Nodes.TreeListNode, filter As String) As Boolean
            Dim visible As Boolean = filter.Length = 0 OrElse CStr(If(node.GetDisplayText(PresentationName), "")).IndexOf(filter, StringComparison.OrdinalIgnoreCase) >= 0
            For Each child As DevExpress.XtraTreeList.Nodes.TreeListNode In node.Nodes
                If FilterNode(child, filter) Then visible = True
            Next
            node.Visible = visible
            Return visible
        End Function

    End Class
End Namespace
