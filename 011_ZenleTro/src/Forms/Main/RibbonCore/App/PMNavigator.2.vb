' Builds the browser popup menu used for page preview and opens preview files. Init clears the
' menu, then looks up five known browsers. For each one, it reads the open command from the
' registry, extracts the icon and adds a check-style item carrying a Navigator. A browser whose
' lookup or icon extraction throws is skipped silently. Clicking an item runs OpenPrevisu with
' that Navigator, while the ribbon's preview button calls it with none.
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Items
Imports ZenleTro.Tools
Imports System.Drawing
Imports System.ComponentModel
Imports Microsoft.Win32

Namespace Forms.Main.RibbonCore.App
Friend NotInheritable Class PMNavigator

    ''' <summary>
    ''' Set by the shared initializer on first use of the class, so FrmMain.PMNavigator must already
    ''' exist by then; Init and BindEvents both use this reference.
    ''' </summary>
    Private Shared _PMNavigator As PopupMenu = FrmMain.PMNavigator

    Friend Shared Sub BindEvents()

        AddHandler _PMNavigator.CloseUp, AddressOf PMNavigator_CloseUp
        AddHandler _PMNavigator.BeforePopup, AddressOf PMNavigator_BeforePopup
    End Sub

    Friend Shared Sub StartSelect()

    End Sub

    Friend Shared Sub Init()
        ' Clear all item in popup menu
        FrmMain.ClearAllItemInPopupMenu(_PMNavigator)

        ' Each entry is "caption|key": for example "Firefox|FIREFOX.EXE" gives the caption Firefox
        ' and the subkey FIREFOX.EXE\shell\open\command under StartMenuInternet.
        Dim ArrayNavigator() As String = {"Internet Explorer|IEXPLORE.EXE", "Firefox|FIREFOX.EXE", "Google Chrome|Google Chrome", "Opera|Opera.exe", "Safari|Safari.exe"}
        Dim ElementNavigator As String
        For Each ElementNavigator In ArrayNavigator

            Try
                Dim NavArray() As String
                NavArray = Split(ElementNavigator, "|")
                Dim RegisterPath As String
                ' Reads the key's default value; if the key is absent GetValue returns Nothing, so
                ' the Replace call below throws and the Catch drops this browser.
                RegisterPath = Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Clients\StartMenuInternet\" + NavArray(1) + "\shell\open\command", String.Empty, Nothing)
                ' Quotes are stripped so the command text can serve as a file path; if it does not
                ' name an existing file, ExtractAssociatedIcon throws and the entry is skipped.
                Dim Icon As Icon = System.Drawing.Icon.ExtractAssociatedIcon(RegisterPath.Replace("""", ""))
                ' The Navigator keeps the unmodified registry value, quotes included, as the
                ' program to launch.
                Dim Navigator As New Navigator(NavArray(0), RegisterPath, Icon.ToBitmap)
                _PMNavigator.AddItem(PMNewItem(Navigator))
            Catch ex As Exception
            End Try

        Next ElementNavigator

    End Sub

    Private Shared Function PMNewItem(ByVal Navigator As Navigator) As BarButtonItem
        Dim barButtonItem As New BarButtonItem()
        barButtonItem.ButtonStyle = BarButtonStyle.Check
        AddHandler barButtonItem.ItemClick, AddressOf MenuItemDown
        barButtonItem.Caption = Navigator.Name
        ' The Tag carries the Navigator so that MenuItemDown can pass it back to OpenPrevisu.
        barButtonItem.Tag = Navigator
        barButtonItem.Glyph = Navigator.Icon
        Return barButtonItem
    End Function

    Friend Shared Sub OpenPrevisu(Optional ByVal Navigator As Navigator = Nothing)
        Try
            Dim FilePath As String
            ' With an editor open, pending text edits are saved and the page's HTML is written
            ' before the path is built, so the preview shows current content. Otherwise ".dat" in
            ' the default name becomes ".htm", so "index.dat" gives "index.htm".
            If BaseForm.CurrentFrmPageEdit IsNot Nothing Then
                BaseForm.CurrentFrmPageEdit.ToJS.SaveTextEdit()
                BaseForm.CurrentFrmPageEdit.PageConnection.Page.WriteHtmlFiles(True)
                FilePath = Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, BaseForm.CurrentFrmPageEdit.PageConnection.Page.GetHtmlFileName, "/"c)
            Else
                Dim FileName As String
                FileName = Common.GlobalConfiguration.DefaultFileName.Replace(".dat", ".htm")
                FilePath = Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, FileName, "/"c)
            End If
            ' Nothing opens unless the existence check returns exactly OESuccess.Yes.
            If OEIO.File.Exists(FilePath, True, True) <> OESuccess.Yes Then Exit Sub

            If Navigator Is Nothing Then
                Various.ProcessStart(FilePath, "")
            Else
                Various.ProcessStart(Navigator.Path, """file://localhost/" & FilePath & """")
            End If

        Catch ex As Exception
            ' Any failure while saving, writing or launching ends the preview silently.
            Return
        End Try
    End Sub

    Private Shared Sub PMNavigator_BeforePopup(ByVal sender As Object, ByVal e As CancelEventArgs)

    End Sub

    Private Shared Sub PMNavigator_CloseUp(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Shared Sub MenuItemDown(ByVal sender As Object, ByVal e As ItemClickEventArgs)
        ' The Tag holds the Navigator that PMNewItem attached to this item.
        OpenPrevisu(e.Item.Tag)
    End Sub

    ''' <summary>
    ''' Read-only holder for a browser's menu caption, launch command and menu icon.
    ''' </summary>
    Friend NotInheritable Class Navigator

        Private _Name As String
        Private _Path As String
        Private _Icon As Bitmap

        Public Sub New(ByVal Name As String, ByVal Path As String, ByVal Icon As Bitmap)
            Me._Name = Name
            Me._Path = Path
            Me._Icon = Icon
        End Sub

        Friend ReadOnly Property Name As String
            Get
                Return _Name
            End Get
        End Property

        Friend ReadOnly Property Path As String
            Get
                Return _Path
            End Get
        End Property

        Friend ReadOnly Property Icon As Bitmap
            Get
                Return _Icon
            End Get
        End Property

    End Class

End Class
End Namespace
