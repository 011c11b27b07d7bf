' Asks for a new folder name under a root path and returns it through FolderName. The constructor
' proposes a name, the user edits it, and Add checks it against the working connection before
' closing. After closing, FolderName holds the accepted name, or Nothing if Cancel emptied it.
Namespace Forms
Friend NotInheritable Class FrmCreateFolder
    Private _Foldername As String
    Private _RootPath As String
    Private _SelectedNodeID As Integer = 0
    Public Sub New(parentRoot As String)
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()
        ' The proposed name is computed for this root on the working connection from a resource
        ' text, and it is the baseline that Add compares against.
        _Foldername = ZenleTro.Tools.Path.SearchFolderName(parentRoot, Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection, My.Resources.Text.Control._0013)
        _RootPath = parentRoot
        TxtFolderName.Text = CStr(_Foldername).TrimEnd()
    End Sub

    Friend ReadOnly Property FolderName As Object
        Get
            ' Trailing spaces are removed only when the name is read here, so a stored name with
            ' trailing spaces still comes back trimmed.
            If Not String.IsNullOrEmpty(_Foldername) Then Return VerifyFolderName()
            Return Nothing
        End Get
    End Property
    Private Function VerifyFolderName() As String
        Return _Foldername.TrimEnd()
    End Function

    Private Sub BtnCancel_Click(sender As Object,
                                e As EventArgs) Handles BtnCancel.Click
        ' Emptying the field makes FolderName return Nothing after the form closes.
        _Foldername = ""
        Me.Close()
    End Sub


    Private Sub TxtFolderName_EditValueChanged(sender As Object,
                                               e As EventArgs) Handles TxtFolderName.EditValueChanged
        ' Whitespace-only input counts as empty, so "   " keeps Add disabled.
        If String.IsNullOrEmpty(TxtFolderName.Text.Trim) Then
            BtnAdd.Enabled = False
        Else
            BtnAdd.Enabled = True
        End If
    End Sub

    Private Sub BtnAdd_Click(sender As Object,
                             e As EventArgs) Handles BtnAdd.Click
        Dim _workFolderName As String
        Dim _path As String
        Dim _pathExist As OESuccess

        ' When the trimmed text equals the proposed name, the form closes with that name and skips
        ' the existence check.
        If TxtFolderName.Text.Trim = _Foldername Then
            GoTo EndMethod
        End If
        _workFolderName = TxtFolderName.Text
        Dim chars() As String = Tools.Path.InvalideChar(_workFolderName, False)
        If chars IsNot Nothing Then
            Dim charMessage As String = String.Empty

            For i = 0 To chars.Length - 1
                ' Each character is quoted and followed by a separator, giving for example '?' ,
                ' '*' , in the message.
                charMessage = charMessage & "'" & chars(i) & "' , "
            Next
            Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0105, charMessage),
                                       Modules.ModMsgBox.MsgBoxType.Critique, "")
        End If
        _path = Tools.Path.CombinePath(_RootPath,
                                       _workFolderName,
                                       "/"c)
        _pathExist = Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Exist(_path)

        ' When the path already exists, the text is cleared and the method returns, so the form
        ' stays open for another try.
        If _pathExist = OESuccess.Yes Then
            OError.ShowUserError("01 2 0 12", "", "", "")
            TxtFolderName.Text = ""
            Cursor.Current = Cursors.Default
            Return
        Else
            _Foldername = _workFolderName
        End If

EndMethod:
        Me.Close()
    End Sub

    Private Sub FrmCreateFolder_Load(sender As Object,
                                     e As EventArgs) Handles MyBase.Load
        'Select first letter of text name
        TxtFolderName.SelectionStart = 0
    End Sub
End Class
End Namespace
