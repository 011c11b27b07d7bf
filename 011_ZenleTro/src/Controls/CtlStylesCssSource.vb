' Shows the CSS of the single selected page element as formatted RTF in four collapsible groups:
' element styles, element media styles, skin styles and skin media styles. Only expanded groups
' are rendered, and expanding one collapses the other three before refreshing. Links in the
' rendered CSS carry a four-part key that opens the matching style editor. The selection is read
' from the current page edit form on each call.
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.StylesManager

Namespace Controls
Public Class CtlStylesCssSource

    ''' <summary>
    ''' These four groups behave as an accordion. GroupAll is not in the list, so the expand handler
    ''' never collapses it.
    ''' </summary>
    Private _Groups As List(Of DevExpress.XtraLayout.LayoutControlGroup)

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        _Groups = New List(Of DevExpress.XtraLayout.LayoutControlGroup)
        _Groups.Add(GroupElement)

        _Groups.Add(GroupMedia)
        _Groups.Add(GroupSkin)
        _Groups.Add(GroupSkinMedia)


    End Sub

    Private Sub CtlStylesCssSource_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Nothing happens unless exactly one element is selected. With zero or several selected
    ''' elements, the views keep their previous text.
    ''' </summary>
    Friend Sub UpdateCssSource()
        If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count = 1 Then
            Dim element As ElementBase = BaseForm.CurrentFrmPageEdit.Selected.Elements.Item(0)
            If GroupElement.Expanded Then LoadRTECodeElement(element)
            If GroupMedia.Expanded Then LoadRTECodeMedia(element)
            If GroupSkin.Expanded Then LoadRTECodeSkin(element)
            If GroupSkinMedia.Expanded Then LoadRTECodeSkinMedia(element)
        End If

    End Sub

    ''' <summary>
    ''' Shows the panel only when exactly one element is selected. It then expands the element group
    ''' when the default media is being edited, and the media group otherwise.
    ''' </summary>
    Friend Sub StartSelect()
        If Me.Visible Then
            If (Not Me.Visible) Or (Not BaseForm.CurrentFrmPageEdit.Selected.Elements.Count = 1) Then
                GroupAll.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Exit Sub
            End If
            GroupAll.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            If BaseForm.CurrentFrmPageEdit.IsDefaultMedia Then GroupElement.Expanded = True Else GroupMedia.Expanded = True
        End If

    End Sub
    Private Sub CtlStylesCssSource_VisibleChanged(sender As System.Object, e As System.EventArgs) Handles Me.VisibleChanged
        StartSelect()
    End Sub

    Private Sub LoadRTECodeElement(element As ElementBase)
        Dim rtfText As String = element.StylesSkin.ToCssRtf(element, False)
        RTECode.RtfText = CreateRtfDocument(rtfText)
        ' Tag records which element the shown text was generated for.
        RTECode.Tag = element.ID
    End Sub

    Private Sub LoadRTECodeSkin(element As ElementBase)
        ' The skin loaders pass the model's own IsTemporary flag to the generator, while the
        ' element loaders pass False.
        Dim asTemp As Boolean = element.StylesSkin.StylesSkinModel.IsTemporary
        Dim rtfText As String
        rtfText = element.StylesSkin.StylesSkinModel.ToCssRtf(element, asTemp)
        RTECodeSkin.RtfText = CreateRtfDocument(rtfText)
        RTECodeSkin.Tag = element.ID

    End Sub

    Private Sub LoadRTECodeSkinMedia(element As ElementBase)
        Dim asTemp As Boolean = element.StylesSkin.StylesSkinModel.IsTemporary
        Dim rtfText As String
        rtfText = element.StylesSkin.StylesSkinModel.ToMediaCssRtf(element, asTemp)
        RTECodeSkinMedia.RtfText = CreateRtfDocument(rtfText)
        RTECodeSkinMedia.Tag = element.ID
    End Sub


    Private Sub LoadRTECodeMedia(element As ElementBase)
        Dim rtfText As String = element.StylesSkin.ToMediaCssRtf(element, False)
        RTECodeMedia.RtfText = CreateRtfDocument(rtfText)
        RTECodeMedia.Tag = element.ID
    End Sub

    ''' <summary>
    ''' Wraps an RTF fragment in a complete document with Calibri as font 0. The tab width is 220
    ''' twips, and \fs22 gives 11 point text because RTF sizes are half-points. The colour table
    ''' begins with an empty entry, so \cf0 is the default colour and \cf1 to \cf4 select the four
    ''' entries below.
    ''' </summary>
    Private Function CreateRtfDocument(rtfContent As String) As String
        Dim rc As New System.Text.StringBuilder()
        rc.AppendLine("{\rtf1")
        rc.Append("\deff0")
        rc.Append("\deftab220")
        rc.Append("{\fonttbl{\f0 Calibri;}}")
        rc.AppendLine("{\colortbl;")
        rc.Append("\red192\green80\blue77;") '1
        rc.Append("\red79\green129\blue189;") '2
        rc.Append("\red165\green165\blue165;") '3
        rc.Append("\red102\green102\blue102;")
        rc.Append("}")
        rc.AppendLine("\fs22 ")
        rc.AppendLine(rtfContent)
        rc.AppendLine("}")

        Return rc.ToString
    End Function


    Private Sub LayoutControl1_GroupExpandChanged(sender As Object, e As DevExpress.XtraLayout.Utils.LayoutGroupEventArgs) Handles LayoutControl.GroupExpandChanged
        ' Collapsing a group does not refresh anything. The other groups are closed first, so
        ' UpdateCssSource rebuilds only the newly opened view.
        If e.Group.Expanded Then
            For Each g As DevExpress.XtraLayout.LayoutControlGroup In _Groups
                If Not g.Equals(e.Group) Then g.Expanded = False
            Next
            UpdateCssSource()
        End If
    End Sub

    Private Sub RTECode_HyperlinkClick(sender As Object, e As DevExpress.XtraRichEdit.HyperlinkClickEventArgs) Handles RTECode.HyperlinkClick, RTECodeMedia.HyperlinkClick, RTECodeSkin.HyperlinkClick, RTECodeSkinMedia.HyperlinkClick
        Dim cm As StylesSkinModel = Nothing
        Dim rte As DevExpress.XtraRichEdit.RichEditControl = DirectCast(sender, DevExpress.XtraRichEdit.RichEditControl)
        ' Only the skin views pass the selected element's skin model. The other views pass
        ' Nothing, which makes OpenEditor choose a non-skin editor.
        If (String.Equals(rte.Name, "RTECodeSkin")) Or (String.Equals(rte.Name, "RTECodeSkinMedia")) Then
            cm = BaseForm.CurrentFrmPageEdit.Selected.Elements.Item(0).StylesSkin.StylesSkinModel
        End If
        ' A target such as a|b|c|d yields the four AutoSelectCss parts. Any other part count is
        ' ignored, but the click is still marked handled.
        Dim sA As String() = e.Hyperlink.NavigateUri.Split("|"c)
        If sA.Length = 4 Then
            OpenEditor(cm, New AutoSelectCss(sA(0), sA(1), sA(2), sA(3)))
        End If

        e.Handled = True
    End Sub

    Private Sub OpenEditor(stylesSkinModel As StylesSkinModel, autoSelectCss As AutoSelectCss)
        If stylesSkinModel Is Nothing Then
            ' A MediaKey of Link opens the modal font-link dialog and refreshes the views
            ' afterwards. Other keys go to the main styles editor, and an error message is shown
            ' if it returns False.
            If String.Equals(autoSelectCss.MediaKey, "Link") Then
                Dim frm As New zenleTro.WebElement.Editors.Form.FrmPageFontLinks(BaseForm.CurrentFrmPageEdit.Selected.Elements, autoSelectCss)
                frm.ShowDialog()
                UpdateCssSource()
            Else
                If Not BaseForm.CurrentFrmMain.CtlStyles.CtlStylesCss.AutoOpenEditor(autoSelectCss) Then
                    zenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Control._0522, zenleTro.Modules.ModMsgBox.MsgBoxType.Err, "")
                End If
            End If

        Else
            StylesUtils.EditModel(stylesSkinModel, autoSelectCss)
        End If
    End Sub

End Class
End Namespace
