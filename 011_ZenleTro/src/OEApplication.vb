' Drives the application's lifetime: Startup brings the process up in a fixed order and Shutdown
' tears it down. Startup reads the production flag and the configuration first, then sets
' cultures, because later steps read Common.ApplicationConfig.Culture. It then checks fonts, loads
' skins, starts the embedded Chromium browser, loads element libraries and modules, and launches
' the background tools. Shutdown stops those tools, closes the external web-server window when
' this is the last running instance, and saves the skin cache, configuration and custom
' dictionary. Most results are shared through fields of Common rather than returned.
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Threading
Imports DevExpress.Skins
Imports System.IO
Imports zenleTro.Tools


Public NotInheritable Class OEApplication

    ''' <summary>
    ''' Win32 imports used only by CloseWebServer to find a top-level window by its title and send
    ''' it a message.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="FindWindow", CharSet:=CharSet.Auto)>
    Private Shared Function FindWindow(ByVal className As String, ByVal windowName As String) As IntPtr
    End Function

    <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto)>
    Private Shared Function SendMessage(hWnd As IntPtr, msg As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr
    End Function


    ''' <summary>
    ''' Returns False only when Chromium fails to initialise or the web skin cache fails to load;
    ''' any other exception is reported and then ends the process with End, so it never returns in
    ''' that case.
    ''' </summary>
    Friend Shared Function Startup() As Boolean
        ' Stage marker prefixed to error reports, so a failure message shows how far startup got;
        ' some markers are overwritten before any step runs between them.
        Dim _loopId As String = "1 "
        Try
            Call InitModeProd()

            Call DB.DBElem.WEDynamic.OnStartOE()

            Call LoadApplicationConfig()

            _loopId = "2 "
            Common.WinRegion = RegionInfo.CurrentRegion
            ' The configuration must already be loaded here, since the UI culture comes from its
            ' Culture value.
            Thread.CurrentThread.CurrentUICulture = New CultureInfo(Common.ApplicationConfig.Culture)
            ' The machine's culture is saved before CurrentCulture is forced to en-US on the next
            ' line; swapping these two lines would store en-US instead.
            Common.ApplicationConfig.SysCulture = Thread.CurrentThread.CurrentCulture
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-us")
            ' Formats 0.5 under the en-US culture just set, giving "0.5", and takes character
            ' index 1, so the separator stored is ".".
            Common.DecimalSeparator = 0.5.ToString()(1)

            _loopId = "3 "
            Common.MainThreadId = Thread.CurrentThread.ManagedThreadId

            WebSite.Upgrade.UpgradeApplication()
            _loopId = "4 "

            _loopId = "5 "
            _TestFontCorrupt()
            _loopId = "6 "
            SkinsManager.LoadSkin()

            _loopId = "9 "
            Frm.Wait.Init()
            _loopId = "10 "

            Common.HookWinMessage = New HookWinMessage()

            Frm.SplashSetText(My.Resources.Text.Other._0019)

            _loopId = "11 "
            ' Chromium must be running before the element libraries and skins that follow are
            ' loaded.
            If StartChrome() = False Then
                Return False
            End If

            _loopId = "12 "
            Call LoaderElementsLibrary.LoadElementsGlobal()

            _loopId = "13 "
            Common.MemoryElements.SkinsApplication = LoaderElementsLibrary.LoadSkin(WebElement.StylesManager.StylesSkinModel.MType.Application)

            _loopId = "14 "
            ' A failure here gets its own message with the inner exception's details and stops
            ' startup with False instead of ending the process.
            Try
                LoaderElementsLibrary.LoadWebSkinCache()
            Catch ex As Exception
                Dim s As String = String.Format("{1}{0}{2}{0}", vbNewLine, ex.Message, ex.StackTrace)
                If ex.InnerException IsNot Nothing Then
                    s &= String.Format("{1}{0}{2}{0}", vbNewLine, ex.InnerException.Message, ex.InnerException.StackTrace)
                End If

                MsgBox("Web Skin Cache load error: " & s, MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground)
                Return False
            End Try

            _loopId = "15 "

            Frm.SplashSetText(My.Resources.Text.Other._0020)

            Call LoadModules()

            _loopId = "16 "
            Common.AsyncDeleteRessourceAuto = New List(Of String)()
            Common.AsyncDeleteRessourceFolderAuto = New List(Of String)()

            'Init show pipette
            Common.CurPipette = New Cursor(Tools.Path.GetStructurePath(Enu.StructureType.ApplicationLocalConfig, "", "Palette\Pipette.cur"))

            Frm.SplashSetText(My.Resources.Text.Other._0021)
            Dim ProjectPath As String = BaseForm.CurrentFrmOpenProject.ActifPath

            'Start Tool
            _loopId = "17 "

            Call PririRio.ProcessTools.Start()

        Catch ex As Exception
            ' The splash is made invisible so the error dialog is not hidden behind it.
            My.Forms.FrmSplash.SetOpacity(0)
            Try
                Call OEBug.Show(ex, _loopId & "Startup", "")
            Catch exs As Exception
                Dim s As String = String.Format("{1}{0}{2}{0}", vbNewLine, ex.Message, ex.StackTrace)
                If ex.InnerException IsNot Nothing Then
                    s &= String.Format("{1}{0}{2}{0}", vbNewLine, ex.InnerException.Message, ex.InnerException.StackTrace)
                End If
                ' The fallback message is cut to 2000 characters so the message box stays
                ' readable.
                If s.Length > 2000 Then s = s.Substring(0, 2000)
                MsgBox(_loopId & s, MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground)
            End Try
            End
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Sets cache, log path and locale for Chromium from the application structure paths and
    ''' configuration; the two script objects are registered only after a successful initialise.
    ''' </summary>
    Friend Shared Function StartChrome() As Boolean
        Frm.SplashSetText(My.Resources.Text.Control._0320) 'Initializing Chrome browser

        Dim settings As New CefSharp.Settings() With {
              .CachePath = Tools.Path.GetStructurePath(Enu.StructureType.ChromiumCache, "", ""), 'Location for cache data.
              .LogFile = Tools.Path.GetStructurePath(Enu.StructureType.ChromiumLogFile, "", ""),
              .LogSeverity = CefSharp.LogSeverity.Disable,
              .Locale = Common.ApplicationConfig.Culture
        }

        ' Initialize cef with the provided settings
        If CefSharp.CEF.Initialize(settings) = False Then
            MsgBox("Couldn't initialise Chromium", MsgBoxStyle.Critical)
            Return False
        Else
            ' These names are how page scripts reach the PageViewFromJs and OEJsAPI objects.
            CefSharp.CEF.RegisterJsObject("OE_PageViewFromJs", New Forms.PageViewFromJs())
            CefSharp.CEF.RegisterJsObject("OEJsAPI", New Forms.OEJsAPI())
        End If

        Return True
    End Function

    ''' <summary>
    ''' Runs the teardown steps in sequence: the tools are stopped and the web server closed before
    ''' the caches, configuration and dictionary are written, and the AppData log is cleared last.
    ''' </summary>
    Friend Shared Sub Shutdown()
        Call Tools.Various.GanalyticsTracking(Tools.Various.EnuGTrackMode.Close, "")

        PririRio.ProcessTools.Stop()

        Call CloseWebServer()

        Call LoaderElementsLibrary.SaveWebSkinCache()

        Call SaveApplicationConfig()

        Call SaveCustomDictionary()

        OELog.Clear(OELog.EnuLogPath.AppData)
    End Sub

    Friend Shared Sub CloseWebServer()
        ' Acts only when exactly one "zenleTro" process exists, meaning this instance is the last
        ' one, so other running instances keep their web server.
        If Process.GetProcessesByName("zenleTro").Length = 1 Then
            '***** Cherche le processus Web server
            Dim hWnd As IntPtr = OEApplication.FindWindow(Nothing, "torlaVio")
            If hWnd <> IntPtr.Zero Then
                ' Message &H10 is sent synchronously to the window found by title, with any class
                ' name accepted.
                Call OEApplication.SendMessage(hWnd, &H10, IntPtr.Zero, IntPtr.Zero)
            End If
        End If
    End Sub

    Private Shared Sub InitModeProd()
        Try
            ' Production mode turns on only when this registry value equals the fixed string
            ' exactly; a missing value or a read error leaves Common.ModeProd unchanged.
            Dim re = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\zenleTro", "Prod", "")
            If re IsNot Nothing AndAlso re.ToString().Equals("18a88b92-b48f-4220-9baa-e24db54e69fd") Then Common.ModeProd = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Errors are captured and reported through OEBug instead of being thrown, so shutdown
    ''' continues.
    ''' </summary>
    Friend Shared Sub SaveCustomDictionary()
        Try
            If Common.CustomDictionary Is Nothing Then Exit Sub
            Common.CustomDictionary.SaveAs(Tools.Path.GetStructurePath(Enu.StructureType.CustomDictionary, "", ""))
        Catch ex As Exception
            Call OEBug.Capture(ex, True, True, "")
        End Try
    End Sub

