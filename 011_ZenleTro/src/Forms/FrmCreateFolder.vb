' Dialog for naming a new folder under a parent path, starting from a proposed name that
' Tools.Path.SearchFolderName builds from that path, the working connection and a resource text.
' Add checks a changed name against the connection and closes with OK, or stays open if the folder
' already exists. Cancel empties the stored name. After the dialog closes, the caller reads
' FolderName.
Namespace Forms
Friend NotInheritable Class FrmCreateFolder

    Public Sub New(parentRoot As String)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
      
        _Foldername = Tools.Path.SearchFolderName(parentRoot, Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection, My.Resources.Text.Control._0013)
        ' The parent path is kept so that Add can check whether the combined path already exists.
        _RootPath = parentRoot
        TxtFolderName.Text = _Foldername.TrimEnd

    End Sub

    Friend ReadOnly Property FolderName
        Get
            ' After Cancel the stored name is "", so the caller gets Nothing.
            If String.IsNullOrEmpty(_Foldername) Then Return Nothing

            Return VerifyFolderName()
        End Get
    End Property


    Private Function VerifyFolderName() As String
        Return _Foldername.TrimEnd()

    End Function
    Private _Foldername As String
    Private _RootPath As String
    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click


        _Foldername = ""
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private _SelectedNodeID As Integer = 0
    Private Sub TxtFolderName_EditValueChanged(sender As Object, e As EventArgs) Handles TxtFolderName.EditValueChanged

        ' Text made only of spaces, such as "   ", trims to "" and disables Add.
        If String.IsNullOrEmpty(TxtFolderName.Text.Trim) Then
            BtnAdd.Enabled = False
        Else
            BtnAdd.Enabled = True
        End If

    End Sub

    Private Sub BtnAdd_Click(sender As Object, e As EventArgs) Handles BtnAdd.Click

        'verifier si le nom est différent de l'original sinon aller directement au DialogResult OK
        If TxtFolderName.Text.Trim <> _Foldername Then

            ' The untrimmed text is checked and stored, and FolderName removes trailing spaces
            ' only when it is read.
            Dim s As String = TxtFolderName.Text
            Dim InvalideCaracterArr() As String = Tools.Path.InvalideChar(s, False, "")

            If InvalideCaracterArr IsNot Nothing Then
                Dim m As String = String.Empty

                For i As Integer = 0 To InvalideCaracterArr.Length - 1
                    ' Each character is quoted and followed by " , ", so "<" adds "'<' , ".
                    m &= "'" & InvalideCaracterArr(i).Replace("&", "&&") & "' , "
                Next

                Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0105, m), Modules.ModMsgBox.MsgBoxType.Critique, "")

            End If

            ' The parent and the name are joined with '/'. If that folder exists, the text is
            ' cleared and the dialog stays open.
            If Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Exist(Tools.Path.CombinePath(_RootPath, s, "/"c)) = OESuccess.Yes Then

                OError.ShowUserError("01 2 0 12", "", "", "")
                TxtFolderName.Text = ""
                Cursor.Current = Cursors.Default    'Curseur de la sourie normale "Default"
                Exit Sub
            End If


            _Foldername = s

        End If

        ' This is reached when the name matches the proposed one or has passed the existence
        ' check.
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()


    End Sub

    Private Sub FrmCreateFolder_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TxtFolderName.SelectionStart = 0
    End Sub
End Class
End Namespace
