' Enables the element clipboard buttons to match the current selection and forwards copy, cut and
' paste clicks to the page editor. A copy enables the paste buttons on both the element and page
' ribbons.
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Namespace Forms.RibbonCore.RPSelection
Public NotInheritable Class RPGClipboard

   Friend Shared Sub BindEvents()

      AddHandler BaseForm.CurrentFrmMain.BBIElementClipboardCopy.ItemClick, AddressOf BBIElementClipboardCopy_ItemClick
      AddHandler BaseForm.CurrentFrmMain.BBIElementClipboardPaste.ItemClick, AddressOf BBIElementClipboardPaste_ItemClick
      AddHandler BaseForm.CurrentFrmMain.BBIElementClipboardCut.ItemClick, AddressOf BBIElementClipboardCut_ItemClick

   End Sub

   Friend Shared Sub Init()

   End Sub

   ''' <summary>
   ''' Ajuste le ribbon aux éléments sélectionnés
   ''' </summary>
   ''' <remarks></remarks>
   Friend Shared Sub StartSelect()

      ActivateUI()

   End Sub

   Private Shared Function ActivateUI() As Boolean

      ' Only the first selected element is read, so StartSelect expects a non-empty selection. An
      ' XBody first element disables copy and cut.
      If BaseForm.CurrentFrmPageEdit.Selected.Elements.Item(0).IsXBody Then

         'Gestion des actions disponibles
         BaseForm.CurrentFrmMain.BBIElementClipboardCopy.Enabled = False
         BaseForm.CurrentFrmMain.BBIElementClipboardCut.Enabled = False

      Else

         'Gestion des actions disponibles
         BaseForm.CurrentFrmMain.BBIElementClipboardCopy.Enabled = True

         ' A locked selection can still be copied but cannot be cut.
         If BaseForm.CurrentFrmPageEdit.Selected.Locked = True Then

            BaseForm.CurrentFrmMain.BBIElementClipboardCut.Enabled = False

         Else

            BaseForm.CurrentFrmMain.BBIElementClipboardCut.Enabled = True

         End If

      End If

      ' The result is always True, and StartSelect ignores it.
      Return True

   End Function

   Friend Shared Sub BBIElementClipboardCopy_ItemClick(sender As Object, e As ItemClickEventArgs)

      BaseForm.CurrentFrmPageEdit.ClipboardCopy()

      'Collage possible
      BaseForm.CurrentFrmMain.BBIElementClipboardPaste.Enabled = True
      BaseForm.CurrentFrmMain.BBIPageClipboardPaste.Enabled = True

   End Sub

   Friend Shared Sub BBIElementClipboardPaste_ItemClick(sender As Object, e As ItemClickEventArgs)

      ' Paste passes -1 for both arguments to ClipboardPaste.
      BaseForm.CurrentFrmPageEdit.ClipboardPaste(-1, -1)

   End Sub

   Friend Shared Sub BBIElementClipboardCut_ItemClick(sender As Object, e As ItemClickEventArgs)

      BaseForm.CurrentFrmPageEdit.ClipboardCut()

   End Sub

End Class
End Namespace
