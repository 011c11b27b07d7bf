' Lets the user pick a folder through the embedded file-system control CtlFileSystem1. The
' shortcut buttons and the constructors change the control's base path. The control reports each
' selection through BrilavikSelectedPathChanged, which copies the path into _SelectedFolder and
' TxtPath and enables OK only when the path is non-empty. OK and Cancel set DialogResult and close
' the form. The caller then reads SelectedFolderPath or GetSelectedFolderPath, and both return
' Nothing when nothing was selected.
Imports ZenleTro.Tools
Namespace Forms
Public Class FrmSimpleFolderDialog

#Region "Parametre"
    ''' <summary>
    ''' Last path reported by the control. Both constructors start it as "", and only the selection
    ''' handler changes it afterwards.
    ''' </summary>
    Dim _SelectedFolder As String
    Public Enum EnuTypeFirstButton
        ZenleTro
        MyPictures
    End Enum
#End Region

#Region "Propriétés"
    Friend Property ShowNewFolderButton() As Boolean
        Get
            Return Me.BtnNewFolder.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.BtnNewFolder.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' Write-only and forwarded straight to the control, so the form keeps no copy of the base path
    ''' to read back.
    ''' </summary>
    Friend WriteOnly Property BasePath() As Tools.Enu.StructureType
        Set(ByVal value As Enu.StructureType)
            CtlFileSystem1.BrilavikSetBasePath(value)
        End Set
    End Property
    ''' <summary>
    ''' Sets the control's active path first, then initializes its base path from the same string,
    ''' so both point at one folder.
    ''' </summary>
    Friend WriteOnly Property ActivePath() As String
        Set(ByVal value As String)
            CtlFileSystem1.ActivePath = value
            CtlFileSystem1.InitializeBasePath(value)
        End Set
    End Property
    ''' <summary>
    ''' Turns an empty selection into Nothing, so before any selection callers get Nothing rather
    ''' than "".
    ''' </summary>
    Public ReadOnly Property SelectedFolderPath() As String
        Get
            If String.IsNullOrEmpty(_SelectedFolder) Then Return Nothing
            Return _SelectedFolder
        End Get
    End Property

    Friend Property TypeFirstButton() As EnuTypeFirstButton
        Get
            Return _TypeFirstButton
        End Get
        Set(ByVal value As EnuTypeFirstButton)
            _TypeFirstButton = value
            ' Only MyPictures changes anything here; setting ZenleTro afterwards does not
            ' restore the button's text, image or paths.
            If value = EnuTypeFirstButton.MyPictures Then
                Me.BtnFirstButton.Image = ImageCollection1.Images(0)
                Me.BtnFirstButton.Text = "Mes images"
                Me.BasePath = Tools.Enu.StructureType.MyPictures
                Me.ActivePath = Tools.Path.GetStructurePath(Tools.Enu.StructureType.MyPictures, "", "")
            End If
        End Set
    End Property
    Dim _TypeFirstButton As EnuTypeFirstButton
#End Region

#Region "Constructeur"
    'Constructeurs

    Sub New(Optional ByVal Show_NewFolderButton As Boolean = True)

        Me.InitializeComponent()

        ' Stores ZenleTro without changing text, image or paths, since the setter acts only on
        ' MyPictures.
        Me.TypeFirstButton = EnuTypeFirstButton.ZenleTro

        Me.ShowNewFolderButton = Show_NewFolderButton
        ' Without a first-button type, the dialog always opens in the default web site folder.
        Me.CtlFileSystem1.BrilavikSetBasePath(Enu.StructureType.DefaultWebSiteFolder)

        Me._SelectedFolder = ""
        Me.TxtPath.Text = ""

        ' OK stays disabled until the control reports a non-empty path.
        BtnOk.Enabled = False

    End Sub

    Sub New(ByVal Type_FirstButton As EnuTypeFirstButton, Optional ByVal Show_NewFolderButton As Boolean = True)

        Me.InitializeComponent()

        Me.ShowNewFolderButton = Show_NewFolderButton

        ' For MyPictures the setter already applies an image from ImageCollection1, its own text
        ' and both paths. The If block below then replaces the text, image and base path with
        ' resource values.
        Me.TypeFirstButton = Type_FirstButton

        If TypeFirstButton = EnuTypeFirstButton.MyPictures Then
            BtnFirstButton.Text = My.Resources.Text.Control._251
            BtnFirstButton.Image = My.Resources.Image.Common.indexPicture
            CtlFileSystem1.BrilavikSetBasePath(Enu.StructureType.MyPictures)
        ElseIf TypeFirstButton = EnuTypeFirstButton.ZenleTro Then
            BtnFirstButton.Text = "ZenleTro"
            CtlFileSystem1.BrilavikSetBasePath(Enu.StructureType.DefaultWebSiteFolder)
        End If

        Me._SelectedFolder = ""
        Me.TxtPath.Text = ""

        BtnOk.Enabled = False

    End Sub
#End Region

#Region "Fonction"
    Friend Function GetSelectedFolderPath() As String
        ' Gives the same result as SelectedFolderPath, including Nothing for an empty selection.
        If String.IsNullOrEmpty(_SelectedFolder) Then Return Nothing
        Return _SelectedFolder
    End Function
#End Region

#Region "Evènement"

    ''' <summary>
    ''' An empty or Nothing path, for example after the selection is cleared, disables OK again. OK
    ''' is therefore enabled only while a folder is selected.
    ''' </summary>
    Private Sub CtlFileSystem1_BrilavikSelectedPathChanged(ByVal sender As Object, ByVal NewPath As String) Handles CtlFileSystem1.BrilavikSelectedPathChanged
        Me._SelectedFolder = NewPath
        Me.TxtPath.Text = _SelectedFolder

        If String.IsNullOrEmpty(Me._SelectedFolder) Then
            BtnOk.Enabled = False
        Else
            BtnOk.Enabled = True
        End If
    End Sub

    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        ' Setting DialogResult before Close lets a ShowDialog caller tell OK apart from Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BtnNewFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNewFolder.Click
        ' Folder creation is left entirely to the control, and any resulting selection change
        ' comes back through the selection event.
        Me.CtlFileSystem1.CreateFolder()
    End Sub

    Private Sub BtnComputer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnComputer.Click
        Me.CtlFileSystem1.BrilavikSetBasePath(Tools.Enu.StructureType.Ordinateur)
    End Sub

    Private Sub BtnFistButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFirstButton.Click
        ' Every value other than ZenleTro opens the pictures folder.
        If TypeFirstButton = EnuTypeFirstButton.ZenleTro Then
            Me.CtlFileSystem1.BrilavikSetBasePath(Tools.Enu.StructureType.DefaultWebSiteFolder)
        Else
            Me.CtlFileSystem1.BrilavikSetBasePath(Tools.Enu.StructureType.MyPictures)
        End If
    End Sub

    Private Sub Btn_MyDocument_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_MyDocument.Click
        Me.CtlFileSystem1.BrilavikSetBasePath(Tools.Enu.StructureType.MyDocument)
    End Sub

    Private Sub BtnDesktop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnDesktop.Click
        Me.CtlFileSystem1.BrilavikSetBasePath(Tools.Enu.StructureType.Bureau)
    End Sub

#End Region

End Class
End Namespace
