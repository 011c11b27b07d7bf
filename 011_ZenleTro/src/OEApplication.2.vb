' Runs application startup and shutdown in a fixed order. Startup reads the production flag from
' the registry and loads or creates the application config. It then uses that config for culture
' and skin, sets up the main form title, and initializes Chromium with its JavaScript bridge.
' After that it loads elements and skins, then the recent-projects module, and outside production
' mode the custom spell-check dictionary. Shutdown stops Chromium, saves the web skin cache,
' config and dictionary, and then deletes the temp directory. Startup reports exceptions and
' returns False, so the caller can stop launching.
Imports System.IO
Imports ZenleTro.Tools
Imports ZenleTro.AppConfig
Imports System.Text.RegularExpressions
Imports CefSharp
Imports Microsoft.Win32

Friend NotInheritable Class OEApplication


#Region "Lancement de l'application"

  ''' <summary>
  ''' True only when every step finishes. False when Chromium fails to start or any step throws.
  ''' </summary>
  Friend Shared Function Startup() As Boolean
    Try
      ' Init
      InitModeProd()

      '   Load Config App 
      LoadApplicationConfig()

      'set culture
      Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(Common.ApplicationConfig.Culture)

      'force skin load
      DevExpress.UserSkins.BonusSkins.Register()

      ' An empty or missing skin name in the config falls back to "Sharp".
      If Not String.IsNullOrEmpty(Common.ApplicationConfig.AppSkinName) Then
        DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle(Common.ApplicationConfig.AppSkinName)
      Else
        DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle("Sharp")
      End If

      'Load Main UI
      Frm.SplashSetText(My.Resources.Text.Other._0019)

      With My.Forms.FrmMain
        .AllowDisplayRibbon = False

        Dim CurrentVersion As Version = Reflection.Assembly.GetExecutingAssembly().GetName().Version()
        .Text = "zenleTro " & CurrentVersion.Major & "." & CurrentVersion.Minor
      End With

      'CefSharp Celestial, Ionized, Sharp
      Frm.SplashSetText("Chargement de chromium ...")

      Dim settings As New CefSharp.Settings()

      ' Chromium cache and log file locations come from the same structure paths as the rest of
      ' the app's files.
      settings.CachePath = Tools.Path.GetStructurePath(Tools.Enu.StructureType.ChromiumCache, "", "")
      settings.LogFile = Tools.Path.GetStructurePath(Tools.Enu.StructureType.ChromiumLogFile, "", "")
      settings.LogSeverity = LogSeverity.ErrorReport

      ' Startup stops here on failure, before any JavaScript object is registered with the
      ' uninitialized engine.
      If (Not CEF.Initialize(settings)) Then
        MsgBox("Couldn't initialise Chromium", MsgBoxStyle.Critical)
        Return False
      End If

      'register javascript interop class
      CEF.RegisterJsObject("OE_PageViewFromJs", New Forms.PageViewFromJs(My.Forms.FrmMain))

      'Load Elements
      LoaderElementsLibrary.LoadElement()
      LoaderElementsLibrary.LoadSkin(ZenleTro.WebElement.StylesManager.StylesSkinModel.MType.Application)
      LoaderElementsLibrary.LoadWebSkinCache()

      'Load Modules
      Frm.SplashSetText(My.Resources.Text.Other._0020)
      ' Must run after config loading, since it creates the recent-projects list from its file.
      LoadModules()


      ' These pending-deletion lists start empty on each launch.
      Common.AsyncDeleteRessourceAuto = New List(Of String)
      Common.AsyncDeleteREssourceFolderAuto = New List(Of String)

      ' The dictionary and spell checker load only outside production mode, so
      ' Common.CustomDictionary may stay Nothing in production.
      If Not Common.ModeProd Then
        ' Chargement du dictionnaire personnalisé
        Frm.SplashSetText(My.Resources.Text.Other._0022)
        OpenCustomDictionary()
        My.Forms.FrmHTML.LoadSpellChecker()

      End If
      Frm.SplashSetText(My.Resources.Text.Other._0021)

      Return True

    Catch ex As Exception
      OEBug.Show(ex, "Startup", "")
      Return False

    End Try

  End Function

#End Region

#Region "Arrêt de l'application"


  ''' <summary>
  ''' Runs Chromium shutdown first, then saves state. A failure to delete the temp directory shows a
  ''' message rather than an exception.
  ''' </summary>
  Friend Shared Sub Shutdown()

    CEF.Shutdown()

    LoaderElementsLibrary.SaveWebSkinCache()

    'Save config App 
    SaveApplicationConfig()

    'sauvegarde du dictionnaire personnalisé
    SaveCustomDictionary()

    'delete tmp files
    Try
      ' Recursive delete of the whole temp directory and everything below it.
      Directory.Delete(ZenleTro.Tools.Path.GetTempDirectory, True)
    Catch ex As Exception
      Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0143, Modules.ModMsgBox.MsgBoxType.Err, My.Resources.Text.MsgBox._0144)
    End Try

  End Sub


#End Region

#Region "Init zenleTro car open source"

  Private Shared Sub InitModeProd()
    Try


      ' GetValue returns Nothing if the key is absent and the default "" if the value is absent.
      ' Only an exact match of the fixed string sets ModeProd. Errors such as denied access are
      ' swallowed and leave ModeProd as it was.
      Dim _ModeProd As Object = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ixviNix\ZenleTro", "Prod", "")
      If _ModeProd IsNot Nothing AndAlso _
        _ModeProd.ToString().Equals("18a88b92-b48f-4220-9baa-e24db54e69fd") Then
        Common.ModeProd = True
      End If

    Catch ex As Exception

    End Try
  End Sub
#End Region

#Region "Gestion du dictionnaire personnalisé"

  Friend Shared Sub OpenCustomDictionary()
    ' A fresh dictionary is always created, so it is empty rather than Nothing when no file exists
    ' or loading fails.
    Common.CustomDictionary = New DevExpress.XtraSpellChecker.SpellCheckerCustomDictionary()
    Try
      If OEIO.File.Exists(Tools.Path.GetStructurePath(Tools.Enu.StructureType.CustomDictionary, "", ""), True, True) = OESuccess.Yes Then
        Using pSR As New StreamReader(Tools.Path.GetStructurePath(Tools.Enu.StructureType.CustomDictionary, "", ""))
          Common.CustomDictionary.LoadFromStream(pSR.BaseStream)
          pSR.Close()
        End Using
      End If
    Catch ex As Exception
      OEBug.Capture(ex, True, True, "")
    End Try
  End Sub

  Friend Shared Sub SaveCustomDictionary()

    Try
      ' Nothing here means the dictionary was never opened, as in production mode, so there is
      ' nothing to save.
      If Common.CustomDictionary Is Nothing Then Return

      Common.CustomDictionary.SaveAs(Tools.Path.GetStructurePath(Tools.Enu.StructureType.CustomDictionary, "", ""))
    Catch ex As Exception
      OEBug.Capture(ex, True, True, "")

    End Try

  End Sub

#End Region

#Region "Chargement et Sauvegarde de la configuration de l'application"


  Private Shared Sub LoadApplicationConfig()
    Dim m_ApplicationConfig As ApplicationConfig

    ' With no config file, a default config is written and used.
    If Not File.Exists(Tools.Path.GetStructurePath(Tools.Enu.StructureType.ApplicationConfigFile, "", "")) Then
      'if the FileConfig doesn't exists
      Dim AppConfig As New ApplicationConfig
      Dim AppConfigConn As New ApplicationConfigConn(Tools.Path.GetStructurePath(Tools.Enu.StructureType.ApplicationConfigFile, "", ""), AppConfig)
      AppConfigConn.Save()
      m_ApplicationConfig = AppConfig


    Else

      Dim AppConfigConn As New ApplicationConfigConn(Tools.Path.GetStructurePath(Tools.Enu.StructureType.ApplicationConfigFile, "", ""))
      m_ApplicationConfig = AppConfigConn.Open()

      'if file error reinitialize 
      If m_ApplicationConfig Is Nothing Then
        Dim AppConfig As New ApplicationConfig
        Dim AppConfigConn2 As New ApplicationConfigConn(Tools.Path.GetStructurePath(Tools.Enu.StructureType.ApplicationConfigFile, "", ""), AppConfig)
        AppConfigConn2.Save()
        m_ApplicationConfig = AppConfig

      End If


    End If

    ' Startup reads Culture and AppSkinName from this right after.
    Common.ApplicationConfig = m_ApplicationConfig

  End Sub

  Private Shared Sub SaveApplicationConfig()

    Dim AppConfigConn As ApplicationConfigConn
    ' Writes the config as held in memory back over the file, including changes made during the
    ' session.
    AppConfigConn = New ApplicationConfigConn(Tools.Path.GetStructurePath(Tools.Enu.StructureType.ApplicationConfigFile, "", ""), Common.ApplicationConfig)
    AppConfigConn.Save()

  End Sub

#End Region

#Region "Chargement des Modules"

  Private Shared Sub LoadModules()

    ' The constructor creates the file if it is missing. Open then loads the list that Add and
    ' Delete work on.
    Common.OpenRecentProjet = New AppConfig.RecentProjectConn
    Common.OpenRecentProjet.Open()

  End Sub

#End Region

End Class
