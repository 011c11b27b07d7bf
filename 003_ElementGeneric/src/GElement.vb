' Renders a generic element from the GData it receives when opened. OnOpenGData stores the GData,
' registers its containers, localizes its style zones and applies default values before opening
' the element. When external files are initialised, shared scripts, script files and ResX resource
' files are written under ElementsLibrary in the application base folder and linked through
' WEFiles/EG URLs. Before rendering, the inline script blocks are added, and Render then wraps the
' generated HTML in the element's begin and end tags. GData is excluded from serialization, so it
' must be supplied through OnOpenGData before these hooks run.
Imports zenleTro
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebElement

Imports ElementGeneric.OECode
Imports ElementGeneric.ResX

<Serializable()> _
Public Class GElement
    Inherits ElementBase

#Region "Constructor"
    'New : Page Call New at Load for all element on Page
    'When Cliic at Toolbar : AddElement --->FactoryElement.CreateElement --> CType(Activator.CreateInstance(tp, uniqueName, page), ElementBase)
    Public Sub New(ByVal elementType As EnuElementType, ByVal uniqueName As String, ByVal page As WebElement.Page, ByVal parentID As String, ByVal templateName As String)
        ' All arguments pass straight to ElementBase, and GData stays Nothing until OnOpenGData
        ' sets it.
        MyBase.New(elementType, uniqueName, page, parentID, templateName)
    End Sub
#End Region


#Region "Properties"
    <NonSerialized()> _
    Private _GData As GData

    'GData useless in web code if browable=false
    <System.ComponentModel.Browsable(False)> _
    Public Property GData As GData
        Get
            Return _GData
        End Get
        Set(ByVal value As GData)
            _GData = value
        End Set
    End Property


#End Region

#Region "Overrides - Private"
    Protected Overrides Sub OnPageInit()
        MyBase.OnPageInit()

    End Sub

    'Text that appear in Edit Mode
    Protected Overrides Function OnGetInfo() As ElementInfo
        'Override with richText
        GData.Info.SortPropertyList.Add(New SortProperty("About", "help.png", My.Resources.Other._0001))
        ' GData.Info serves as the ElementInfo shown in edit mode, after the About entry has been
        ' appended to its sort list; that append happens on every call.
        Return GData.Info
    End Function

    'This element is a generic element
    Public Overrides Function IsGeneric() As Boolean
        Return True
    End Function

    Protected Overrides Sub OnInitExternalFiles()

        'Shared Script
        For Each zh As EnuSharedScript In GData.SharedScript
            ' Order: shared scripts first, then file-based script blocks, then image and other
            ' resource files, and the base class last.
            ScriptsAddShared(zh)
        Next

        'ExternalFiles JS and CSS
        AddExternalScriptsFiles()

        'Add External Other Files (Ex: DLL,RichTextEditor) Current Default ResXFile
        AddExternalResourcesFiles(GData.ResXListFileImage, Link.EnuLinkType.ElementImage)
        AddExternalResourcesFiles(GData.ResXListFileOther, Link.EnuLinkType.OtherScript)

        MyBase.OnInitExternalFiles()
    End Sub


    Protected Overrides Sub OnPageBeforeRender(ByVal mode As Page.EnuTypeRenderMode)

        For Each zh As GScriptBlock In GData.ExternalCodes
            ' Outside the editor every block qualifies, and in editor mode only blocks marked
            ' ActiveInEditor do. Position -1 marks a block that AddExternalScriptsFiles writes to
            ' a file, so only the other positions are added inline here, each with its
            ' StartUpHeight.
            If Page.RenderMode <> Page.EnuTypeRenderMode.Editor OrElse zh.ActiveInEditor = True Then
                Dim tt = zh.Position
                If tt <> -1 Then
                    ScriptsAddBlock(zh, zh.StartUpHeight)
                End If
            End If
        Next

        MyBase.OnPageBeforeRender(mode)
    End Sub


    Protected Overrides Sub OnOpenGData(ByVal gDataValue As Object)
        ' CType throws InvalidCastException if the value is not a GData.
        Me.GData = CType(gDataValue, GData)

        'Add Container
        For Each x As KeyValuePair(Of String, CssItems.CssEnum.PositionMode) In Me.GData.Containers
            ' Each container name gets a template with its position mode and no overflow value.
            Templates.SetTemplate(x.Key, x.Value, StylesManager.CssItems.CssEnum.Overflow.novalue)
        Next


        'Add Style
        Dim currCulture As String = System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName.ToLower
        Dim zsList As List(Of ConfigStylesZone) = New List(Of ConfigStylesZone)
        For Each zh As GStylesZone In Me.GData.StylesZones
            ' The UI culture is reduced to a lowercase two-letter code, for example fr-FR gives
            ' fr, to pick each zone's localized name and description. The zones are updated in
            ' place inside GData and then passed to OnOpen once default values are built.
            zh.FullName = zh.UserInfos.FullName.GetValue(currCulture)
            zh.Description = zh.UserInfos.Description.GetValue(currCulture)
            zsList.Add(zh)
        Next

        'Default Values : Css + Prty + Attributes + Zones
        DefaultValues.Build(Me, Me)

        OnOpen(zsList, True)

    End Sub

    'This is called When Render HTML (in this order)
    ' - Render
    ' - OnPageAfterRender
    Protected Overrides Sub Render(writer As zenleTro.WebElement.Common.HtmlWriter)
        ' The begin tag carries the base div style and the CSS class from GData.Info.
        MyBase.RenderBeginTag(writer, GData.Info.BaseDivStyle, GData.Info.CssClass)

        Dim tex As Exception
        tex = Nothing
        ' Any rendering exception is held so the end tag is still written, and it is rethrown
        ' afterwards.
        Try

            'Ajax Reload Js Mode, Browser Compatibilty Empty Lines
            If GData.Info.CompressHTMLEmptyLines Then
                ' These marker comments, tagged with the element ID, bracket this element's output
                ' and are only written when CompressHTMLEmptyLines is on.
                writer.WriteInlineText("<!--OECODE-COMPRESS_" & ID & "-->")
            End If

            Rendering.Render(Me, writer)

            If GData.Info.CompressHTMLEmptyLines Then
                writer.WriteInlineText("<!--OECODE-COMPRESS-END_" & ID & "-->")
            End If

        Catch ex As Exception
            tex = ex
        End Try

        MyBase.RenderEndTag(writer)
        If Not tex Is Nothing Then Throw (tex)

    End Sub

