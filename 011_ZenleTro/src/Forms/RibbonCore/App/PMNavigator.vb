' Fills a popup menu with the web browsers found in the machine's registry and opens a preview of
' the page being edited in the chosen browser. Init reads each browser's launch command into a
' Navigator, and PMNewItem turns it into a check item whose Tag carries it back to OpenPrevisu on
' click. OpenPrevisu runs _OpenPrevisu behind the wait form. _OpenPrevisu writes the page's HTML,
' settles on a port, starts torlaVio.exe with CreateProcessParam's arguments, polls until the port
' answers, then launches the browser on a localhost URL. The browser chosen is remembered for
' later previews that name none.
Imports System.ComponentModel
Imports DevExpress.XtraBars
Imports zenleTro.Tools
Imports zenleTro.Tools.Common

Namespace Forms.RibbonCore.App
    ''' <summary>
    ''' Builds the browser menu for preview and launches the preview of the current page through the
    ''' local torlaVio process.
    ''' </summary>
    Friend NotInheritable Class PMNavigator

        ''' <summary>
        ''' Immutable pairing of a menu caption, the browser's launch command as read from the
        ''' registry (quotes included), and the icon shown on its menu item.
        ''' </summary>
        Friend NotInheritable Class Navigator
            Private ReadOnly _Name As String
            Private ReadOnly _Path As String
            Private ReadOnly _Icon As Bitmap

            Sub New(name As String, path As String, icon As Bitmap)
                _Name = name
                _Path = path
                _Icon = icon
            End Sub

            Friend ReadOnly Property Icon As Bitmap
                Get
                    Return _Icon
                End Get
            End Property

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
        End Class

        ''' <summary>
        ''' Browser of the most recent preview that named one explicitly; used when OpenPrevisu is
        ''' called without a navigator.
        ''' </summary>
        Private Shared _LastNavigator As Navigator
        ''' <summary>
        ''' Guards OpenPrevisu against being entered again while a preview is already running.
        ''' </summary>
        Private Shared _OpenPrevisuInProgress As Boolean
        Private Const ModeDebugName = ">> ModeDebug"
        ''' <summary>
        ''' Read once when the class is first used, so the main form must already exist by then.
        ''' </summary>
        Private Shared _PMNavigator As PopupMenu = CurrentFrmMain.PMNavigator

        Private Declare Auto Function FindWindow Lib "user32.dll" (ByVal className As String, ByVal windowName As String) As IntPtr

        Friend Shared Sub BindEvents()
            AddHandler _PMNavigator.CloseUp, AddressOf PMNavigator_CloseUp
            AddHandler _PMNavigator.BeforePopup, AddressOf PMNavigator_BeforePopup
        End Sub

        Friend Shared Sub StartSelect()

        End Sub

        Friend Shared Sub Init()
            CurrentFrmMain.ClearAllItemInPopupMenu(_PMNavigator)
            ' Each entry is "menu caption|registry key name"; the last entry reuses the Chrome key
            ' under the debug caption.
            For Each chain In {"Internet Explorer|IEXPLORE.EXE",
                               "Firefox|FIREFOX.EXE",
                               "Google Chrome|Google Chrome",
                               "Opera|Opera",
                               "Safari|Safari",
                               ModeDebugName & "|Google Chrome"}
                ' Any failure for one browser, such as a missing key or no icon, skips only that
                ' entry, and the rest of the list is still tried.
                Try
                    Dim infos() = Split(chain, "|")
                    ' The debug entry is listed only while a debugger is attached.
                    If Not System.Diagnostics.Debugger.IsAttached And infos(0).Equals(ModeDebugName) Then Continue For
                    Dim path As String = Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Clients\StartMenuInternet\" & infos(1) & "\shell\open\command", String.Empty, Nothing)
                    Try
                        If String.IsNullOrEmpty(path) Then
                            ' When the exact key holds no command, the code falls back to the
                            ' first StartMenuInternet subkey whose name starts with the key name,
                            ' compared case-insensitively; a subkey "Opera Stable" would match
                            ' "Opera".
                            Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Clients\StartMenuInternet")
                            If key IsNot Nothing AndAlso key.SubKeyCount > 0 Then
                                Dim subKeys() As String = key.GetSubKeyNames
                                For i = LBound(subKeys) To UBound(subKeys)
                                    If Not String.IsNullOrEmpty(subKeys(i)) AndAlso subKeys(i).ToLower.IndexOf(infos(1).ToLower) = 0 Then
                                        path = Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Clients\StartMenuInternet\" & subKeys(i) & "\shell\open\command", String.Empty, Nothing)
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    Catch
                    End Try
                    ' Quotes are stripped only for icon extraction, and the stored Path keeps
                    ' them. If no command was found, path is Nothing, this call throws and the
                    ' outer Catch skips the browser.
                    Dim browserIcon As Icon = Icon.ExtractAssociatedIcon(path.Replace("""", ""))
                    Dim navigateur = New Navigator(infos(0), path, browserIcon.ToBitmap)
                    _PMNavigator.AddItem(PMNewItem(navigateur))
                Catch ex As Exception
                End Try
            Next
        End Sub

        ''' <summary>
        ''' Builds the check item for one browser; the Navigator put in Tag is what MenuItemDown
        ''' hands to OpenPrevisu.
        ''' </summary>
        Private Shared Function PMNewItem(navigator As Navigator) As BarButtonItem
            Dim barItem = New BarButtonItem With {
                .ButtonStyle = BarButtonStyle.Check
            }

            AddHandler barItem.ItemClick, AddressOf MenuItemDown
            barItem.Caption = navigator.Name
            barItem.Tag = navigator
            barItem.Glyph = navigator.Icon
            ' The shared group index makes the browser items act as one radio group, so pressing
            ' one releases the others.
            barItem.GroupIndex = 51684
            Return barItem
        End Function

        Friend Shared Sub OpenPrevisu(Optional navigator As Navigator = Nothing)
            ' The flag is cleared in Finally so a failed preview does not block later ones; a call
            ' made while another preview runs is ignored.
            If Not _OpenPrevisuInProgress Then
                Try
                    _OpenPrevisuInProgress = True
                    Frm.Wait.RunAction(AddressOf _OpenPrevisu, New Wait.ActionArg(Of Navigator)(navigator), My.Resources.Text.Wait._0222, "", Wait.WaitIconType.Loading)
                Finally
                    _OpenPrevisuInProgress = False
                End Try
            End If
        End Sub

        Private Shared Sub _OpenPrevisu(ByVal actionArg As Wait.ActionArg(Of Navigator))
            IniWebServerPort()
            Dim navigator = actionArg.Argument1
            Dim previsuFile, url As String

            ' Debug mode renders debug output and opens the HTML file straight from disk in
            ' Chrome. It skips the web server and leaves _LastNavigator unchanged.
            If navigator IsNot Nothing AndAlso navigator.Name.Equals(ModeDebugName) Then
                If CurrentFrmPageEdit IsNot Nothing Then
                    With CurrentFrmPageEdit.PageConnection.Page
                        .RenderDebugMode = True
                        .WriteHtmlFiles(Nothing, True)
                        Dim path = IO.Path.Combine(GlobalConfiguration.LocalRootPath, .GetHtmlFileName("Current", False, False))
                        Tools.Various.ProcessStart(navigator.Path, """" & path & """")
                    End With
                End If
            Else
                If CurrentFrmPageEdit IsNot Nothing Then
                    CurrentFrmPageEdit.PageConnection.Page.WriteHtmlFiles(Nothing, True)
                    previsuFile = CurrentFrmPageEdit.PageConnection.Page.GetHtmlFileName("Current", False, False)
                Else
                    ' With no page open, the default file's .dat name is turned into its .htm
                    ' counterpart.
                    previsuFile = GlobalConfiguration.DefaultFileName.Replace(".dat", ".htm")
                End If
                url = $"http://localhost:{WebServerPort}/{previsuFile}"
                OpenWebServer()

                ' An explicit navigator wins and is remembered. Otherwise the last remembered one
                ' is used, and with neither the URL itself is handed to ProcessStart.
                If navigator Is Nothing Then
                    If _LastNavigator Is Nothing Then
                        Tools.Various.ProcessStart(url, "")
                    Else
                        Tools.Various.ProcessStart(_LastNavigator.Path, """" & url & """")
                    End If
                Else
                    Tools.Various.ProcessStart(navigator.Path, """" & url & """")
                    _LastNavigator = navigator
                End If
            End If
        End Sub

        ''' <summary>
        ''' Starts a new torlaVio.exe on each call, then waits for the port. A start failure is
        ''' reported through oeBug.Capture, and the wait still runs.
        ''' </summary>
        Private Shared Sub OpenWebServer()

            Frm.Wait.SetText1(My.Resources.Text.Wait._0223, Wait.WaitIconType.Loading, True)
            Try
                Dim p = New Process
                p.StartInfo.FileName = Path.GetStructurePath(Tools.Enu.StructureType.Application, "", "torlaVio.exe")
                p.StartInfo.Arguments = CreateProcessParam()
                p.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
                p.Start()
            Catch ex As Exception
                oeBug.Capture(ex, True, True, "")
            End Try
            If Not Tools.Various.HttpPortReady(WebServerPort) Then
                ' At most 500 checks 100 ms apart, about 50 seconds; DoEvents keeps the UI
                ' responsive meanwhile. After that the browser is launched whether or not the port
                ' is ready.
                Dim count = 500
                Frm.Wait.SetText1(My.Resources.Text.Wait._0224, Wait.WaitIconType.Loading, True)
                While Not Tools.Various.HttpPortReady(WebServerPort) And count > 0
                    System.Threading.Thread.Sleep(100)
                    System.Windows.Forms.Application.DoEvents()
                    count -= 1
                End While
            End If
        End Sub

        Private Shared Sub IniWebServerPort()
            ' The port is chosen once, and later previews reuse WebServerPort without scanning
            ' again.
            If Not WebServerPort.HasValue Then
                Frm.Wait.SetText1(My.Resources.Text.Wait._0225, Wait.WaitIconType.Loading, True)
                WebServerPort = 8087
                ' One port per extra running zenleTro instance, e.g. three instances start at
                ' 8089. The scan goes no higher than 8099.
                With Process.GetProcessesByName("zenleTro")
                    If .Length > 1 Then WebServerPort += .Length - 1
                End With

                ' Stops at the first port for which HttpListenerAvailable returns True.
                For i = WebServerPort To 8099 Step 1
                    If Not Tools.Various.HttpListenerAvailable(i) Then
                        WebServerPort = i
                    Else
                        Exit For
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Builds the torlaVio command line, e.g. -Culture="fr-FR" -RootDir="C:\Sites"
        ''' -TempDir="..." -Port="8087" -Skin="...", with a space after each argument.
        ''' </summary>
        Private Shared Function CreateProcessParam() As String
            Dim res As New Text.StringBuilder
            res.Append("-Culture=""" & ApplicationConfig.Culture & """ ")
            ' Trailing backslashes are trimmed because a backslash right before the closing quote
            ' would escape it under the usual Windows command-line parsing.
            res.Append("-RootDir=""" & GlobalConfiguration.LocalRootPath.TrimEnd("\") & """ ")
            res.Append("-TempDir=""" & Path.GetProjectTempFolder(Tools.Path.EnuTempFolder.LinkFile).TrimEnd("\") & """ ")
            res.Append("-Port=""" & WebServerPort & """ ")
            res.Append("-Skin=""" & DevExpress.LookAndFeel.UserLookAndFeel.Default.ActiveSkinName & """ ")
            Return res.ToString
        End Function

        Private Shared Sub PMNavigator_BeforePopup(sender As Object, e As CancelEventArgs)

        End Sub

        Private Shared Sub PMNavigator_CloseUp(sender As Object, e As EventArgs)

        End Sub

        ''' <summary>
        ''' Tag holds the Navigator set in PMNewItem.
        ''' </summary>
        Private Shared Sub MenuItemDown(sender As Object, e As ItemClickEventArgs)
            OpenPrevisu(e.Item.Tag)
        End Sub
    End Class
End Namespace
