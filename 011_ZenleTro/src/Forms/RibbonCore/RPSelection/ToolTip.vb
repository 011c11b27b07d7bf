' Assigns tooltips to the selection ribbon buttons, each built from a pair of text resources
' passed to Tools.Frm.CreateToolTip. Init reads the buttons from CurrentFrmMain, so it must run
' after the main form and its ribbon items exist. It keeps no state of its own.
Namespace Forms.RibbonCore.RPSelection
Friend NotInheritable Class ToolTip

#Region "Events"
    Friend Shared Sub Init()

        '--- cmdClipBoard
        Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementClipboardCopy, My.Resources.Text.CoreToolTip._025, My.Resources.Text.CoreToolTip._026)
        ' Cut has its own pair, numbered after copy's.
        Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementClipboardCut, My.Resources.Text.CoreToolTip._027, My.Resources.Text.CoreToolTip._028)
        Tools.Frm.CreateToolTip(CurrentFrmMain.BBIElementClipboardPaste, My.Resources.Text.CoreToolTip._029, My.Resources.Text.CoreToolTip._030)
        ' The page-level paste button reuses the resource pair of the element paste button, so
        ' editing those strings changes both tooltips.
        Tools.Frm.CreateToolTip(CurrentFrmMain.BBIPageClipboardPaste, My.Resources.Text.CoreToolTip._029, My.Resources.Text.CoreToolTip._030)

        ' Lock, duplicate and delete, the buttons whose clicks RPGElement handles; each has its
        ' own pair.
        Tools.Frm.CreateToolTip(CurrentFrmMain.BBISelectionElementLock, My.Resources.Text.CoreToolTip._119, My.Resources.Text.CoreToolTip._120)
        Tools.Frm.CreateToolTip(CurrentFrmMain.BBISelectionElementDuplicate, My.Resources.Text.CoreToolTip._121, My.Resources.Text.CoreToolTip._122)
        Tools.Frm.CreateToolTip(CurrentFrmMain.BBISelectionElementDelete, My.Resources.Text.CoreToolTip._123, My.Resources.Text.CoreToolTip._124)

        ' The four stacking buttons handled by RPGZindex. The resource numbers follow the order
        ' First, Over, Under, Last.
        Tools.Frm.CreateToolTip(CurrentFrmMain.BBISelectionSupFirst, My.Resources.Text.CoreToolTip._125, My.Resources.Text.CoreToolTip._126)
        Tools.Frm.CreateToolTip(CurrentFrmMain.BBISelectionSupOver, My.Resources.Text.CoreToolTip._127, My.Resources.Text.CoreToolTip._128)
        Tools.Frm.CreateToolTip(CurrentFrmMain.BBISelectionSupUnder, My.Resources.Text.CoreToolTip._129, My.Resources.Text.CoreToolTip._130)
        Tools.Frm.CreateToolTip(CurrentFrmMain.BBISelectionSupLast, My.Resources.Text.CoreToolTip._131, My.Resources.Text.CoreToolTip._132)

        ' Six alignment buttons, each with its own resource pair from _133 to _144.
        Tools.Frm.CreateToolTip(CurrentFrmMain.BBISelectionAlignLeft, My.Resources.Text.CoreToolTip._133, My.Resources.Text.CoreToolTip._134)
        Tools.Frm.CreateToolTip(CurrentFrmMain.BBISelectionAlignVMiddle, My.Resources.Text.CoreToolTip._135, My.Resources.Text.CoreToolTip._136)
        Tools.Frm.CreateToolTip(CurrentFrmMain.BBISelectionAlignRight, My.Resources.Text.CoreToolTip._137, My.Resources.Text.CoreToolTip._138)
        Tools.Frm.CreateToolTip(CurrentFrmMain.BBISelectionAlignTop, My.Resources.Text.CoreToolTip._139, My.Resources.Text.CoreToolTip._140)
        Tools.Frm.CreateToolTip(CurrentFrmMain.BBISelectionAlignBottom, My.Resources.Text.CoreToolTip._141, My.Resources.Text.CoreToolTip._142)
        Tools.Frm.CreateToolTip(CurrentFrmMain.BBISelectionAlignHMiddle, My.Resources.Text.CoreToolTip._143, My.Resources.Text.CoreToolTip._144)

        ' The two distribution buttons each have their own pair, continuing the numbering after
        ' the alignment buttons.
        Tools.Frm.CreateToolTip(CurrentFrmMain.BBISelectionAlignRepartirL, My.Resources.Text.CoreToolTip._145, My.Resources.Text.CoreToolTip._146)
        Tools.Frm.CreateToolTip(CurrentFrmMain.BBISelectionAlignRepartirH, My.Resources.Text.CoreToolTip._147, My.Resources.Text.CoreToolTip._148)

        ' The line-alignment buttons reuse the first resource of an alignment button above, such
        ' as _133 for both left buttons, and pair it with their own second resource. Changing a
        ' shared resource affects both buttons.
        Tools.Frm.CreateToolTip(CurrentFrmMain.BBISelectionAlignLineLeft, My.Resources.Text.CoreToolTip._133, My.Resources.Text.CoreToolTip._170)
        ' LineCenter takes _143, the first resource of AlignHMiddle, while LineMiddle below takes
        ' _135 from AlignVMiddle.
        Tools.Frm.CreateToolTip(CurrentFrmMain.BBISelectionAlignLineCenter, My.Resources.Text.CoreToolTip._143, My.Resources.Text.CoreToolTip._171)
        Tools.Frm.CreateToolTip(CurrentFrmMain.BBISelectionAlignLineRight, My.Resources.Text.CoreToolTip._137, My.Resources.Text.CoreToolTip._172)
        Tools.Frm.CreateToolTip(CurrentFrmMain.BBISelectionAlignLineTop, My.Resources.Text.CoreToolTip._139, My.Resources.Text.CoreToolTip._173)
        Tools.Frm.CreateToolTip(CurrentFrmMain.BBISelectionAlignLineBottom, My.Resources.Text.CoreToolTip._141, My.Resources.Text.CoreToolTip._174)
        Tools.Frm.CreateToolTip(CurrentFrmMain.BBISelectionAlignLineMiddle, My.Resources.Text.CoreToolTip._135, My.Resources.Text.CoreToolTip._175)

    End Sub
#End Region

End Class
End Namespace
