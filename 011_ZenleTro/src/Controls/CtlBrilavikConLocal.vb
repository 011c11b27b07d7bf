' Lets the user choose a local folder and turns it into a local Work connection. The path lives in
' TxtPath and can be typed, picked with the folder dialog, or set through DefaultPath or
' ChangeTxtPath. Any change to the text clears the test flag and marks the connection as changed.
' GetConnection rebuilds the connection from the current text, checks the path, and returns the
' connection only when the check passes, otherwise Nothing.
Namespace Controls
NotInheritable Friend Class CtlBrilavikConLocal

#Region ""
    Private _ConnexionTest As Boolean = False
    Private _connexion As WebSite.Connection.LocalConnection

    Private _ConnectionChange As Boolean
    Private _DefaultPath As String
#End Region
    Private Property Connection() As WebSite.Connection.LocalConnection
        Get
            ' Created lazily with an empty path on first read, so the getter never returns
            ' Nothing.
            If _connexion Is Nothing Then _connexion = New WebSite.Connection.LocalConnection(WebSite.Config.ConnectionUsage.Work, "")
            Return _connexion
        End Get
        Set(ByVal value As WebSite.Connection.LocalConnection)
            _connexion = value
        End Set
    End Property

    Friend ReadOnly Property ConnectionChange() As Boolean
        Get
            Return _ConnectionChange
        End Get
    End Property
    Friend WriteOnly Property DefaultPath() As String
        Set(ByVal value As String)
            _DefaultPath = value
            ' Assigning TxtPath raises TxtPath_TextChanged, so setting DefaultPath also sets
            ' ConnectionChange to True.
            TxtPath.Text = value
        End Set
    End Property

    Public Property FirstButton As Forms.FrmSimpleFolderDialog.EnuTypeFirstButton

    Friend Function GetConnection(Optional ByVal createProject As Boolean = True) As WebSite.Connection.BrilavikConnection
        _connexion = New WebSite.Connection.LocalConnection(WebSite.Config.ConnectionUsage.Work, TxtPath.Text)
        ' When createProject is True, the connection's own Test replaces this result; PathValid
        ' still runs for its messages and any rewrite of TxtPath.
        _ConnexionTest = PathValid()
        If createProject Then
            _ConnexionTest = _connexion.Test
        End If
        If _ConnexionTest Then
            Return _connexion
        Else
            Return Nothing
        End If
    End Function

    Private Function PathValid() As Boolean
        If String.IsNullOrEmpty(TxtPath.Text) Then
            Return False
        End If
        'Exemple:
        'Arbo WebSite local: "C:\Users\Public\zenleTro\WebSite"
        'L'ensemble des caractéres interdit sont:  / : * ? " < > |
        Dim lsChar() As String = {"?", """", "<", ">", "|"}
        For Each s As String In lsChar
            If TxtPath.Text.Contains(s) Then
                Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0258, Modules.ModMsgBox.MsgBoxType.Info, My.Resources.Text.MsgBox._0259)
                Return False
            End If
        Next
        Dim sParent = Tools.Path.GetParentDirectory(TxtPath.Text)
        If String.IsNullOrEmpty(sParent) Then
            Return False
        End If

        ' Takes the text after the parent plus one separator character, which is the final path
        ' segment when the parent is a prefix of the text.
        Dim s1 = TxtPath.Text.Substring(sParent.Length + 1)

        Dim s0() = Tools.Path.InvalideChar(s1, True, "")

        ' The trailing colon is dropped only when the parent also contains a forward slash.
        If sParent.Contains("/") AndAlso sParent.EndsWith(":") Then
            sParent = sParent.Remove(sParent.Length - 1)
        End If

        If s0 IsNot Nothing Then
            Dim sSB As String = String.Empty
            For Each s As String In s0
                sSB &= ("  " & s)
            Next
            Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0099, sSB), Modules.ModMsgBox.MsgBoxType.Critique, "")
            ' After the invalid characters are listed, the path is rebuilt with a forward slash
            ' and validation continues, so the result can still be True.
            TxtPath.Text = Tools.Path.CombinePath(sParent, s1, "/"c)
        End If
        'Si la fonction arrive ici c'est un bon path
        If Not IO.Path.IsPathRooted(TxtPath.Text) Then Return False
        Return True
    End Function

    Private Sub BtnBrowse_Click(sender As Object, e As EventArgs) Handles BtnBrowse.Click
        BrowseFolder()
    End Sub
    Private Sub TxtPath_TextChanged(sender As Object, e As EventArgs) Handles TxtPath.TextChanged
        ' An edit makes any earlier successful test stale.
        _ConnexionTest = False
        _ConnectionChange = True
    End Sub
    Public Sub BrowseFolder()
        Dim saveDialog As New Forms.FrmSimpleFolderDialog(FirstButton, True)
        If saveDialog.ShowDialog = DialogResult.OK Then
            Dim dir = saveDialog.SelectedFolderPath
            ' The dialog result is accepted only when it differs from the default website
            ' structure folder; otherwise the text and the connection stay unchanged.
            If dir IsNot Nothing And dir <> Tools.Path.GetStructurePath(Tools.Enu.StructureType.DefaultWebSiteFolder, "", "") Then
                TxtPath.Text = dir
                _connexion = New WebSite.Connection.LocalConnection(WebSite.Config.ConnectionUsage.Work, dir)
            End If
        End If
        ' Runs for every dialog result, including Cancel.
        saveDialog.Dispose()
    End Sub
    Public Sub ChangeTxtPath(ByVal st As String)
        TxtPath.Text = st
    End Sub

End Class
End Namespace
