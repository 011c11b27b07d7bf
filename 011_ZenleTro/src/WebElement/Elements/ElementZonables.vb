' An element that lays its content out in five named zones (Header, LeftColumn, Content,
' RightColumn, Footer) plus a column wrapper, rendering each zone as a div around its template.
' The section settings in SectionsMedia set the templates' position modes. They also feed a hidden
' copy of the element, DefaultSectionsMediaStylesZone, whose style zones are regenerated before
' each page render. OnOpen creates the templates and registers style zones under names built by
' GetStylesZoneWithPrefix, and OnLoadStyleZones matches those same names to set order and ribbon
' limits, so the prefix must stay the same between the two. The section editor flow takes a page
' snapshot, lets the user edit the sections, then reapplies the position modes.
Imports System.Drawing.Design
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.Common.Attributes
Imports zenleTro.WebElement.Common.RenderContainerZones
Imports zenleTro.WebElement.StylesManager

Namespace WebElement.Elements

    ''' <summary>
    ''' Element Zonables : Container with Zones
    ''' </summary>
    <Serializable()>
    Partial Public Class ElementZonables : Inherits ElementBase
        ''' <summary>
        ''' Created empty on first read; its DEFAULT entry drives the template position modes and
        ''' the generated style zones.
        ''' </summary>
        Private _SectionsMedia As SectionsMedia
        ''' <summary>
        ''' Put in front of every zone name except Wrap_Columns. When it is left unset it adds
        ''' nothing, because VB concatenation treats a Nothing string as empty.
        ''' </summary>
        Private _StylesZonePrefix As String

        ''' <summary>
        ''' Not serialized, so after deserialization it is Nothing and the getter builds a new copy
        ''' on first use.
        ''' </summary>
        <NonSerialized()>
        Private _DefaultSectionsMediaStylesZone As DefaultSectionsMediaStylesZone

        <System.ComponentModel.Browsable(False), PageUpdateMode(PageUpdateMode.EnuUpdateMode.Page)>
        Friend Property SectionsMedia As SectionsMedia
            Get
                If _SectionsMedia Is Nothing Then _SectionsMedia = New SectionsMedia()
                Return _SectionsMedia
            End Get
            Set(value As SectionsMedia)
                _SectionsMedia = value
            End Set
        End Property

        Friend Property StylesZonePrefix As String
            Get
                Return _StylesZonePrefix
            End Get
            Set(value As String)
                _StylesZonePrefix = value
            End Set
        End Property

        Sub New(elementType As EnuElementType, uniqueName As String, ByRef page As Page, parentID As String, templateName As String)
            MyBase.New(elementType, uniqueName, page, parentID, templateName)

        End Sub


        ''' <summary>
        ''' Example: prefix "Blk_" and zone "Content" give "Blk_Content"; with no prefix the result
        ''' is just "Content".
        ''' </summary>
        Friend Function GetStylesZoneWithPrefix(zoneName As String) As String
            Return StylesZonePrefix + zoneName

        End Function

        Protected Friend Overrides Sub OnOpen(ByVal configStylesZones As List(Of ConfigStylesZone), Optional deleteOldZones As Boolean = True)
            ' (A local named sectionSMedia would hide the SectionsMedia property: VB ignores case.)
            Dim sectionSMedia As SectionsData = Me.SectionsMedia.GetSectionsData([DEFAULT])

            ' Each template takes its position mode from the DEFAULT section data: Footer reads
            ' the Bottom panel, Header reads Top, and the columns read Left and Right.
            Templates.SetTemplate("Content", sectionSMedia.GetSectionData(SectionsData.EnuPanelName.Content).PositionMode, CssItems.CssEnum.Overflow.novalue)
            Templates.SetTemplate("Footer", sectionSMedia.GetSectionData(SectionsData.EnuPanelName.Bottom).PositionMode, CssItems.CssEnum.Overflow.novalue)
            Templates.SetTemplate("Header", sectionSMedia.GetSectionData(SectionsData.EnuPanelName.Top).PositionMode, CssItems.CssEnum.Overflow.novalue)
            Templates.SetTemplate("LeftColumn", sectionSMedia.GetSectionData(SectionsData.EnuPanelName.Left).PositionMode, CssItems.CssEnum.Overflow.novalue)
            Templates.SetTemplate("RightColumn", sectionSMedia.GetSectionData(SectionsData.EnuPanelName.Right).PositionMode, CssItems.CssEnum.Overflow.novalue)
            Dim hideFromJs As Boolean = HideStyleZonesFromEditorJS()

            ' The zones are added before the base OnOpen runs, so it receives them in the same
            ' list; hideFromJs from the overridable hook marks all six the same way.
            configStylesZones.Add(New ConfigStylesZone(GetStylesZoneWithPrefix("Content"), My.Resources.Text.Other._0038, My.Resources.Text.Other._0039, hideFromJs))
            configStylesZones.Add(New ConfigStylesZone(GetStylesZoneWithPrefix("Footer"), My.Resources.Text.Other._0040, My.Resources.Text.Other._0041, hideFromJs))
            configStylesZones.Add(New ConfigStylesZone(GetStylesZoneWithPrefix("Header"), My.Resources.Text.Other._0324, My.Resources.Text.Other._0325, hideFromJs))
            configStylesZones.Add(New ConfigStylesZone(GetStylesZoneWithPrefix("LeftColumn"), My.Resources.Text.Other._0320, My.Resources.Text.Other._0321, hideFromJs))
            configStylesZones.Add(New ConfigStylesZone(GetStylesZoneWithPrefix("RightColumn"), My.Resources.Text.Other._0322, My.Resources.Text.Other._0323, hideFromJs))
            ' This zone name is never prefixed, so every element uses the same "Wrap_Columns"
            ' name.
            configStylesZones.Add(New ConfigStylesZone("Wrap_Columns", "Column wrapper", "", hideFromJs))

            MyBase.OnOpen(configStylesZones, deleteOldZones)

        End Sub


        ''' <summary>
        ''' Matches the prefixed names built in OnOpen; if StylesZonePrefix changed in between, no
        ''' case matches and only the base handling applies. Orders 1 to 5 run Header, LeftColumn,
        ''' Content, RightColumn, Footer; Wrap_Columns is hidden and ordered 150, after all of them.
        ''' </summary>
        Protected Friend Overrides Sub OnLoadStyleZones(ByRef configStylesZones As ConfigStylesZone)
            Select Case configStylesZones.Name
                Case GetStylesZoneWithPrefix("Header")
                    configStylesZones.Order = 1
                    ' Header and both columns get the margin ribbon disabled, while Content and
                    ' Footer keep it.
                    configStylesZones.UIDisabledRibbon.Add(StylesZone.EnuDisabledRibbonType.Margin)

                Case GetStylesZoneWithPrefix("LeftColumn")
                    configStylesZones.Order = 2
                    configStylesZones.UIDisabledRibbon.Add(StylesZone.EnuDisabledRibbonType.Margin)
                Case GetStylesZoneWithPrefix("Content")
                    configStylesZones.Order = 3
                Case GetStylesZoneWithPrefix("RightColumn")
                    configStylesZones.Order = 4
                    configStylesZones.UIDisabledRibbon.Add(StylesZone.EnuDisabledRibbonType.Margin)
                Case GetStylesZoneWithPrefix("Footer")
                    configStylesZones.Order = 5

                Case "Wrap_Columns"
                    configStylesZones.Level = StylesZone.EnuLevel.Hidden
                    configStylesZones.Order = 150
            End Select
            MyBase.OnLoadStyleZones(configStylesZones)
        End Sub

        Protected Friend Overrides Sub OnCssAfterUpdate(zoneName As String, styleState As StylesZone.EnuStyleState, styleName As CssBase.EnuStyleName, mediaQuery As String)

            ' The converter is told about the change before the base handler runs.
            RenderContainerZones.CSSConv.OnAfterUpdateCSS(zoneName, styleState, styleName, mediaQuery, Me, Nothing)
            MyBase.OnCssAfterUpdate(zoneName, styleState, styleName, mediaQuery)
        End Sub

        Protected Friend Overrides Sub OnPageBeforeRender(mode As Page.EnuTypeRenderMode)
            ' Regenerates the hidden copy's style zones from the current sections just before
            ' rendering, so section edits reach the output.
            GetDefaultSectionsMediaStylesZone.SyncStyleZonesFromSectionsMedia()
            MyBase.OnPageBeforeRender(mode)
        End Sub

        ''' <summary>
        ''' Copies each section's DEFAULT position mode into its template. It then sets that mode on
        ''' every element of every template in Templates.Templates, so elements follow their zone.
        ''' </summary>
        Protected Sub UpdateTemplatesPositionMode()
            Dim templateContent As Template = Templates.GetTemplate("Content")
            Dim templateFooter As Template = Templates.GetTemplate("Footer")
            Dim templateHeader As Template = Templates.GetTemplate("Header")
            Dim templateLeft As Template = Templates.GetTemplate("LeftColumn")
            Dim templateRight As Template = Templates.GetTemplate("RightColumn")

            With SectionsMedia.GetSectionsData([DEFAULT])
                templateContent.PositionMode = .GetSectionData(SectionsData.EnuPanelName.Content).PositionMode
                templateFooter.PositionMode = .GetSectionData(SectionsData.EnuPanelName.Bottom).PositionMode
                templateHeader.PositionMode = .GetSectionData(SectionsData.EnuPanelName.Top).PositionMode
                templateLeft.PositionMode = .GetSectionData(SectionsData.EnuPanelName.Left).PositionMode
                templateRight.PositionMode = .GetSectionData(SectionsData.EnuPanelName.Right).PositionMode
            End With
            ' Runs over every template, not just the five zone templates.
            For Each curTemplate As Template In Templates.Templates.Values
                For Each curElement As ElementBase In curTemplate.Elements
                    curElement.PositionType = curTemplate.PositionMode
                Next
            Next
        End Sub

        ''' <summary>
        ''' Does nothing without a ParentFrmPageEdit. A Before snapshot is taken before the
        ''' dialog opens. If SectionsMedia.Updated is false afterwards, that snapshot is removed.
        ''' Otherwise an After snapshot closes the pair.
        ''' </summary>
        Protected Friend Sub ShowSectionsMediaEditor()
            If Not Page.ParentFrmPageEdit Is Nothing Then
                Page.ParentFrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.Before)
                Dim editorForm As New Forms.FrmPageSection With {
                    .SectionsMedia = SectionsMedia
                }
                editorForm.ShowDialog()
                If SectionsMedia.Updated Then

                    ' Templates are updated before the After snapshot, so the snapshot records
                    ' the new position modes.
                    UpdateTemplatesPositionMode()
                    Page.ParentFrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.After)
                    Page.ParentFrmPageEdit.PageUpdated = True
                    ' The editor is reloaded after PageUpdated is set. The sections are then
                    ' checked for CSS that affects them, and any message found is shown as an
                    ' information box.
                    Page.ParentFrmPageEdit.ReloadCurrentEditor()
                    Dim warningMsg As String = CSSConv.TestCSSAffectsSections(Me)
                    If Not String.IsNullOrEmpty(warningMsg) Then
                        Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0353, vbCrLf + warningMsg), Modules.ModMsgBox.MsgBoxType.Info, "")
                    End If

                Else
                    Page.ParentFrmPageEdit.RemoveLastSnapShoot()
                End If

            End If
        End Sub

        ''' <summary>
        ''' Writes nothing for an empty zone name. Otherwise the class list is the style-zone class,
        ''' then the template class, then any extra classes, and the result passes through
        ''' AddElementSpecificClasses. Example: prefix "Blk_", zone "Header" and classes "wide" give
        ''' GetClassStyleZone("Blk_Header") + " " + GetTemplateClass("Header") + " wide". The style
        ''' and extra attributes follow in that order, and the zone's template is rendered inside
        ''' the div.
        ''' </summary>
        Public Overloads Sub RenderZone(writer As HtmlWriter, zoneName As String, Optional classStyleZone As String = Nothing, Optional classes As String = Nothing, Optional styles As String = Nothing, Optional extraAttributes As Dictionary(Of String, String) = Nothing)
            If String.IsNullOrEmpty(zoneName) Then
                Exit Sub

            End If

            ' A style zone class given by the caller is used as is, without the prefix.
            If String.IsNullOrEmpty(classStyleZone) Then
                classStyleZone = GetStylesZoneWithPrefix(zoneName)
            End If

            Dim classesAttr As String = Nothing

            If String.IsNullOrEmpty(classes) Then
                classesAttr = GetClassStyleZone(classStyleZone, False) + " " + GetTemplateClass(zoneName)

            Else
                classesAttr = GetClassStyleZone(classStyleZone, False) + " " + GetTemplateClass(zoneName) + " " + classes

            End If
            classesAttr = AddElementSpecificClasses(classesAttr)

            writer.WriteOpenTag("div")
            writer.WriteAttribute("class", classesAttr)

            If Not String.IsNullOrEmpty(styles) Then
                writer.WriteAttribute("style", styles)

            End If

            If Not extraAttributes Is Nothing Then
                For Each attr As KeyValuePair(Of String, String) In extraAttributes
                    writer.WriteAttribute(attr.Key, attr.Value)

                Next
            End If

            writer.WriteCloseTag()

            RenderTemplate(writer, zoneName, False)

            writer.WriteEndTag("div", False)

        End Sub

        ''' <summary>
        ''' Hook for subclasses to add or change classes on each zone div; the base returns the list
        ''' unchanged.
        ''' </summary>
        Protected Overridable Function AddElementSpecificClasses(ByVal attrClass As String) As String
            Return attrClass

        End Function

        ''' <summary>
        ''' Subclasses return True so that every zone added in OnOpen gets hideFromJs set; the
        ''' hidden sections copy does this.
        ''' </summary>
        Protected Overridable Function HideStyleZonesFromEditorJS() As Boolean
            Return False

        End Function


        ''' <summary>
        ''' Built on first read with this element as its owner, and kept until the element is
        ''' deserialized.
        ''' </summary>
        Friend ReadOnly Property GetDefaultSectionsMediaStylesZone As DefaultSectionsMediaStylesZone
            Get
                If _DefaultSectionsMediaStylesZone Is Nothing Then _DefaultSectionsMediaStylesZone = New DefaultSectionsMediaStylesZone(Me)
                Return _DefaultSectionsMediaStylesZone
            End Get
        End Property

        Partial Friend Class DefaultSectionsMediaStylesZone : Inherits ElementZonables
            ''' <summary>
            ''' The visible element whose sections and prefix this copy mirrors.
            ''' </summary>
            Private _element As ElementZonables

            ''' <summary>
            ''' Same type, page, place and ID as the owner, so the zones it gets match the owner's
            ''' selectors. The base constructor ran OnOpen before _element was set: it runs again.
            ''' </summary>
            Friend Sub New(element As ElementZonables)
                MyBase.New(element.ElementType, element.UniqueName, element.Page, element.ParentID, element.TemplateName)
                _element = element
                ' The ID is forced to the owner's so that the generated styles target the owner's
                ' markup.
                If Not String.Equals(ID(False), element.ID(False)) Then ChangeID(element.ID(False))
                OnOpen()
            End Sub

            Protected Overrides Function HideStyleZonesFromEditorJS() As Boolean
                Return True

            End Function

            Protected Friend Overrides Sub OnOpen()
                ' While _element is still unset nothing runs, so any earlier call is a no-op; the
                ' constructor's later call does the real work.
                If _element Is Nothing Then

                Else
                    ' The owner's prefix is copied first, so any zone names built from it match
                    ' the owner's.
                    StylesZonePrefix = _element.StylesZonePrefix

                    MyBase.OnOpen()
                End If

            End Sub

            ''' <summary>
            ''' Writes the owner's current sections into this copy's style zones.
            ''' </summary>
            Sub SyncStyleZonesFromSectionsMedia()
                CSSConv.SectionsToCSS(_element.SectionsMedia, Me, Nothing)
            End Sub

        End Class

    End Class

End Namespace
