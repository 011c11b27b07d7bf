' Three ribbon drop-downs edit the styles of the elements selected in the current page editor: a
' font gallery, a gallery of saved style models, and a popup for picking a background image. Each
' class works from shared state. When a popup opens, it captures its activator button and reads
' the current value back from that button's Tag. A click or edit then sets _SelectedValue and
' calls SaveResult, which writes the value to every selected element (or, for fonts, to the
' browser's text selection). SaveResult then calls StartSelect again, so the caption and Tag show
' the new common value. StartSelect must have run before SaveResult, because SaveResult reads the
' zone and style state that StartSelect stores.
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraBars
Imports ZenleTro.WebElement.StylesManager.StylesZone
Imports ZenleTro.WebElement.Elements
Imports ZenleTro.WebElement.LinksManager
Imports System.IO
Imports ZenleTro.WebElement.PagesManager
Imports System.ComponentModel
Imports ZenleTro.WebElement
Imports ZenleTro.Modules

Namespace Forms.Main.RibbonCore.RPStyles
Friend NotInheritable Class GDDFont

#Region "Obj"
    ''' <summary>
    ''' The controls are fetched from FrmMain when the type initializes. BindEvents adds handlers on
    ''' every call, so calling it twice would make each click save twice.
    ''' </summary>
    Private Shared _GDDFont As GalleryDropDown = FrmMain.GDDFont
    Private Shared _GDDFontBEIName As BarEditItem = FrmMain.GDDFontBEIName
    Private Shared _PMFontBBIDefault As BarButtonItem = FrmMain.GDDFontBBIDefault

    ''' <summary>
    ''' Zone and style state are captured by StartSelect or StartSelectTextEdit and consumed by
    ''' SaveResult. _TextEdit is decided in BeforePopup and picks which branch SaveResult takes.
    ''' </summary>
    Private Shared _ZoneName As String
    Private Shared _StyleState As EnuStyleState
    Private Shared _SelectedValue As String
    Private Shared _ActivatorItem As BarButtonItem
    Private Shared _TextEdit As Boolean
