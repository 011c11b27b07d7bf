' Drives the background-image drop-down of the ribbon: a resizable popup holding an image picker,
' where each new pick is written straight to the selected page elements. Init builds the popup and
' must run before BindEvents, because the handlers are attached to controls that Init creates. On
' popup, StartSelect records the editor's zone, style state and media key, and puts the image path
' shared by the selected elements in the activator's Tag, which seeds the picker. SaveResult
' applies a value between before and after style snapshots, then reruns StartSelect so the Tag
' follows the new state.
Imports zenleTro.WebElement.StylesManager

Imports zenleTro.WebElement
Imports zenleTro.WebElement.Elements

Namespace Forms.Main.RibbonCore.RPStyles
    Friend NotInheritable Class PCCImage
        Private Shared _PCCImage As PopupControlContainerEx
        Private Shared _CtlImage As Controls.CtlImage

        ''' <summary>
        ''' Zone selectionnée
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared _ZoneName As String
        ''' <summary>
        ''' Etat du style selectionnée
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared _StyleState As StylesZone.EnuStyleState
        ''' <summary>
        ''' Media sur lequel on opère
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared _MediaKey As String

        Private Shared _SelectedValue As String

        Public Shared ReadOnly Property SelectedValue As String
            Get
                Return _SelectedValue
            End Get
        End Property

        Private Shared _ActivatorItem As DevExpress.XtraBars.BarButtonItem

        Friend Shared Sub BindEvents()
            AddHandler _PCCImage.CloseUp, AddressOf _PCCImage_CloseUp
            AddHandler _PCCImage.Popup, AddressOf _PCCImage_Popup
            AddHandler _CtlImage.NewValue, AddressOf _CtlImage_NewValue
        End Sub

        Friend Shared Sub Init()
            _PCCImage = New PopupControlContainerEx
            _PCCImage.FormMinimumSize = New Size(400, 240)
            _PCCImage.MinimumSize = New Size(400, 220)
            _PCCImage.ShowSizeGrip = True
            _PCCImage.Ribbon = BaseForm.CurrentFrmMain.Ribbon
            ' Keeps the popup open on clicks outside it, so the picker stays up while several
            ' images are tried.
            _PCCImage.CloseOnOuterMouseClick = False
            BaseForm.CurrentFrmMain.Controls.Add(_PCCImage)

            BaseForm.CurrentFrmMain.BBIElementBackgroundImage.DropDownControl = _PCCImage

            _CtlImage = New Controls.CtlImage(_PCCImage)
            _CtlImage.Dock = DockStyle.Fill
            _PCCImage.Controls.Add(_CtlImage)
        End Sub

        Private Shared Sub _CtlImage_NewValue(imagePath As String)
            _SelectedValue = imagePath
            SaveResult()
        End Sub

        Private Shared Sub _PCCImage_Popup(sender As Object, e As EventArgs)
            _ActivatorItem = _PCCImage.Activator.item
            StartSelect(_ActivatorItem)
            _SelectedValue = _ActivatorItem.Tag
            _CtlImage.ImagePath = _SelectedValue
        End Sub

        Private Shared Sub _PCCImage_CloseUp(sender As Object, e As EventArgs)
        End Sub

        Private Shared Sub StartSelect(ByVal activatorItem As DevExpress.XtraBars.BarButtonItem)
            _ZoneName = BaseForm.CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = BaseForm.CurrentFrmPageEdit.Selected.StyleState
            _MediaKey = BaseForm.CurrentFrmPageEdit.MediaKey

            Dim color As String = String.Empty
            ' The variable holds an image path. The first element sets it, and a later element
            ' with a different path clears it to empty and ends the loop: a.png, a.png gives
            ' a.png, while a.png, b.png gives an empty string. An empty path is not compared, so
            ' "", b.png gives b.png.
            For Each element As ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
                Dim elemColor = element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Background.ImageLink.GetSitePath(Nothing)
                If Not String.IsNullOrEmpty(color) AndAlso color <> elemColor Then
                    color = String.Empty
                    Exit For
                End If
                color = elemColor
            Next
            activatorItem.Tag = color
        End Sub

        Private Shared Sub SaveResult()
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub
            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, Tools.Enu.EnuSnapShootType.Before)

            For Each element In BaseForm.CurrentFrmPageEdit.Selected.Elements
                Dim l As New LinksManager.Link
                ' When the value is Nothing the fresh Link is left unset, and each element's
                ' background image link is replaced by that default Link.
                If Not _SelectedValue Is Nothing Then
                    l.UpdateLink(LinksManager.Link.EnuLinkType.BiblioImage, _SelectedValue, Nothing)
                End If
                element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Background.ImageLink = l
            Next
            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, Tools.Enu.EnuSnapShootType.After)
            BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
            ' Recomputes the Tag from the updated elements, so the next popup opens on the value
            ' just saved.
            StartSelect(_ActivatorItem)
        End Sub
    End Class
End Namespace
