' Image collections whose pictures are loaded by name from a resource library picked by the
' current application skin. Each constructor stores the base library name and image size,
' registers the skin-resolved library with the base collection, and adds the instance to the
' shared Common.CurrentSkinsImages. The instance is removed from that collection when it is
' disposed. The collection's image list is an ImagesEx created through CreateImages. ImagesEx
' loads each named image from the DevExpress image cache under "library.name", and ChangeSkin
' rebuilds the list so that those images are reloaded from the library of the skin now in force.
Imports System.Runtime.CompilerServices
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports zenleTro.Tools
Public Class AutoDispose

End Class

#Region "- CUSTOMS CONTROLS"

''' <summary>
''' The 16-pixel variant bound to the "LibImg16" library. Its attributes show it in the designer and
''' hand code generation to the DevExpress image collection serializer.
''' </summary>
<System.ComponentModel.DesignTimeVisible(True)> _
<System.ComponentModel.DisplayName("test")>
<System.ComponentModel.Design.Serialization.DesignerSerializer("DevExpress.Utils.Design.ImageCollectionCodeDomSerializer, DevExpress.Design.v16.1", "System.ComponentModel.Design.Serialization.CodeDomSerializer, System.Design")> _
<System.ComponentModel.Designer(GetType(ImageCollectionDesignerEx), GetType(System.ComponentModel.Design.IDesigner))> _
Public Class SkinsImages16
    Inherits SkinsImages

Public Sub New()
    MyBase.New("LibImg16", New System.Drawing.Size(16, 16))
End Sub


''' <summary>
''' Used when the component is placed through a designer container.
''' </summary>
Public Sub New(container As System.ComponentModel.IContainer)
    MyBase.New(container, "LibImg16", New System.Drawing.Size(16, 16))
End Sub

End Class

''' <summary>
''' The 32-pixel counterpart of SkinsImages16, bound to "LibImg32".
''' </summary>
<System.ComponentModel.DesignTimeVisible(True)> _
<System.ComponentModel.Design.Serialization.DesignerSerializer("DevExpress.Utils.Design.ImageCollectionCodeDomSerializer, DevExpress.Design.v16.1", "System.ComponentModel.Design.Serialization.CodeDomSerializer, System.Design")> _
<System.ComponentModel.Designer(GetType(ImageCollectionDesignerEx), GetType(System.ComponentModel.Design.IDesigner))> _
Public Class SkinsImages32
    Inherits SkinsImages

Public Sub New()
    MyBase.New("LibImg32", New System.Drawing.Size(32, 32))
End Sub


Public Sub New(container As System.ComponentModel.IContainer)
    MyBase.New(container, "LibImg32", New System.Drawing.Size(32, 32))
End Sub

End Class