#End Region

#Region "List Of Item"
    Protected Overrides Function OnFrmEditListOfGetFormConfig() As zenleTro.WebElement.Editors.EditListOfCommon.EditConfig
        Return MyBase.OnFrmEditListOfGetFormConfig()
    End Function

    Protected Overrides Function OnFrmEditListOfAddNewItem(addButton As zenleTro.WebElement.Editors.EditListOfCommon.AddButton, selectedNodeTag As zenleTro.WebElement.Editors.EditListOfCommon.NodeTag) As List(Of Object)
        ' Without a destination list there is nothing to add to, so Nothing is returned.
        If selectedNodeTag.DestListOf Is Nothing Then
            Return Nothing
        End If

        ' The item class name is derived from the destination list's full type name. The instance
        ' is then created from CurrentAssembly with a case-sensitive lookup, with this element as
        ' its only constructor argument.
        Dim tClass As String = Common.ExtractListOfObjectName(selectedNodeTag.DestListOf.GetType.FullName)
        If tClass IsNot Nothing Then
            'Need GElement in .New()
            Dim item As GObject = CType(CurrentAssembly.CreateInstance(tClass, False, Reflection.BindingFlags.[Default], Nothing, New Object() {Me}, Nothing, Nothing), GObject)
            Return New List(Of Object) From {item}
        End If

        Return Nothing
    End Function

#End Region

#Region "Methode"

    Public Sub IniGetProperty(ByRef value As Object)
        value = value
    End Sub

#End Region

