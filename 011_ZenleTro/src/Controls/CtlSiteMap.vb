' Declares a tree-based user control's disposal logic, its popup-menu and toolbar items, and the
' private state its tree handling keeps. The menu and bar items are declared WithEvents, so
' handlers can bind to them through Handles clauses. The remaining fields track the selected node
' and in-place renaming, per-action permission flags, lists of invalid names and serialization
' errors, and a filter text shared by every instance.
Imports DevExpress.Skins
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports DevExpress.XtraBars
Imports HtmlAgilityPack
Imports Newtonsoft.Json

Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend NotInheritable Class CtlSiteMap
    Inherits OEXtraUserControl

    'UserControl reëmplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component container is released only on an explicit dispose (disposing is True) and
        ' only if it was ever created; finalizer-driven calls skip it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths, after the container is released, so the base control always
        ' completes its own teardown.
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each popup action is a separate BarButtonItem field, so each can have its own click handler
    ''' and be shown or hidden on its own.
    ''' </summary>
    Friend WithEvents PMSaveAll As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMRename As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMTranslateURL As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMUpload As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMClone As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMDuplicateToTemplate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMDuplicateToPage As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMSwapWithHomePage As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMClose As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMProjectClose As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMWebPageSecure As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMWebPageUnSecure As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMProperties As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMProjectProperties As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMImport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMUnBlock As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMCancelExtract As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PopupMenu As DevExpress.XtraBars.PopupMenu
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem1 As DevExpress.XtraBars.BarSubItem
    ''' <summary>
    ''' The search text is held in a bar edit item whose editor is the text-edit repository item
    ''' below, next to a cancel button.
    ''' </summary>
    Friend WithEvents BEISearchText As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents BBISearchCancel As DevExpress.XtraBars.BarButtonItem

    'détection du début de l'edition du noeud

    Dim _StartNodeEdit As Boolean
    ''' <summary>
    ''' Fixed key strings naming the kinds of top-level tree entries, kept as constants so every
    ''' comparison uses the same spelling.
    ''' </summary>
    Private Const RootIndex As Integer = 0
    Private Const _TN_sitemap As String = "SiteMap"
    Private Const _TN_garbage As String = "Garbage"
    Private Const _TN_MediaLibrary As String = "MediaLibrary"
    Private Const _TN_TemplateFolder As String = "TemplateFolder"
    Private Const _TN_DB As String = "DB"
    Private Const _TN_DB_Conn As String = "DBConn"
    Private Const _TN_Root As String = ""
    Private Const _TN_Tools As String = "Tools"
    Private Const _TN_Newsletter As String = "Newsletter"
    Private Const _TN_AppMobile As String = "AppMobile"
    Private Const _TN_MakeLogo As String = "MakeLogo"

    ''' <summary>
    ''' The selected tree node and its typed OENode counterpart are stored separately, so both must
    ''' be updated together.
    ''' </summary>
    Private _selectedNode As TreeListNode

    Private _selectedTypeNode As OENode

    ''' <summary>
    ''' Keeps the node's name from before an edit started, so a rename can be compared against it or
    ''' reverted.
    ''' </summary>
    Private _oldNodeName As String
    Private _Editing As Boolean

    ''' <summary>
    ''' A flag paired with a timestamp; the timestamp records when the editor was forced.
    ''' </summary>
    Private _ForceEditor As Boolean
    Private _EditorTime As Date


    Private _FirstLoad As Boolean

    ''' <summary>
    ''' autorisations
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly _ErreurSerial As New List(Of String)
    ''' <summary>
    ''' Independent permission flags, each one Boolean per action, so any mix of display, rename,
    ''' add/update, delete and upload rights can be held.
    ''' </summary>
    Private _DisplayRight As Boolean
    Private _RenameRight As Boolean
    Private _Add_UpdateRight As Boolean
    Private _DeleteRight As Boolean
    Private _UploadRight As Boolean

    Private _TemplateNode As TreeListNode

    Private _InvalidCharsInStructure As Boolean
    ''' <summary>
    ''' ReadOnly fixes the list reference only; its entries can still be added or cleared.
    ''' </summary>
    Private ReadOnly _InvalidNamesList As New List(Of String)

    Private __IsUpdatingNode As Boolean

    ''' <summary>
    ''' String-keyed integer scores; no instance exists until one is assigned.
    ''' </summary>
    Private _PageScores As Generic.Dictionary(Of String, Integer)

    ''' <summary>
    ''' Shared, so the last filter text is one value across all instances and outlives any single
    ''' control.
    ''' </summary>
    Private Shared _LastFilterText As String = ""

End Class

End Namespace
