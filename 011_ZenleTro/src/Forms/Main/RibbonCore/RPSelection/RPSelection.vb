' Drives the Selection ribbon page of the page editor. All passes BindEvents, Init and StartSelect
' to the element, alignment, z-index and clipboard groups, and StartSelect first rewrites the page
' title from the current selection. StartSelect and the handlers read BaseForm.CurrentFrmPageEdit
' and its Selected.Elements directly. A page edit form must therefore be current, and at least one
' element must be selected: RPGClipboard.StartSelect reads Elements(0) with no count check. The
' alignment handlers send each command through ToJS. The clipboard handlers call the edit form's
' clipboard methods and enable paste buttons on both this ribbon page and the page ribbon.
Imports ZenleTro.WebSite.UIAction
Imports ZenleTro.Forms.Main
Imports DevExpress.XtraBars
Imports ZenleTro.Tools.Enu
Imports ZenleTro.WebElement.Common
Imports ZenleTro.Modules.ModMsgBox
Imports ZenleTro.Tools.WebElem
Imports ZenleTro.Forms
Imports ZenleTro.WebElement

Namespace Forms.Main.RibbonCore.RPSelection

    Friend NotInheritable Class All

#Region "Events"

        Friend Shared Sub BindEvents()
            RPGElement.BindEvents()
            RPGAlign.BindEvents()
            RPGZindex.BindEvents()
            RPGClipboard.BindEvents()
        End Sub

#End Region

#Region "Init"

        Friend Shared Sub Init()
            ToolTip.Init()
            RPGElement.Init()
            RPGAlign.Init()
            RPGZindex.Init()
            RPGClipboard.Init()
        End Sub

#End Region

#Region "Start select"

        Friend Shared Sub StartSelect()
            UpdateTitle()
            RPGElement.StartSelect()
            RPGAlign.StartSelect()
            RPGZindex.StartSelect()
            RPGClipboard.StartSelect()
        End Sub

        ''' <summary>
        ''' Builds the tab text from the selection. One element named "Header1" gives Control._0255
        ''' &amp; " : Header1". Three elements of the same type give "3 " &amp; Control._0258 &amp;
        ''' " : " &amp; that type's ToolBoxCaption. Three mixed elements end with Control._0254
        ''' instead.
        ''' </summary>
        Friend Shared Sub UpdateTitle()
            Dim SelectionName As String
            'Text rpSelection
            If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count = 1 Then
                'one element selected, display name element
                SelectionName = BaseForm.CurrentFrmPageEdit.Selected.Elements(0).Name
                My.Forms.FrmMain.RPSelection.Text = My.Resources.Text.Control._0255 & " : " & SelectionName
            Else
                'Multiselection, display number element selected
                If Tools.WebElem.IsSelectedElementsSameType() Then
                    ' All selected elements share a type here, so the first element's toolbox
                    ' caption stands for the whole selection.
                    SelectionName = BaseForm.CurrentFrmPageEdit.Selected.Elements(0).ElementInfo.ToolBoxCaption
                Else
                    SelectionName = My.Resources.Text.Control._0254
                End If
                My.Forms.FrmMain.RPSelection.Text = BaseForm.CurrentFrmPageEdit.Selected.Elements.Count & " " & My.Resources.Text.Control._0258 & " : " & SelectionName
            End If
        End Sub
#End Region
    End Class

    ''' <summary>
    ''' Alignment and spacing commands for a multi-selection. Each handler forwards one command to
    ''' the editor's script bridge.
    ''' </summary>
    Public NotInheritable Class RPGAlign

