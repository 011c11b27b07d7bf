' A modal dialog that binds the current editor page to a page of an activated external system and
' then lets the user pick one of that page's parsed blocks. OpenDialog creates the form, Load
' fetches the project's installed systems, and Shown clears both trees and fills the pages tree.
' Focusing a page node stores its params, and the assign button integrates that page, saves it and
' fills the blocks tree. The take-block button records a drag string and block ID and closes with
' OK, after which OpenDialog adds an element from that block.
Imports zenleTro.DB
Imports zenleTro.WebSite
Imports zenleTro.Forms
Imports Newtonsoft.Json
Imports zenleTro.Integration.Parsed
Imports zenleTro.WebElement
Imports zenleTro.Integration.Elements

Namespace Integration
Public Class FrmIntegrationTemp

    ''' <summary>
    ''' Editor page the dialog works on, set by OpenDialog before the form is shown.
    ''' </summary>
    Private _OEPage As Page
    ''' <summary>
    ''' Taken from the page culture and replaced with "DEFAULT" when DBTools.S0 returns true for it.
    ''' </summary>
    Private _Culture As String

    Dim _IntgSystems As InstalledIntegratedSystems
    ''' <summary>
    ''' Set whenever a page node is focused, even if the user never assigns it.
    ''' </summary>
    Dim _FocusedSystemPage As IntegratedPageParams
    ''' <summary>
    ''' Copied from the focused page only by the assign button, and FillTree_Blocks shows nothing
    ''' while this is Nothing.
    ''' </summary>
    Dim _ChosenSystemPage As IntegratedPageParams
    ''' <summary>
    ''' Both this and _BlockID are set only by the take-block handler and read by OpenDialog after
    ''' the dialog closes with OK.
    ''' </summary>
    Private _DragResult As String
    Private _BlockID As String

#Region "Показ и применение"

    ''' <summary>
    ''' Returns False without showing anything when DBFunctionalityOC is off or page is Nothing.
    ''' dragResult is written only on OK and otherwise keeps the caller's value.
    ''' </summary>
    Public Shared Function OpenDialog(page As Page, parentForm As Object, ByRef dragResult As String) As Boolean
        If Not DBElem.WEDynamic.DBFunctionalityOC Then Return False
        If page Is Nothing Then Return False

        Dim frm As New FrmIntegrationTemp
        frm._OEPage = page
        frm._Culture = page.Culture
        If DBTools.S0(frm._Culture) Then frm._Culture = "DEFAULT"
        ' parentForm is cast to IWin32Window, so an object that is not a window throws
        ' InvalidCastException here.
        Dim res = frm.ShowDialog(CType(parentForm, IWin32Window))
        If res = Windows.Forms.DialogResult.OK Then
            dragResult = frm._DragResult
            ' A non-empty block ID means a block was taken, so the element is added immediately as
            ' well as returned through dragResult.
            If Not String.IsNullOrEmpty(frm._BlockID) Then
                AddElementFromBlock(frm._BlockID)
            End If

            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Заполнение дерева"

    ''' <summary> Страницы внешней системы </summary>
    Private Sub FillTree_Pages()
        ' The pages tree is built only when the named system is installed and activated; otherwise
        ' it stays empty after the clearing done in Shown.
        Dim sysOC = _IntgSystems.GetSystem("OpenCart")
        If (sysOC IsNot Nothing) AndAlso (sysOC.Activated) Then
            Dim res = sysOC.ConstructTree_Pages(TLSystemPages)
            ' Expands only when ConstructTree_Pages returns a result.
            If res IsNot Nothing Then TLSystemPages.ExpandAll()
        End If
    End Sub

    ''' <summary> Блоки страницы </summary>
    Private Sub FillTree_Blocks()
        ' Clearing first means an unassigned page leaves an empty blocks tree rather than stale
        ' blocks.
        TLBlocks.ClearNodes()
        If _ChosenSystemPage Is Nothing Then Exit Sub
        Dim treeList = TLBlocks

        ' Blocks come from the first integrated page's current variant, not from _ChosenSystemPage
        ' directly. BAssignPage_Click calls IntegratePage before this runs.
        Dim parsedBlocks As ParsedBlocks = _OEPage.IntegratedPage(0).CurrentVariant.Blocks
        Dim data = parsedBlocks.ConstructTree(Nothing)
        parsedBlocks.ApplyToTreeList(data, treeList)
    End Sub

#End Region

#Region "Обработчики"

    ''' <summary>
    ''' Runs before Shown, so the systems object exists when the pages tree is filled and when the
    ''' activate button is used.
    ''' </summary>
    Private Sub FrmIntegrationTemp_Load(sender As Object, e As EventArgs) Handles Me.Load
        _IntgSystems = ItgTools.GetProjIntegratedSystems
    End Sub

    Private Sub FrmIntegrationTemp_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Any exception here is caught and ignored, so the dialog still opens with empty or partly
        ' filled trees.
        Try
            'Очистка дерева и его заполнение
            TLSystemPages.BeginUpdate()
            TLSystemPages.ClearNodes()
            TLSystemPages.EndUpdate()
            TLBlocks.BeginUpdate()
            TLBlocks.ClearNodes()
            TLBlocks.EndUpdate()

            'Заполнение дерева
            FillTree_Pages()
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Обработчики кнопок"

    ''' <summary> Активировать open cart </summary>
    Private Sub TSBActivateOC_Click(sender As Object, e As EventArgs) Handles TSBActivateOC.Click
        ' Installs or reactivates the system and saves the config, then refills the pages tree so
        ' it now appears.
        _IntgSystems.Temp_AddOC()
        FillTree_Pages()
    End Sub

