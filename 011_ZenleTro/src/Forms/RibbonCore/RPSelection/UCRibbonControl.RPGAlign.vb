' Keeps the selection alignment ribbon groups in step with the elements selected in the page
' editor, and passes alignment button clicks on to the editor's ToJS object. StartSelect picks the
' mode. Two or more absolutely positioned elements show the absolute group. Otherwise IsRelative
' checks the selection and fills the shared _RelHAlign and _RelVAlign, which ActivateRelative then
' turns into pressed line buttons. The shared fields capture the main form's ribbon items when the
' class is first used, so CurrentFrmMain must exist by then. Relative-line clicks both send the
' alignment and update the pressed button; absolute clicks only forward the command.
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.StylesManager
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon

Namespace Forms.RibbonCore.RPSelection
Public NotInheritable Class RPGAlign

   ''' <summary>
   ''' Common horizontal alignment of a relative selection, set by IsRelative. It is Nothing when
   ''' the elements disagree, which releases all three horizontal line buttons.
   ''' </summary>
   Private Shared _RelHAlign As WebElement.Common.TemplateLine.EnuHAlign?
   Private Shared _RelVAlign As WebElement.Common.TemplateLine.EnuVAlign?

   ''' <summary>
   ''' Shared fields are filled from CurrentFrmMain when the class is first used, so they keep
   ''' pointing at that form's ribbon items for the life of the type.
   ''' </summary>
   Private Shared _RPGSelectionAlign As RibbonPageGroup = BaseForm.CurrentFrmMain.RPGSelectionAlign
   Private Shared _BBISelectionAlignBottom As BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignBottom
   Private Shared _BBISelectionAlignHMiddle As BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignHMiddle
   Private Shared _BBISelectionAlignLeft As BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignLeft
   Private Shared _BBISelectionAlignRepartirH As BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignRepartirH
   Private Shared _BBISelectionAlignRepartirL As BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignRepartirL
   Private Shared _BBISelectionAlignRight As BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignRight
   Private Shared _BBISelectionAlignTop As BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignTop
   Private Shared _BBISelectionAlignVMiddle As BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignVMiddle

   Private Shared _RPGSelectionAlignLine As RibbonPageGroup = BaseForm.CurrentFrmMain.RPGSelectionAlignLine
   Private Shared _BBISelectionAlignLineLeft As BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignLineLeft
   Private Shared _BBISelectionAlignLineCenter As BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignLineCenter
   Private Shared _BBISelectionAlignLineRight As BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignLineRight
   Private Shared _BBISelectionAlignLineTop As BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignLineTop
   Private Shared _BBISelectionAlignLineMiddle As BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignLineMiddle
   Private Shared _BBISelectionAlignLineBottom As BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionAlignLineBottom

   ''' <summary>
   ''' Each call adds another set of handlers, so call it once; otherwise a click runs its action
   ''' several times.
   ''' </summary>
   Friend Shared Sub BindEvents()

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

   ''' <summary>
   ''' Ajusta le ribbon aux param sélectionnés 
   ''' </summary>
   ''' <remarks></remarks>
   Friend Shared Sub StartSelect()

      ' An empty selection hides both alignment groups, as does a selection that is neither
      ' absolute nor relative.
      If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count > 0 Then

         ' Absolute is tested first, so a selection meeting both tests shows the absolute group. A
         ' single element never counts as absolute and is left to IsRelative.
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
   ''' Returns whether the selection counts as relative and, as a side effect, stores the common
   ''' alignments that ActivateRelative reads, so it must run before ActivateRelative.
   ''' </summary>
   Private Shared Function IsRelative() As Boolean

      Dim diffHAlign As Boolean   ' Indicateur de différence d'alignement des éléments de la sélection : false = toutes les objets on le même alignement
      Dim diffVAlign As Boolean

      ' Reset first so that a value from an earlier selection cannot carry over into this one.
      _RelHAlign = Nothing
      _RelVAlign = Nothing

      For Each webElt As WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements

         'Vérifie si tous les éléments ont le positionnement relatif
         If webElt.PositionType Then Return False

         'Détermination de l'alignement Horizontal relatif
         If Not _RelHAlign.HasValue Then
            ' The first element seeds the value and later elements can only raise the difference
            ' flag; for example, HAlign values L, L, C set diffHAlign on the third element.
            _RelHAlign = webElt.TemplateLine.HAlign
         ElseIf _RelHAlign <> webElt.TemplateLine.HAlign Then
            diffHAlign = True
         End If

         'Détermination de l'alignement Vertical relatif
         If Not _RelVAlign.HasValue Then
            _RelVAlign = webElt.TemplateLine.VAlign
         ElseIf _RelVAlign <> webElt.TemplateLine.VAlign Then
            diffVAlign = True
         End If

      Next

      ' Disagreement clears the stored value: with L, L, C the horizontal value becomes Nothing
      ' and no horizontal line button is shown pressed.
      If diffHAlign Then _RelHAlign = Nothing
      If diffVAlign Then _RelVAlign = Nothing

      Return True

   End Function

   Private Shared Function IsAbsolute() As Boolean

      ' Fewer than two elements never count as absolute, and one element with any other position
      ' mode ends the test with False.
      If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count < 2 Then Return False

      For Each webElt As WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements

         If Not webElt.PositionType = StylesManager.CssItems.CssEnum.PositionMode.absolute Then Return False

      Next

      Return True

   End Function

#Region "Relative"

   Private Shared Sub ActivateRelative()

      '---------------------------------
      ' Positionnement Relatif 
      '---------------------------------

      _RPGSelectionAlignLine.Visible = True
      ' Only one of the two alignment groups is visible at a time.
      _RPGSelectionAlign.Visible = False

      'Valeur de l'alignement horizontal
      UpdateCheckRelativeH(_RelHAlign)

      'Valeur de l'alignement vertical
      UpdateCheckRelativeV(_RelVAlign)

   End Sub

   ''' <summary>
   ''' Presses the button that matches value and releases the other two. Nothing, or any other
   ''' value, falls to Case Else and releases all three.
   ''' </summary>
   Private Shared Sub UpdateCheckRelativeH(value As WebElement.Common.TemplateLine.EnuHAlign?)

      Select Case value
         Case WebElement.Common.TemplateLine.EnuHAlign.OEHAlignC
            _BBISelectionAlignLineCenter.Down = True
            _BBISelectionAlignLineLeft.Down = False
            _BBISelectionAlignLineRight.Down = False
         Case WebElement.Common.TemplateLine.EnuHAlign.OEHAlignL
            _BBISelectionAlignLineCenter.Down = False
            _BBISelectionAlignLineLeft.Down = True
            _BBISelectionAlignLineRight.Down = False
         Case WebElement.Common.TemplateLine.EnuHAlign.OEHAlignR
            _BBISelectionAlignLineCenter.Down = False
            _BBISelectionAlignLineLeft.Down = False
            _BBISelectionAlignLineRight.Down = True
         Case Else
            _BBISelectionAlignLineCenter.Down = False
            _BBISelectionAlignLineLeft.Down = False
            _BBISelectionAlignLineRight.Down = False
      End Select

   End Sub

   ''' <summary>
   ''' Same scheme for the vertical buttons: B, M or T presses one button, and anything else,
   ''' including Nothing, releases bottom, middle and top.
   ''' </summary>
   Private Shared Sub UpdateCheckRelativeV(value As WebElement.Common.TemplateLine.EnuVAlign?)

      Select Case value
         Case WebElement.Common.TemplateLine.EnuVAlign.OEVAlignB
            _BBISelectionAlignLineBottom.Down = True
            _BBISelectionAlignLineMiddle.Down = False
            _BBISelectionAlignLineTop.Down = False
         Case WebElement.Common.TemplateLine.EnuVAlign.OEVAlignM
            _BBISelectionAlignLineBottom.Down = False
            _BBISelectionAlignLineMiddle.Down = True
            _BBISelectionAlignLineTop.Down = False
         Case WebElement.Common.TemplateLine.EnuVAlign.OEVAlignT
            _BBISelectionAlignLineBottom.Down = False
            _BBISelectionAlignLineMiddle.Down = False
            _BBISelectionAlignLineTop.Down = True
         Case Else
            _BBISelectionAlignLineBottom.Down = False
            _BBISelectionAlignLineMiddle.Down = False
            _BBISelectionAlignLineTop.Down = False
      End Select

   End Sub

#End Region

#Region "Absolute"

   ''' <summary>
   ''' The absolute group has no pressed state to restore; this only swaps which group is visible.
   ''' </summary>
   Private Shared Sub ActivateAbsolute()

      '---------------------------------
      ' Positionnement absolu 
      '---------------------------------

      _RPGSelectionAlignLine.Visible = False
      _RPGSelectionAlign.Visible = True

   End Sub

