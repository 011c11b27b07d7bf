' Builds the browser popup menu of the main form and opens a preview of the edited page in the
' chosen browser. Init reads each browser's launch command from the machine registry and adds one
' item per browser, with a Navigator in its Tag. A click calls OpenPrevisu, which runs
' _OpenPrevisu under the wait form. That method fixes a port once per run, writes the page's HTML
' files, starts torlaVio.exe as a local server and launches the browser on a localhost address.
' _LastNavigator and WebServerPort carry state from one preview to the next.
Imports System.Runtime.InteropServices
Namespace Forms.Main.RibbonCore.App
	Friend NotInheritable Class PMNavigator

#Region " Constante "

		Private Const ModeDebugName As String = ">> ModeDebug"

#End Region 'Constante

#Region " Variables "

		''' <summary>
		''' Set by a shared field initializer, so BaseForm.CurrentFrmMain must already be set when
		''' this class is first used.
		''' </summary>
		Private Shared _PMNavigator As DevExpress.XtraBars.PopupMenu = BaseForm.CurrentFrmMain.PMNavigator
		''' <summary>
		''' Holds the last browser chosen from the menu. OpenPrevisu called without an argument
		''' reuses it, and the debug-mode entry is never stored here.
		''' </summary>
		Private Shared _LastNavigator As Navigator = Nothing
		''' <summary>
		''' Stays True for the whole OpenPrevisu call, so a second request made while the first
		''' still runs is ignored. Application.DoEvents in OpenWebServer can deliver such a request.
		''' </summary>
		Private Shared _OpenPrevisuInProgress As Boolean = False

#End Region 'Variables

#Region " Methods "

#Region " Private "

#Region " Window handle "
		<DllImport("user32.dll", EntryPoint:="FindWindow", CharSet:=CharSet.Auto)>
		Private Shared Function FindWindow(ByVal className As String, ByVal windowName As String) As IntPtr
		End Function

#End Region 'Window handle

#Region " Bind Events "

		Friend Shared Sub BindEvents()
			AddHandler _PMNavigator.CloseUp, AddressOf PMNavigator_CloseUp
			AddHandler _PMNavigator.BeforePopup, AddressOf PMNavigator_BeforePopup
		End Sub

#End Region 'Bind Events

#Region " Select "

		Friend Shared Sub StartSelect()
			'nothing
		End Sub