#Region "Events"

        Friend Shared Sub BindEvents()
            AddHandler My.Forms.FrmMain.BBISelectionAlignBottom.ItemClick, AddressOf BBISelectionAlignBottom_ItemClick
            AddHandler My.Forms.FrmMain.BBISelectionAlignHMiddle.ItemClick, AddressOf BBISelectionAlignHMiddle_ItemClick
            AddHandler My.Forms.FrmMain.BBISelectionAlignLeft.ItemClick, AddressOf BBISelectionAlignLeft_ItemClick
            AddHandler My.Forms.FrmMain.BBISelectionAlignRepartirH.ItemClick, AddressOf BBISelectionAlignRepartirH_ItemClick
            AddHandler My.Forms.FrmMain.BBISelectionAlignRepartirL.ItemClick, AddressOf BBISelectionAlignRepartirL_ItemClick
            AddHandler My.Forms.FrmMain.BBISelectionAlignRight.ItemClick, AddressOf BBISelectionAlignRight_ItemClick
            AddHandler My.Forms.FrmMain.BBISelectionAlignTop.ItemClick, AddressOf BBISelectionAlignTop_ItemClick
            AddHandler My.Forms.FrmMain.BBISelectionAlignVMiddle.ItemClick, AddressOf BBISelectionAlignVMiddle_ItemClick
        End Sub

        ''' <summary>
        ''' These handlers take System.EventArgs, although ItemClick passes an ItemClickEventArgs.
        ''' The AddHandler with AddressOf still binds them, through VB's relaxed delegate
        ''' conversion, because ItemClickEventArgs derives from EventArgs.
        ''' </summary>
        Private Shared Sub BBISelectionAlignLeft_ItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.AlignLeft()
        End Sub

        Private Shared Sub BBISelectionAlignVMiddle_ItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.AlignVMiddle()
        End Sub

        Private Shared Sub BBISelectionAlignRight_ItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.AlignRight()
        End Sub

        Private Shared Sub BBISelectionAlignTop_ItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.AlignTop()
        End Sub

        Private Shared Sub BBISelectionAlignBottom_ItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.AlignBottom()
        End Sub

        Private Shared Sub BBISelectionAlignHMiddle_ItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.AlignHMiddle()
        End Sub

        Private Shared Sub BBISelectionAlignRepartirL_ItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.AlignLeftSpace()
        End Sub

        Private Shared Sub BBISelectionAlignRepartirH_ItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.AlignTopSpace()
        End Sub

#End Region

#Region "Init la page gestion"

        Friend Shared Sub Init()

        End Sub

#End Region

#Region "Start select"

        ''' <summary>
        ''' Aligning needs at least two elements, so the align groups are enabled only when more
        ''' than one element is selected.
        ''' </summary>
        Friend Shared Sub StartSelect()
            If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count > 1 Then
                ActivateAlign(True)
            Else
                ActivateAlign(False)
            End If
        End Sub

        ''' <summary>
        ''' Sets Enabled on the underlying BarItem of every link in the three align groups. Any
        ''' other link to the same item elsewhere in the ribbon changes with it.
        ''' </summary>
        Private Shared Sub ActivateAlign(ByVal Enabled As Boolean)
            For Each Item As BarItemLink In My.Forms.FrmMain.BBGSelectAlign1.ItemLinks
                Item.Item.Enabled = Enabled
            Next
            For Each Item As BarItemLink In My.Forms.FrmMain.BBGSelectAlign2.ItemLinks
                Item.Item.Enabled = Enabled
            Next
            For Each Item As BarItemLink In My.Forms.FrmMain.BBGSelectAlign3.ItemLinks
                Item.Item.Enabled = Enabled
            Next
        End Sub

#End Region

    End Class

    ''' <summary>
    ''' Copy, cut and paste for selected elements.
    ''' </summary>
    Public NotInheritable Class RPGClipboard

#Region "Events"

        Friend Shared Sub BindEvents()
            AddHandler My.Forms.FrmMain.BBIElementClipboardCopy.ItemClick, AddressOf BBIElementClipboardCopy_ItemClick
            AddHandler My.Forms.FrmMain.BBIElementClipboardPaste.ItemClick, AddressOf BBIElementClipboardPaste_ItemClick
            AddHandler My.Forms.FrmMain.BBIElementClipboardCut.ItemClick, AddressOf BBIElementClipboardCut_ItemClick
        End Sub

#End Region

#Region "Init la page gestion"

        Friend Shared Sub Init()

        End Sub

#End Region

#Region "Start select"

        Friend Shared Sub StartSelect()
            ' The body element, with ID "XBody", can be neither copied nor cut. Only Elements(0)
            ' is checked, so in a multi-selection the first element alone decides the state of
            ' both buttons.
            If BaseForm.CurrentFrmPageEdit.Selected.Elements(0).ID.Equals("XBody") Then
                My.Forms.FrmMain.BBIElementClipboardCopy.Enabled = False
                My.Forms.FrmMain.BBIElementClipboardCut.Enabled = False
            Else
                My.Forms.FrmMain.BBIElementClipboardCopy.Enabled = True
                My.Forms.FrmMain.BBIElementClipboardCut.Enabled = True
            End If
        End Sub

        'Copy name element for paste

        Friend Shared Sub BBIElementClipboardCopy_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' After a copy there is something to paste, so paste is enabled on both this ribbon
            ' page and the page ribbon.
            BaseForm.CurrentFrmPageEdit.ClipboardCopy()
            My.Forms.FrmMain.BBIElementClipboardPaste.Enabled = True
            My.Forms.FrmMain.BBIPageClipboardPaste.Enabled = True
        End Sub

        Friend Shared Sub BBIElementClipboardPaste_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
            BaseForm.CurrentFrmPageEdit.ClipboardPaste()
        End Sub

        Friend Shared Sub BBIElementClipboardCut_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' Unlike copy, this handler leaves the enabled state of the paste buttons as it is.
            BaseForm.CurrentFrmPageEdit.ClipboardCut()

        End Sub

#End Region

    End Class

End Namespace
