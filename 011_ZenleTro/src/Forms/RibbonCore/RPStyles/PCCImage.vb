' Hosts a CtlImage picker in a resizable popup that serves as the drop-down of the main form's
' background image button, and writes the picked path into the selected elements' backgrounds.
' Init must run before BindEvents, because BindEvents attaches handlers to the popup and picker
' that Init creates. When the popup opens, StartSelect captures the zone, style state and media
' key, stores the path shared by all selected elements in the activating button's Tag, and the
' picker is loaded from that Tag. When the picker raises NewValue, SaveResult writes a new image
' link for each element and recomputes the Tag.
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Elements
Imports zenleTro.Tools
Imports DevExpress.XtraBars
Imports zenleTro.Controls
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.WebElement.StylesManager

Namespace Forms.RibbonCore.RPStyles
    Friend NotInheritable Class PCCImage
        Shared _PCCImage As PopupControlContainerEx
        Shared _CtlImage As CtlImage
        Shared _ZoneName As String
        Shared _StyleState As WebElement.StylesManager.StylesZone.EnuStyleState
        Shared _MediaKey As String
        ''' <summary>
        ''' Holds the path loaded from the button Tag when the popup opens, or the path picked
        ''' later. When it is Nothing, SaveResult stores links without calling UpdateLink.
        ''' </summary>
        Shared _SelectedValue As String
        Shared _ActivatorItem As DevExpress.XtraBars.BarButtonItem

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

        Friend Shared Sub Init()
            _PCCImage = New PopupControlContainerEx
            _PCCImage.FormMinimumSize = New Size(400, 240)
            _PCCImage.MinimumSize = New Size(400, 220)

            _PCCImage.ShowSizeGrip = True

            _PCCImage.Ribbon = BaseForm.CurrentFrmMain.Ribbon
            ' Clicks outside the popup do not close it.
            _PCCImage.CloseOnOuterMouseClick = False
            BaseForm.CurrentFrmMain.Controls.Add(_PCCImage)
            BaseForm.CurrentFrmMain.BBIElementBackgroundImage.DropDownControl = _PCCImage
            _CtlImage = New CtlImage(_PCCImage)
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
            ' StartSelect has just written the Tag, so this reads the common path of the current
            ' selection.
            _SelectedValue = CStr(_ActivatorItem.Tag)
            _CtlImage.ImagePath = _SelectedValue
        End Sub

        Private Shared Sub _PCCImage_CloseUp(sender As Object, e As EventArgs)
        End Sub

        Private Shared Sub StartSelect(activatorItem As DevExpress.XtraBars.BarButtonItem)

            _ZoneName = BaseForm.CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = BaseForm.CurrentFrmPageEdit.Selected.StyleState
            _MediaKey = BaseForm.CurrentFrmPageEdit.MediaKey

            ' Keeps the first path seen and empties it as soon as a later element differs.
            ' Example: paths a.png and a.png give a.png, while a.png and b.png give String.Empty,
            ' so the picker opens with no path.
            Dim checkValue As String = String.Empty
            For Each element In BaseForm.CurrentFrmPageEdit.Selected.Elements
                Dim value As String = element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Background.ImageLink.GetSitePath(Nothing)

                If (Not String.IsNullOrEmpty(checkValue)) AndAlso checkValue <> value Then
                    checkValue = String.Empty
                    Exit For
                Else
                    checkValue = value
                End If
            Next

            activatorItem.Tag = checkValue

        End Sub

        Private Shared Sub SaveResult()

            If BaseForm.CurrentFrmPageEdit IsNot Nothing Then

                BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, Enu.EnuSnapShootType.Before)

                For Each element As WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements

                    ' A fresh Link is created for each element, so no two elements share one link
                    ' object.
                    Dim link As New Link
                    If _SelectedValue IsNot Nothing Then
                        link.UpdateLink(LinksManager.Link.EnuLinkType.BiblioImage, _SelectedValue, Nothing)
                    End If
                    element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Background.ImageLink = link

                Next
                BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, Enu.EnuSnapShootType.After)
                BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
                ' Recomputes the Tag so it matches the links just written.
                StartSelect(_ActivatorItem)
            End If
        End Sub

    End Class


End Namespace