#End Region 'Select

		Friend Shared Sub Init()
			' The menu is cleared first, so calling Init again does not duplicate items.
			BaseForm.CurrentFrmMain.ClearAllItemInPopupMenu(_PMNavigator)
			Dim listKey() As String = {
				"Internet Explorer|IEXPLORE.EXE",
				"Firefox|FIREFOX.EXE",
				"Google Chrome|Google Chrome",
				"Opera|Opera",
				"Safari|Safari",
				ModeDebugName & "|Google Chrome"}

			For Each k As String In listKey
				Try
					' Each entry is "caption|registry key name". The debug entry is skipped unless
					' a debugger is attached.
					Dim _keys() As String = Split(k, "|")
					'Mode debug
					If Not System.Diagnostics.Debugger.IsAttached And _keys(0).Equals(ModeDebugName) Then
						Continue For
					End If
					' Reads the default value of the browser's shell\open\command key, which is
					' its launch command line. The result is Nothing when the key is missing.
					Dim RetVal As String = CStr(Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Clients\StartMenuInternet\" & _keys(1) & "\shell\open\command", String.Empty, Nothing))
					Try
						' When the exact key is absent, the first StartMenuInternet subkey whose
						' name starts with the fragment, ignoring case, is used instead. For
						' example, "abc" matches "ABC.EXE". Errors in this fallback are swallowed.
						If String.IsNullOrEmpty(RetVal) Then
							Dim y As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Clients\StartMenuInternet")
							If y IsNot Nothing AndAlso y.SubKeyCount > 0 Then
								Dim a() As String = y.GetSubKeyNames
								For i As Integer = LBound(a) To UBound(a)
									If Not String.IsNullOrEmpty(a(i)) AndAlso a(i).ToLower.IndexOf(_keys(1).ToLower) = 0 Then
										RetVal = CStr(Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Clients\StartMenuInternet\" & a(i) & "\shell\open\command", String.Empty, Nothing))
										Exit For
									End If
								Next
							End If
						End If
					Catch
					End Try
					' Quotes are stripped so the command can serve as a file path for the icon. If
					' no command was found, RetVal is Nothing, this line throws and the outer
					' Catch drops the entry, so only browsers with a registered command get an
					' item.
					Dim Icon As System.Drawing.Icon = System.Drawing.Icon.ExtractAssociatedIcon(RetVal.Replace("""", ""))
					Dim navigator As New Navigator(_keys(0), RetVal, Icon.ToBitmap)
					_PMNavigator.AddItem(PMNewItem(navigator))

				Catch ex As Exception
				End Try
			Next
		End Sub

		Private Shared Function PMNewItem(ByVal navigator As Navigator) As DevExpress.XtraBars.BarButtonItem
			Dim Item As New DevExpress.XtraBars.BarButtonItem
			Item.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
			' Item.Tag keeps the Navigator so MenuItemDown can pass it back to OpenPrevisu. Every
			' browser item gets the same GroupIndex.
			AddHandler Item.ItemClick, AddressOf MenuItemDown
			Item.Caption = navigator.Name
			Item.Tag = navigator
			Item.Glyph = navigator.Icon
			Item.GroupIndex = 51684
			Return CType(Item, DevExpress.XtraBars.BarButtonItem)
		End Function

		Friend Shared Sub OpenPrevisu(Optional ByVal navigator As Navigator = Nothing)
			' Returns at once if a preview is already running. Finally clears the flag even when
			' the action throws.
			If _OpenPrevisuInProgress Then Exit Sub
			Try
				_OpenPrevisuInProgress = True
				zenleTro.Tools.Frm.Wait.RunAction(AddressOf _OpenPrevisu, New Wait.ActionArg(Of PMNavigator.Navigator)(navigator), My.Resources.Text.Wait._0222, "", Wait.WaitIconType.Loading)
			Finally
				_OpenPrevisuInProgress = False
			End Try
		End Sub

		Private Shared Sub _OpenPrevisu(ByVal actionArg As Wait.ActionArg(Of Navigator))
			' The port must be chosen before the URL and the server parameters are built, because
			' both read WebServerPort.
			IniWebServerPort()
			Dim fileName As String
			Dim Navigator As PMNavigator.Navigator = actionArg.Argument1
			' Debug mode renders the page with RenderDebugMode and opens the written file under
			' LocalRootPath directly, without the server. With no page editor open, it does
			' nothing.
			If Navigator IsNot Nothing AndAlso Navigator.Name.Equals(ModeDebugName) Then
				If BaseForm.CurrentFrmPageEdit IsNot Nothing Then
					Dim page As zenleTro.WebElement.Page = BaseForm.CurrentFrmPageEdit.PageConnection.Page
					page.RenderDebugMode = True

					page.WriteHtmlFiles(Nothing, True)
					Dim _pageName As String = page.GetHtmlFileName("Current", False, False)
					Dim _path As String = IO.Path.Combine(zenleTro.Tools.Common.GlobalConfiguration.LocalRootPath, _pageName)
					zenleTro.Tools.Various.ProcessStart(Navigator.Path, """" & _path & """")
				End If
			Else
				If BaseForm.CurrentFrmPageEdit IsNot Nothing Then
					BaseForm.CurrentFrmPageEdit.PageConnection.Page.WriteHtmlFiles(Nothing, True)
					fileName = BaseForm.CurrentFrmPageEdit.PageConnection.Page.GetHtmlFileName("Current", False, False)
				Else
					fileName = zenleTro.Tools.Common.GlobalConfiguration.DefaultFileName.Replace(".dat", ".htm")
				End If
				Dim url As String = String.Format("http://localhost:{0}/{1}", zenleTro.Tools.Common.WebServerPort, fileName)

				'Openserver
				OpenWebServer()
				' With no browser given, the last one chosen is reused. If none was ever chosen,
				' the URL itself is started, so the system's default handler opens it. The URL is
				' passed quoted as the only argument to the browser command.
				If Navigator Is Nothing Then
					If _LastNavigator Is Nothing Then
						zenleTro.Tools.Various.ProcessStart(url, "")
					Else
						zenleTro.Tools.Various.ProcessStart(_LastNavigator.Path, """" & url & """")
					End If
				Else
					zenleTro.Tools.Various.ProcessStart(Navigator.Path, """" & url & """")
					_LastNavigator = Navigator
				End If
			End If

		End Sub

		Private Shared Sub OpenWebServer()
			zenleTro.Tools.Frm.Wait.SetText1(My.Resources.Text.Wait._0223, Wait.WaitIconType.Loading, True)
			Try
				' A start failure is reported through OEBug.Capture, and the method still goes on
				' to wait for the port.
				Dim _proc As New Process
				_proc.StartInfo.FileName = zenleTro.Tools.Path.GetStructurePath(zenleTro.Tools.Enu.StructureType.Application, "", "torlaVio.exe")
				_proc.StartInfo.Arguments = CreateProcessParam()
				_proc.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
				_proc.Start()
			Catch ex As Exception
				OEBug.Capture(ex, True, True, "")
			End Try

			' Polls every 100 ms for at most 500 tries, about 50 seconds. Application.DoEvents
			' keeps the UI responsive, and the method returns whether or not the port became
			' ready.
			If Not zenleTro.Tools.Various.HttpPortReady(zenleTro.Tools.Common.WebServerPort) Then
				Dim nb As Integer = 500
				zenleTro.Tools.Frm.Wait.SetText1(My.Resources.Text.Wait._0224, Wait.WaitIconType.Loading, True)
				While (Not zenleTro.Tools.Various.HttpPortReady(zenleTro.Tools.Common.WebServerPort)) And nb > 0
					Threading.Thread.Sleep(100)
					Application.DoEvents()
					nb = nb - 1
				End While
			End If

		End Sub

		Private Shared Sub IniWebServerPort()
			' The port is chosen once per run. It starts at 8087 plus one for each other running
			' "zenleTro" process, so three processes give 8089.
			If Not zenleTro.Tools.Common.WebServerPort.HasValue Then
				zenleTro.Tools.Frm.Wait.SetText1(My.Resources.Text.Wait._0225, Wait.WaitIconType.Loading, True)
				zenleTro.Tools.Common.WebServerPort = 8087
				Dim AllProcess() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName("zenleTro")
				If AllProcess.Length > 1 Then
					zenleTro.Tools.Common.WebServerPort += (AllProcess.Length - 1)
				End If
				Dim port As Integer? = zenleTro.Tools.Common.WebServerPort
				Dim maxPort As Integer? = 8099
				Dim Cste? As Integer = 1
				' Cste is 1, so mode is True and the scan goes upward, bounded by maxPort 8099.
				Dim mode As Boolean = Cste >= 0
				While (zenleTro.Tools.Various.HttpListenerAvailable(port) = False) _
					AndAlso If(mode, port <= maxPort, port >= maxPort)
					zenleTro.Tools.Common.WebServerPort = port
					port += Cste
				End While
			End If
		End Sub

		''' <summary>
		''' Builds the server command line as -Name="value" pairs, each followed by a space, for
		''' example -Port="8087". It reads WebServerPort, so IniWebServerPort must have run first.
		''' </summary>
		Private Shared Function CreateProcessParam() As String
			Dim sb As New System.Text.StringBuilder
			sb.Append("-Culture=""" & zenleTro.Tools.Common.ApplicationConfig.Culture & """ ")
			sb.Append("-RootDir=""" & zenleTro.Tools.Common.GlobalConfiguration.LocalRootPath & """ ")
			sb.Append("-TempDir=""" & zenleTro.Tools.Path.GetTempDirectory & """ ")
			sb.Append("-Port=""" & zenleTro.Tools.Common.WebServerPort & """ ")
			sb.Append("-Skin=""" & DevExpress.LookAndFeel.UserLookAndFeel.Default.ActiveSkinName & """ ")
			Return sb.ToString
		End Function

#Region " Event "

		Private Shared Sub PMNavigator_BeforePopup(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
			'nothing
		End Sub

		Private Shared Sub PMNavigator_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs)
			'nothing
		End Sub

		Private Shared Sub MenuItemDown(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
			OpenPrevisu(e.Item.Tag)
		End Sub

#End Region 'Event

#End Region 'Private


#End Region 'Methods

#Region " Class "

		''' <summary>
		''' Read-only entry for one menu item: its caption, the registry launch command used as the
		''' program to start, and the icon bitmap.
		''' </summary>
		Friend NotInheritable Class Navigator

#Region " Properties "
			Friend ReadOnly Property Icon As System.Drawing.Bitmap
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
			Private _Name As String
			Private _Path As String
			Private _Icon As System.Drawing.Bitmap
#End Region 'Properties

#Region " New "

			Public Sub New(ByVal name As String, ByVal path As String, ByVal icon As System.Drawing.Bitmap)
				Me._Name = name
				Me._Path = path
				Me._Icon = icon
			End Sub

#End Region 'New

		End Class

#End Region 'Class

	End Class
End Namespace