#Region "Used by generator for external file resxFile, Script"

    ''' <summary>
    ''' For each resource key and each language that has bytes, ensures a folder
    ''' ElementsLibrary\UniqueName\ResImg or ResOther, plus a language subfolder except for DEFAULT.
    ''' It writes the file once if it is absent and links it through the element property named
    ''' ResXFileImg_key or ResXFileOther_key.
    ''' </summary>
    Public Sub AddExternalResourcesFiles(resXList As Dictionary(Of String, GResXFile), linkType As Link.EnuLinkType)
        Try

            'v10.05QQZE5 : ResX link,save image only at first save Changes In Page Or Add Element
            'Deleg ResX link


            For Each xh In resXList
                For Each x In xh.Value.FileData
                    Dim langCode = x.Key
                    ' Languages with no data produce neither a folder nor a link.
                    If x.Value.Byte Is Nothing OrElse x.Value.Byte.Length < 1 Then Continue For

                    Dim resFolderPrefix As String
                    Dim PrtyName As String
                    ' The image link type selects ResXFileImg_ and ResImg, and every other link
                    ' type falls into the ResOther group.
                    Select Case linkType
                        Case Link.EnuLinkType.ElementImage
                            PrtyName = "ResXFileImg_" & xh.Key
                            resFolderPrefix = "ResImg"
                        Case Else
                            PrtyName = "ResXFileOther_" & xh.Key
                            resFolderPrefix = "ResOther"
                    End Select

                    Dim lcPref = ""
                    ' Example: language fr gives fr/ in the URL and fr\ on disk, while DEFAULT
                    ' stays at the folder root.
                    If langCode.Equals("DEFAULT") = False Then
                        lcPref = langCode & "/"
                    End If

                    'Generate minimal file (only if not exist)
                    Dim difFolder As String = "ElementsLibrary\" & Me.GData.UniqueName & "\" & resFolderPrefix & "\" & lcPref.Replace("/", "\")
                    Dim rootFolder As String = IO.Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, difFolder)
                    If IO.Directory.Exists(rootFolder) = False Then
                        IO.Directory.CreateDirectory(rootFolder)
                    End If

                    ' The link property is looked up by name on the runtime type. If it doesn't
                    ' exist or holds Nothing, nothing is written and no link is made, though the
                    ' folder has already been created.
                    Dim prtyRx As Reflection.PropertyInfo = Me.GetType.GetProperty(PrtyName)
                    If prtyRx IsNot Nothing Then
                        Dim resLink As Link = CType(prtyRx.GetValue(Me, Nothing), Link)
                        If resLink IsNot Nothing Then
                            Dim fName = xh.Key & xh.Value.Ext
                            Dim newFile = IO.Path.Combine(rootFolder, fName)
                            ' An existing file is never overwritten, so new bytes under the same
                            ' key and extension reach disk only once the old file is gone.
                            If IO.File.Exists(newFile) = False Then
                                'Save File (is exist delete first???)
                                Using fs As New IO.FileStream(newFile, IO.FileMode.Create)
                                    fs.Write(x.Value.Byte, 0, x.Value.Byte.Length)
                                    fs.Flush()
                                    fs.Close()
                                End Using

                                'Remove Old File
                                Dim dir As New IO.DirectoryInfo(rootFolder)
                                For Each f In dir.GetFiles(xh.Key & "-v*." & xh.Value.Ext, System.IO.SearchOption.AllDirectories)
                                    f.Delete()
                                Next

                            End If
                            ' Example: UniqueName EGab12, key Logo, language fr and the image type
                            ' give the URL WEFiles/EG/EGab12/ResImg/fr/Logo followed by Ext,
                            ' passed along with the resource version.
                            LinkCreateAutoRessourceByFile(resLink, linkType, newFile, "WEFiles/EG/" & Me.GData.UniqueName & "/" & resFolderPrefix & "/" & lcPref & fName, xh.Value.Version, Nothing)

                        End If
                    End If

                Next


            Next

        Catch ex As Exception
            ' One exception ends the whole loop, so the remaining resources in this call are
            ' skipped, and the error goes to OEBug.Capture instead of propagating.
            OEBug.Capture(ex, True, True, "AddExternalResourcesFiles")

        End Try

    End Sub

    ''' <summary>
    ''' Writes each qualifying block with Position -1 to
    ''' ElementsLibrary\UniqueName\TypeFolder\Name-vVersion plus Extension and registers it as an
    ''' external script. For example, Name main, Version 3 and Extension .js give main-v3.js under
    ''' Js.
    ''' </summary>
    Public Sub AddExternalScriptsFiles()
        'Save External ressources in minimal.js, verfy if file Exist.
        Try

            Dim scrFolderSub As String
            For Each zh As GScriptBlock In Me.GData.ExternalCodes
                ' Uses the same editor filter as OnPageBeforeRender but takes only Position -1
                ' blocks, so each block is handled by one of the two methods.
                If Page.RenderMode <> Page.EnuTypeRenderMode.Editor OrElse zh.ActiveInEditor = True Then
                    Dim tt = zh.Position
                    If tt = -1 Then
                        ' Script types not listed below go to the Other folder.
                        Select Case zh.Type
                            Case EnuScriptType.Javascript
                                scrFolderSub = "Js"
                            Case EnuScriptType.Css
                                scrFolderSub = "Css"
                            Case EnuScriptType.Php
                                scrFolderSub = "Php"
                            Case EnuScriptType.Html
                                scrFolderSub = "Html"
                            Case Else
                                scrFolderSub = "Other"
                        End Select
                        Dim difFolder As String = "ElementsLibrary\" & Me.GData.UniqueName & "\" & scrFolderSub
                        Dim rootFolder As String = IO.Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, difFolder)
                        If IO.Directory.Exists(rootFolder) = False Then
                            IO.Directory.CreateDirectory(rootFolder)
                        End If


                        Dim fName = zh.Name & "-v" & zh.Version & zh.Extension
                        Dim newFile = IO.Path.Combine(rootFolder, fName)
                        ' The version is part of the file name, so edited code gets a new file
                        ' only when Version changes, and an existing file is kept as is.
                        If IO.File.Exists(newFile) = False Then
                            'Save File
                            Using sw As New IO.StreamWriter(newFile, False)
                                sw.Write(zh.Code.GetValue(Nothing))
                                sw.Flush()
                                sw.Close()
                            End Using

                            'Remove Old File
                            Dim dir As New IO.DirectoryInfo(rootFolder)
                            For Each f In dir.GetFiles(zh.Name & "-v*." & zh.Extension, System.IO.SearchOption.AllDirectories)
                                f.Delete()
                            Next

                        End If
                        ' The block is registered on every qualifying call, even when the file
                        ' already existed, using the disk path relative to the base directory and
                        ' the WEFiles/EG URL.
                        ScriptsAddExternal(zh.Type, difFolder & "\" & fName, "WEFiles/EG/" & Me.GData.UniqueName & "/" & scrFolderSub & "/" & fName, 0)
                    End If
                End If
            Next

        Catch ex As Exception
            ' A failure is passed to OEBug.Capture and skips the remaining blocks.
            OEBug.Capture(ex, True, True, "AddExternalScriptsFiles")
        End Try

    End Sub

#End Region


End Class