#End Region

#Region "Страницы"

    ''' <summary>
    ''' Only nodes tagged with IntegratedPageParams update the description and focus; any other node
    ''' leaves the previous selection in place.
    ''' </summary>
    Private Sub TLSystemPages_FocusedNodeChanged(sender As Object, e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles TLSystemPages.FocusedNodeChanged
        Dim node = e.Node
        If node Is Nothing Then Exit Sub
        Dim obj = node.Tag
        If obj Is Nothing Then Exit Sub

        If TypeOf obj Is IntegratedPageParams Then
            Dim pageParams = CType(obj, IntegratedPageParams)
            Dim descr = ""
            descr &= "Page route: " & pageParams.Route & vbCrLf & vbCrLf
            descr &= "Title: " & pageParams.TitleLoc & vbCrLf & vbCrLf
            descr &= pageParams.DescriptionLoc & vbCrLf & vbCrLf
            LPageDescr.Text = descr
            _FocusedSystemPage = pageParams
            ' The assign button and the blocks tree become usable only after a page node has been
            ' focused.
            BAssignPage.Visible = True
            TLBlocks.Enabled = True
        End If
    End Sub

    Private Sub BAssignPage_Click(sender As Object, e As EventArgs) Handles BAssignPage.Click
        'Проверка переключения на нужный вариант серверный вариант и его переключение 
        If _OEPage.ServerSiteScripting <> Page.EnuServerSiteScripting.Php Then
            Dim gg = Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Other._0190, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "")
            If gg = Modules.ModMsgBox.MsgBoxReturn.No Then Exit Sub
            _OEPage.ServerSiteScripting = Page.EnuServerSiteScripting.Php
            Forms.RibbonCore.RPPage.PMListServerScripts.StartSelect()
        End If

        ' After integration, the steps run in this order: the page is saved, the edit form is
        ' refreshed, the exchange file is updated, and finally the blocks tree is rebuilt.
        _ChosenSystemPage = _FocusedSystemPage
        Dim ip As New IntegratedPage(_OEPage, _ChosenSystemPage)
        _OEPage.IntegratePage(ip)

        Modules.ModMsgBox.OEMsgBox("Attention, the page will be saved now.", Modules.ModMsgBox.MsgBoxType.Info, "")
        WebSite.UIAction.PageEdit.SaveActive()
        BaseForm.CurrentFrmPageEdit.Refresh()
        ip.ParentSystem.UpdateExchangeFile_CommonParams()
        FillTree_Blocks()
    End Sub

#End Region

#Region "Блоки"

    ''' <summary>
    ''' This handler runs on MouseDown. A node whose Tag is not a Block makes the cast throw.
    ''' </summary>
    Private Sub BTakeBlock_Click(sender As Object, e As EventArgs) Handles BTakeBlock.MouseDown
        Dim node = TLBlocks.FocusedNode
        If node Is Nothing Then Exit Sub
        If node.Tag Is Nothing Then Exit Sub
        Dim block As Block = CType(node.Tag, Block)
        ' For a block ID "b1" the drag string becomes
        ' "Integration.Elements.WEIntegratedBlockDBG:b1".
        _DragResult = "Integration.Elements.WEIntegratedBlockDBG:" & block.ID
        _BlockID = block.ID
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' When pos is omitted it is the default Point (0,0), and Nothing is passed as the third
    ''' argument.
    ''' </summary>
    Public Shared Sub AddElementFromBlock(blockID As String, Optional pos As Point = Nothing)
        WEIntegratedBlockDBG.AddElementFromBlock_WithUndoAndRefresh(blockID, pos, Nothing)
    End Sub

#End Region

End Class
End Namespace
