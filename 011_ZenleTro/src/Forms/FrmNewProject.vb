' Holds the designer half of the new-project form: the control fields for its layout, help,
' picture and model-download widgets, plus private fields for the project being set up. These
' fields are the selected model, its path, a global config, a create flag and the teamwork,
' password and online-connection settings. The constructor only builds the controls. Dispose puts
' the three settings back to their defaults and releases the three connection controls, then the
' component container, and finally calls the base form.
Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend NotInheritable Class FrmNewProject
    Inherits DevExpress.XtraEditors.XtraForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The settings are reset before anything is released, so a disposed form reads as
        ' Independent with no password and no online connection rather than keeping the user's
        ' last choices.
        Me._TeamConfig = ZenleTro.Tools.Enu.TeamWorkConfiguration.Independent
        Me._PassWordProtected = False
        Me._ConfigureOnlineConnection = False
        ' These three connection controls are disposed explicitly whatever the value of disposing,
        ' and before the components container is released.
        Me.CtlBrilavikConFTP1.Dispose()
        Me.CtlBrilavikConFTP2.Dispose()
        Me.CtliziConLocal1.Dispose()
        ' The container is released only when Dispose is called with disposing True and the
        ' container was actually created; with disposing False this step is skipped.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call comes last, so the form's own teardown runs after its child controls and
        ' components have already been released.
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The LayoutControlItem fields wrap single labels, pictures, help controls or the radio group
    ''' as cells in the DevExpress layout. Being WithEvents, any of them can be wired to handlers
    ''' through Handles clauses.
    ''' </summary>
    Friend WithEvents LayoutLblTeamConfig As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutLblWorkServer As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LblOnlineServer As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutLblOnlineServer As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents PictureEdit15 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents LayoutControlItem25 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents PctUsers As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents PctUser As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents LayoutControlItem35 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem34 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LayoutControlItem33 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem17 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem18 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LayoutControlItem36 As DevExpress.XtraLayout.LayoutControlItem
    ''' <summary>
    ''' The download control's nested ModelItem type is the type of _SelectedModel, so a model
    ''' picked in this control can be stored in that field.
    ''' </summary>
    Friend WithEvents CtlModelDownload1 As Controls.CtlLibraryDownload
    ''' <summary>
    ''' The numbered CtlHelp fields are separate instances, each with its own layout item. Their
    ''' numbers do not follow their order of declaration.
    ''' </summary>
    Friend WithEvents CtlHelp1 As Controls.CtlHelp
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CtlHelp2 As Controls.CtlHelp
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CtlHelp3 As Controls.CtlHelp
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CtlHelp6 As Controls.CtlHelp
    Friend WithEvents CtlHelp5 As Controls.CtlHelp
    Friend WithEvents CtlHelp4 As Controls.CtlHelp
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem5 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents CtlHelp10 As Controls.CtlHelp
    Friend WithEvents CtlHelp9 As Controls.CtlHelp
    Friend WithEvents CtlHelp8 As Controls.CtlHelp
    Friend WithEvents CtlHelp7 As Controls.CtlHelp
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem14 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem30 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem32 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CtlHelp11 As Controls.CtlHelp
    Friend WithEvents LayoutControlItem21 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CtlHelp13 As Controls.CtlHelp
    Friend WithEvents CtlHelp12 As Controls.CtlHelp
    Friend WithEvents LayoutControlItem22 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem23 As DevExpress.XtraLayout.LayoutControlItem
    ''' <summary>
    ''' This radio group is the only RadioGroup editor declared here. Its item list and value type
    ''' are not set in this part of the class.
    ''' </summary>
    Friend WithEvents RadioWorkType As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents LayoutControlItem24 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CtlHelp14 As Controls.CtlHelp
    Friend WithEvents LayoutControlItem28 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem6 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem7 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LblModelName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlItem37 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents PictureEditFlag As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents LayoutControlItem29 As DevExpress.XtraLayout.LayoutControlItem

    ''' <summary>
    ''' Globals config file of solution
    ''' </summary>
    Dim _TempGlobalConf As WebSite.Config.GlobalConfig

    ''' <summary>
    ''' Store slected model item
    ''' </summary>
    Dim _SelectedModel As Controls.CtlLibraryDownload.ModelItem


    ''' <summary>
    ''' Specify configuration of Teamwork confiugration locally or online
    ''' </summary>
    Dim _TeamConfig As Tools.Enu.TeamWorkConfiguration

    ''' <summary>
    ''' True is pasword protection is enable
    ''' </summary>
    Dim _PassWordProtected As Boolean

    ''' <summary>
    ''' True id Online connexion is enable 
    ''' </summary>
    Dim _ConfigureOnlineConnection As Boolean

    ''' <summary>
    ''' Store Model path 
    ''' </summary>
    Dim _TempModelPath As String

    ''' <summary>
    ''' True if we create new project from model
    ''' </summary>
    Dim _tempCreate As Boolean

    ''' <summary>
    ''' After construction the private fields keep their language defaults until assigned: Nothing
    ''' for the config, model and path, False for the Boolean flags, and the enum's zero value for
    ''' _TeamConfig.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
End Namespace
