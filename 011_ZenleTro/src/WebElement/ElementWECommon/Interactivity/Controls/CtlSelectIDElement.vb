' Fills a list control with the page's elements, filtered by a configuration attribute, and passes
' double-clicks on to callers. Initialize hands the configuration to FillListPageElement. That
' method walks every element from Tools.WebElem.GetAllElementPage, skips body and hidden-edit
' elements, and sends those that meet the filter to AddElementToImageList, which picks each
' entry's image index. All items are added to IMC_PageElement before its ImageList is set, and the
' chosen ID is read back with getSelectedElement.
Imports zenleTro.WebElement

Namespace WebElement.ElementWECommon.Interactivity.Controls
Public Class CtlSelectIDElement

#Region "Property"
    ''' <summary>
    ''' Classe de configuration
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property, inherited:=True)>
    Public Class ConfigSelectIDElement
        Inherits Attribute

        ''' <summary>
        ''' Liste des Id à filtrer
        ''' </summary>
        Public Property Filter As String
        ''' <summary>
        ''' Permet d'autoriser ou non les id renseigné dans la liste
        ''' </summary>
        Public Property TypeFilter As TypeFilterAuthorized
        ''' <summary>
        ''' Permet d'identifier si dans la liste de filtre on met un nom d'élement (false) ou un identifiant unique (true)
        ''' </summary>
        Public Property IsUniqueID As Boolean

        ''' <summary>
        ''' Constructeur
        ''' </summary>
        ''' <param name="filter">Filtre à appliquer</param>
        ''' <param name="typeSelectIDElement">autorise ou non</param>
        Public Sub New(filter As String, typeSelectIDElement As TypeFilterAuthorized, isUniqueID As Boolean)
            _Filter = filter
            _TypeFilter = typeSelectIDElement
            _IsUniqueID = isUniqueID
        End Sub

        ''' <summary>
        ''' Any value other than allowed, including notAllowed, makes the filter exclude the listed
        ''' names instead of keeping them.
        ''' </summary>
        Public Enum TypeFilterAuthorized As Int16
            allowed = 1
            notAllowed = 0
        End Enum
    End Class
#End Region

    Public Sub Initialize(conf As ConfigSelectIDElement)
        FillListPageElement(conf)
    End Sub

#Region "Method"
    ''' <summary>
    ''' Récupère la valeur sélectionnée
    ''' </summary>
    ''' <returns>Valeur sélectionnée</returns>
    Public Function getSelectedElement() As String
        Return IMC_PageElement.SelectedValue
    End Function
#End Region

#Region "Fonction privée"
    ''' <summary>
    ''' Remplie la liste des éléments de la page avec le controle
    ''' </summary>
    ''' <param name="configSelectIDElement">conf de SelectElementID</param>
    Private Sub FillListPageElement(ByVal configSelectIDElement As ConfigSelectIDElement)

        Dim allElements As Object = Tools.WebElem.GetAllElementPage(False)
        For Each element As Elements.ElementBase In allElements
            If Not (element.IsXBody Or element.ElementType = Elements.ElementBase.EnuElementType.HiddenEdit) Then
                If configSelectIDElement.TypeFilter = ConfigSelectIDElement.TypeFilterAuthorized.allowed Then
                    ' Filter is one string, so Contains is a substring test: with Filter
                    ' "WEImage;WEText", an element named "WEImage" matches, and so does any name
                    ' that appears inside another entry.
                    If configSelectIDElement.Filter.Contains(element.UniqueName) Then
                        AddElementToImageList(element)
                    End If
                Else
                    If Not configSelectIDElement.Filter.Contains(element.UniqueName) Then
                        AddElementToImageList(element)
                    End If
                End If
            End If
        Next

        ' When the filter leaves no items, a single entry is added whose text embeds the filter
        ' string, shown with image index 1.
        If IMC_PageElement.Items.Count = 0 Then

            IMC_PageElement.Items.Add(String.Format(My.Resources.Text.WECommonLocalizable._0181, configSelectIDElement.Filter), 1)
        End If
        ' The image list is attached only after every item has been added, including the
        ' thumbnails appended in AddElementToImageList.
        IMC_PageElement.ImageList = IC_Element1

        Return
    End Sub
#End Region

#Region "Function"
    Private Sub AddElementToImageList(element As Elements.ElementBase)

        ' Only elements named "WEImage" get their own thumbnail; every other element uses fixed
        ' image index 0.
        If element.UniqueName.Equals("WEImage") Then

            Dim configResizer As New Tools.Picture.PictureResizeConfig(New Size(48, 48), Tools.Enu.EnuPriorityImageResize.Vertical, False, False)
            Dim oBitmapImg As OBitmap
            Dim p = DirectCast(element.ReflectElementPropertyByName("ImageLink"), LinksManager.Link)

            Dim path As String = p.GetIOPath(Nothing)
            ' Dir returns an empty string when no normal file matches, so a missing file or an
            ' empty ImageLink path falls back to index 1.
            If Not String.IsNullOrEmpty(path) AndAlso Not Dir(path, FileAttribute.Normal) = "" Then
                oBitmapImg = element.OpenBitmap(element.LinkGetIOPath(p, "Current"), configResizer, "CtlSelectIDElement")
                IC_Element1.AddImage(oBitmapImg.Bitmap)
                ' The bitmap was just appended, so its index is the last one: with 2 images
                ' already present, it becomes index 2.
                IMC_PageElement.Items.Add(element.ID, IC_Element1.Images.Count - 1)
            Else
                IMC_PageElement.Items.Add(element.ID, 1)
            End If

        Else
            IMC_PageElement.Items.Add(element.ID, 0)
        End If
    End Sub

#End Region

#Region "Event Raised"
    Private Sub CtlSelectIDElement_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles IMC_PageElement.DoubleClick
        ' Passes on the list's double-click with no arguments; handlers read the choice through
        ' getSelectedElement.
        RaiseEvent ElementDoubleClick()
    End Sub
#End Region

#Region "Event Declare"

    Public Event ElementDoubleClick()


#End Region

End Class
End Namespace
