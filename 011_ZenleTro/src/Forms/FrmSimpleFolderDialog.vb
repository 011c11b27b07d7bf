' Lets the user pick a folder through the embedded CtlFileSystem1 tree control, with shortcut
' buttons that re-root the tree through SetBasePath. The selection flows one way: the control
' raises SelectedPathChanged, the handler stores the path in _SelectedFolder, mirrors it in
' TxtPath and enables OK. After ShowDialog returns OK, the caller reads SelectedFolderPath or
' GetSelectedFolderPath. Both return Nothing instead of an empty string. TypeFirstButton decides
' what the first shortcut button shows and which root it opens.
Namespace Forms
Public Class FrmSimpleFolderDialog

    Public Enum EnuTypeFirstButton As Integer
        zenleTro = 0
        MyPictures = 1
    End Enum

#Region "Attributes"
    ''' <summary>
    ''' Holds the last path reported by the tree control. An empty string means nothing is chosen
    ''' yet.
    ''' </summary>
    Private _SelectedFolder As String
    Private _TypeFirstButton As EnuTypeFirstButton
#End Region

#Region "Properties"
    ''' <summary>
    ''' Has no backing field; the value lives only in the button's Visible flag.
    ''' </summary>
    Friend Property ShowNewFolderButton As Boolean
        Get
            Return BtnNewFolder.Visible
        End Get
        Set(value As Boolean)
            BtnNewFolder.Visible = value
        End Set
    End Property

    Friend WriteOnly Property BasePath As zenleTro.Tools.Enu.StructureType
        Set(value As zenleTro.Tools.Enu.StructureType)
            CtlFileSystem1.SetBasePath(value)
        End Set
    End Property

    ''' <summary>
    ''' Assigns the control's ActivePath first, then calls InitializeBasePath with the same value.
    ''' </summary>
    Friend WriteOnly Property ActivePath As String
        Set(value As String)
            CtlFileSystem1.ActivePath = value
            CtlFileSystem1.InitializeBasePath(value)
        End Set
    End Property

    ''' <summary>
    ''' Maps both null and empty to Nothing, so callers need one test only. For example, right after
    ''' construction _SelectedFolder is "", so this returns Nothing.
    ''' </summary>
    Public ReadOnly Property SelectedFolderPath As String
        Get
            If String.IsNullOrEmpty(_SelectedFolder) Then
                Return Nothing
            Else
                Return _SelectedFolder
            End If
        End Get
    End Property

    Friend Property TypeFirstButton As EnuTypeFirstButton
        Get
            Return _TypeFirstButton
        End Get
        Set(value As EnuTypeFirstButton)
            _TypeFirstButton = value
            ' Only MyPictures has side effects here. It changes the image and text and sets both
            ' the base path and the active path.
            If value = EnuTypeFirstButton.MyPictures Then
                BtnFirstButton.Image = ImageCollection1.Images(0)
                BtnFirstButton.Text = My.Resources.Text.Control._0294
                BasePath = zenleTro.Tools.Enu.StructureType.MyPictures
                ActivePath = zenleTro.Tools.Path.GetStructurePath(zenleTro.Tools.Enu.StructureType.MyPictures, "", "")
            End If
        End Set
    End Property

#End Region

