' Models link targets and image galleries for web elements. LinkTarget holds a window target and
' popup window settings, and turns them into a JavaScript call to OE.Navigate.popup. GalleryBlock
' keeps each picture across parallel lists that share one index: up to three resized link lists,
' an info list and a name list. GalleryImages instead holds a list of its nested GalleryImageInfo,
' each carrying its own origin and size links. Resize turns each origin file into up to three
' variants saved in a per-gallery folder, which is named by a GUID and created on disk when the
' gallery is built.
Imports Newtonsoft.Json
Imports System.ComponentModel
Imports System.Threading.Thread
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.Common.Attributes.EditListOf
Imports zenleTro.WebElement.Common.Attributes
Imports zenleTro.Tools

Namespace WebElement.DataType
	''' <summary>
	''' Link To Other Html Page in internal or external site
	''' </summary>
	''' <remarks></remarks>
	<Serializable()> _
	Public Class LinkTarget
		Implements IComparable, IDisposable

		''' <summary>
		''' The parameterless form starts with the _top target and every popup setting at 0 or
		''' False, so a bare instance produces a 0 by 0 popup with all window features off.
		''' </summary>
		Sub New()
			_Target = "_top"
		End Sub

		''' <summary>
		''' The argument goes through CStr, so a value CStr cannot convert throws here rather than
		''' later.
		''' </summary>
		Sub New(target As Object)
			_Target = CStr(target)
		End Sub

		''' <summary>
		''' Target is checked by CompareTo but GetJsTarget never reads it, so it has no effect on
		''' the generated popup script.
		''' </summary>
		Private _Target As String
		Property Target As String
			Get
				Return _Target
			End Get
			Set(value As String)
				_Target = value
			End Set
		End Property

		''' <summary>
		''' Width, height, top and left are written as bare integers, in that order, into the popup
		''' call; no range check is made, so zero or negative values go out unchanged.
		''' </summary>
		Private _PopupWidth As Integer
		Property PopupWidth As Integer
			Get
				Return _PopupWidth
			End Get
			Set(value As Integer)
				_PopupWidth = value
			End Set
		End Property

		Private _PopupHeight As Integer
		Property PopupHeight As Integer
			Get
				Return _PopupHeight
			End Get
			Set(value As Integer)
				_PopupHeight = value
			End Set
		End Property

		Private _PopupTop As Integer
		Property PopupTop As Integer
			Get
				Return _PopupTop
			End Get
			Set(value As Integer)
				_PopupTop = value
			End Set
		End Property

		Private _PopupLeft As Integer
		Property PopupLeft As Integer
			Get
				Return _PopupLeft
			End Get
			Set(value As Integer)
				_PopupLeft = value
			End Set
		End Property

		''' <summary>
		''' Each Boolean popup flag becomes a "name=yes" or "name=no" pair in the window-features
		''' string built by GetJsTarget.
		''' </summary>
		Private _PopupToolbar As Boolean
		Property PopupToolbar As Boolean
			Get
				Return _PopupToolbar
			End Get
			Set(value As Boolean)
				_PopupToolbar = value
			End Set
		End Property

		Private _PopupLocation As Boolean
		Property PopupLocation As Boolean
			Get
				Return _PopupLocation
			End Get
			Set(value As Boolean)
				_PopupLocation = value
			End Set
		End Property

		Private _PopupDirectories As Boolean
		Property PopupDirectories As Boolean
			Get
				Return _PopupDirectories
			End Get
			Set(value As Boolean)
				_PopupDirectories = value
			End Set
		End Property

		Private _PopupStatus As Boolean
		Property PopupStatus As Boolean
			Get
				Return _PopupStatus
			End Get
			Set(value As Boolean)
				_PopupStatus = value
			End Set
		End Property

		Private _PopupMenubar As Boolean
		Property PopupMenubar As Boolean
			Get
				Return _PopupMenubar
			End Get
			Set(value As Boolean)
				_PopupMenubar = value
			End Set
		End Property

		Private _PopupScrollbars As Boolean
		Property PopupScrollbars As Boolean
			Get
				Return _PopupScrollbars
			End Get
			Set(value As Boolean)
				_PopupScrollbars = value
			End Set
		End Property

		Private _PopupResizable As Boolean
		Property PopupResizable As Boolean
			Get
				Return _PopupResizable
			End Get
			Set(value As Boolean)
				_PopupResizable = value
			End Set
		End Property

		''' <summary>
		''' Dispose for ElementsCollection
		''' </summary>
		''' <remarks>Don't use this</remarks>
		Public Sub Dispose() Implements IDisposable.Dispose
			' Assigning Nothing to the Integer and Boolean fields sets them to 0 and False. The
			' instance stays usable afterwards and differs from a default-constructed one only in
			' having a Nothing target instead of _top.
			_Target = Nothing
			_PopupWidth = Nothing
			_PopupHeight = Nothing
			_PopupTop = Nothing
			_PopupLeft = Nothing
			_PopupToolbar = Nothing
			_PopupLocation = Nothing
			_PopupDirectories = Nothing
			_PopupStatus = Nothing
			_PopupMenubar = Nothing
			_PopupScrollbars = Nothing
			_PopupResizable = Nothing
		End Sub

		''' <summary>
		''' Only 0 or -1 is ever returned, never 1, so this works as an equality test rather than an
		''' ordering. 0 means every popup setting and the target match. Any argument that is not a
		''' LinkTarget, including Nothing, gives -1.
		''' </summary>
		Friend Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
			If Not TypeOf obj Is LinkTarget Then Return -1

			Dim vObjD As LinkTarget = CType(obj, LinkTarget)
			If _PopupToolbar <> vObjD.PopupToolbar Then Return -1
			If _PopupLocation <> vObjD.PopupLocation Then Return -1
			If _PopupDirectories <> vObjD.PopupDirectories Then Return -1
			If _PopupStatus <> vObjD.PopupStatus Then Return -1
			If _PopupMenubar <> vObjD.PopupMenubar Then Return -1
			If _PopupScrollbars <> vObjD.PopupScrollbars Then Return -1
			If _PopupResizable <> vObjD.PopupResizable Then Return -1
			If _PopupHeight <> vObjD.PopupHeight Then Return -1
			If _PopupWidth <> vObjD.PopupWidth Then Return -1
			If _PopupTop <> vObjD.PopupTop Then Return -1
			If _PopupLeft <> vObjD.PopupLeft Then Return -1
			' String.Compare is case-sensitive here, so "_top" and "_TOP" count as different,
			' while two Nothing targets compare as equal.
			If String.Compare(_Target, vObjD.Target) <> 0 Then Return -1

			Return 0
		End Function

		''' <summary>
		''' Lowercase yes/no are the tokens written into the window-features string.
		''' </summary>
		Private Function BoolToHtml(value As Boolean) As String
			If value Then Return "yes" Else Return "no"
		End Function

		''' <summary>
		''' For example, linkPath "page.html", param "?a=1", size 400 by 300 at 0,0 with all flags
		''' off yields: return
		''' OE.Navigate.popup(event,'page.html?a=1','',400,300,0,0,'toolbar=no,location=no,directories=no,menubar=no,status=no,scrollbars=no,resizable=no').
		''' </summary>
		Friend Function GetJsTarget(linkPath As String, Optional param As String = "") As String
			Dim _Popup As New System.Text.StringBuilder
			_Popup.Append("return OE.Navigate.popup(event,")
			' With no path, the script uses the clicked element's own href and param is dropped.
			' Otherwise param is appended directly with no separator, so it must carry its own "?"
			' or "&".
			If String.IsNullOrEmpty(linkPath) Then
				_Popup.Append("this.href,")
			Else
				linkPath += param
				_Popup.Append("'")
				_Popup.Append(linkPath)
				_Popup.Append("',")
			End If
			' The second popup argument is always an empty quoted string.
			_Popup.Append("'',")
			_Popup.Append(Me.PopupWidth)
			_Popup.Append(",")
			_Popup.Append(Me.PopupHeight)
			_Popup.Append(",")
			_Popup.Append(Me.PopupTop)
			_Popup.Append(",")
			_Popup.Append(Me.PopupLeft)
			' This opens the single-quoted features string; the closing quote and parenthesis are
			' appended after the last flag.
			_Popup.Append(",'")
			_Popup.Append("toolbar=")
			_Popup.Append(BoolToHtml(Me.PopupToolbar))
			_Popup.Append(",")
			_Popup.Append("location=")
			_Popup.Append(BoolToHtml(Me.PopupLocation))
			_Popup.Append(",")
			_Popup.Append("directories=")
			_Popup.Append(BoolToHtml(Me.PopupDirectories))
			_Popup.Append(",")
			_Popup.Append("menubar=")
			_Popup.Append(BoolToHtml(Me.PopupMenubar))
			_Popup.Append(",")
			_Popup.Append("status=")
			_Popup.Append(BoolToHtml(Me.PopupStatus))
			_Popup.Append(",")
			_Popup.Append("scrollbars=")
			_Popup.Append(BoolToHtml(Me.PopupScrollbars))
			_Popup.Append(",")
			_Popup.Append("resizable=")
			_Popup.Append(BoolToHtml(Me.PopupResizable))
			_Popup.Append("')")
			Return _Popup.ToString
		End Function
	End Class

    <Serializable()> _
    Public Class GalleryBlock

        ''' <summary>
        ''' The three image lists, ListImageInfo and ListImageName are parallel: one index names the
        ''' same picture in each, which Add, Update, Delete and MoveAt rely on. An image list gets
        ''' no entries while its format Size is empty.
        ''' </summary>
        Private _ListImage1 As List(Of LinksManager.Link)
        Friend Property ListImage1 As List(Of LinksManager.Link)
            Get
                If _ListImage1 Is Nothing Then _ListImage1 = New List(Of LinksManager.Link)
                Return _ListImage1
            End Get
            Set(value As List(Of LinksManager.Link))
                _ListImage1 = value
            End Set
        End Property

        Private _ListImage2 As List(Of LinksManager.Link)
        Friend Property ListImage2 As List(Of LinksManager.Link)
            Get
                If _ListImage2 Is Nothing Then _ListImage2 = New List(Of LinksManager.Link)
                Return _ListImage2
            End Get
            Set(value As List(Of LinksManager.Link))
                _ListImage2 = value
            End Set
        End Property

        Private _ListImage3 As List(Of LinksManager.Link)
        Friend Property ListImage3 As List(Of LinksManager.Link)
            Get
                If _ListImage3 Is Nothing Then _ListImage3 = New List(Of LinksManager.Link)
                Return _ListImage3
            End Get
            Set(value As List(Of LinksManager.Link))
                _ListImage3 = value
            End Set
        End Property

        ''' <summary>
        ''' Size.IsEmpty is true for 0 by 0, and New Size is also 0 by 0, so the getter returns the
        ''' stored value unchanged. An unset format stays empty, and Add, Update and Delete then
        ''' skip its list.
        ''' </summary>
        Private _Format1 As Size
        Friend Property Format1 As Size
            Get
                If _Format1.IsEmpty Then _Format1 = New Size
                Return _Format1
            End Get
            Set(value As Size)
                _Format1 = value
            End Set
        End Property

        Private _Format2 As Size
        Friend Property Format2 As Size
            Get
                If _Format2.IsEmpty Then _Format2 = New Size
                Return _Format2
            End Get
            Set(value As Size)
                _Format2 = value
            End Set
        End Property

        Private _Format3 As Size
        Friend Property Format3 As Size
            Get
                If _Format3.IsEmpty Then _Format3 = New Size
                Return _Format3
            End Get
            Set(value As Size)
                _Format3 = value
            End Set
        End Property

        Private _ListImageInfo As List(Of GalleryImageInfo)
        Friend Property ListImageInfo As List(Of GalleryImageInfo)
            Get
                If _ListImageInfo Is Nothing Then _ListImageInfo = New List(Of GalleryImageInfo)
                Return _ListImageInfo
            End Get
            Set(value As List(Of GalleryImageInfo))
                _ListImageInfo = value
            End Set
        End Property

        Private _ListImageName As List(Of String)
        Friend Property ListImageName As List(Of String)
            Get
                If _ListImageName Is Nothing Then _ListImageName = New List(Of String)
                Return _ListImageName
            End Get
            Set(value As List(Of String))
                _ListImageName = value
            End Set
        End Property

        ''' <summary>
        ''' On the first read with no link set, this builds the path WEFiles/Image/Gallery/ plus a
        ''' new GUID and creates that folder under the local root through the working system. The
        ''' new link then points at it as a Folder link, and later reads return that same link.
        ''' </summary>
        Private _GalleryForderLink As LinksManager.Link
        Friend Property GalleryForderLink As LinksManager.Link
            Get
                If _GalleryForderLink Is Nothing Then
                    _GalleryForderLink = New LinksManager.Link
                    Dim GalleryLinkPath As String = "WEFiles/Image/Gallery/" & Tools.Various.CreateGUID
                    Dim GalleryPath As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, GalleryLinkPath, "/"c)
                    Tools.Common.GlobalConfiguration.WorkingSystem.FolderCreateLocal(Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, GalleryLinkPath, "/"c))
                    _GalleryForderLink.UpdateLink(LinksManager.Link.EnuLinkType.Folder, GalleryLinkPath)
                End If
                Return _GalleryForderLink
            End Get
            Set(value As LinksManager.Link)
                _GalleryForderLink = value
            End Set
        End Property

        ''' <summary>
        ''' The overloads set one, two or three formats in order; any format not given stays empty
        ''' and its list is not used.
        ''' </summary>
        Sub New()
        End Sub

        Sub New(pFormat1 As Size)
            Me.Format1 = pFormat1
        End Sub
        Sub New(pFormat1 As Size, pFormat2 As Size)
            Me.Format1 = pFormat1
            Me.Format2 = pFormat2
        End Sub
        Sub New(pFormat1 As Size, pFormat2 As Size, pFormat3 As Size)
            Me.Format1 = pFormat1
            Me.Format2 = pFormat2
            Me.Format3 = pFormat3
        End Sub

        ''' <summary>
        ''' Add image
        ''' </summary>
        ''' <param name="fileName"></param>
        ''' <param name="sourceImage"></param>
        ''' <param name="id">Image ID return</param>
        ''' <param name="culture"></param>
        ''' <returns>folse if renam or allready exist</returns>
        Friend Function Add(fileName As String, sourceImage As Image, ByRef id As Integer, culture As String) As Boolean
            ' Duplicate names are refused before anything changes, so a False result leaves every
            ' list untouched and the caller still owns sourceImage.
            If ListImageName.Contains(fileName) Then Return False
            If Not Format1.IsEmpty Then ListImage1.Add(CreateLinkImage(Format1, sourceImage, 1, fileName, True))
            If Not Format2.IsEmpty Then ListImage2.Add(CreateLinkImage(Format2, sourceImage, 2, fileName, True))
            If Not Format3.IsEmpty Then ListImage3.Add(CreateLinkImage(Format3, sourceImage, 3, fileName, True))

            ' The namespace-level GalleryImageInfo is used here, recording Now as the add date and
            ' the source pixel size for the given culture.
            Dim NewInfo As New GalleryImageInfo(String.Format(fileName, ""), Now, culture, sourceImage.Size)
            ListImageInfo.Add(NewInfo)
            ListImageName.Add(fileName)

            ' Because duplicates were refused, the name is found at the last index; the first Add
            ' to an empty gallery sets id to 0.
            id = ListImageName.IndexOf(fileName)
            ' The image is disposed on success, so the caller must not use sourceImage after a
            ' True result.
            sourceImage.Dispose()

            Return True
        End Function

        ''' <summary>
        ''' Replaces the picture at id in every list in use, keeping its Title and AddDate. The
        ''' result is a Boolean boxed as Object.
        ''' </summary>
        Friend Function Update(id As Integer, sourceImage As Image, fileName As String) As Object
            Dim otherImagenames As New List(Of String)
            otherImagenames = Serialization.Clone(ListImageName)
            otherImagenames.RemoveAt(id)

            ' The name check leaves out the image's own entry at id, so keeping the current name
            ' passes, while taking another image's name returns False with nothing changed and
            ' sourceImage not disposed.
            If otherImagenames.Contains(fileName) Then Return False


            ' Only lists for non-empty formats are replaced; id must be a valid index in each, or
            ' List throws ArgumentOutOfRangeException.
            If Not Format1.IsEmpty Then ListImage1(id) = CreateLinkImage(Format1, sourceImage, 1, fileName, True)
            If Not Format2.IsEmpty Then ListImage2(id) = CreateLinkImage(Format2, sourceImage, 2, fileName, True)
            If Not Format3.IsEmpty Then ListImage3(id) = CreateLinkImage(Format3, sourceImage, 3, fileName, True)

            ListImageInfo(id).OriginalSize = sourceImage.Size

            ListImageName(id) = fileName

            sourceImage.Dispose()

            Return True
        End Function

        Private Function CreateLinkImage(format As Size, sourceImage As Image, number As Integer, fileName As String, withOutSizeVerification As Boolean) As LinksManager.Link
            Return Nothing
        End Function

        ''' <summary>
        ''' The same index is removed from every list in use so they stay aligned; an id out of
        ''' range throws ArgumentOutOfRangeException from List.RemoveAt.
        ''' </summary>
        Friend Sub Delete(id As Integer)
            If Not Format1.IsEmpty Then ListImage1.RemoveAt(id)
            If Not Format2.IsEmpty Then ListImage2.RemoveAt(id)
            If Not Format3.IsEmpty Then ListImage3.RemoveAt(id)
            ListImageInfo.RemoveAt(id)
            ListImageName.RemoveAt(id)

        End Sub

        ''' <summary>
        ''' Each list is moved by the same trick: blank the slot, insert the item at finalIndex,
        ''' then drop the blank. Moving forward shifts it back by one: [A,B,C] with currentID 0 and
        ''' finalIndex 2 gives [Nothing,B,A,C], then [B,A,C].
        ''' </summary>
        Friend Sub MoveAt(currentID As Integer, finalIndex As Integer)
            Dim MovingObject As LinksManager.Link
            ' Unlike Delete, all three image lists are indexed whatever the formats, so each must
            ' hold an entry at currentID.
            MovingObject = ListImage1(currentID)
            ListImage1(currentID) = Nothing
            ListImage1.Insert(finalIndex, MovingObject)
            ' Remove(Nothing) drops the first Nothing in the list, which is the vacated slot only
            ' when no earlier entry is Nothing.
            ListImage1.Remove(Nothing)

            MovingObject = ListImage2(currentID)
            ListImage2(currentID) = Nothing
            ListImage2.Insert(finalIndex, MovingObject)
            ListImage2.Remove(Nothing)

            MovingObject = ListImage3(currentID)
            ListImage3(currentID) = Nothing
            ListImage3.Insert(finalIndex, MovingObject)
            ListImage3.Remove(Nothing)


            Dim MovingInfoObject As GalleryImageInfo
            MovingInfoObject = ListImageInfo(currentID)
            ListImageInfo(currentID) = Nothing
            ListImageInfo.Insert(finalIndex, MovingInfoObject)
            ListImageInfo.Remove(Nothing)

            Dim MovingNameObject As String
            MovingNameObject = ListImageName(currentID)
            ListImageName(currentID) = Nothing
            ListImageName.Insert(finalIndex, MovingNameObject)
            ListImageName.Remove(Nothing)

        End Sub


        ''' <summary>
        ''' The text comes from a fixed resource and does not depend on the gallery's contents.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return My.Resources.Text.WebElement._0019
        End Function

    End Class

    <Serializable()> _
    Public Class GalleryImageInfo

        ''' <summary>
        ''' Title and Comment are created empty on first read, so callers can call SetValue without
        ''' a null check.
        ''' </summary>
        Private _Title As LocalizableString
        Friend Property Title As LocalizableString
            Get
                If _Title Is Nothing Then _Title = New LocalizableString
                Return _Title
            End Get
            Set(value As LocalizableString)
                _Title = value
            End Set
        End Property

        Friend Property AddDate As DateTime

        Private _Comment As LocalizableString
        Friend Property Comment As LocalizableString
            Get
                If _Comment Is Nothing Then _Comment = New LocalizableString
                Return _Comment
            End Get
            Set(value As LocalizableString)
                _Comment = value
            End Set
        End Property

        Friend Property OriginalSize As Size


        ''' <summary>
        ''' AddDate is left at DateTime's default and OriginalSize at 0 by 0 when this short form is
        ''' used.
        ''' </summary>
        Sub New(pTitle As String, culture As String)
            Title.SetValue(pTitle, culture)
        End Sub
        Sub New(pTitle As String, pAddDate As DateTime, culture As String, pOriginalSize As Size)
            Title.SetValue(pTitle, culture)
            AddDate = pAddDate
            OriginalSize = pOriginalSize
        End Sub
        Sub New(pTitle As String, pAddDate As DateTime, pComment As String, culture As String, pOriginalSize As Size)
            Title.SetValue(pTitle, culture)
            AddDate = pAddDate
            Comment.SetValue(pComment, culture)
            OriginalSize = pOriginalSize
        End Sub
    End Class

    <Serializable()> _
    Public Class GalleryImages

        ''' <summary>
        ''' Each entry is the nested GalleryImageInfo, which carries its own origin and size links,
        ''' so no parallel lists need to be kept in step here.
        ''' </summary>
        <ContainsLinks()> _
        Private _Images As List(Of GalleryImageInfo)
        <EditListOf.IsListOfObject()> _
        Property Images As List(Of GalleryImageInfo)
            Get
                If _Images Is Nothing Then _Images = New List(Of GalleryImageInfo)
                Return _Images
            End Get
            Set(value As List(Of GalleryImageInfo))
                _Images = value
            End Set
        End Property

        ''' <summary>
        ''' Resize overwrites each size with the Format of the matching resize config; a size stays
        ''' 0 by 0 until a config for it is applied.
        ''' </summary>
        Private _Size1 As Size
        Friend Property Size1 As Size
            Get
                If _Size1.IsEmpty Then _Size1 = New Size
                Return _Size1
            End Get
            Set(value As Size)
                _Size1 = value
            End Set
        End Property

        Private _Size2 As Size
        Friend Property Size2 As Size
            Get
                If _Size2.IsEmpty Then _Size2 = New Size
                Return _Size2
            End Get
            Set(value As Size)
                _Size2 = value
            End Set
        End Property

        Private _Size3 As Size
        Friend Property Size3 As Size
            Get
                If _Size3.IsEmpty Then _Size3 = New Size
                Return _Size3
            End Get
            Set(value As Size)
                _Size3 = value
            End Set
        End Property

        ''' <summary>
        ''' The field starts with a new link, so the getter's folder-creating branch only runs after
        ''' the property has been set to Nothing.
        ''' </summary>
        Private _GalleryForderLink As New LinksManager.Link
        Property GalleryForderLink As LinksManager.Link
            Get
                If _GalleryForderLink Is Nothing Then
                    _GalleryForderLink = New LinksManager.Link
                    Dim GalleryLinkPath As String = "WEFiles/Image/Gallery/" & Tools.Various.CreateGUID
                    Dim GalleryPath As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, GalleryLinkPath, "/"c)
                    Tools.Common.GlobalConfiguration.WorkingSystem.FolderCreateLocal(Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, GalleryLinkPath, "/"c))
                    _GalleryForderLink.UpdateLink(LinksManager.Link.EnuLinkType.Folder, GalleryLinkPath)
                End If
                Return _GalleryForderLink
            End Get
            Set(value As LinksManager.Link)
                _GalleryForderLink = value
            End Set
        End Property

        ''' <summary>
        ''' Every construction creates a new GUID-named folder on disk and points the initial link
        ''' at it, so building a GalleryImages has a file-system side effect.
        ''' </summary>
        Sub New()
            Dim GalleryLinkPath As String = "WEFiles/Image/Gallery/" & Tools.Various.CreateGUID
            Dim GalleryPath As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, GalleryLinkPath, "/"c)
            Tools.Common.GlobalConfiguration.WorkingSystem.FolderCreateLocal(Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, GalleryLinkPath, "/"c))
            _GalleryForderLink.UpdateLink(LinksManager.Link.EnuLinkType.Folder, GalleryLinkPath)
        End Sub

        ''' <summary>
        ''' Add, Update and Delete act directly on Images; an index out of range throws from List.
        ''' </summary>
        Sub Add(image As GalleryImageInfo)
            Images.Add(image)
        End Sub
        Sub Update(index As Integer, image As GalleryImageInfo)
            Images(index) = image
        End Sub
        Sub Delete(index As Integer)
            Images.RemoveAt(index)
        End Sub
        ''' <summary>
        ''' Moving backward places the item exactly: [A,B,C] with originIndex 2 and destinationIndex
        ''' 0 gives [C,A,B,Nothing], then [C,A,B]. Moving forward lands one place earlier, and any
        ''' earlier Nothing entry would be removed instead of the vacated slot.
        ''' </summary>
        Sub MoveAt(originIndex As Integer, destinationIndex As Integer)
            Dim imageTemp As GalleryImageInfo
            imageTemp = Images(originIndex)
            Images(originIndex) = Nothing
            Images.Insert(destinationIndex, imageTemp)
            Images.Remove(Nothing)
        End Sub

        ''' <summary>
        ''' Builds the resized variants for each selected image. Each config that is not Nothing
        ''' opens the origin file through the element with that config, stores the bitmap as a link
        ''' in the gallery folder, and closes it.
        ''' </summary>
        Sub Resize(element As Elements.ElementBase, resizeConfig1 As Tools.Picture.PictureResizeConfig, resizeConfig2 As Tools.Picture.PictureResizeConfig, resizeConfig3 As Tools.Picture.PictureResizeConfig, resizeAllPictures As Boolean)

            For Each image As GalleryImageInfo In Images
                ' The double negation equals UpdateSize Or resizeAllPictures, so unflagged images
                ' are skipped unless a full resize is asked for.
                If Not (Not image.UpdateSize And Not resizeAllPictures) Then
                    Dim fileOrigin As String = image.LinkOrigin.GetIOPath
                    ' Images whose origin has no file path are skipped and keep their UpdateSize
                    ' flag.
                    If fileOrigin Is Nothing OrElse [String].IsNullOrEmpty(fileOrigin) Then
                        Continue For
                    End If

                    ' If the origin file is missing, nothing is written and UpdateSize stays set,
                    ' so a later Resize tries again.
                    If OEIO.File.Exists(fileOrigin) = OESuccess.Yes Then
                        Dim currentName As String = Path.GetFileOrFolderName(image.LinkOrigin.GetSitePath)
                        Dim currentExt As String = Path.GetFileExtention(fileOrigin).ToLower
                        ' The {0} placeholder is later filled with -1, -2 or -3, and the extension
                        ' is lowercased. For example, a currentName of "photo" with ".JPG" yields
                        ' variant one as "photo-1.jpg" in the gallery folder.
                        Dim forderSite As String = Path.CombinePath(GalleryForderLink.GetSitePath, currentName & "{0}" & currentExt, "/"c)

                        ' A Nothing config skips that variant and leaves its Size and link as they
                        ' were.
                        If resizeConfig1 IsNot Nothing Then
                            Size1 = resizeConfig1.Format
                            Dim _img = element.OpenBitmap(fileOrigin, resizeConfig1)
                            CreateLinkImage(image.LinkSize1, _img.Bitmap, String.Format(forderSite, "-1"))
                            ' The bitmap is closed right after its link is created, so only one
                            ' variant's bitmap is open at a time.
                            element.CloseBitmap(_img)
                        End If

                        If resizeConfig2 IsNot Nothing Then
                            Size2 = resizeConfig2.Format
                            Dim _img = element.OpenBitmap(fileOrigin, resizeConfig2)
                            CreateLinkImage(image.LinkSize2, _img.Bitmap, String.Format(forderSite, "-2"))
                            element.CloseBitmap(_img)
                        End If

                        If resizeConfig3 IsNot Nothing Then
                            Size3 = resizeConfig3.Format
                            Dim _img = element.OpenBitmap(fileOrigin, resizeConfig3)
                            CreateLinkImage(image.LinkSize3, _img.Bitmap, String.Format(forderSite, "-3"))
                            element.CloseBitmap(_img)
                        End If

                        ' The flag is cleared only after the origin file was found, whichever
                        ' variants were requested.
                        image.UpdateSize = False
                    End If
                End If
            Next

        End Sub

        ''' <summary>
        ''' The link is passed ByRef. A Nothing image leaves it unchanged. Otherwise the image is
        ''' cast with CType, so anything other than a Bitmap throws InvalidCastException.
        ''' </summary>
        Private Sub CreateLinkImage(ByRef link As LinksManager.Link, imageFormat As Image, filePath As String)
            If Not imageFormat Is Nothing Then
                link.CreateAutoRessourceByBitmap(LinksManager.Link.EnuLinkType.ElementImage, CType(imageFormat, Bitmap), filePath)
            End If
        End Sub

        ''' <summary>
        ''' This nested type, not the namespace-level GalleryImageInfo, is the one used by
        ''' GalleryImages. Its attributes drive the property-grid and list editors.
        ''' </summary>
        <Serializable()> _
        Public Class GalleryImageInfo

            Private _PageLink As LinksManager.Link
            <LocalizableCatAtt("_Att12"), _
            LocalizableNameAtt("_0077_N"), _
            LocalizableDescrAtt("_0077_D"), _
            Editor(GetType(Editors.UITypeLinkPage), GetType(Drawing.Design.UITypeEditor)), _
            TypeConverterAttribute(GetType(Editors.Converter.TConvLinkFile))> _
            Public Property PageLink As LinksManager.Link
                Get
                    If _PageLink Is Nothing Then _PageLink = New LinksManager.Link
                    Return _PageLink
                End Get
                Set(value As LinksManager.Link)
                    _PageLink = value
                End Set
            End Property

            Private _LinkOrigin As LinksManager.Link
            <LocalizableCatAtt("_Att12"), _
           LocalizableNameAtt("_0062_N"), _
           LocalizableDescrAtt("_0062_D"), _
           Editor(GetType(Editors.UITypeLinkFileSkin), GetType(Drawing.Design.UITypeEditor)), _
           TypeConverterAttribute(GetType(Editors.Converter.TConvLinkFile)), _
           ShowColumn(Attributes.EditListOf.ShowColumn.EnuRepositoryType.RepositoryItemPicture, 80, 80)> _
            Public Property LinkOrigin As LinksManager.Link
                Get
                    ' LinkOrigin is the file Resize reads from. Unlike the other links in this
                    ' class, it is first created through the Link(True) constructor.
                    If _LinkOrigin Is Nothing Then _LinkOrigin = New LinksManager.Link(True)
                    Return _LinkOrigin
                End Get
                Set(value As LinksManager.Link)
                    _LinkOrigin = value
                End Set
            End Property

            Private _LinkSize1 As LinksManager.Link
            ''' <summary>
            ''' The size links are hidden from the property grid; Resize fills them from the origin
            ''' file.
            ''' </summary>
            <Browsable(False)> _
            Public Property LinkSize1 As LinksManager.Link
                Get
                    If _LinkSize1 Is Nothing Then _LinkSize1 = New LinksManager.Link
                    Return _LinkSize1
                End Get
                Set(value As LinksManager.Link)
                    _LinkSize1 = value
                End Set
            End Property

            Private _LinkSize2 As LinksManager.Link
            <Browsable(False)> _
            Public Property LinkSize2 As LinksManager.Link
                Get
                    If _LinkSize2 Is Nothing Then _LinkSize2 = New LinksManager.Link
                    Return _LinkSize2
                End Get
                Set(value As LinksManager.Link)
                    _LinkSize2 = value
                End Set
            End Property

            Private _LinkSize3 As LinksManager.Link
            <Browsable(False)> _
            Public Property LinkSize3 As LinksManager.Link
                Get
                    If _LinkSize3 Is Nothing Then _LinkSize3 = New LinksManager.Link
                    Return _LinkSize3
                End Get
                Set(value As LinksManager.Link)
                    _LinkSize3 = value
                End Set
            End Property

            Private _Title As LocalizableString
            <LocalizableCatAtt("_Att12"), _
          LocalizableNameAtt("_0063_N"), _
          LocalizableDescrAtt("_0063_D"), _
          TypeConverterAttribute(GetType(Editors.Converter.TConvLocalizableString)), _
           ShowColumn()> _
            Public Property Title As LocalizableString
                Get
                    If _Title Is Nothing Then _Title = New LocalizableString
                    Return _Title
                End Get
                Set(value As LocalizableString)
                    _Title = value
                End Set
            End Property

            Private _Comment As LocalizableString
            <LocalizableCatAtt("_Att12"), _
           LocalizableNameAtt("_0064_N"), _
           LocalizableDescrAtt("_0064_D"), _
           TypeConverterAttribute(GetType(Editors.Converter.TConvLocalizableString)), _
           Attributes.MemoEditor(), _
           ShowColumn()> _
            Public Property Comment As LocalizableString
                Get
                    If _Comment Is Nothing Then _Comment = New LocalizableString
                    Return _Comment
                End Get
                Set(value As LocalizableString)
                    _Comment = value
                End Set
            End Property

            <LocalizableCatAtt("_Att12"), _
           LocalizableNameAtt("_0065_N"), _
           LocalizableDescrAtt("_0065_D"), _
           ShowColumn()> _
            Public Property AddDate As DateTime

            Private _OriginalSize As Size
            <Browsable(False)> _
            Public Property OriginalSize As Size
                Get
                    If _OriginalSize.IsEmpty Then _OriginalSize = New Size
                    Return _OriginalSize
                End Get
                Set(value As Size)
                    _OriginalSize = value
                End Set
            End Property

            ''' <summary>
            ''' The constructor sets this to True and Resize clears it once the variants are
            ''' written.
            ''' </summary>
            <Browsable(False)> _
            Public Property UpdateSize As Boolean

            ''' <summary>
            ''' A GUID is generated on the first read and kept afterwards; setting an empty string
            ''' makes the next read generate a new one.
            ''' </summary>
            Private _FrmGalleryImagesSerial As String
            <Browsable(False)> _
            Public Property FrmGalleryImagesSerial As String
                Get
                    If String.IsNullOrEmpty(_FrmGalleryImagesSerial) Then
                        _FrmGalleryImagesSerial = Tools.Various.CreateGUID()
                    End If
                    Return _FrmGalleryImagesSerial
                End Get
                Set(value As String)
                    _FrmGalleryImagesSerial = value
                End Set
            End Property


            ''' <summary>
            ''' Copies the picture at originPath into the destination folder as the origin link. The
            ''' title becomes the bare name plus extension, AddDate is set to Now, and the pixel
            ''' size is recorded.
            ''' </summary>
            Sub New(element As Elements.ElementBase, originPath As String, destinationFolderLink As LinksManager.Link, Optional culture As String = Nothing)
                Dim originFileNameNoExt As String = Path.GetFileOrFolderName(originPath, False)
                Tools.Path.InvalideChar(originFileNameNoExt, True)
                Dim extension As String = Path.GetFileExtention(originPath)
                ' The culture is passed through as given, so Nothing reaches SetValue and
                ' GetSitePath unchanged.
                Title.SetValue(originFileNameNoExt & extension, culture)
                AddDate = Now

                Dim forderSite As String = destinationFolderLink.GetSitePath(culture)
                ' The stored file name in the destination folder comes from
                ' Tools.File.SearchExactFileName and is joined to the folder's site path with "/".
                Dim originFileName As String = Path.CombinePath(forderSite, Tools.File.SearchExactFileName(forderSite, Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection, originFileNameNoExt, extension), "/"c)

                ' The bitmap is opened through the element and closed only after its size is read
                ' and the origin resource is created. UpdateSize is set so the next Resize builds
                ' the variants.
                Dim openImg = element.OpenBitmap(originPath)
                OriginalSize = New Size(openImg.Bitmap.Width, openImg.Bitmap.Height)
                LinkOrigin.CreateAutoRessourceByBitmap(LinksManager.Link.EnuLinkType.ElementImage, openImg.Bitmap, originFileName)
                UpdateSize = True
                element.CloseBitmap(openImg)
            End Sub

        End Class

    End Class
End Namespace
