' Edits the settings of a share bar in a modal dialog: which social buttons are shown (stored as a
' bit mask), their size, the page URL, a Twitter account and a Facebook page. The form receives a
' ConfigShareBar in its constructor and writes the user's choices straight into that same object.
' On load, SetFields copies the config into the controls. Each later change flows back through
' updateButtonsEnabled, updateForm and updatePreview, and _Updated records that something changed.
' Save validates and commits, and it is reached either from the OK button or from the prompt shown
' on closing.
Imports DevExpress.XtraEditors.Controls
Imports zenleTro.Modules.ModMsgBox
Imports zenleTro.Tools.Various

Namespace WebElement.ElementWECommon.Community.Forms
''' <summary>
''' Gère l'apparence d'une zone de partage d'un Website Element
''' </summary>
''' <remarks></remarks>
Public Class FrmShareBar


#Region "Config"

    ''' <summary>
    ''' Bit flags, each a distinct power of two, so a set of buttons fits in one integer. The values
    ''' match ConfigShareBar.ENUbuttonsState and the order of items in CLBC_Buttons, where item i
    ''' stands for flag 2^i.
    ''' </summary>
    Private enum buttonsState
        none = 0
        tweet = 1
        follow = 2
        plus = 4
        likeButton = 8
        subscribe = 16
    End enum


    ''' <summary>
    ''' Config de FrmShareBar
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class ConfigShareBar

        Public enum ENUSize
            small = 1
            normal = 2
            large = 3
        End Enum

        Public enum ENUFormat
            normal = 1
            bubble = 2
        End Enum

        ''' <summary>
        ''' These values line up with the CBE_Size indexes: index 0 is normal and index 1 is big.
        ''' </summary>
        Public Enum ENUmode
            normal = 0
            big = 1
        End Enum

        ''' <summary>
        ''' Sum of the flags of the checked buttons; for example, tweet plus likeButton gives 1 + 8
        ''' = 9, and 0 means no button.
        ''' </summary>
        Private _ButtonsEnabled As Integer

        Public Enum ENUbuttonsState
            none = 0
            tweet = 1
            follow = 2
            plus = 4
            likeButton = 8
            subscribe = 16
        End enum


        ''' <summary>
        ''' Compte Twitter à suivre si l'utilisateur click à suivre
        ''' </summary>
        ''' <remarks></remarks>
        Private _TwitterAccount As String


        ''' <summary>
        ''' Replaces Nothing with an empty string on read, so readers never get Nothing and
        ''' SetFields can copy the value into a text box directly.
        ''' </summary>
        Public Property TwitterAccount As String
            Get
                If _TwitterAccount Is Nothing Then
                    _TwitterAccount = New String("")
                End If
                Return _TwitterAccount
            End Get
            Set(ByVal value As String)
                _TwitterAccount = value
            End Set
        End Property

        ''' <summary>
        ''' Page Facebook
        ''' </summary>
        ''' <remarks></remarks>
        Private _FacebookPage As String

        Public Property FacebookPage As String
            Get
                If _FacebookPage Is Nothing Then
                    _FacebookPage = New String("")
                End If
                Return _FacebookPage
            End Get
            Set(ByVal value As String)
                _FacebookPage = value
            End Set
        End Property

        ''' <summary>
        ''' URL dans la twitte
        ''' </summary>
        ''' <remarks></remarks>
        Private _Url as String

        Public Property Url As String
            Get
                If _Url Is Nothing Then
                    _Url = New String("")
                End If
                Return _Url
            End Get
            Set(ByVal value As String)
                _Url = value
            End Set
        End Property


        Private _Size As ENUmode

        ''' <summary>
        ''' Holds the ENUmode chosen through CBE_Size; Save assigns the combo's SelectedIndex here,
        ''' and SetFields reads it back as an index.
        ''' </summary>
        Public Property ButtonsSize As ENUmode
            Get
                Return _Size
            End Get
            Set(ByVal value As ENUmode)
                _Size = value
            End Set
        End Property

        Private _ButtonSize As ENUSize
        Private _ButtonFormat As ENUFormat

        Public Property ButtonsEnabled As Integer
            Get
                Return _ButtonsEnabled
            End Get
            Set(ByVal value As Integer)
                _ButtonsEnabled = value
            End Set
        End Property

    End Class




    ''' <summary>
    ''' Set by the constructor; the getter creates a fresh config only if this is still Nothing.
    ''' </summary>
    Private _Config As ConfigShareBar

    Public ReadOnly Property Config As ConfigShareBar
        Get
            If _Config Is Nothing Then
                _Config = New ConfigShareBar
            End If
            Return _Config
        End Get
    End Property

#End Region 'Config


    ''' <summary>
    ''' Becomes True once the user changes the button choice or the size; OK and Cancel clear it
    ''' first so that their own close does not trigger the save prompt in FormClosing.
    ''' </summary>
    Private _Updated As Boolean

    ''' <summary>
    ''' The caller's config object is kept by reference and Save writes into it, so the caller reads
    ''' the results from its own instance after the dialog returns OK. A Nothing argument is
    ''' replaced by a default config.
    ''' </summary>
    Public Sub New(ByVal configShareBar As ConfigShareBar)
        MyBase.New

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        If configShareBar Is Nothing Then
            configShareBar = New ConfigShareBar
        End If
        _Config = configShareBar
        _Updated = False
    End Sub

    Private Sub FrmShareBar_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a close started by the user while changes are pending asks whether to save; closes
        ' from code, or with _Updated False, pass straight through.
        If e.CloseReason = CloseReason.UserClosing AndAlso _Updated Then
            If OEMsgBox(My.Resources.Text.WECommonLocalizable._0119, MsgBoxType.Question_YesNo, "") = MsgBoxReturn.Yes Then
                ' Save returns True when validation fails, which cancels the close and keeps the
                ' form open for correction.
                e.Cancel = Save()
            Else
                ' Declining marks the dialog as cancelled and lets it close.
                DialogResult = DialogResult.Cancel
            End If
        end if
    End Sub


    ''' <summary>
    ''' Enregistre la configuration (alimente la config)
    ''' </summary>
    ''' <returns>
    ''' True en cas d'annulation
    ''' </returns>
    ''' <remarks></remarks>
  Private Function Save() as Boolean

    ' Index 0 or 1 maps directly to ENUmode normal or big.
    Config.ButtonsSize = CBE_Size.SelectedIndex
    Config.Url = TE_URL.Text


    ' Bitwise And against the flag, where any nonzero result counts as True: 18 And 2 = 2, so
    ' follow is on, while 17 And 2 = 0, so it is off.
    If Config.ButtonsEnabled And buttonsState.follow Then
      If String.IsNullOrEmpty(TE_TwitterAccount.Text) Then
        OEMsgBox(My.Resources.Text.WECommonLocalizable._0120, MsgBoxType.Info, "")
        ' True means the save was cancelled; the URL and size written just above stay in Config.
        Return True
      Else
        Config.TwitterAccount = TE_TwitterAccount.Text
      End If
    End If


    If Config.ButtonsEnabled And buttonsState.subscribe
      If String.IsNullOrEmpty(TE_FacebookPage.Text)
        OEMsgBox(My.Resources.Text.WECommonLocalizable._0121, MsgBoxType.Info, "")
            Return True
        Else
        ' Only a page address beginning with this prefix is accepted, and the comparison is
        ' case-sensitive.
        If TE_FacebookPage.Text.startsWith("https://www.facebook.com/")
          Config.FacebookPage = TE_FacebookPage.Text
        Else
          OEMsgBox(My.Resources.Text.WECommonLocalizable._0122, MsgBoxType.Err, "")
            Return True
        End If
      End If
    End If

    ' Reaching the end returns False, the Boolean default, which callers read as "saved"; setting
    ' DialogResult on a modal form also closes it.
    DialogResult = DialogResult.OK
  End Function


    ''' <summary>
    ''' A l'ouverture du form
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FrmShareBar_Load(sender As Object, e As EventArgs) Handles Me.Load


        'alimentation des pictureBox (transparentes)
        PictureBox1.Visible = False
        PictureBox2.Visible = False
        PictureBox3.Visible = False
        PictureBox4.Visible = False
        PictureBox5.Visible = False
        PictureBox6.Visible = False
        PictureBox7.Visible = False
        PictureBox8.Visible = False
        PictureBox9.Visible = False


        ' One item is selected at a time, and a single click toggles its check, which raises
        ' ItemCheck.
        CLBC_Buttons.SelectionMode = SelectionMode.One
        CLBC_Buttons.CheckOnClick = true

        'chargement de la config
        SetFields()

        ' The preview is not drawn here but in the Shown handler, once the form is visible.
        updateForm()
    End Sub


    ''' <summary>
    ''' lorsque l'état d'un bouton (le bouton inclut ses paramètres) est changé
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
  Private Sub CLBC_Buttons_ItemCheck(sender As Object, e As DevExpress.XtraEditors.Controls.ItemCheckEventArgs) Handles CLBC_Buttons.ItemCheck
    ' Order matters: the mask must be rebuilt from the checked items before updateForm and
    ' updatePreview read it.
    updateButtonsEnabled
    updateForm
    updatePreview
    _Updated = True
  End Sub

    ''' <summary>
    ''' Lorsque la taille est changée
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
  Private Sub CBE_Size_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBE_Size.SelectedIndexChanged
        _Updated = True
    ' In big mode the follow item (index 1, flag 2) is unchecked and disabled, because the big
    ' preview has no follow picture. The small-size boxes are hidden here since updatePreview only
    ' sets the boxes of the current size.
    If CBE_Size.SelectedIndex = 1 Then ' grande taille 
      PictureBox1.Visible = False
      PictureBox2.Visible = False
      PictureBox3.Visible = False
      PictureBox4.Visible = False
      PictureBox5.Visible = False

      'décocher la case twitter
      CLBC_Buttons.Items(1).CheckState = CheckState.Unchecked
      CLBC_Buttons.Items(1).Enabled = False

    Else 'petite taille
      ' Switching back hides the big-size boxes and lets follow be checked again, though it stays
      ' unchecked.
      PictureBox6.Visible = False
      PictureBox7.Visible = False
      PictureBox8.Visible = False
      PictureBox9.Visible = False
      CLBC_Buttons.Items(1).Enabled = True
    End If

    updatePreview

  End Sub

    Private Sub FrmShareBar_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        updatePreview()
    End Sub


    ''' <summary>
    ''' Remplit les champs avec les valeurs de Config
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetFields()
        ' An empty URL falls back to GetWebSiteUrl, so a new config starts with the site's
        ' address.
        If String.IsNullOrEmpty(Config.Url) then
            TE_URL.Text = GetWebSiteUrl()
        else
            TE_URL.Text = config.Url
        end if
        ' Assigning SelectedIndex raises SelectedIndexChanged, so that handler also runs while the
        ' form loads.
        CBE_Size.SelectedIndex = Config.ButtonsSize
    
        TE_FacebookPage.Text = Config.FacebookPage
        TE_TwitterAccount.Text = Config.TwitterAccount


        Dim choice As Integer = 1
        ' An empty mask is turned into 1, so at least tweet is checked when the form opens.
        If Config.ButtonsEnabled = 0 Then
            Config.ButtonsEnabled = 1
        End If

        Dim lst As Integer = Config.ButtonsEnabled

        ' Walks the items in list order while choice doubles through 1, 2, 4, 8 and 16; for
        ' example, a mask of 9 checks items 0 and 3 (tweet and likeButton).
        For Each item As CheckedListBoxItem In CLBC_Buttons.Items
            If lst And choice Then
                item.CheckState = CheckState.Checked
            End If
            choice *= 2
        Next

    End Sub


    ''' <summary>
    ''' Met à jour Config.ButtonsEnabled en fonction de ce qui est selectionné dans CLBC_Buttons
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub updateButtonsEnabled()

        Dim count As Integer = CLBC_Buttons.CheckedItems.Count

        ' With nothing checked the mask is 0, which updateForm treats as disabling the whole
        ' config group.
        If count = 0 Then
            Config.ButtonsEnabled = 0
        Else
            Config.ButtonsEnabled = 00
            ' Each checked item is identified by comparing its Value with the values of items 0 to
            ' 4, and it adds that item's flag. Because the flags are distinct powers of two and
            ' each item appears once, the sum equals a bitwise Or; for example, items 1 and 4 give
            ' 2 + 16 = 18.
            For Each item As CheckedListBoxItem In CLBC_Buttons.CheckedItems
                If item.Value = CLBC_Buttons.Items(0).Value Then
                    Config.ButtonsEnabled += ConfigShareBar.ENUbuttonsState.tweet
                ElseIf item.Value = CLBC_Buttons.Items(1).Value Then
                    Config.ButtonsEnabled += ConfigShareBar.ENUbuttonsState.follow
                ElseIf item.Value = CLBC_Buttons.Items(2).Value Then
                    Config.ButtonsEnabled += ConfigShareBar.ENUbuttonsState.plus
                ElseIf item.Value = CLBC_Buttons.Items(3).Value Then
                    Config.ButtonsEnabled += ConfigShareBar.ENUbuttonsState.likeButton
                ElseIf item.Value = CLBC_Buttons.Items(4).Value Then
                    Config.ButtonsEnabled += ConfigShareBar.ENUbuttonsState.subscribe

                End If

            Next
        End If
    End Sub

    ''' <summary>
    ''' Met à jour l'interface du form en fonction de la config
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub updateForm()

        ' With no button enabled, the config group is disabled and the method returns before
        ' touching the text boxes, leaving their enabled state as it was.
        If Config.ButtonsEnabled = 0

            'disabling buttons config
            LCG_Config.Enabled = False
            Return
        Else
            'enabling buttons config
            LCG_Config.Enabled = True
            CBE_Size.Enabled= true
            
            'handling widths

            If config.ButtonsEnabled And buttonsState.follow Then
                ' The Twitter account box is editable only when follow is on, which is also when
                ' Save requires it.
                TE_TwitterAccount.Enabled = True
                
            Else
                TE_TwitterAccount.Enabled = False
                
            End If

            ' Likewise, the Facebook page box is editable only with subscribe, which Save requires
            ' and validates.
            If config.ButtonsEnabled And buttonsState.subscribe Then
                TE_FacebookPage.Enabled = True
            Else
                TE_FacebookPage.Enabled = False
            End If

        End If

    End Sub


    ''' <summary>
    ''' Met à jour affichage
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub updatePreview()

        ' Big size uses boxes 6 to 9, with no follow picture, while small size uses boxes 1 to 5;
        ' each box is shown when its flag is in the mask.
        If CBE_Size.SelectedIndex = 1  Then ' grande taille 

            PictureBox6.Visible = CBool(Config.ButtonsEnabled And buttonsState.tweet)
            PictureBox7.Visible = CBool(Config.ButtonsEnabled And buttonsState.plus)
            PictureBox8.Visible = CBool(Config.ButtonsEnabled And buttonsState.likeButton)
            PictureBox9.Visible = CBool(Config.ButtonsEnabled And buttonsState.subscribe)

        Else 'petite taille
            
            PictureBox5.Visible = CBool(Config.ButtonsEnabled And buttonsState.tweet)
            PictureBox2.Visible = CBool(Config.ButtonsEnabled And buttonsState.follow)
            PictureBox1.Visible = CBool(Config.ButtonsEnabled And buttonsState.plus)
            PictureBox3.Visible = CBool(Config.ButtonsEnabled And buttonsState.likeButton)
            PictureBox4.Visible = CBool(Config.ButtonsEnabled And buttonsState.subscribe)

            
        End If

    End Sub

    Private Sub Btn_ok_Click(sender As Object, e As EventArgs) Handles Btn_ok.Click
        ' Cleared before Save so that the close below, or the one caused by setting DialogResult,
        ' does not reach the prompt in FormClosing.
        _Updated = False
    If not Save() Then
      Close()
    End If
  End Sub

  Private Sub Btn_cancel_Click(sender As Object, e As EventArgs) Handles Btn_cancel.Click
        ' Clearing _Updated skips the save prompt, and the dialog ends as cancelled.
        _Updated = False
        DialogResult = DialogResult.Cancel
    Close()
  End Sub
End Class
End Namespace
