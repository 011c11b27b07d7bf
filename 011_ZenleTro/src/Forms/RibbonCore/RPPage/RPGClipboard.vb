' Shows the page clipboard ribbon group only in the WYSIWYG editor. The paste command pastes at
' the spot where the editor's context menu last opened, or else at the default position signalled
' by -1, -1.
Imports DevExpress.XtraBars
Namespace Forms.RibbonCore.RPPage
    Public NotInheritable Class RPGClipboard

        Friend Shared Sub BindEvents()
            AddHandler CurrentFrmMain.BBIPageClipboardPaste.ItemClick, AddressOf BBIPageClipboardPaste_ItemClick
        End Sub

        Friend Shared Sub Init()

        End Sub

        Friend Shared Sub StartSelect()
            If CurrentFrmPageEdit.EditorType = FrmPageEdit.EnuEditorType.WYSIWYG Then
                CurrentFrmMain.RPGPageClipboard.Visible = True
            Else
                CurrentFrmMain.RPGPageClipboard.Visible = False
            End If
        End Sub

        Friend Shared Sub BBIPageClipboardPaste_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
            If CurrentFrmPageEdit IsNot Nothing Then
                ' A recorded position is used only when zoom is exactly 100; otherwise the paste
                ' falls through to -1, -1.
                If FrmPageEdit.LastPopupCoords <> Nothing Then
                    If CurrentFrmPageEdit.ZoomValue = 100 Then
                        Dim X = FrmPageEdit.LastPopupCoords.X
                        Dim Y = FrmPageEdit.LastPopupCoords.Y
                        ' The expected reply is four numbers separated by ";"; a Nothing reply
                        ' ends the handler without pasting.
                        Dim js As String = CurrentFrmPageEdit.ToJS.ExecGetJs("WEEdFromVB.GetXBodyCoords()", 10)
                        If js IsNot Nothing Then
                            ' Convert local format (possible ".", "," ...)
                            Dim decimalSeparator As String = 0.5.ToString()(1)
                            js = js.Replace(",", decimalSeparator).Replace(".", decimalSeparator)
                            ' Compute locations
                            Dim tabRes() = js.Split(";")

                            ' Worked case: reply "120.5;80;20;10" gives L = 100 and T = 70, so a
                            ' popup at 250, 90 becomes 150, 20. Both are non-negative, so the
                            ' paste goes there, and zoomRatio 1 leaves the division without
                            ' effect.
                            Dim L As Integer = Math.Floor((Double.Parse(tabRes(0)) - Double.Parse(tabRes(2))))
                            Dim T As Integer = Math.Floor((Double.Parse(tabRes(1)) - Double.Parse(tabRes(3))))
                            Dim zoomRatio As Double = 1
                            X = Math.Floor(X / zoomRatio - L)
                            Y = Math.Floor(Y / zoomRatio - T)
                            If X >= 0 AndAlso Y >= 0 Then
                                CurrentFrmPageEdit.ClipboardPaste(X, Y)
                                Exit Sub
                            End If
                        Else
                            Exit Sub
                        End If
                    End If
                End If
                CurrentFrmPageEdit.ClipboardPaste(-1, -1)
            End If
        End Sub

    End Class
End Namespace
