' Drives the two centering check buttons of the selection ribbon. StartSelect shows their group
' and sets their checked state from each selected element's AutoCenter, and clicking either button
' runs Save for that axis. Each button's Tag, set in Init, names its axis, so Init must run before
' any click reaches Save. Save takes snapshots before and after, updates AutoCenter on each
' element and refreshes each element in the page.
Imports zenleTro.Tools
Imports zenleTro.WebElement
Imports zenleTro.WebElement.StylesManager
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon

Namespace Forms.RibbonCore.RPSelection
Public Class RPGCenter

   Private Shared _BCISelectionCenterH As BarCheckItem = BaseForm.CurrentFrmMain.BCISelectionCenterH
   Private Shared _BCISelectionCenterV As BarCheckItem = BaseForm.CurrentFrmMain.BCISelectionCenterV
   Private Shared _RPGSelectionCenter As RibbonPageGroup = BaseForm.CurrentFrmMain.RPGSelectionCenter

   Friend Shared Sub BindEvents()

      AddHandler _BCISelectionCenterH.ItemClick, AddressOf BBISelectionCenter_ItemClick
      AddHandler _BCISelectionCenterV.ItemClick, AddressOf BBISelectionCenter_ItemClick

   End Sub

   Friend Shared Sub Init()

      ' Tag sur chaque bouton contient l'axe de centrage utilisé par la méthode Save
      _BCISelectionCenterH.Tag = "H"
      _BCISelectionCenterV.Tag = "V"

   End Sub

   ''' <summary>
   ''' Ajuste le ribbon aux éléments sélectionnés
   ''' </summary>
   ''' <remarks></remarks>
   Friend Shared Sub StartSelect()

      ' Elements with disabled styles cannot be centered, so the group is hidden and both buttons
      ' are disabled.
      If BaseForm.CurrentFrmPageEdit.Selected.DisabledStyles Then

         'Gestion des actions disponibles
         _BCISelectionCenterV.Enabled = False
         _BCISelectionCenterH.Enabled = False

         _RPGSelectionCenter.Visible = False

         Exit Sub

      End If

      ' Per axis, the value is 0 before any element is seen, 1 once an element is found not
      ' centered on that axis, and 2 while every element so far is centered.
      Dim autoCenterV As Short = 0
      Dim autoCenterH As Short = 0
      _BCISelectionCenterH.Checked = False
      _BCISelectionCenterV.Checked = False

      Dim i As Integer
      For Each webElt As WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements

         Dim div As StylesManager.StylesZone = webElt.StylesSkin.BaseDiv

         If i = 0 Then

            ' Only the first element's position mode is checked; a relative first element hides
            ' the group for the whole selection.
            If div(BaseForm.CurrentFrmPageEdit.MediaKey).PositionType = StylesManager.CssItems.CssEnum.PositionMode.relative Then

               'Gestion des actions disponibles
               _BCISelectionCenterH.Enabled = False
               _BCISelectionCenterV.Enabled = False
               _RPGSelectionCenter.Visible = False

               Exit Sub

            Else

               'Gestion des actions disponibles
               _BCISelectionCenterH.Enabled = True
               _BCISelectionCenterV.Enabled = True

               _RPGSelectionCenter.Visible = True

            End If

         End If

         ' Example for the horizontal axis: Horizontal then None gives 2 then 1, leaving the
         ' button unchecked. None then Horizontal stays at 1, because Horizontal alone cannot lift
         ' a 1.
         If (div.Config.AutoCenter = StylesZone.EnuCenter.Both) Or (div.Config.AutoCenter = StylesZone.EnuCenter.Horizontal And Not autoCenterH = 1) Then
            autoCenterH = 2
         Else
            autoCenterH = 1
         End If

         If (div.Config.AutoCenter = StylesZone.EnuCenter.Both) Or (div.Config.AutoCenter = StylesZone.EnuCenter.Vertical And Not autoCenterV = 1) Then
            autoCenterV = 2
         Else
            autoCenterV = 1
         End If

         i += 1

      Next

      If autoCenterH = 2 Then _BCISelectionCenterH.Checked = True
      If autoCenterV = 2 Then _BCISelectionCenterV.Checked = True

   End Sub

   ''' <summary>
   ''' Applies checkItem's checked state to every selected element: checking adds its axis to
   ''' AutoCenter, and unchecking removes that axis while keeping the other one.
   ''' </summary>
   Private Shared Sub Save(checkItem As BarCheckItem)

      Dim newAutoCenterI As StylesZone.EnuCenter
      Dim newAutoCenterU As StylesZone.EnuCenter
      Dim div As StylesZone
      Dim setAutoValue As Boolean
      Dim textQuestion As String = String.Empty
      Dim currentSize As CssItems.CssUnit
      Dim newSize As CssItems.CssUnit
      Dim posType As String = String.Empty
      Dim selectedEltsCopy As List(Of WebElement.Elements.ElementBase)

      ' newAutoCenterI is the other axis and newAutoCenterU is this button's axis; posType tells
      ' GetCurrentSize whether to measure width or height.
      Select Case checkItem.Tag
         Case "H"
            posType = "w"
            newAutoCenterI = StylesZone.EnuCenter.Vertical
            newAutoCenterU = StylesZone.EnuCenter.Horizontal
            textQuestion = My.Resources.Text.Control._0373 & vbNewLine & My.Resources.Text.Control._0375
         Case "V"
            posType = "h"
            newAutoCenterI = StylesZone.EnuCenter.Horizontal
            newAutoCenterU = StylesZone.EnuCenter.Vertical
            textQuestion = My.Resources.Text.Control._0374 & vbNewLine & My.Resources.Text.Control._0376
      End Select

      BaseForm._CurrentFrmPageEdit.AddPageSnapShootSelectedElements(Enu.EnuSnapShootType.Before, True)

      ' Works on a copy so that changes made to Selected.Elements during LiveUpdateHtmlElement
      ' cannot break the enumeration.
      selectedEltsCopy = New List(Of WebElement.Elements.ElementBase)(BaseForm.CurrentFrmPageEdit.Selected.Elements)
      For Each webElt In selectedEltsCopy

         div = webElt.StylesSkin.BaseDiv

         Select Case checkItem.Tag
            Case "H"
               currentSize = div(BaseForm.CurrentFrmPageEdit.MediaKey).R_Width
               newSize = div("DEFAULT").Width
            Case "V"
               currentSize = div(BaseForm.CurrentFrmPageEdit.MediaKey).R_Height
               newSize = div("DEFAULT").Height
            Case Else
               ' A Tag other than H or V leaves Save here, after the Before snapshot but without
               ' the After one.
               Exit Sub
         End Select

         If checkItem.Checked Then ' Check

            'Taille non définie
            If currentSize.Auto Or String.IsNullOrEmpty(currentSize.Value) Then

               If setAutoValue Then

                  newSize.Auto = False

               Else

                  'Message de demande
                  If Modules.ModMsgBox.OEMsgBox(textQuestion, Modules.ModMsgBox.MsgBoxType.Question_YesNo) = Modules.ModMsgBox.MsgBoxReturn.Yes Then

                     setAutoValue = True
                     newSize.Auto = False

                     newSize.Value = BaseForm._CurrentFrmPageEdit.ToJS.GetCurrentSize(webElt.ID, posType)
                     newSize.Unit_NoValConversion = CssItems.CssEnum.Unit.pixel

                  Else

                     ' Answering No unchecks the button, so the remaining elements go through the
                     ' unchecked branch below.
                     checkItem.Checked = False
                     Continue For

                  End If

               End If

            End If

            'Sauvegarde de l'alignement souhaité
            If div.Config.AutoCenter = newAutoCenterI Then   'Déjà positionné
               div.Config.AutoCenter = StylesZone.EnuCenter.Both
            Else
               div.Config.AutoCenter = newAutoCenterU
            End If

         Else

            'Déjà positionné
            If div.Config.AutoCenter = StylesZone.EnuCenter.Both Then
               'Mise à "Block"
               div.Config.AutoCenter = newAutoCenterI
            Else
               'Mise à "plein"
               div.Config.AutoCenter = StylesZone.EnuCenter.None
            End If

         End If

         ' Each element is refreshed in the page as soon as its AutoCenter changes.
         BaseForm._CurrentFrmPageEdit.ToJS.LiveUpdateHtmlElement(webElt)
      Next

      BaseForm._CurrentFrmPageEdit.AddPageSnapShootSelectedElements(Enu.EnuSnapShootType.After, True)

   End Sub

   ''' <summary>
   ''' Both check buttons share this handler; Save tells the axes apart by the clicked item's Tag.
   ''' </summary>
   Private Shared Sub BBISelectionCenter_ItemClick(sender As Object, e As ItemClickEventArgs)

      Save(e.Item)

   End Sub

End Class
End Namespace
