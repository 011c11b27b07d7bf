' Wires the page paste button to the active editor's ClipboardPaste; StartSelect has nothing to
' update here.
Namespace Forms.Main.RibbonCore.RPPage

    Public NotInheritable Class RPGClipboard
        Friend Shared Sub BindEvents()
            AddHandler FrmMain.BBIPageClipboardPaste.ItemClick, AddressOf BBIPageClipboardPaste_ItemClick
        End Sub
        Friend Shared Sub Init()
        End Sub

        Friend Shared Sub StartSelect()

        End Sub

        Friend Shared Sub BBIPageClipboardPaste_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' BaseForm.CurrentFrmPageEdit must be set when this runs.
            BaseForm.CurrentFrmPageEdit.ClipboardPaste()
        End Sub

    End Class

End Namespace
