' Declares the controls of the main editor window, a DevExpress ribbon form. The ribbon control,
' its pages and groups, bar buttons, gallery drop-downs and popup menus make up the command
' surface. A dock manager hosts panels for the site map, the toolbox and the property editor, and
' a tabbed MDI manager shows child forms as tabs. Every control field is declared Friend
' WithEvents, so any method in the class can attach to its events with a Handles clause, and code
' elsewhere in the assembly can reach it.
Imports System.Threading
Imports CefSharp
Imports CefSharp.WinForms
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraRichEdit.Commands
Imports DevExpress.XtraRichEdit.Model
Imports HtmlAgilityPack
Imports System.Web.HttpUtility
Imports zenleTro.Classes
Imports zenleTro.Classes.Element
Imports zenleTro.Classes.GlobalObjects
Imports GlobalHook
Imports zenleTro.Classes.Main
Imports zenleTro.Classes.Main.Pages
Imports zenleTro.Classes.Main.Pages.Elements
Imports zenleTro.Classes.Main.Pages.RichText
Imports zenleTro.Controls
Imports zenleTro.Classes.Main.Pages.Styles
Imports zenleTro.Classes.Interop
Imports zenleTro.Forms.Templates
Imports zenleTro.Classes.Language
Imports zenleTro.Classes.Linux
Imports zenleTro.Classes.Main.Projects.Server
Imports zenleTro.Classes.Tools
Imports zenleTro.Forms.Main.Projects
Imports System.Runtime.InteropServices
Imports DevExpress.XtraBars.Ribbon
Imports Newtonsoft.Json
Imports zenleTro.Classes.Errors
Imports zenleTro.Classes.ImgTools
Imports zenleTro.Classes.Main.Styles.States
Imports zenleTro.Classes.Main.Template
Imports zenleTro.Classes.Package
Imports zenleTro.Classes.Shortkeys
Imports zenleTro.Forms.Dialogs

