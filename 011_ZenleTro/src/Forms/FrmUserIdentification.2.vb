#Region " Imports "

Imports ZenleTro.WebSite
Imports System.Resources
Imports ZenleTro.WebSite.Config
Imports ZenleTro.WebSite.Users
Imports ZenleTro.Tools.Common

#End Region
Namespace Forms
Friend Class FrmUserIdentification

#Region " Attributes "

    Private _User_Config As WebSite.Config.UserConfig
    Friend WriteOnly Property User_Config() As WebSite.Config.UserConfig
        Set(ByVal value As WebSite.Config.UserConfig)
            _User_Config = value
        End Set
    End Property

    Private _CurrentUser As WebSite.Users.User
    Friend ReadOnly Property CurrentUser() As WebSite.Users.User
        Get
            Return _CurrentUser
        End Get
    End Property

    ''' <summary>
    ''' Compte le nombre d'essais infructueux afin de bloquer l'application au bout de trois essais
    ''' </summary>
    Private _NbTry As Integer = 0
    ''' <summary>
    ''' Le chemin complet du fichier de configuration
    ''' </summary>
    Private _systemConfigPath As String
    ''' <summary>
    ''' Les données utilisateur enregistrées dans la configuration
    ''' </summary>
    Private _StoredUserData As ZenleTro.AppConfig.UserData
#End Region

#Region " Construction "
    ''' <summary>
    ''' Crée une nouvelle boîte d'identification utilisateur
    ''' </summary>
    ''' <param name="ConfigUser">La configuration des utilisateurs d'où seront pris les paramètres de configuration</param>
    Public Sub New(ByVal ConfigUser As UserConfig, ByVal UserData As ZenleTro.AppConfig.UserData, ByVal UserEnabled As Boolean, ByVal SystemConfigPath As String)
        InitializeComponent()
        _StoredUserData = UserData
        _systemConfigPath = SystemConfigPath
        _User_Config = ConfigUser
        If Not UserData Is Nothing Then
            Txt_login.Text = UserData.Login
            Txt_PW.Text = UserData.PassWord
            CheckMemorise.Checked = True
            If String.Equals(UserData.PassWord, String.Empty) Then
                Txt_PW.Select()
            Else
                Btn_Access.Select()
            End If
        Else
            Txt_login.Select()
            CheckMemorise.Checked = False
        End If
        Txt_login.Enabled = UserEnabled
    End Sub
#End Region

#Region " Methods "
    ''' <summary>
    ''' Annuler la boîte d'identification
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        _CurrentUser = Nothing
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
    ''' <summary>
    ''' Valider la boîte d'identification
    ''' </summary>
    Private Sub Btn_Access_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Access.Click
        access()
    End Sub
    ''' <summary>
    ''' Stocker si l'utilisateur ne s'était pas identifier
    ''' </summary>
    ''' <param name="Login">Le nouveau login à enregistrer</param>
    ''' <param name="Password">Le nouveau password à enregistrer</param>
    Private Sub StoredLogin(ByVal Login As String, ByVal password As String)
        If CheckMemorise.Checked Then
            If Not _StoredUserData Is Nothing AndAlso String.Equals(Login, _StoredUserData.Login) AndAlso String.Equals(password, _StoredUserData.PassWord) Then
                Return
            End If
            ApplicationConfig.AddStoredLogin(_systemConfigPath, New ZenleTro.AppConfig.UserData(Login, password))
        Else
            ForgetLogin()
        End If
    End Sub
    ''' <summary>
    ''' Efface le login s'il avait été enregistré
    ''' </summary>
    Private Sub ForgetLogin()
        ApplicationConfig.DeleteStoredLogin(_systemConfigPath)
    End Sub
    ''' <summary>
    ''' Vérifier l'identification
    ''' </summary>
    Private Sub access()
        If Txt_login.Text = _User_Config.AdminUser.Login Then
            If Txt_PW.Text = _User_Config.AdminUser.Password Then
                _CurrentUser = _User_Config.AdminUser
                StoredLogin(_User_Config.AdminUser.Login, Txt_PW.Text)
                DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                Me.TopMost = False
                _NbTry += 1
                If _NbTry > 3 Then
                    OError.ShowUserError("01 5 0 72", "", "", "")
                    DialogResult = Windows.Forms.DialogResult.Abort
                    Me.Close()
                End If
                OError.ShowUserError("01 5 0 70", "", "", "")
                Me.TopMost = True
            End If
        Else
            Dim Login As String = Txt_login.Text.Trim
            For i As Integer = 0 To _User_Config.ListUser.Count - 1
                Dim oUser As WebSite.Users.User = _User_Config.ListUser(i)
                If oUser.Login = Login Then
                    If Txt_PW.Text = oUser.Password Then
                        _CurrentUser = oUser
                        StoredLogin(Login, Txt_PW.Text)
                        DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    Else
                        Me.TopMost = False
                        _NbTry += 1
                        If _NbTry > 3 Then
                            OError.ShowUserError("01 5 0 72", "", "", "")
                            DialogResult = Windows.Forms.DialogResult.Abort
                            Me.Close()
                        End If
                        OError.ShowUserError("01 5 0 70", "", "", "")
                        Me.TopMost = True
                    End If
                    Exit Sub
                End If
            Next
            _NbTry += 1
            If _NbTry > 3 Then
                OError.ShowUserError("01 5 0 72", "", "", "")
                DialogResult = Windows.Forms.DialogResult.Abort
                Me.Close()
            End If
            DialogResult = Windows.Forms.DialogResult.No
            OError.ShowUserError("01 5 0 71", "", "", "")
        End If
    End Sub
    ''' <summary>
    ''' Dans la case login, lorsque l'on appuie sur entrée, l'identification doit être réalisée
    ''' </summary>
    Private Sub Txt_login_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_login.KeyDown
        If e.KeyCode = Keys.Enter Then
            access()
        End If
    End Sub
    ''' <summary>
    ''' dans la case mot de Passe, lorsque l'on appuie sur entrée, l'indentification doit être réalisée
    ''' </summary>
    Private Sub Txt_PW_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_PW.KeyDown
        If e.KeyCode = Keys.Enter Then
            access()
        End If
    End Sub

    Private Sub FrmUserIdentification_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        _CurrentUser = Nothing
        _StoredUserData = Nothing
        _systemConfigPath = Nothing
        _User_Config = Nothing
    End Sub
#End Region
End Class
End Namespace
