' Declares the fields of the main window, a DevExpress ribbon form whose other partial parts
' create and use them. Three private fields hold form-level state: a DockManagerState value, a
' string, and an edit-mode flag. The rest are Friend WithEvents references to ribbon pages and
' groups, bar items, popup menus, dock panels and their containers, three zenleTro custom
' controls, and a document manager with a tabbed view. Because they are declared WithEvents, any
' method in the class can handle their events with a Handles clause. Nothing in this file assigns
' them, so each reference stays Nothing until another part of the class creates it.
Imports zenleTro.Core
Imports zenleTro.HTML
Imports zenleTro.Files
Imports System.Web
Imports System.ComponentModel
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraBars.Docking2010.Views
Imports DevExpress.XtraTabbedMdi
Imports DevExpress.XtraBars.Docking
Imports Newtonsoft.Json
Imports DevExpress.XtraBars

Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend NotInheritable Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

#Region "Declaration"

    ''' <summary>
    ''' The only field typed as DockManagerState. As a class-level field it lives as long as the
    ''' form instance, so a value stored here stays available across calls.
    ''' </summary>
    Private _CurrentDockManagerState As DockManagerState

    ''' <summary>
    ''' A String field that is Nothing until assigned, so code that reads it must allow for Nothing
    ''' as well as for an empty string.
    ''' </summary>
    Private _CurrentPageEditDockPanelConfig As String

    ''' <summary>
    ''' A Boolean field defaults to False, so the form starts outside edit mode until something sets
    ''' this to True.
    ''' </summary>
    Private _IsEditMode As Boolean
#End Region

    ' Obligatoire pour le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The ribbon control that holds the ribbon pages and page groups declared below.
    ''' </summary>
    Friend WithEvents RibbonControl As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents RPSite As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RPPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents ApplicationMenu As DevExpress.XtraBars.Ribbon.ApplicationMenu
    ''' <summary>
    ''' Manages the DockPanel fields below. Each panel shows its content through a ControlContainer,
    ''' which is why every panel is declared together with a matching container field.
    ''' </summary>
    Friend WithEvents DockManager As DevExpress.XtraBars.Docking.DockManager
    Friend WithEvents BBIProjectPagesNew As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RPGPageManagement As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBIPageDocumentSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents DockPaneElements As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel1_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents DockPanelSite As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel2_Container As DevExpress.XtraBars.Docking.ControlContainer
    ''' <summary>
    ''' This control and the two declared after it come from the zenleTro.Controls namespace, not
    ''' from DevExpress. Each sits inside one of the dock panel containers.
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
    ''' A repository item only holds editor settings. It shows nothing until a BarEditItem uses it
    ''' as its editor.
    ''' </summary>
    Friend WithEvents RepositoryItemFTPProgressBar1 As DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
    ''' <summary>
    ''' A bar item that hosts an editor built from a repository item, such as the progress bar
    ''' settings declared above.
    ''' </summary>
    Friend WithEvents BarEditItem4 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents BarEditItem5 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BBIProjectPagesSaveAll As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIProjectPagesCloseAll As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIPagePublicationPrevisu As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RPStyles As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup2 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RPGPageDocument As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RPGElementText As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BSIAppConfig As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BSIAppConfigSkin As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BBIProjectHomeClose As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIProjectHomeImport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBGElementTextFontStyle As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BBIElementTextFontBold As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementTextFontItalic As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementTextFontUnderline As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementTextFontName As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBGElementTextFont As DevExpress.XtraBars.BarButtonGroup
    ''' <summary>
    ''' Drop-down gallery for the font items. Its name prefix, GDDFont, is shared by the edit item
    ''' and text editor declared further down.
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
    ''' Bar edit item paired with the text-edit repository item on the next line, which supplies its
    ''' editor.
    ''' </summary>
    Friend WithEvents GDDFontBEIName As DevExpress.XtraBars.BarEditItem
    Friend WithEvents GDDFontBEINameEditor As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents GDDColorBSIPalette As DevExpress.XtraBars.BarSubItem
    Friend WithEvents GDDColorBEIColor As DevExpress.XtraBars.BarEditItem
    ''' <summary>
    ''' A popup container editor opens a separate control as its drop-down. The color edit item
    ''' above uses this editor.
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
    ''' A popup menu appears only when it is shown from code or linked to a control. Until then, its
    ''' items are not visible on their own.
    ''' </summary>
    Friend WithEvents PMZoom As DevExpress.XtraBars.PopupMenu
    Friend WithEvents PMPrOp_OpenFolder As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIPageDocumentGL As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIPageManagementSource As DevExpress.XtraBars.BarButtonItem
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
    Friend WithEvents PMUserSpace As DevExpress.XtraBars.PopupMenu
    Friend WithEvents PMUserSpaceHome As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMUserSpaceBiblioModel As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMUserSpaceBiblioElem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMUserSpaceShareModel As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMMediaQuery As DevExpress.XtraBars.PopupMenu
    Friend WithEvents PMPageRespBBIView As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GDDColorBEIOpacity As DevExpress.XtraBars.BarEditItem
    ''' <summary>
    ''' A track-bar repository item, which gives the opacity edit item above a slider instead of a
    ''' text box.
    ''' </summary>
    Friend WithEvents GDDColorBEIOpacityEditor As DevExpress.XtraEditors.Repository.RepositoryItemTrackBar
    Friend WithEvents DockPanelCode As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents ControlContainer5 As DevExpress.XtraBars.Docking.ControlContainer
    ''' <summary>
    ''' DefaultLookAndFeel sets the default skin for DevExpress controls that have no look-and-feel
    ''' settings of their own.
    ''' </summary>
    Friend WithEvents DefaultLook As DevExpress.LookAndFeel.DefaultLookAndFeel
    ''' <summary>
    ''' These fields use the types SkinsImages16 and SkinsImages32 as they stand; the names differ
    ''' only in the numeric suffix.
    ''' </summary>
    Friend WithEvents SkinsImages16 As SkinsImages16
    Friend WithEvents SkinsImages32 As SkinsImages32
    ''' <summary>
    ''' BarAndDockingController holds appearance and behavior settings that bar managers and dock
    ''' managers can share.
    ''' </summary>
    Friend WithEvents BarAndDockingController As DevExpress.XtraBars.BarAndDockingController
    ''' <summary>
    ''' Popup menu with close and close-others items, named for the tab header.
    ''' </summary>
    Friend WithEvents PMTabHeader As DevExpress.XtraBars.PopupMenu
    Friend WithEvents PMTabHeaderClose As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMTabHeaderCloseOthers As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' AdornerUIManager draws visual elements over controls without changing the controls
    ''' themselves.
    ''' </summary>
    Friend WithEvents AdornerUIManager As DevExpress.Utils.VisualEffects.AdornerUIManager
    ''' <summary>
    ''' DocumentManager shows documents through a view. The TabbedView on the next line presents
    ''' them as tabs.
    ''' </summary>
    Friend WithEvents DocumentManager As DevExpress.XtraBars.Docking2010.DocumentManager
    Friend WithEvents TabbedView As DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView
    ''' <summary>
    ''' An extra bar button under the GDDFont prefix, beside the font gallery items declared above.
    ''' </summary>
    Friend WithEvents GDDFontBBIAddOnline As DevExpress.XtraBars.BarButtonItem

End Class
End Namespace