#Region "Application Config"

    ''' <summary>
    ''' Always sets Common.ApplicationConfig: a new config with AppVersion 0.0 when the file is
    ''' missing, a new default config saved over the file when opening returns Nothing, or else the
    ''' loaded one.
    ''' </summary>
    Public Shared Sub LoadApplicationConfig()
        Dim conf As AppConfig.ApplicationConfig = Nothing

        If IO.File.Exists(Tools.Path.GetStructurePath(Enu.StructureType.ApplicationConfigFile, "", "")) = False Then
            conf = New AppConfig.ApplicationConfig()
            conf.AppVersion = New Version(0, 0)
            Dim connect As New AppConfig.ApplicationConfigConn(Tools.Path.GetStructurePath(Enu.StructureType.ApplicationConfigFile, "", ""), conf)
            connect.Save()
        Else
            Dim connect As New AppConfig.ApplicationConfigConn(Tools.Path.GetStructurePath(Enu.StructureType.ApplicationConfigFile, "", ""))
            conf = connect.Open()
            If conf Is Nothing Then
                conf = New AppConfig.ApplicationConfig()
                Dim connect2 As New AppConfig.ApplicationConfigConn(Tools.Path.GetStructurePath(Enu.StructureType.ApplicationConfigFile, "", ""), conf)
                connect2.Save()
            End If
        End If

        Common.ApplicationConfig = conf
    End Sub

    ''' <summary>
    ''' Writes Common.ApplicationConfig back to the same file path that LoadApplicationConfig reads.
    ''' </summary>
    Private Shared Sub SaveApplicationConfig()
        Dim connect As New AppConfig.ApplicationConfigConn(Tools.Path.GetStructurePath(Enu.StructureType.ApplicationConfigFile, "", ""), Common.ApplicationConfig)
        connect.Save()
    End Sub

