' Adds a ribbon bar button group field to the main form's partial class.
Imports System.Data.OleDb
Imports System.Data.SQLite
Imports zenleTro.Classes
Imports zenleTro.Classes.CEtablissement
Imports zenleTro.Classes.CProject
Imports CefSharp
Imports CefSharp.WinForms
Imports System.Threading.Thread
Imports System.Web
Namespace Forms
Partial Friend NotInheritable Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' WithEvents lets this class's methods hook its events through Handles clauses.
    ''' </summary>
    Private WithEvents BarButtonGroup4 As DevExpress.XtraBars.BarButtonGroup
End Class
End Namespace