#End Region

   ' -----------
   ' Events
   ' -----------

#Region "Positionnement relatif"

   ' -----------
   ' Alignement 
   ' -----------

   Private Shared Sub BBISelectionAlignLineLeft_ItemClick(sender As Object, e As System.EventArgs)

      ' Horizontal line buttons call AlignRelative with 1 and vertical ones with 2. The ribbon
      ' state is set from the clicked button rather than re-read from the elements.
      BaseForm.CurrentFrmPageEdit.ToJS.AlignRelative(1, "0")
      UpdateCheckRelativeH(WebElement.Common.TemplateLine.EnuHAlign.OEHAlignL)

   End Sub

   Private Shared Sub BBISelectionAlignLineCenter_ItemClick(sender As Object, e As System.EventArgs)

      BaseForm.CurrentFrmPageEdit.ToJS.AlignRelative(1, "1")
      UpdateCheckRelativeH(WebElement.Common.TemplateLine.EnuHAlign.OEHAlignC)

   End Sub

   Private Shared Sub BBISelectionAlignLineRight_ItemClick(sender As Object, e As System.EventArgs)

      BaseForm.CurrentFrmPageEdit.ToJS.AlignRelative(1, "2")
      UpdateCheckRelativeH(WebElement.Common.TemplateLine.EnuHAlign.OEHAlignR)

   End Sub

   Private Shared Sub BBISelectionAlignLineTop_ItemClick(sender As Object, e As System.EventArgs)

      ' Vertical codes are 1 for top, 2 for middle and 0 for bottom, unlike the horizontal order
      ' of left 0, center 1, right 2.
      BaseForm.CurrentFrmPageEdit.ToJS.AlignRelative(2, "1")
      UpdateCheckRelativeV(WebElement.Common.TemplateLine.EnuVAlign.OEVAlignT)

   End Sub

   Private Shared Sub BBISelectionAlignLineMiddle_ItemClick(sender As Object, e As System.EventArgs)

      BaseForm.CurrentFrmPageEdit.ToJS.AlignRelative(2, "2")
      UpdateCheckRelativeV(WebElement.Common.TemplateLine.EnuVAlign.OEVAlignM)

   End Sub

   Private Shared Sub BBISelectionAlignLineBottom_ItemClick(sender As Object, e As System.EventArgs)

      BaseForm.CurrentFrmPageEdit.ToJS.AlignRelative(2, "0")
      UpdateCheckRelativeV(WebElement.Common.TemplateLine.EnuVAlign.OEVAlignB)

   End Sub