#End Region

    Public Shared ReadOnly Property SelectedValue() As String
        Get
            Return _SelectedValue
        End Get
    End Property

    Friend Shared Sub BindEvents()
        AddHandler _GDDFont.GalleryItemClick, AddressOf GDDFont_GalleryItemClick

        AddHandler _GDDFontBEIName.EditValueChanged, AddressOf GDDFontBEIName_EditValueChanged

        AddHandler _GDDFont.CloseUp, AddressOf GDDFont_CloseUp
        AddHandler _GDDFont.BeforePopup, AddressOf GDDFont_BeforePopup

        AddHandler _PMFontBBIDefault.ItemClick, AddressOf PMFontBBIDefault_ItemClick
    End Sub

    Friend Shared Sub Init()
        LoadGDDFontItem()
    End Sub

    ''' <summary>
    ''' Group 0 receives six web font stacks tagged "webfont", and group 1 receives every installed
    ''' font family tagged "sysfont". GalleryItemClick later tests that Tag. The gallery must
    ''' already contain at least two groups. BeginUpdate and EndUpdate wrap the inserts so the
    ''' gallery redraws only once.
    ''' </summary>
    Private Shared Sub LoadGDDFontItem()
        _GDDFont.BeginUpdate()
        Dim RGBNewItem As GalleryItem
        Dim Cln As Integer

        Dim CommonList As New List(Of String)
        CommonList.Add("Arial, Helvetica, sans-serif")
        CommonList.Add("Times New Roman, Times, serif")
        CommonList.Add("Courier New, Courier, monospace")
        CommonList.Add("Georgia, Times New Roman, Times, serif")
        CommonList.Add("Verdana, Arial, Helvetica, sans-serif")
        CommonList.Add("Geneva, Arial, Helvetica, sans-serif")

        For Each Font As String In CommonList
            RGBNewItem = New GalleryItem
            RGBNewItem.Tag = "webfont"
            RGBNewItem.Caption = Font
            ' Only the first family of the stack is used for the preview, so "Georgia, Times New
            ' Roman, Times, serif" renders in Georgia.
            RGBNewItem.Image = GetItemImage(37, 32, Font.Split(","c)(0), 14)
            RGBNewItem.HoverImage = RGBNewItem.Image
            RGBNewItem.Description = My.Resources.Text.Control._0060
            RGBNewItem.Hint = Font
            _GDDFont.Gallery.Groups(0).Items.Add(RGBNewItem)
        Next

        For Cln = 0 To System.Drawing.FontFamily.Families.Length - 1
            Dim FontFamilyName As String = System.Drawing.FontFamily.Families(Cln).Name
            RGBNewItem = New GalleryItem
            RGBNewItem.Tag = "sysfont"
            RGBNewItem.Caption = FontFamilyName
            RGBNewItem.Image = GetItemImage(32, 28, FontFamilyName, 12)
            RGBNewItem.HoverImage = RGBNewItem.Image
            RGBNewItem.Description = My.Resources.Text.Control._0061
            RGBNewItem.Hint = FontFamilyName
            _GDDFont.Gallery.Groups(1).Items.Add(RGBNewItem)
        Next

        _GDDFont.EndUpdate()

    End Sub

    ''' <summary>
    ''' Draws "Aa" centred on a white rectangle of the requested size. Any exception is swallowed
    ''' and the bitmap is returned in whatever state it had reached. If the font cannot be created,
    ''' the result is an untouched, blank bitmap.
    ''' </summary>
    Private Shared Function GetItemImage(ByVal Width As Integer, ByVal Height As Integer, ByVal FontName As String, ByVal FontSize As Integer) As Bitmap
        Dim Rmt As Rectangle = New Rectangle(0, 0, Width, Height)

        Dim bmp As Image = New Bitmap(Width, Height)
        Try
            Using font As New System.Drawing.Font(FontName, FontSize)
                Dim g As Graphics = Graphics.FromImage(bmp)
                g.FillRectangle(System.Drawing.Brushes.White, Rmt)

                Using sf As New StringFormat()
                    sf.Alignment = StringAlignment.Center
                    sf.LineAlignment = StringAlignment.Center
                    g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                    g.DrawString("Aa", font, System.Drawing.Brushes.Black, Rmt, sf)
                    g.Dispose()
                End Using
            End Using
        Catch ex As Exception
        End Try
        Return bmp
    End Function

    ''' <summary>
    ''' Finds the font family shared by all selected elements for the current zone and state.
    ''' OldValue survives only while every value matches. For example, "Arial" followed by "Arial"
    ''' gives "Arial", while "Arial" followed by "Verdana" resets it to empty and stops. A leading
    ''' empty value skips the comparison, so the sequence empty then "Arial" still yields "Arial".
    ''' </summary>
    Friend Shared Sub StartSelect(ByVal ActivatorItem As BarButtonItem)

        _ZoneName = BaseForm.CurrentFrmPageEdit.Selected.ZoneName
        _StyleState = BaseForm.CurrentFrmPageEdit.Selected.StyleState


        Dim OldValue As String = String.Empty
        Dim NewValue As String

        For Each WE As ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
            NewValue = WE.StylesSkin.FindStylesZone(_ZoneName).FindStyles(_StyleState).Font.Family
            If Not String.IsNullOrEmpty(OldValue) Then
                If Not OldValue = NewValue Then
                    OldValue = String.Empty
                    Exit For
                End If
            End If
            OldValue = NewValue
        Next
        ' BeforePopup reads this Tag back as the starting selection.
        ActivatorItem.Tag = OldValue

        If Not String.IsNullOrEmpty(OldValue) Then
            Dim StrRes As String
            ' A stack is shortened for the caption, so "Arial, Helvetica, sans-serif" shows as
            ' "Arial, ...". A comma at index 0 fails the test, so the whole string is shown.
            If OldValue.IndexOf(",") > 0 Then
                StrRes = OldValue.Split(","c)(0) & ", ..."
            Else
                StrRes = OldValue
            End If
            ActivatorItem.Caption = StrRes
        Else
            ' An empty value means there is no common font, or none is set, and the caption falls
            ' back to a generic resource label.
            ActivatorItem.Caption = My.Resources.Text.Control._0065 & " ..."
        End If
    End Sub

    ''' <summary>
    ''' In text-edit mode, the value comes from the browser's current selection rather than the
    ''' element styles. A DBNull answer is normalised to an empty string so the Tag and the caption
    ''' stay strings.
    ''' </summary>
    Friend Shared Sub StartSelectTextEdit(ByVal ActivatorItem As BarButtonItem)

        _ZoneName = BaseForm.CurrentFrmPageEdit.Selected.ZoneName
        _StyleState = BaseForm.CurrentFrmPageEdit.Selected.StyleState

        ' The zone and state are still stored, but the text-edit branch of SaveResult does not use
        ' them.
        Dim OldValue As Object = BaseForm.CurrentFrmPageEdit.WebBrowser.Document.DomDocument.queryCommandValue("FontName")
        If IsDBNull(OldValue) Then OldValue = String.Empty
        ActivatorItem.Tag = OldValue
        ActivatorItem.Caption = CStr(OldValue)
    End Sub

    ''' <summary>
    ''' Exits quietly when no page editor is open. The text branch runs the FontName command on the
    ''' browser selection, then saves through ToJS. The style branch writes the family to every
    ''' selected element between before and after snapshots, then pushes a live update. Both
    ''' branches finish by refreshing the activator.
    ''' </summary>
    Private Shared Sub SaveResult()
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub

        If _TextEdit Then
            If String.IsNullOrEmpty(_SelectedValue) Then
                ' An empty value comes from the default button, and it sends DBNull to the
                ' FontName command instead of a name.
                BaseForm.CurrentFrmPageEdit.WebBrowser.Document.ExecCommand("FontName", False, DBNull.Value)
            Else
                BaseForm.CurrentFrmPageEdit.WebBrowser.Document.ExecCommand("FontName", False, _SelectedValue)
            End If

            BaseForm.CurrentFrmPageEdit.ToJS.SaveTextEdit()
            StartSelectTextEdit(_ActivatorItem)
        Else
            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.BeforChangeSytles)
            For Each WE As ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
                WE.StylesSkin.FindStylesZone(_ZoneName).FindStyles(_StyleState).Font.Family = _SelectedValue
            Next
            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.AfterChangeSytles)

            BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)

            StartSelect(_ActivatorItem)
        End If
    End Sub


    Private Shared Sub PMFontBBIDefault_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        ' An empty family is passed to SaveResult to express "no font set" for either branch.
        _SelectedValue = String.Empty
        SaveResult()
    End Sub

    Private Shared Sub GDDFontBEIName_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A name typed into the edit box is applied immediately, with no check against installed
        ' or web fonts.
        _SelectedValue = CStr(_GDDFontBEIName.EditValue)
        SaveResult()
    End Sub

    Private Shared Sub GDDFont_GalleryItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Ribbon.GalleryItemClickEventArgs)
        ' Installed fonts trigger an informational message first. The caption is still applied
        ' afterwards, because the message does not stop the save.
        If e.Item.Tag = "sysfont" Then
            ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0051, ModMsgBox.MsgBoxType.Info, "")
        End If
        _SelectedValue = e.Item.Caption
        SaveResult()
    End Sub

    ''' <summary>
    ''' Captures the mode and the activator each time the gallery opens. The Tag was filled by
    ''' StartSelect or StartSelectTextEdit, so the popup starts from the current common value.
    ''' </summary>
    Private Shared Sub GDDFont_BeforePopup(ByVal sender As Object, ByVal e As CancelEventArgs)
        _TextEdit = BaseForm.CurrentFrmPageEdit.Selected.IsTextEdit
        _ActivatorItem = DirectCast(_GDDFont.Activator.item, BarButtonItem)
        _SelectedValue = CStr(_ActivatorItem.Tag)
    End Sub

    Private Shared Sub GDDFont_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

