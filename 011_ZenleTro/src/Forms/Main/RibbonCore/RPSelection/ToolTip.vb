' Attaches a tooltip to each clipboard, element, z-index and alignment ribbon button of the
' selection page. Every call passes a button with a pair of consecutive tooltip resource strings,
' used as the tooltip's two texts. The routine holds no state and only needs the buttons to exist
' when it runs.
Imports Devexpress.XtraBars


Namespace Forms.Main.RibbonCore.RPSelection

Friend NotInheritable Class ToolTip

    Friend Shared Sub Init()
        ' CLIPBOARD
        Tools.Frm.CreateToolTip(FrmMain.BBIElementClipboardCopy, My.Resources.Text.CoreToolTip._025, My.Resources.Text.CoreToolTip._026)
        Tools.Frm.CreateToolTip(FrmMain.BBIElementClipboardCut, My.Resources.Text.CoreToolTip._027, My.Resources.Text.CoreToolTip._028)
        Tools.Frm.CreateToolTip(FrmMain.BBIElementClipboardPaste, My.Resources.Text.CoreToolTip._029, My.Resources.Text.CoreToolTip._030)
        ' The page-level paste button reuses the exact strings of the element paste button.
        Tools.Frm.CreateToolTip(FrmMain.BBIPageClipboardPaste, My.Resources.Text.CoreToolTip._029, My.Resources.Text.CoreToolTip._030)

        'ELEMENT
        Tools.Frm.CreateToolTip(FrmMain.BBISelectionElementLock, My.Resources.Text.CoreToolTip._119, My.Resources.Text.CoreToolTip._120)
        Tools.Frm.CreateToolTip(FrmMain.BBISelectionElementDuplicate, My.Resources.Text.CoreToolTip._121, My.Resources.Text.CoreToolTip._122)
        Tools.Frm.CreateToolTip(FrmMain.BBISelectionElementDelete, My.Resources.Text.CoreToolTip._123, My.Resources.Text.CoreToolTip._124)

        'INDEX-Z
        Tools.Frm.CreateToolTip(FrmMain.BBISelectionSupFirst, My.Resources.Text.CoreToolTip._125, My.Resources.Text.CoreToolTip._126)
        Tools.Frm.CreateToolTip(FrmMain.BBISelectionSupOver, My.Resources.Text.CoreToolTip._127, My.Resources.Text.CoreToolTip._128)
        Tools.Frm.CreateToolTip(FrmMain.BBISelectionSupUnder, My.Resources.Text.CoreToolTip._129, My.Resources.Text.CoreToolTip._130)
        Tools.Frm.CreateToolTip(FrmMain.BBISelectionSupLast, My.Resources.Text.CoreToolTip._131, My.Resources.Text.CoreToolTip._132)

        'ALIGNEMENT
        Tools.Frm.CreateToolTip(FrmMain.BBISelectionAlignLeft, My.Resources.Text.CoreToolTip._133, My.Resources.Text.CoreToolTip._134)
        Tools.Frm.CreateToolTip(FrmMain.BBISelectionAlignVMiddle, My.Resources.Text.CoreToolTip._135, My.Resources.Text.CoreToolTip._136)
        Tools.Frm.CreateToolTip(FrmMain.BBISelectionAlignRight, My.Resources.Text.CoreToolTip._137, My.Resources.Text.CoreToolTip._138)
        Tools.Frm.CreateToolTip(FrmMain.BBISelectionAlignTop, My.Resources.Text.CoreToolTip._139, My.Resources.Text.CoreToolTip._140)
        Tools.Frm.CreateToolTip(FrmMain.BBISelectionAlignBottom, My.Resources.Text.CoreToolTip._141, My.Resources.Text.CoreToolTip._142)
        Tools.Frm.CreateToolTip(FrmMain.BBISelectionAlignHMiddle, My.Resources.Text.CoreToolTip._143, My.Resources.Text.CoreToolTip._144)
        Tools.Frm.CreateToolTip(FrmMain.BBISelectionAlignRepartirL, My.Resources.Text.CoreToolTip._145, My.Resources.Text.CoreToolTip._146)
        Tools.Frm.CreateToolTip(FrmMain.BBISelectionAlignRepartirH, My.Resources.Text.CoreToolTip._147, My.Resources.Text.CoreToolTip._148)
    End Sub


End Class

End Namespace