''' <summary>
''' Hidden from the designer toolbox; only the sized subclasses are meant to be placed on forms.
''' </summary>
<System.ComponentModel.DesignTimeVisible(False)> _
Public Class SkinsImages 
    Inherits ImageCollection

    ''' <summary>
    ''' Assigned only in CreateImages. Images, IndexByName, InsertEx and ChangeSkin all work through
    ''' it.
    ''' </summary>
    Private _ImagesEx As ImagesEx
    ''' <summary>
    ''' The unsuffixed library name, such as "LibImg16". GetFullAssemblyName adds any skin suffix to
    ''' it.
    ''' </summary>
    Private _AssemblyName As String

    Public Sub New(asmName As String, imgSize As Size)

        MyBase.New
        ' This must be set before InitAssemblies, because GetFullAssemblyName reads it.
        _AssemblyName = asmName
        MyBase.ImageSize = imgSize
        If Common.CurrentSkinsImages.Contains(Me) = False Then
            InitAssemblies
            Common.CurrentSkinsImages.Add(Me)
        End If
    End Sub

    Public Sub New(container As System.ComponentModel.IContainer, asmName As String, imgSize As Size)
        MyBase.New(container)
        _AssemblyName = asmName
        MyBase.ImageSize = imgSize
        If Common.CurrentSkinsImages.Contains(Me) = False Then
            InitAssemblies
            Common.CurrentSkinsImages.Add(Me)
        End If
    End Sub


    ''' <summary>
    ''' Registers the name resolved for the skin active at construction, e.g. "LibImg16_Dark" under
    ''' DrabeVia.
    ''' </summary>
    Private Sub InitAssemblies()
        RegisterAssemblies(New String() {GetFullAssemblyName})
    End Sub

    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property AssemblyName As String
        Get
            Return _AssemblyName
        End Get
    End Property

    ''' <summary>
    ''' Exposes the collection's ImagesEx in place of the base image list, and hides it from the
    ''' property grid.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Shadows ReadOnly Property Images As DevExpress.Utils.Images
        Get
            Return _ImagesEx
        End Get
    End Property

    ''' <summary>
    ''' This and the next two properties only pass through to the base class; they are shadowed so
    ''' they are hidden from the property grid.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Shadows Property IsDpiAware As DefaultBoolean
        Get
            Return MyBase.IsDpiAware
        End Get
        Set(value As DefaultBoolean)
            MyBase.IsDpiAware = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Shadows Property TransparentColor As Color
        Get
            Return MyBase.TransparentColor
        End Get
        Set(value As Color)
            MyBase.TransparentColor = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Shadows Property ImageSize As Size
        Get
            Return MyBase.ImageSize
        End Get
        Set(value As Size)
            MyBase.ImageSize = value
        End Set
    End Property

    Public Function GetFullAssemblyName() As String
        ' For example, with AppSkinName "DrabeVia", "LibImg16" becomes "LibImg16_Dark". Any
        ' other skin, or no config, keeps the base name.
        If Common.ApplicationConfig IsNot Nothing Then
            If Not String.IsNullOrEmpty(Common.ApplicationConfig.AppSkinName) Then
                Dim myResult As String = Common.ApplicationConfig.AppSkinName
                Select Case myResult
                    Case "DrabeVia"
                        Return _AssemblyName & "_Dark"
                End Select
            End If
        End If
        Return _AssemblyName
    End Function

    ''' <summary>
    ''' Returns -1 both when the name is absent and when the lookup throws, for example before
    ''' CreateImages has run.
    ''' </summary>
    Public Function IndexByName(name As String) As Integer
        Try
            Return _ImagesEx.IndexByName(name)
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Takes the same -1 results as ImagesEx.InsertEx: a duplicate, an image that fails to load, or
    ''' a bad index.
    ''' </summary>
    Public Function InsertEx(name As String) As Integer
        Return _ImagesEx.InsertEx(name)
    End Function

    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Removes the instance from the shared collection, so that it no longer holds disposed
    ''' instances.
    ''' </summary>
    Private Sub SkinsImages_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        If Common.CurrentSkinsImages.Contains(Me) Then
            Common.CurrentSkinsImages.Remove(Me)
        End If
    End Sub

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
    Public Shadows Sub InsertImage(asmId As Integer, name As String, path As String, index As Integer)
        If path.StartsWith("LibImg") Then
            _ImagesEx.InsertEx(name, index)
        Else
            MyBase.InsertImage(asmId, name, path, index)
        End If
    End Sub

    ''' <summary>
    ''' The form designers give the picture itself (My.Resources.LibImg16) with its library path:
    ''' it is inserted under its name at that index.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
    Public Shadows Sub InsertImage(image As Image, name As String, path As String, index As Integer)
        MyBase.InsertImage(image, name, index)
    End Sub

    Friend Sub ChangeSkin()
        _ImagesEx.ChangeSkin
    End Sub

    ''' <summary>
    ''' Both flags are ignored: the list is always built with allowModifyImages False, and a
    ''' reference is kept in _ImagesEx.
    ''' </summary>
    Protected Overrides Function CreateImages(allowModifyImages As Boolean, forceMakeBitmapTransparent As Boolean) As DevExpress.Utils.Images
        _ImagesEx = New ImagesEx(Me, False)
        Return _ImagesEx
    End Function


    Public Class ImagesEx
        Inherits DevExpress.Utils.Images

        ''' <summary>
        ''' Set only by the SkinsImages constructor. It stays Nothing when the instance is built
        ''' with the plain ImageCollection owner.
        ''' </summary>
        Private _ParentSkinsImages As SkinsImages

        Public Sub New(owner As ImageCollection)
            MyBase.New(owner)
        End Sub

        Public Sub New(owner As SkinsImages, allowModifyImages As Boolean)
            MyBase.New(owner, allowModifyImages)
            _ParentSkinsImages = owner
        End Sub

        Public ReadOnly Property ParentSkinsImages As SkinsImages
            Get
                Return _ParentSkinsImages
            End Get
        End Property

        ''' <summary>
        ''' Clear empties InnerImages, so the items are first copied to a snapshot.
        ''' SolutionImageInfo entries are then reloaded by name from the now-current library, and
        ''' other entries are put back unchanged. For example, with [A solution, B other, C
        ''' solution], A is appended at 0, B is inserted at 1, and C is appended at 2, which keeps
        ''' the order. BeginUpdate and EndUpdate batch the change notifications.
        ''' </summary>
        Friend Sub ChangeSkin()
            Dim myItems(InnerImages.Count - 1) As ImageInfo
            InnerImages.CopyTo(myItems)
            BeginUpdate
            Clear
            For I = 0 To myItems.Length - 1
                Dim myItem As ImageInfo = myItems(I)
                If TypeOf myItem Is SolutionImageInfo Then
                    InsertEx(myItem.Name, I)
                Else
                    InnerImages.Insert(I, myItem)
                End If
            Next
            EndUpdate
            myItems = New ImageInfo(0) {}
        End Sub

        Public Function IndexByName(name As String) As Integer
            Return Keys.IndexOf(name)
        End Function

        ''' <summary>
        ''' "_empty" maps to the shared Common.EmptyItemImage, with no load and no duplicate check.
        ''' Any other name is rejected if already present. Otherwise it is loaded as "library.name",
        ''' e.g. "LibImg16_Dark.Save" under DrabeVia, and recorded with its library and path. An
        ''' index of -1 or Count appends, and a smaller index inserts and shifts later items. With
        ''' Count 3, index 5 returns -1. A negative index below -1 throws inside Insert, and the
        ''' catch captures it and returns -1.
        ''' </summary>
        Public Function InsertEx(name As String, Optional index As Integer = -1) As Integer
            Try
                Dim myImage As Image = Nothing
                Dim myImageInfo As ImageInfo = Nothing
                If String.Equals(name, "_empty") Then
                    myImageInfo = Common.EmptyItemImage
                Else
                    If IndexByName(name) >= 0 Then Return -1
                    Dim assemblyName As String = ParentSkinsImages.GetFullAssemblyName
                    Dim fullPath As String = assemblyName & "." & name
                    myImage = ImageCollectionImageCache.Cache.GetImage(assemblyName, fullPath, False)
                    If myImage Is Nothing OrElse myImage.Size.IsEmpty Then Return -1
                    myImageInfo = New SolutionImageInfo(name, myImage, assemblyName, fullPath)
                End If
                If index = -1 OrElse index = InnerImages.Count Then
                    InnerImages.Add(myImageInfo)
                    index = InnerImages.Count - 1
                ElseIf index < InnerImages.Count Then
                    InnerImages.Insert(index, myImageInfo)
                Else
                    Return -1
                End If
                ' Only loaded images raise the insert notification; the "_empty" entry does not.
                If myImage IsNot Nothing Then OnInsertComplete(index, myImage)
                Return index
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
                Return -1
            End Try

        End Function


        ''' <summary>
        ''' The assembly name and path are ignored, so designer or base inserts always resolve
        ''' against the current skin library.
        ''' </summary>
        Public Overrides Function Insert(assemblyName As String, name As String, path As String, index As Integer) As Integer
            Return InsertEx(name, index)
        End Function

    End Class

End Class

''' <summary>
''' The design-time designer named by the SkinsImages attributes. Their images come from the skin
''' libraries at run time, so it adds nothing to the standard component designer.
''' </summary>
Public Class ImageCollectionDesignerEx
    Inherits System.ComponentModel.Design.ComponentDesigner
End Class

#End Region