End Class

''' <summary>
''' Lists the style models available for the selected element type and applies the chosen model
''' through StylesUtils.
''' </summary>
Friend NotInheritable Class GDDModels
#Region "Obj"
    ''' <summary>
    ''' The model collection and the controls are bound once, when the type initializes.
    ''' </summary>
    Private Shared _StylesModels As WebElement.StylesManager.StylesModels = Tools.Common.MemoryElements.StylesModels
    Private Shared _GDDModels As GalleryDropDown = FrmMain.GDDModels
    Private Shared _GDDModelsBBIDefault As BarButtonItem = FrmMain.GDDModelsBBIDefault
    Private Shared _GDDModelsBBIPlus As BarButtonItem = FrmMain.GDDModelsBBIPlus

    Private Shared _SelectedValue As String
    Private Shared _ActivatorItem As BarButtonItem
#End Region

    Public Shared ReadOnly Property SelectedValue() As String
        Get
            Return _SelectedValue
        End Get
    End Property

    Friend Shared Sub BindEvents()
        AddHandler _GDDModels.GalleryItemClick, AddressOf GDDModels_GalleryItemClick

        AddHandler _GDDModels.CloseUp, AddressOf GDDModels_CloseUp
        AddHandler _GDDModels.BeforePopup, AddressOf GDDModels_BeforePopup
        AddHandler _GDDModels.GalleryItemHover, AddressOf GDDModels_GalleryItemHover

        AddHandler _GDDModelsBBIDefault.ItemClick, AddressOf GDDModelsBBIDefault_ItemClick
        AddHandler _GDDModelsBBIPlus.ItemClick, AddressOf GDDModelsBBIPlus_ItemClick
    End Sub

    Friend Shared Sub Init()

    End Sub

    Private Shared Sub GDDModels_GalleryItemHover(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Ribbon.GalleryItemEventArgs)

    End Sub

    Private Shared Sub GDDModelsBBIPlus_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        WebElement.StylesManager.StylesUtils.OpenWebLibrary()
    End Sub

    ''' <summary>
    ''' "Default" is applied by this button only, because StartSelect leaves the "Default" model out
    ''' of the application group.
    ''' </summary>
    Private Shared Sub GDDModelsBBIDefault_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        _SelectedValue = "Default"
        SaveResult()
    End Sub

    Private Shared Sub GDDModels_BeforePopup(ByVal sender As Object, ByVal e As CancelEventArgs)
        _ActivatorItem = DirectCast(_GDDModels.Activator.item, BarButtonItem)
        _SelectedValue = CStr(_ActivatorItem.Tag)
    End Sub

    Private Shared Sub GDDModels_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Shared Sub GDDModels_GalleryItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Ribbon.GalleryItemClickEventArgs)
        ' The Tag holds the model's UniqueName, set in RGBNewItem.
        _SelectedValue = CStr(e.Item.Tag)
        SaveResult()
    End Sub

    Private Shared Sub SaveResult()
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub

        ' The model is applied to all selected elements at once, and the gallery is then rebuilt
        ' for the new state.
        WebElement.StylesManager.StylesUtils.ApplyModel(BaseForm.CurrentFrmPageEdit.Selected.Elements, _SelectedValue)
        StartSelect(_ActivatorItem)
    End Sub

    ''' <summary>
    ''' Opens the models popup from the first link of BBIElementModels. If the button has no links,
    ''' it does nothing.
    ''' </summary>
    Friend Shared Sub OpenGDDModels()
        Dim BBIElementModels As BarButtonItem = FrmMain.BBIElementModels
        If BBIElementModels.Links.Count < 1 Then Exit Sub
        Dim BarLink As BarButtonItemLink = BBIElementModels.Links(0)

        BarLink.ShowPopup()
    End Sub

    ''' <summary>
    ''' Works only when every selected element has the same type and at least one is selected.
    ''' Otherwise SelectedElementName stays Nothing, the activator is disabled and the gallery keeps
    ''' its previous items. SelectedElementName is set before GetSelectedModel is called, and it is
    ''' reused by both FilterByWEName calls below.
    ''' </summary>
    Friend Shared Sub StartSelect(ByVal ActivatorItem As BarButtonItem)
        Dim SelectedModel As WebElement.StylesManager.StylesSkinModel
        Dim Cln As Integer
        Dim MsgDefazut As String = Nothing
        SelectedModel = Nothing
        WebElement.StylesManager.StylesUtils.SelectedElementName = Nothing
        If Tools.WebElem.IsSelectedElementsSameType() AndAlso BaseForm.CurrentFrmPageEdit.Selected.Elements.Count > 0 Then
            WebElement.StylesManager.StylesUtils.SelectedElementName = BaseForm.CurrentFrmPageEdit.Selected.Elements(0).UniqueName
            SelectedModel = WebElement.StylesManager.StylesUtils.GetSelectedModel()
        End If

        If WebElement.StylesManager.StylesUtils.SelectedElementName Is Nothing Then
            ActivatorItem.Enabled = False
            Exit Sub
        Else
            ActivatorItem.Enabled = True
        End If

        ' When no model is found, the caption, glyph and Tag keep their previous values.
        If SelectedModel IsNot Nothing Then
            ' The caption is cut to the first 20 characters of the full name.
            ActivatorItem.Caption = Left(SelectedModel.FullName, 20)
            If SelectedModel.SmallImage IsNot Nothing Then
                ActivatorItem.LargeGlyph = SelectedModel.SmallImage
            Else
                ActivatorItem.LargeGlyph = My.Resources.Image.Common.EmptySkin48
            End If
            ActivatorItem.Tag = SelectedModel.UniqueName
        End If

        ' Both groups are rebuilt on every call. Group 0 holds site models, group 1 holds
        ' application models, and temporary models are left out of both. Cln counts the site
        ' models so that an empty site group is hidden. The application group stays visible even
        ' when it is empty.
        _GDDModels.Gallery.Groups(0).Items.Clear()
        _GDDModels.Gallery.Groups(1).Items.Clear()
        For Each SSM As WebElement.StylesManager.StylesSkinModel In _StylesModels.FilterByWEName(WebElement.StylesManager.StylesUtils.SelectedElementName, WebElement.StylesManager.StylesSkinModel.MType.Site)
            If SSM.IsTemporary = True Then Continue For
            _GDDModels.Gallery.Groups(0).Items.Add(RGBNewItem(SSM))
            Cln += 1
        Next
        If Cln = 0 Then
            _GDDModels.Gallery.Groups(0).Visible = False
        Else
            _GDDModels.Gallery.Groups(0).Visible = True
        End If

        For Each SSM As WebElement.StylesManager.StylesSkinModel In _StylesModels.FilterByWEName(WebElement.StylesManager.StylesUtils.SelectedElementName, WebElement.StylesManager.StylesSkinModel.MType.Application)
            If SSM.IsTemporary = True Then Continue For
            If String.Equals(SSM.UniqueName, "Default") Then Continue For
            _GDDModels.Gallery.Groups(1).Items.Add(RGBNewItem(SSM))
        Next
    End Sub

    ''' <summary>
    ''' Assigning to the function name makes RGBNewItem its own return variable. The item carries
    ''' the model's UniqueName as its Tag and its name, cut to 20 characters, as its description. A
    ''' super tooltip shows the full name and the description on an HTML line break. Missing small
    ''' or large images fall back to the 48 and 128 empty-skin resources.
    ''' </summary>
    Private Shared Function RGBNewItem(ByVal StylesSkinModel As WebElement.StylesManager.StylesSkinModel) As GalleryItem

        RGBNewItem = New GalleryItem
        RGBNewItem.Tag = StylesSkinModel.UniqueName
        RGBNewItem.Description = Left(StylesSkinModel.FullName, 20)

        RGBNewItem.SuperTip = New DevExpress.Utils.SuperToolTip
        RGBNewItem.SuperTip.AllowHtmlText = DevExpress.Utils.DefaultBoolean.True
        Dim ttit As DevExpress.Utils.ToolTipTitleItem = RGBNewItem.SuperTip.Items.AddTitle(StylesSkinModel.FullName)
        Dim tti As DevExpress.Utils.ToolTipItem = RGBNewItem.SuperTip.Items.Add("<br />" + StylesSkinModel.Description)

        If StylesSkinModel.SmallImage IsNot Nothing Then
            RGBNewItem.Image = StylesSkinModel.SmallImage
        Else
            RGBNewItem.Image = My.Resources.Image.Common.EmptySkin48
        End If

        If StylesSkinModel.LargeImage IsNot Nothing Then
            tti.Image = StylesSkinModel.LargeImage
        Else
            tti.Image = My.Resources.Image.Common.EmptySkin128
        End If

        Return RGBNewItem
    End Function


End Class

''' <summary>
''' Hosts the CtlImage picker in a ribbon popup and applies the chosen file as the background image
''' of the selected elements.
''' </summary>
Friend NotInheritable Class PCCImage

    Private Shared _PCCImage As New PopupControlContainer
    ''' <summary>
    ''' The picker is created with a reference to its own popup container.
    ''' </summary>
    Private Shared _CtlImage As New Controls.CtlImage(_PCCImage)

    Private Shared _ZoneName As String
    Private Shared _StyleState As EnuStyleState
    Private Shared _SelectedValue As String
    Private Shared _ActivatorItem As BarButtonItem

    Public Shared ReadOnly Property SelectedValue() As String
        Get
            Return _SelectedValue
        End Get
    End Property

    Friend Shared Sub BindEvents()
        AddHandler _PCCImage.CloseUp, AddressOf _PCCImage_CloseUp
        AddHandler _PCCImage.Popup, AddressOf _PCCImage_Popup
        AddHandler _CtlImage.NewValue, AddressOf _CtlImage_NewValue
    End Sub

    ''' <summary>
    ''' Sizes the container to the picker, attaches it to the ribbon and keeps it open on outside
    ''' clicks. It then makes the container the drop-down of the background image button and adds it
    ''' to the form so it can be shown.
    ''' </summary>
    Friend Shared Sub Init()
        _PCCImage.Controls.Add(_CtlImage)
        _PCCImage.Width = _CtlImage.Width
        _PCCImage.Height = _CtlImage.Height

        _PCCImage.Ribbon = FrmMain.Ribbon
        _PCCImage.CloseOnOuterMouseClick = False

        FrmMain.BBIElementBackgroundImage.DropDownControl = _PCCImage
        FrmMain.Controls.Add(_PCCImage)
    End Sub

    ''' <summary>
    ''' Each path reported by the picker is saved at once, with no confirmation step.
    ''' </summary>
    Private Shared Sub _CtlImage_NewValue(ByVal ImagePath As String)
        _SelectedValue = ImagePath
        SaveResult()
    End Sub


    ''' <summary>
    ''' Seeds the picker with the current common path that StartSelect stored in the activator's
    ''' Tag.
    ''' </summary>
    Private Shared Sub _PCCImage_Popup(ByVal sender As Object, ByVal e As System.EventArgs)
        _ActivatorItem = DirectCast(_PCCImage.Activator.item, BarButtonItem)
        _SelectedValue = CStr(_ActivatorItem.Tag)
        _CtlImage.ImagePath = _SelectedValue
    End Sub

    Private Shared Sub _PCCImage_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Clears the picker so it does not keep the last path when the popup closes.
        _CtlImage.ImagePath = Nothing
    End Sub

    ''' <summary>
    ''' Uses the same common-value rule as the font StartSelect, applied to the IO path of the
    ''' background image link. Any mismatch between elements leaves an empty Tag.
    ''' </summary>
    Friend Shared Sub StartSelect(ByVal ActivatorItem As BarButtonItem)
        _ZoneName = BaseForm.CurrentFrmPageEdit.Selected.ZoneName
        _StyleState = BaseForm.CurrentFrmPageEdit.Selected.StyleState

        Dim OldValue As String = String.Empty
        Dim NewValue As String

        For Each WE As ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
            NewValue = WE.StylesSkin.FindStylesZone(_ZoneName).FindStyles(_StyleState).Background.ImageLink.GetIOPath(Nothing)
            If Not String.IsNullOrEmpty(OldValue) Then
                If Not OldValue = NewValue Then
                    OldValue = String.Empty
                    Exit For
                End If
            End If
            OldValue = NewValue
        Next
        ActivatorItem.Tag = OldValue
    End Sub

    Private Shared Sub SaveResult()
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub

        BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.BeforChangeSytles)

        ' Each element receives its own new Link with its own ID. The image is loaded from the
        ' file and stored under "WEFiles/Image/Skin/" plus that ID plus the file's extension, so
        ' "photo.png" becomes "WEFiles/Image/Skin/<ID>.png". When _SelectedValue is Nothing, an
        ' empty Link is assigned, which clears the background image.
        Dim NewLink As Link
        For Each WE As ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
            NewLink = New Link
            If _SelectedValue IsNot Nothing Then
                NewLink.CreateLinkByResX(Link.EnuLinkType.PageImage, System.Drawing.Image.FromFile(_SelectedValue), "WEFiles/Image/Skin/" + NewLink.ID + Path.GetExtension(_SelectedValue), Nothing)
            End If
            WE.StylesSkin.FindStylesZone(_ZoneName).FindStyles(_StyleState).Background.ImageLink = NewLink
        Next

        ' The after snapshot pairs with the before snapshot above and covers all element changes
        ' as one step.
        BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.AfterChangeSytles)


        BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)

        StartSelect(_ActivatorItem)
    End Sub

End Class

End Namespace
