' Lets the user pick a local folder for a site connection, typed into TxtPath or chosen through a
' folder dialog, and turns it into a tested LocalConnection. Any edit of the path text clears the
' last test result and marks the connection as changed. Because of that, GetConnection always
' re-runs LocalTest before handing out a connection, and it returns Nothing unless that test
' passes. Browsing builds a connection at once, but that connection is only returned after the
' path has been validated and tested again.
Imports ZenleTro.Tools.Enu
Imports System.IO
Namespace Controls
Friend NotInheritable Class CtlBrilavikConLocal
    Inherits DevExpress.XtraEditors.XtraUserControl

    ''' <summary>
    ''' Result of the last LocalTest; every text change resets it to False, so a stale success is
    ''' never returned.
    ''' </summary>
    Private _ConnexionTest As Boolean = False
    Private _connexion As WebSite.Connection.LocalConnection
    Private _ConnectionChange As Boolean
    Private _DefaultPath As String

#Region "Propriété"

    ''' <summary>
    ''' The getter creates a connection with an empty path on first read, so it never returns
    ''' Nothing.
    ''' </summary>
    Private Property Connection() As WebSite.Connection.LocalConnection
        Get
            If _connexion Is Nothing Then
                _connexion = New WebSite.Connection.LocalConnection(WebSite.Config.ConnectionUsage.Work, "")
            End If
            Return _connexion
        End Get
        Set(ByVal Value As WebSite.Connection.LocalConnection)
            _connexion = Value
        End Set
    End Property

    ''' <summary>
    ''' Set True by TxtPath_TextChanged and never reset in this class, so it reports whether the
    ''' path text changed at any time since the control was created.
    ''' </summary>
    Friend ReadOnly Property ConnectionChange() As Boolean
        Get
            Return _ConnectionChange
        End Get
    End Property

    Friend WriteOnly Property DefaultPath() As String
        Set(ByVal value As String)
            _DefaultPath = value
            ' Writing the text box raises TextChanged when the value differs from the current
            ' text, so setting a default path also clears the test flag and sets ConnectionChange.
            TxtPath.Text = value
        End Set
    End Property

    Public Property FirstButton() As Forms.FrmSimpleFolderDialog.EnuTypeFirstButton

#End Region

#Region "Fonction"

    ''' <summary>
    ''' Re-validates the current text each time; the result is the connection LocalTest just built,
    ''' or Nothing when validation or Test() failed.
    ''' </summary>
    Friend Function GetConnection() As WebSite.Connection.BrilavikConnection
        LocalTest()
        If _ConnexionTest Then Return _connexion
        Return Nothing
    End Function

    Private Sub LocalTest()
        If Not String.IsNullOrEmpty(TxtPath.Text) Then
            Dim InvalidString() As String

            Dim OldPath As String
            Dim OldFileName As String

            ' These characters are refused anywhere in the path, before the last segment is
            ' checked on its own.
            Dim InvalidChar() As String = New String() {"?", """", "<", ">", "|"}
            Dim AErrorChar As String
            For Each AErrorChar In InvalidChar
                If TxtPath.Text.Contains(AErrorChar) Then
                    Modules.ModMsgBox.OEMsgBox("Un chemin ne peut contenir les symboles suivant : ? "" < > | ", Modules.ModMsgBox.MsgBoxType.Info, "Caractères incorrects")
                    _ConnexionTest = False
                    Exit Sub
                End If
            Next

            ' Splits the path into parent folder and last segment: for example C:\Sites\Demo gives
            ' C:\Sites and Demo. A path with no parent fails the test here.
            OldPath = Tools.Path.GetParentDirectory(TxtPath.Text)
            If String.IsNullOrEmpty(OldPath) Then
                _ConnexionTest = False
                Exit Sub
            End If
            OldFileName = TxtPath.Text.Substring(OldPath.Length + 1)
            InvalidString = Tools.Path.InvalideChar(OldFileName, True)


            ' When the parent uses / and ends with a colon, that colon is dropped before the path
            ' is rebuilt below.
            If OldPath.Contains("/") Then
                If OldPath.EndsWith(":") Then
                    OldPath = OldPath.Remove(OldPath.Length - 1)
                End If
            End If
            ' InvalideChar gives Nothing when the segment is acceptable; otherwise the offending
            ' items are listed in the message, and the text is rebuilt from parent and segment
            ' with / as separator, which raises TextChanged again.
            If Not InvalidString Is Nothing Then
                Dim AWord, ErrorMessage As String
                ErrorMessage = String.Empty
                For Each AWord In InvalidString
                    ErrorMessage = ErrorMessage & "  " & AWord
                Next

                Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0099, ErrorMessage), Modules.ModMsgBox.MsgBoxType.Critique, "")
                TxtPath.Text = Tools.Path.CombinePath(OldPath, OldFileName, "/"c)
            End If


            ' Only rooted paths are tried; Test() decides the final result, and the new connection
            ' replaces any built by the browse button.
            If IO.Path.IsPathRooted(TxtPath.Text) Then
                _connexion = New WebSite.Connection.LocalConnection(WebSite.Config.ConnectionUsage.Work, TxtPath.Text)
                _ConnexionTest = _connexion.Test()
            Else
                _ConnexionTest = False
            End If
        Else
            _ConnexionTest = False
        End If
    End Sub

#End Region


    Private Sub BtnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBrowse.Click
        Dim AFolderBrowserDialog As New Forms.FrmSimpleFolderDialog(FirstButton, True)
        If AFolderBrowserDialog.ShowDialog() = DialogResult.OK Then
            Dim FileName As String = AFolderBrowserDialog.SelectedFolderPath
            ' A cancelled choice or the default website folder leaves text and connection
            ' unchanged; setting the text clears the last test, so GetConnection still re-tests
            ' this folder.
            If Not FileName Is Nothing And Not FileName = Tools.Path.GetStructurePath(Tools.Enu.StructureType.DefaultWebSiteFolder, "", "") Then
                TxtPath.Text = FileName
                _connexion = New WebSite.Connection.LocalConnection(WebSite.Config.ConnectionUsage.Work, FileName)
            End If
        End If
        AFolderBrowserDialog.Dispose()
    End Sub

    Private Sub TxtPath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPath.TextChanged
        _ConnexionTest = False
        _ConnectionChange = True
    End Sub
End Class
End Namespace