Namespace Forms.Main
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
NotInheritable Partial Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The ribbon control owns the pages, the application menu and every bar item. An item appears
    ''' only where a link to it is added to a page group, menu or button group, so one item can show
    ''' up in several places and share one handler.
    ''' </summary>
    Friend WithEvents RibbonControl As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents RPSite As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RPPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents ApplicationMenu As DevExpress.XtraBars.Ribbon.ApplicationMenu
    ''' <summary>
    ''' The dock manager lays out the docking panels declared below. Each panel shows its content
    ''' through a paired ControlContainer, such as DockPanel1_Container, so hosted controls belong
    ''' inside the container and not directly on the panel.
    ''' </summary>
    Friend WithEvents DockManager As DevExpress.XtraBars.Docking.DockManager
    Friend WithEvents BBIProjectPagesNew As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RPGPageManagement As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBIPageDocumentSave As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' The tabbed MDI manager shows as tabs the MDI child forms whose MdiParent is this form. A
    ''' form opened without that parent does not join the tab strip.
    ''' </summary>
    Friend WithEvents XtraTabbedMdiManager As DevExpress.XtraTabbedMdi.XtraTabbedMdiManager
    Friend WithEvents DockPaneElements As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel1_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents DockPanelSite As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel2_Container As DevExpress.XtraBars.Docking.ControlContainer
    ''' <summary>
    ''' Custom control from zenleTro.Controls. Because it is declared WithEvents, assigning a new
    ''' instance to this field moves every Handles binding to the new instance and detaches the old
    ''' one.
    ''' </summary>
    Friend WithEvents CtldXSiteMap As zenleTro.Controls.CtlSiteMap
    Friend WithEvents CtlToolsBox As zenleTro.Controls.CtlToolsBox
    Friend WithEvents BBIProjectHomeOpen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIProjectHomeNew As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RPGProjectHome As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBIPageDocumentRefresh As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents DockPanelProperty As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel3_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents CtlProperty As zenleTro.Controls.CtlProperty
    ''' <summary>
    ''' A repository item is an editor template, not a visible control. It appears only where a
    ''' BarEditItem's Edit property points to it, and the bar item's EditValue holds the shown
    ''' value.
    ''' </summary>
    Friend WithEvents RepositoryItemFTPProgressBar1 As DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
    Friend WithEvents BarEditItem4 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents BarEditItem5 As DevExpress.XtraBars.BarEditItem
    ''' <summary>
    ''' A static item shows text without raising clicks, which suits status messages.
    ''' </summary>
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BBIProjectPagesSaveAll As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIProjectPagesCloseAll As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIPagePublicationPrevisu As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RPStyles As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup2 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RPGPageDocument As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RPGElementText As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    ''' <summary>
    ''' Sub-items open a nested list of linked items, such as the skin list under the configuration
    ''' entry.
    ''' </summary>
    Friend WithEvents BSIAppConfig As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BSIAppConfigSkin As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BBIProjectHomeClose As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIProjectHomeImport As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' A button group places its linked buttons in one compact row inside a ribbon page group. The
    ''' bold, italic and underline items are the natural members here.
    ''' </summary>
    Friend WithEvents BBGElementTextFontStyle As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BBIElementTextFontBold As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementTextFontItalic As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementTextFontUnderline As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementTextFontName As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBGElementTextFont As DevExpress.XtraBars.BarButtonGroup
    ''' <summary>
    ''' A gallery drop-down opens when it is set as a button's DropDownControl. GDDFontBEIName and
    ''' GDDColor's edit items can sit in its footer through links.
    ''' </summary>
    Friend WithEvents GDDFont As DevExpress.XtraBars.Ribbon.GalleryDropDown
    Friend WithEvents BBGElementTextAlign As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BBIElementTextFontColor As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GDDColor As DevExpress.XtraBars.Ribbon.GalleryDropDown
    Friend WithEvents BBIElementTextAlignLeft As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementTextAlignCenter As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementTextAlignRight As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementTextJustify As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' The typed value lives in this BarEditItem's EditValue. The paired RepositoryItemTextEdit
    ''' only defines how the editor looks and behaves, so settings on it apply wherever it is
    ''' reused.
    ''' </summary>
    Friend WithEvents GDDFontBEIName As DevExpress.XtraBars.BarEditItem
    Friend WithEvents GDDFontBEINameEditor As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents GDDColorBSIPalette As DevExpress.XtraBars.BarSubItem
    Friend WithEvents GDDColorBEIColor As DevExpress.XtraBars.BarEditItem
    ''' <summary>
    ''' A popup container editor shows nothing in its drop-down until a PopupContainerControl is
    ''' assigned to it.
    ''' </summary>
    Friend WithEvents GDDColorBEIColorEditor As DevExpress.XtraEditors.Repository.RepositoryItemPopupContainerEdit
    Friend WithEvents RPGElementBorder As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RPGElementSpacing As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RPGProjectPages As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RPGProjectManagement As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RPGProjectPublication As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBIProjectPagesRessources As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIProjectPagesTrash As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIPageDocumentZoom As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' Popup menus open either through ShowPopup at a screen point or as a button's DropDownControl
    ''' when that button uses a drop-down style.
    ''' </summary>
    Friend WithEvents PMZoom As DevExpress.XtraBars.PopupMenu
    Friend WithEvents PMPrOp_OpenFolder As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMPrOp_SaveZIP As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' The zoom items are named by percentage. A single handler can tell them apart by the clicked
    ''' item reference.
    ''' </summary>
    Friend WithEvents PMZoomBBI100 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMZoomBBI125 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMZoomBBI150 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMZoomBBI175 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMZoomBBI200 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIPageManagementLanguage As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMLanguage As DevExpress.XtraBars.PopupMenu
    Friend WithEvents RPGPagePublication As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RPGPageTemplate As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBIPagePublicationFtp As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIPageManagementReferencement As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RPGPageClipboard As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBIPageClipboardPaste As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIPageStylesBody As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIPageStylesWorkSpace As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementBorderColor As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementTextFontSize As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMFontSize As DevExpress.XtraBars.PopupMenu
    Friend WithEvents RPGElementBackground As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBIElementAdvencedOpen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RPGElementAdvanced As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBIAppLike As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIPageManagementDictionary As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BSIHelpBBIJSBin As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' Unlike a button item, a check item keeps a Checked state and raises CheckedChanged each time
    ''' it toggles.
    ''' </summary>
    Friend WithEvents BarCheckItem1 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BBIPageDocumentGL As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIPageManagementSource As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' The line-alignment group holds two button groups, one for the horizontal options and one for
    ''' the vertical ones.
    ''' </summary>
    Friend WithEvents RPGSelectionAlignLine As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBGSelectAlignLine1 As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BBISelectionAlignLineLeft As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBISelectionAlignLineCenter As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBISelectionAlignLineRight As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBGSelectAlignLine2 As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BBISelectionAlignLineTop As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBISelectionAlignLineMiddle As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBISelectionAlignLineBottom As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIPageManagementSections As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BSIHelpBBIDebugWebApp As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBGAppUserAccount As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BBIAppUserAccount As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' The user-space menu gathers the home, library and sharing entries declared after it.
    ''' </summary>
    Friend WithEvents PMUserSpace As DevExpress.XtraBars.PopupMenu
    Friend WithEvents PMUserSpaceHome As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMUserSpaceBiblioModel As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMUserSpaceBiblioElem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMUserSpaceShareModel As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' The media-query menu holds PMPageRespBBIView and any other items linked into it.
    ''' </summary>
    Friend WithEvents PMMediaQuery As DevExpress.XtraBars.PopupMenu
    Friend WithEvents PMPageRespBBIView As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' The opacity edit item takes its range and step from the Minimum, Maximum and SmallChange of
    ''' GDDColorBEIOpacityEditor, and reports the chosen position as EditValue.
    ''' </summary>
    Friend WithEvents GDDColorBEIOpacity As DevExpress.XtraBars.BarEditItem
    Friend WithEvents GDDColorBEIOpacityEditor As DevExpress.XtraEditors.Repository.RepositoryItemTrackBar

    '----------------
    'MEMBRES
    '----------------

    'OE STYLES
    Private _CurrentPageEditDockPanelConfig As String 'Current config loaded in page editor

    'Editor state
End Class
End Namespace