#End Region

    ''' <summary>
    ''' Opens the recent-projects store and keeps it in Common.OpenRecentProjet.
    ''' </summary>
    Private Shared Sub LoadModules()

        Common.OpenRecentProjet = New AppConfig.RecentProjectConn()
        Common.OpenRecentProjet.Open()
    End Sub

#Region "Test bug font"

    ''' <summary>
    ''' Tries to create each listed font at size 9 and shows one warning naming every font that
    ''' failed; any exception in the check itself is ignored so startup goes on.
    ''' </summary>
    Private Shared Sub _TestFontCorrupt()
        Try
            Dim nbErreur As Integer = 0
            Dim lstFntErroe As String = ""
            Dim dicFont As New Dictionary(Of String, Integer)
            ' Each font has a level; nbErreur keeps the highest level among the failures, so if
            ' both fail it becomes 4 and the list reads "Arial, Segoe UI".
            dicFont("Arial") = 4
            dicFont("Segoe UI") = 1
            For Each f As String In dicFont.Keys
                Try
                    Dim fn As New Font(f, 9, FontStyle.Regular)
                Catch ex As Exception
                    If nbErreur < dicFont(f) Then nbErreur = dicFont(f)
                    If lstFntErroe <> "" Then lstFntErroe &= ", "
                    lstFntErroe &= f
                End Try
            Next

            ' The splash is hidden while the warning is shown and made visible again afterwards,
            ' each time only if the splash form exists.
            If nbErreur > 0 Then
                If My.Forms.m_FrmSplash IsNot Nothing Then
                    My.Forms.FrmSplash.SetOpacity(0)
                End If

                MsgBox(String.Format(My.Resources.Text.MsgBox._0244, "  " & lstFntErroe, Environment.NewLine & Environment.NewLine),
                       MsgBoxStyle.Exclamation)

                If My.Forms.m_FrmSplash IsNot Nothing Then
                    My.Forms.FrmSplash.SetOpacity(1)
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region

End Class
