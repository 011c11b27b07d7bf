' Defines part of the main ribbon window: the constructor builds the designer-generated controls,
' and disposal releases the designer's component container before the base RibbonForm tears itself
' down.
Imports zenleTro.Common.Event.EventArgs
Imports zenleTro.Common.Interface
Imports zenleTro.Forms.Dialogs
Imports zenleTro.Forms.Groups
Imports zenleTro.GUI
Imports zenleTro.Utilities.iGraph
Imports zenleTro.Forms.Groups.Ribbon.Infobar
Imports zenleTro.Utilities.Crypt
Imports zenleTro.Utilities.Loading
Imports zenleTro.Utilities.Saving
Imports zenleTro.Utilities.Serialisation
Imports zenleTro.Utilities.WebService
Imports zenleTro.Utilities
Imports zenleTro.Utilities.WorkWithHTML
Imports zenleTro.Utilities.SQLite
Imports zenleTro.Utilities.Win32
Imports zenleTro.Common.Classes
Imports zenleTro.GUI.Warning
Imports zenleTro.Utilities.Messages
Imports DevExpress.XtraBars
Imports zenleTro.Utilities.MultiLanguage
Imports zenleTro.Utilities.STAThread
Imports zenleTro.Utilities.WorkWithData
Imports zenleTro.Utilities.WorkWithText

Namespace Forms.Main
Partial Friend NotInheritable Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' InitializeComponent creates and wires the form's controls, so any code added here that
    ''' touches controls must come after it.
    ''' </summary>
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on explicit disposal, not during finalization, and the
        ' Nothing check covers a form whose container was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in both cases so the RibbonForm also releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Erforderlich für den Windows Form-Designer

    Private _OldElementRP As DevExpress.XtraBars.Ribbon.RibbonPage = RPStyles

End Class
End Namespace
