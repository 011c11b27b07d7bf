' Part of the main ribbon form: designer-declared ribbon buttons and a page group for project
' navigation, plus a stored window size and Windows system-command message codes.
Namespace Forms.Main
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend NotInheritable Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'Requise par le Concepteur Windows Form

    Friend WithEvents BBIElementFontClear As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIDonation As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RPGProjectNav As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBIProjetNavBack As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIProjetNavNext As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIProjetNavRefresh As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemTextEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit

    ''' <summary>
    ''' Window size in the normal state, kept for use elsewhere in the form.
    ''' </summary>
    Private _NormalSize As System.Drawing.Size

    ''' <summary>
    ''' Windows message sent for window-menu and caption-button commands.
    ''' </summary>
    Private Const WM_SYSCOMMAND As Integer = &H112

    Private Const SC_CLOSE As Integer = &HF060 ' X
    Private Const SC_MINIMIZE As Integer = &HF020 ' _
    Private Const SC_MAXIMIZE As Integer = &HF030 ' □

    ''' <summary>
    ''' Same value as the standard Windows restore command.
    ''' </summary>
    Private Const SC_NORMAL As Integer = &HF120 ' les deux flèches...

End Class
End Namespace
