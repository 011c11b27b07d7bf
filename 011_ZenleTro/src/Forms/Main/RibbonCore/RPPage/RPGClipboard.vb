Namespace Forms.Main.RibbonCore.RPPage
Public NotInheritable Class RPGClipboard

    Friend Shared Sub BindEvents()
        AddHandler CurrentFrmMain.BBIPageClipboardPaste.ItemClick, AddressOf BBIPageClipboardPaste_ItemClick
    End Sub

    Friend Shared Sub Init()
    End Sub

    Friend Shared Sub StartSelect()
        ' The clipboard group is shown only in the WYSIWYG editor.
        If CurrentFrmPageEdit.EditorType = FrmPageEdit.EnuEditorType.WYSIWYG Then
            CurrentFrmMain.RPGPageClipboard.Visible = True
        Else
            CurrentFrmMain.RPGPageClipboard.Visible = False
            Return
        End If
    End Sub

    Friend Shared Sub BBIPageClipboardPaste_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim Xb, Yb As Integer
        ' A Point compared to Nothing means (0,0), so a right-click at the origin counts as no
        ' position. The position is used only at 100% zoom; otherwise the paste receives -1, -1.
        If Not FrmPageEdit.LastPopupCoords = Nothing _
        AndAlso CurrentFrmPageEdit.ZoomValue = 100 Then
            Xb = FrmPageEdit.LastPopupCoords.X
            Yb = FrmPageEdit.LastPopupCoords.Y

            'On récupère le body étendu
            Dim BodyExtended As String = CurrentFrmPageEdit.ToJS.ExecGetJs("WEEdFromVB.GetXBodyCoords()", 10)
            If BodyExtended Is Nothing Then Return

            'On remplace la virgule et le point par le séparateur décimal de la culture courante pour pouvoir lire les nombres
            'Exemple : 9236,22 ou 9236.22 ---> 9236 et 22 séparés par le séparateur décimal courant
            Dim DecimalSeparator As String = (0.5).ToString()(1)
            BodyExtended = BodyExtended.Replace(",", DecimalSeparator).Replace(".", DecimalSeparator)

            'On split le oCurrentDoc.body obtenu par un ";"
            Dim BodyArray As String() = BodyExtended.Split(New [Char]() {";"c})
            'BodyArray(0) correspond au X du body relativement au edoc, et BodyArray(1) au Y du body relativement au edoc
            Dim XToolsToDocument As Integer = CInt(Math.Floor(Double.Parse(BodyArray(0)) - Double.Parse(BodyArray(2))))
            Dim YToolsToDocument As Integer = CInt(Math.Floor(Double.Parse(BodyArray(1)) - Double.Parse(BodyArray(3))))

            'ce qui change de la translation de la page est le positionnnement relatif, ie le body.Left et .Top
            '(uniquement si la release est un body existant, setté à position relative) il faut donc les récupérer 

            Dim ZValue As Double = 1
            'il faut corriger les coordonnées du hover par rapport à celles du body dans le edoc
            Xb = CInt(Math.Floor(Xb / ZValue - XToolsToDocument))
            ' With those offsets, a right-click at (150, 90) becomes (50, 20). ZValue of 1 leaves
            ' the division neutral.
            Yb = CInt(Math.Floor(Yb / ZValue - YToolsToDocument))

            ' A point left of or above the body falls back to -1, -1.
            If Xb >= 0 AndAlso Yb >= 0 Then
                CurrentFrmPageEdit.ClipboardPaste(Xb, Yb)
                Return
            End If

        End If
        CurrentFrmPageEdit.ClipboardPaste(-1, -1)

    End Sub
End Class
End Namespace
