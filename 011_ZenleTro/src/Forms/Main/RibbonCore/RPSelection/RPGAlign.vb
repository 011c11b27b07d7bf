' Drives two alternative alignment groups on the selection ribbon page and sends their clicks to
' the page editor's script bridge. StartSelect checks the selection. Two or more absolutely
' positioned elements get the free alignment and spacing group, and a selection made only of
' relatively positioned elements gets the line alignment group. Any other selection hides both
' groups. For relative selections, IsRelative stores the line alignment shared by all elements in
' two shared fields, and ActivateRelative turns these into the down state of the line buttons.
' Each line click then sends its alignment and sets the down state itself.
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.Common.TemplateLine
Imports zenleTro.WebElement.StylesManager.CssItems

Namespace Forms.Main.RibbonCore.RPSelection

    Public NotInheritable Class RPGAlign

        ''' <summary>
        ''' These references are read from the current main form when the class is first used. The
        ''' main form must exist before any member here runs, and a main form created later would
        ''' not be picked up.
        ''' </summary>
        Private Shared _RPGSelectionAlign As DevExpress.XtraBars.Ribbon.RibbonPageGroup = BaseForm.CurrentFrmMain.RPGSelectionAlign
        Private Shared _BBISelectionAlignBottom As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignBottom
        Private Shared _BBISelectionAlignHMiddle As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignHMiddle
        Private Shared _BBISelectionAlignLeft As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignLeft
        Private Shared _BBISelectionAlignRepartirH As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignRepartirH
        Private Shared _BBISelectionAlignRepartirL As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignRepartirL
        Private Shared _BBISelectionAlignRight As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignRight
        Private Shared _BBISelectionAlignTop As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignTop
        Private Shared _BBISelectionAlignVMiddle As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignVMiddle

        Private Shared _RPGSelectionAlignLine As DevExpress.XtraBars.Ribbon.RibbonPageGroup = BaseForm.CurrentFrmMain.RPGSelectionAlignLine
        Private Shared _BBISelectionAlignLineLeft As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignLineLeft
        Private Shared _BBISelectionAlignLineCenter As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignLineCenter
        Private Shared _BBISelectionAlignLineRight As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignLineRight
        Private Shared _BBISelectionAlignLineTop As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignLineTop
        Private Shared _BBISelectionAlignLineMiddle As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignLineMiddle
        Private Shared _BBISelectionAlignLineBottom As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignLineBottom

        ''' <summary>
        ''' Common line alignment found by IsRelative. Nothing means the elements differ on that
        ''' axis, and the matching UpdateCheckRelative call then releases all three buttons.
        ''' </summary>
        Private Shared _RelHAlign As EnuHAlign?
        Private Shared _RelVAlign As EnuVAlign?
        'Buttons Align
        Friend Shared Sub BindEvents()

            ' Each call adds the handlers again, so BindEvents must run once to avoid double
            ' actions per click.
            AddHandler _BBISelectionAlignBottom.ItemClick, AddressOf BBISelectionAlignBottom_ItemClick
            AddHandler _BBISelectionAlignHMiddle.ItemClick, AddressOf BBISelectionAlignHMiddle_ItemClick
            AddHandler _BBISelectionAlignLeft.ItemClick, AddressOf BBISelectionAlignLeft_ItemClick
            AddHandler _BBISelectionAlignRepartirH.ItemClick, AddressOf BBISelectionAlignRepartirH_ItemClick
            AddHandler _BBISelectionAlignRepartirL.ItemClick, AddressOf BBISelectionAlignRepartirL_ItemClick
            AddHandler _BBISelectionAlignRight.ItemClick, AddressOf BBISelectionAlignRight_ItemClick
            AddHandler _BBISelectionAlignTop.ItemClick, AddressOf BBISelectionAlignTop_ItemClick
            AddHandler _BBISelectionAlignVMiddle.ItemClick, AddressOf BBISelectionAlignVMiddle_ItemClick


            AddHandler _BBISelectionAlignLineLeft.ItemClick, AddressOf BBISelectionAlignLineLeft_ItemClick
            AddHandler _BBISelectionAlignLineCenter.ItemClick, AddressOf BBISelectionAlignLineCenter_ItemClick
            AddHandler _BBISelectionAlignLineRight.ItemClick, AddressOf BBISelectionAlignLineRight_ItemClick
            AddHandler _BBISelectionAlignLineTop.ItemClick, AddressOf BBISelectionAlignLineTop_ItemClick
            AddHandler _BBISelectionAlignLineMiddle.ItemClick, AddressOf BBISelectionAlignLineMiddle_ItemClick
            AddHandler _BBISelectionAlignLineBottom.ItemClick, AddressOf BBISelectionAlignLineBottom_ItemClick

        End Sub
        Friend Shared Sub Init()
        End Sub

        Friend Shared Sub StartSelect()
            ' The absolute test runs first. A single absolute element fails both tests (IsAbsolute
            ' needs two, and IsRelative rejects absolute), so both groups are hidden, as they are
            ' for mixed position modes.
            If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count > 0 Then
                If IsAbsolute() Then
                    ActivateAbsolute()
                ElseIf IsRelative() Then
                    ActivateRelative()
                Else
                    _RPGSelectionAlign.Visible = False
                    _RPGSelectionAlignLine.Visible = False
                End If
            Else
                _RPGSelectionAlign.Visible = False
                _RPGSelectionAlignLine.Visible = False
            End If
        End Sub
        ''' <summary>
        ''' Returns False at the first element that is not relatively positioned. In that case the
        ''' half-filled fields are not read, because ActivateRelative is not called. Otherwise the
        ''' first element sets each alignment, and any later mismatch raises a flag. For example,
        ''' horizontal values L, L, R set HDif, so _RelHAlign ends as Nothing, while a single
        ''' relative element keeps its own values.
        ''' </summary>
        Private Shared Function IsRelative() As Boolean
            'Init select
            _RelHAlign = Nothing
            _RelVAlign = Nothing
            Dim HDif As Boolean
            Dim VDif As Boolean
            'Get common align
            For Each oWebElem As ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
                If oWebElem.PositionType <> CssEnum.PositionMode.relative Then Return False
                'x
                If _RelHAlign Is Nothing Then
                    _RelHAlign = oWebElem.TemplateLine.HAlign
                ElseIf _RelHAlign <> oWebElem.TemplateLine.HAlign Then
                    HDif = True
                End If
                'y
                If _RelVAlign Is Nothing Then
                    _RelVAlign = oWebElem.TemplateLine.VAlign
                ElseIf _RelVAlign <> oWebElem.TemplateLine.VAlign Then
                    VDif = True
                End If
            Next
            'reset different
            If HDif Then _RelHAlign = Nothing
            If VDif Then _RelVAlign = Nothing

            Return True
        End Function
        Private Shared Function IsAbsolute() As Boolean
            ' Needs at least two elements, all absolutely positioned; the first element in any
            ' other mode ends the test.
            If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count < 2 Then Return False
            For Each oWebElem As ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
                If oWebElem.PositionType <> CssEnum.PositionMode.absolute Then Return False
            Next
            Return True
        End Function


        ''' <summary>
        ''' Shows the line group in place of the free group and shows the common alignment, so it
        ''' depends on IsRelative having just filled _RelHAlign and _RelVAlign.
        ''' </summary>
        Private Shared Sub ActivateRelative()
            _RPGSelectionAlignLine.Visible = True
            _RPGSelectionAlign.Visible = False

            UpdateCheckRelativeH(_RelHAlign)
            UpdateCheckRelativeV(_RelVAlign)
        End Sub
        ''' <summary>
        ''' At most one horizontal line button ends up down. Comparing a Nothing nullable with =
        ''' gives Nothing, which If treats as False, so a Nothing value falls to the Else branch and
        ''' releases all three.
        ''' </summary>
        Private Shared Sub UpdateCheckRelativeH(ByVal value As EnuHAlign?)
            If value = EnuHAlign.OEHAlignC Then
                _BBISelectionAlignLineCenter.Down = True
                _BBISelectionAlignLineLeft.Down = False
                _BBISelectionAlignLineRight.Down = False
            ElseIf value = EnuHAlign.OEHAlignL Then
                _BBISelectionAlignLineCenter.Down = False
                _BBISelectionAlignLineLeft.Down = True
                _BBISelectionAlignLineRight.Down = False
            ElseIf value = EnuHAlign.OEHAlignR Then
                _BBISelectionAlignLineCenter.Down = False
                _BBISelectionAlignLineLeft.Down = False
                _BBISelectionAlignLineRight.Down = True
            Else
                _BBISelectionAlignLineCenter.Down = False
                _BBISelectionAlignLineLeft.Down = False
                _BBISelectionAlignLineRight.Down = False
            End If
        End Sub
        ''' <summary>
        ''' Same rule for the vertical buttons: bottom, middle or top is down alone, and Nothing
        ''' releases all three.
        ''' </summary>
        Private Shared Sub UpdateCheckRelativeV(ByVal value As EnuVAlign?)
            If value = EnuVAlign.OEVAlignB Then
                _BBISelectionAlignLineBottom.Down = True
                _BBISelectionAlignLineMiddle.Down = False
                _BBISelectionAlignLineTop.Down = False
            ElseIf value = EnuVAlign.OEVAlignM Then
                _BBISelectionAlignLineBottom.Down = False
                _BBISelectionAlignLineMiddle.Down = True
                _BBISelectionAlignLineTop.Down = False
            ElseIf value = EnuVAlign.OEVAlignT Then
                _BBISelectionAlignLineBottom.Down = False
                _BBISelectionAlignLineMiddle.Down = False
                _BBISelectionAlignLineTop.Down = True
            Else
                _BBISelectionAlignLineBottom.Down = False
                _BBISelectionAlignLineMiddle.Down = False
                _BBISelectionAlignLineTop.Down = False
            End If
        End Sub
        ''' <summary>
        ''' The free group keeps no down state here, so only the visibility of the two groups
        ''' changes.
        ''' </summary>
        Private Shared Sub ActivateAbsolute()
            _RPGSelectionAlignLine.Visible = False
            _RPGSelectionAlign.Visible = True
        End Sub


        ''' <summary>
        ''' Horizontal line buttons send first argument 1, with left "0", center "1" and right "2".
        ''' The down state is then set straight from the clicked button, without rereading the
        ''' selection.
        ''' </summary>
        Private Shared Sub BBISelectionAlignLineLeft_ItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.AlignRelative(1, "0")
            UpdateCheckRelativeH(EnuHAlign.OEHAlignL)
        End Sub
        Private Shared Sub BBISelectionAlignLineCenter_ItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.AlignRelative(1, "1")
            UpdateCheckRelativeH(EnuHAlign.OEHAlignC)
        End Sub
        Private Shared Sub BBISelectionAlignLineRight_ItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.AlignRelative(1, "2")
            UpdateCheckRelativeH(EnuHAlign.OEHAlignR)
        End Sub

        ''' <summary>
        ''' Vertical line buttons send first argument 2 with top "1", middle "2" and bottom "0".
        ''' This order differs from the horizontal one, so the strings cannot be derived from button
        ''' position.
        ''' </summary>
        Private Shared Sub BBISelectionAlignLineTop_ItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.AlignRelative(2, "1")
            UpdateCheckRelativeV(EnuVAlign.OEVAlignT)
        End Sub
        Private Shared Sub BBISelectionAlignLineMiddle_ItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.AlignRelative(2, "2")
            UpdateCheckRelativeV(EnuVAlign.OEVAlignM)
        End Sub
        Private Shared Sub BBISelectionAlignLineBottom_ItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.AlignRelative(2, "0")
            UpdateCheckRelativeV(EnuVAlign.OEVAlignB)
        End Sub


        ''' <summary>
        ''' Each free alignment handler calls one editor method with no arguments and leaves every
        ''' button's down state alone.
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
        ''' <summary>
        ''' The RepartirL button calls AlignLeftSpace and the RepartirH button calls AlignTopSpace;
        ''' BindEvents sets these pairings through the handlers it attaches.
        ''' </summary>
        Private Shared Sub BBISelectionAlignRepartirL_ItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.AlignLeftSpace()
        End Sub
        Private Shared Sub BBISelectionAlignRepartirH_ItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.AlignTopSpace()
        End Sub
    End Class
End Namespace