#Region "Constructors"
    Public Sub New(Optional Show_NewFolderButton As Boolean = True)
        Me.InitializeComponent()
        ' For zenleTro the setter only stores the value; the base path comes from the lines below.
        Me.TypeFirstButton = EnuTypeFirstButton.zenleTro
        ShowNewFolderButton = Show_NewFolderButton
        CtlFileSystem1.SetBasePath(zenleTro.Tools.Enu.StructureType.DefaultWebSiteFolder)
        _SelectedFolder = ""
        TxtPath.Text = ""
        BtnOk.Enabled = False
    End Sub

    Public Sub New(Type_FirstButton As EnuTypeFirstButton, Optional Show_NewFolderButton As Boolean = True)
        Me.InitializeComponent()
        ShowNewFolderButton = Show_NewFolderButton
        ' The setter runs before the Select Case. For MyPictures, the image from ImageCollection1
        ' and the _0294 text set by the setter are then replaced by indexPicture and _251. The
        ' ActivePath the setter assigned stays.
        Me.TypeFirstButton = Type_FirstButton
        Select Case Me.TypeFirstButton
            Case EnuTypeFirstButton.zenleTro
                BtnFirstButton.Text = "zenleTro"
                CtlFileSystem1.SetBasePath(zenleTro.Tools.Enu.StructureType.DefaultWebSiteFolder)
            Case EnuTypeFirstButton.MyPictures
                BtnFirstButton.Text = My.Resources.Text.Control._251
                BtnFirstButton.Image = My.Resources.Image.Common.indexPicture
                CtlFileSystem1.SetBasePath(zenleTro.Tools.Enu.StructureType.MyPictures)
        End Select
        ' Starting with no selection keeps OK disabled until the control reports a path.
        _SelectedFolder = ""
        TxtPath.Text = ""
        BtnOk.Enabled = False
    End Sub
#End Region

#Region "Public Methods"
    Friend Function GetSelectedFolderPath() As String
        If String.IsNullOrEmpty(_SelectedFolder) Then
            Return Nothing
        Else
            Return _SelectedFolder
        End If
    End Function
#End Region

#Region "Events"
    ''' <summary>
    ''' Only this handler changes the selection. OK is enabled for any non-empty path, and a "" path
    ''' disables it again.
    ''' </summary>
    Private Sub CtlFileSystem1_BrilavikSelectedPathChanged(sender As Object, newPath As String) Handles CtlFileSystem1.SelectedPathChanged
        _SelectedFolder = newPath
        TxtPath.Text = _SelectedFolder
        If String.IsNullOrEmpty(_SelectedFolder) Then
            BtnOk.Enabled = False
        Else
            BtnOk.Enabled = True
        End If
    End Sub

    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        ' DialogResult is set before Close so that the ShowDialog caller receives OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BtnNewFolder_Click(sender As Object, e As EventArgs) Handles BtnNewFolder.Click
        CtlFileSystem1.CreateFolder()
    End Sub

    Private Sub BtnRefresh_Click(sender As Object, e As EventArgs) Handles BtnRefresh.Click
        CtlFileSystem1.ReloadNodes()
    End Sub

    ''' <summary>
    ''' Shortcut buttons only re-root the tree. They leave _SelectedFolder and the OK state
    ''' untouched.
    ''' </summary>
    Private Sub BtnComputer_Click(sender As Object, e As EventArgs) Handles BtnComputer.Click
        CtlFileSystem1.SetBasePath(zenleTro.Tools.Enu.StructureType.Ordinateur)
    End Sub

    Private Sub BtnFistButton_Click(sender As Object, e As EventArgs) Handles BtnFirstButton.Click
        Select Case TypeFirstButton
            Case EnuTypeFirstButton.zenleTro
                CtlFileSystem1.SetBasePath(zenleTro.Tools.Enu.StructureType.DefaultWebSiteFolder)
            ' Covers MyPictures and any other value not equal to zenleTro.
            Case Else
                CtlFileSystem1.SetBasePath(zenleTro.Tools.Enu.StructureType.MyPictures)
        End Select
    End Sub

    Private Sub Btn_MyDocument_Click(sender As Object, e As EventArgs) Handles Btn_MyDocument.Click
        CtlFileSystem1.SetBasePath(zenleTro.Tools.Enu.StructureType.MyDocument)
    End Sub

    Private Sub BtnDesktop_Click(sender As Object, e As EventArgs) Handles BtnDesktop.Click
        CtlFileSystem1.SetBasePath(zenleTro.Tools.Enu.StructureType.Bureau)
    End Sub

#End Region

End Class
End Namespace
