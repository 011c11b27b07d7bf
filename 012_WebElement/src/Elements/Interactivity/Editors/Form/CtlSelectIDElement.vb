' Lets the user pick one page element by its ID from an image list box, with a thumbnail for image
' elements. Initialize fills the list from all page elements, skipping XBody and interface
' elements and filtering by UniqueName. getSelectedElement then reads the chosen ID, and a
' double-click on the list is re-raised as ElementDoubleClick.
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors

Namespace Elements.Interactivity.Editors.Form
Public Class CtlSelectIDElement

    Public Sub Initialize(ByVal conf As ConfigSelectIDElement)
        FillListPageElement(conf)
    End Sub
    Public Function getSelectedElement() As String
        Return CStr(IMC_PageElement.SelectedValue)
    End Function

    Private Sub FillListPageElement(ByVal configSelectIDElement As ConfigSelectIDElement)
        Dim ListElement = zenleTro.Tools.WebElem.GetAllElementPage(False)
        For Each element As zenleTro.WebElement.Elements.ElementBase In ListElement
            If element.IsXBody = True Or element.ElementType = zenleTro.WebElement.Elements.ElementBase.EnuElementType.enuInterface Then
                Continue For
            End If
            ' With allowed, only names listed in Filter are added; any other TypeFilter value
            ' treats Filter as an exclusion list.
            If configSelectIDElement.TypeFilter = ConfigSelectIDElement.TypeFilterAuthorized.allowed Then
                If configSelectIDElement.Filter.Contains(element.UniqueName) Then
                    AddElementToImageList(element)
                End If
            Else
                If Not configSelectIDElement.Filter.Contains(element.UniqueName) Then
                    AddElementToImageList(element)
                End If
            End If
        Next
        ' When nothing passes the filter, a formatted message with image index 1 becomes the only
        ' entry.
        If IMC_PageElement.Items.Count = 0 Then IMC_PageElement.Items.Add(String.Format(My.Resources.text.LocalizableFormAndConverter._0181, configSelectIDElement.Filter), 1)
        IMC_PageElement.ImageList = IC_Element1
    End Sub

    Private Sub AddElementToImageList(ByVal element As zenleTro.WebElement.Elements.ElementBase)
        ' Non-image elements use image index 0. Image elements whose file is missing fall back to
        ' index 1.
        If Not element.UniqueName.Equals("WEImage") Then
            IMC_PageElement.Items.Add(element.ID, 0)
            Return
        End If
        Dim config As New zenleTro.Tools.Picture.PictureResizeConfig(New Size(48, 48), zenleTro.Tools.Enu.EnuPriorityImageResize.NoPriority, False, False)
        Dim image = CType(element, WebElement.Elements.Standard.WEImage)
        Dim Path = image.ImageLink.GetIOPath(Nothing)
        If Dir(Path) <> "" Then
            Dim bit = element.OpenBitmap(element.GetLinkIOPath(image.ImageLink, "Current"), config, "CtlSelectIDElement")
            IC_Element1.AddImage(bit.Bitmap)
            ' The thumbnail was just appended, so its index is Count - 1; with 2 images already
            ' present, it gets index 2.
            IMC_PageElement.Items.Add(element.ID, IC_Element1.Images.Count - 1)
            Return
        End If
        IMC_PageElement.Items.Add(element.ID, 1)
    End Sub

    Private Sub CtlSelectIDElement_DoubleClick(sender As System.Object, e As System.EventArgs) Handles IMC_PageElement.DoubleClick
        RaiseEvent ElementDoubleClick()
    End Sub

    Public Event ElementDoubleClick()

End Class
End Namespace
