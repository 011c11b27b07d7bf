' Drives the link buttons of the text popup menu for the page being edited. The selection methods
' cache the selected zone name and style state, and they decide which buttons are enabled. The
' click handlers open link dialogs or send editor commands through the page's ToJS bridge. Unlink
' and create-link run their command between a Before and an After snapshot of the selected
' elements.
Imports System.Reflection
Imports DevExpress.XtraBars
Imports zenleTro.WebElement.Editors.Form
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebElement.StylesManager.StylesZone
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.Tools.Enu

Namespace Forms.Main.RibbonCore.RPStyles

Friend NotInheritable Class RPGLink2

    '*********************
    '* Cache Selection
    '*********************
    Private Shared _ZoneName As String
    Private Shared _StyleState As EnuStyleState


    ''' <summary>
    ''' Link du ribbon page 
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shared Sub BindEvents()
        AddHandler BaseForm.CurrentFrmMain.PMTextBBIUnlink.ItemClick, AddressOf BBIElementLinkDelete_ItemClick
        AddHandler BaseForm.CurrentFrmMain.PMTextBBICreateLink.ItemClick, AddressOf BBIElementLinkUpdate_ItemClick
        AddHandler BaseForm.CurrentFrmMain.PMTextBBILinkStyles.ItemClick, AddressOf BBIElementLinkStyles_ItemClick
    End Sub

    Friend Shared Sub Init()

    End Sub

    ''' <summary>
    ''' Chaque appel de selection
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shared Sub StartSelect()
        ' Used for a selection outside text editing: only the link-styles button is enabled, while
        ' unlink and create-link are disabled.
        _ZoneName = BaseForm.CurrentFrmPageEdit.Selected.ZoneName
        _StyleState = BaseForm.CurrentFrmPageEdit.Selected.StyleState
        BaseForm.CurrentFrmMain.PMTextBBILinkStyles.Enabled = True
        BaseForm.CurrentFrmMain.PMTextBBIUnlink.Enabled = False
        BaseForm.CurrentFrmMain.PMTextBBICreateLink.Enabled = False
    End Sub

    Friend Shared Sub StartSelectTextEdit()
        _ZoneName = BaseForm.CurrentFrmPageEdit.Selected.ZoneName
        _StyleState = BaseForm.CurrentFrmPageEdit.Selected.StyleState
        Dim tempElement As ElementBase

        ' The enabled flag is overwritten for each element, so the last element decides. For
        ' example, if the first element's zone is a link and the second's is not, the button ends
        ' disabled. With no elements, the button keeps its earlier state. Or does not
        ' short-circuit, so FindStylesZone(...).IsLink is evaluated even when the zone is
        ' "BaseDiv".
        For Each tempElement In BaseForm.CurrentFrmPageEdit.Selected.Elements
            If _ZoneName.Equals("BaseDiv") Or tempElement.StylesSkin.FindStylesZone(_ZoneName).IsLink Then
                BaseForm.CurrentFrmMain.PMTextBBILinkStyles.Enabled = True
            Else
                BaseForm.CurrentFrmMain.PMTextBBILinkStyles.Enabled = False
            End If
        Next

        ' During text editing, unlink and create-link are enabled whatever the loop decided.
        BaseForm.CurrentFrmMain.PMTextBBIUnlink.Enabled = True
        BaseForm.CurrentFrmMain.PMTextBBICreateLink.Enabled = True
    End Sub

    Private Shared Sub BBIElementLinkStyles_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
        ' The dialog receives the whole selection and zone. Live styles are refreshed after it
        ' closes, whatever the dialog result.
        Dim FrmLinkProperties As New FrmPageFontLinks(BaseForm.CurrentFrmPageEdit.Selected.Elements, BaseForm.CurrentFrmPageEdit.Selected.ZoneName)

        FrmLinkProperties.ShowDialog()

        BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected()
    End Sub

    Private Shared Sub BBIElementLinkDelete_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
        BaseForm.CurrentFrmPageEdit.AddPageSnapShootSelectedElements(EnuSnapShootType.Before, False)
        BaseForm.CurrentFrmPageEdit.ToJS.ExecCommand("Unlink", False, Nothing, True)
        BaseForm.CurrentFrmPageEdit.AddPageSnapShootSelectedElements(EnuSnapShootType.After, False)
    End Sub

    Private Shared Sub BBIElementLinkUpdate_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
        ' The property name comes from the current selection and is matched by reflection below.
        Dim tempPropertyName As String = BaseForm.CurrentFrmPageEdit.Selected.PropertyName

        ' Creating a link needs exactly one selected element. Zero or several elements make the
        ' click do nothing.
        If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count <> 1 Then Exit Sub

        Dim tempElement As ElementBase = BaseForm.CurrentFrmPageEdit.Selected.Elements.Item(0)

        ' The match is an ordinal, case-sensitive name comparison. The property value is then
        ' treated as LocalizableHtml.
        For Each tempInfo As PropertyInfo In tempElement.GetType.GetProperties()
            If String.Equals(tempInfo.Name, tempPropertyName) Then

                Dim tempProperty As LocalizableHtml = tempInfo.GetValue(tempElement, Nothing)
                Dim tempLink As New Link
                ' A new empty Link is handed to the dialog. The chosen link is then read back from
                ' LinkForm.SelectedLink.
                Dim LinkForm As New FrmSelectLink(BaseForm.CurrentFrmPageEdit.PageConnection.Page.Culture, tempLink)

                If LinkForm.ShowDialog() = DialogResult.Yes Then

                    BaseForm.CurrentFrmPageEdit.AddPageSnapShootSelectedElements(EnuSnapShootType.Before, False)

                    tempProperty.AddLink(LinkForm.SelectedLink)
                    BaseForm.CurrentFrmPageEdit.ToJS.ExecCommand("CreateLink", False, "file:///" & LinkForm.SelectedLink.ID, True)

                    BaseForm.CurrentFrmPageEdit.AddPageSnapShootSelectedElements(EnuSnapShootType.After, False)

                End If

            End If
        Next
    End Sub
End Class
End Namespace