#End Region

#Region "Positionnement absolu"

   ' -----------
   ' Alignement 
   ' -----------

   Private Shared Sub BBISelectionAlignLeft_ItemClick(sender As Object, e As System.EventArgs)

      ' Absolute alignment buttons keep no ribbon state of their own; each one only forwards its
      ' command to ToJS for the current selection.
      BaseForm.CurrentFrmPageEdit.ToJS.AlignLeft()

   End Sub

   Private Shared Sub BBISelectionAlignVMiddle_ItemClick(sender As Object, e As System.EventArgs)

      BaseForm.CurrentFrmPageEdit.ToJS.AlignVMiddle()

   End Sub

   Private Shared Sub BBISelectionAlignRight_ItemClick(sender As Object, e As System.EventArgs)

      BaseForm.CurrentFrmPageEdit.ToJS.AlignRight()

   End Sub

   Private Shared Sub BBISelectionAlignTop_ItemClick(sender As Object, e As System.EventArgs)

      BaseForm.CurrentFrmPageEdit.ToJS.AlignTop()

   End Sub

   Private Shared Sub BBISelectionAlignBottom_ItemClick(sender As Object, e As System.EventArgs)

      BaseForm.CurrentFrmPageEdit.ToJS.AlignBottom()

   End Sub

   Private Shared Sub BBISelectionAlignHMiddle_ItemClick(sender As Object, e As System.EventArgs)

      BaseForm.CurrentFrmPageEdit.ToJS.AlignHMiddle()

   End Sub

   Private Shared Sub BBISelectionAlignRepartirL_ItemClick(sender As Object, e As System.EventArgs)

      ' Of the two spreading buttons, RepartirL maps to AlignLeftSpace and RepartirH maps to
      ' AlignTopSpace.
      BaseForm.CurrentFrmPageEdit.ToJS.AlignLeftSpace()

   End Sub

   Private Shared Sub BBISelectionAlignRepartirH_ItemClick(sender As Object, e As System.EventArgs)

      BaseForm.CurrentFrmPageEdit.ToJS.AlignTopSpace()

   End Sub

#End Region

End Class
End Namespace
