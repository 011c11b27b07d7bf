Imports System.Net
Imports System.Text
Imports System.Reflection
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports zenleTro.WebSite.Config
Imports zenleTro.WebSite.Connection
Imports System.Threading
Imports System.Text.RegularExpressions
Imports zenleTro.WebSite
Imports zenleTro.Modules
Imports System.Web

Namespace Tools
Public Class Various
#Region "API"
  Private Declare Function InternetGetConnectedState Lib "wininet.dll" ( _
  ByRef lpdwFlags As Integer, ByVal dwReserved As Integer) As Boolean
#End Region

  Public Shared Function ValidByRegularExpression(ByVal textString As String,
                                                  ByVal typeRegularExp As Enu.TypeRegularExpression) As Boolean
    Dim regularExpString As String = String.Empty
    Select Case typeRegularExp
      Case Enu.TypeRegularExpression.Email
        regularExpString = "^.+@[^\.].*\.[a-z]{2,}$"
    End Select
    ' Regex.IsMatch throws ArgumentNullException for a null textString.
    Return Regex.IsMatch(textString, regularExpString)
  End Function

  Public Shared Function ValidByRegularExpression(ByVal textString As String,
                                                  ByVal regularExpString As String) As Boolean

    Return Regex.IsMatch(textString, regularExpString)
  End Function


  ''' <summary>
  ''' Two or more whitespace characters, newlines included, become one space; a lone tab or newline
  ''' is kept.
  ''' </summary>
  Shared _regexpMultipleSpaces = New Regex("[\s][\s]+")
  Public Shared Function RemoveMultipleSpaces(textString As String) As String
    If String.IsNullOrEmpty(textString) Then Return textString
    Return _regexpMultipleSpaces.Replace(textString, " ")
  End Function

  ''' <summary>
  ''' Renvoi une chaine de caracter entre deux autre chaine de caractere
  ''' En cas d'échec, renvoie NOTHING
  ''' </summary>
  Public Shared Function StrSubstringBetween(text As String,
                                             open As String,
                                             close As String, Optional close2 As String = Nothing, Optional close3 As String = Nothing, Optional close4 As String = Nothing)
    If String.IsNullOrEmpty(text) OrElse String.IsNullOrEmpty(open) OrElse String.IsNullOrEmpty(close) Then
      Return Nothing
    End If
    ' Takes the text after the first open up to the nearest closing marker: ("a[b)c]", "[", "]",
    ' ")") gives "b". IndexOf with a string uses the current culture.
    Dim pos = text.IndexOf(open)
    If pos < 0 Then
      Return Nothing
    End If
    pos += open.Length
    Dim pos2 = text.IndexOf(close, pos)
    Dim pos3 As Integer = -1
    If Not String.IsNullOrEmpty(close2) Then
      pos3 = text.IndexOf(close2, pos)
      If pos2 < 0 Or (pos3 >= 0 And pos3 < pos2) Then pos2 = pos3
    End If
    If Not String.IsNullOrEmpty(close3) Then
      pos3 = text.IndexOf(close3, pos)
      If pos2 < 0 Or (pos3 >= 0 And pos3 < pos2) Then pos2 = pos3
    End If
    If Not String.IsNullOrEmpty(close4) Then
      pos3 = text.IndexOf(close4, pos)
      If pos2 < 0 Or (pos3 >= 0 And pos3 < pos2) Then pos2 = pos3
    End If
    ' pos2 stays -1 when no closing marker follows, which gives Nothing; a marker right after open
    ' gives "".
    If pos2 < pos Then
      Return Nothing
    ElseIf pos2 = pos Then
      Return ""
    End If

    Return text.Substring(pos, pos2 - pos)
  End Function

  Public Shared Function StrReplacePart(text As String, pos As Integer, len As Integer, Optional replacement As String = "") As String
    If String.IsNullOrEmpty(text) OrElse replacement Is Nothing OrElse pos < 0 OrElse pos >= text.Length OrElse len <= 0 Then
      Return text
    End If
    ' A span past the end is replaced up to the end: ("abcdef", 4, 9, "X") gives "abcdX", and
    ' ("abcdef", 2, 2, "X") gives "abXef".
    Dim posEnd = pos + len
    Dim pre As String = ""
    Dim post As String = ""
    If pos > 0 Then pre = text.Substring(0, pos)
    If posEnd < text.Length Then post = text.Substring(posEnd)
    Return pre & replacement & post
  End Function

  Private Shared _GanalyticsTrackingDisabled As Boolean
  ''' <summary>
  ''' Fait un appel au serveur google-analytics.com
  ''' Pour un tracking sans causer de ralentissement lors de l'utilisation de l'application 
  ''' il ne faut en aucun cas attendre la réponse !
  ''' </summary>
  Shared Sub GanalyticsTracking(gTrackMode As EnuGTrackMode, Optional param As String = "")
    ' The flag blocks overlapping calls and, once a failure leaves it True, turns tracking off for
    ' the rest of the process.
    If _GanalyticsTrackingDisabled Then Return
    Try
      _GanalyticsTrackingDisabled = True
      ' Returning here leaves the flag True, so being offline at the first ping disables all later
      ' ones.
      If Not CheckInternetConnection() Then Return
      Dim isASync As Boolean = True
      Dim url = "collect?payload_data&v=1&tid=UA-00000000-0&t=appview&an=zenleTro"
      Select Case gTrackMode
        Case EnuGTrackMode.Start : url &= "&sc=start&cd=Open"
        ' Close waits for the reply, up to the request timeout; the other modes return without
        ' waiting.
        Case EnuGTrackMode.Close : isASync = False : url &= "&sc=end&cd=Close"
        Case EnuGTrackMode.Action : url &= "&cd=" & HttpUtility.UrlPathEncode(param)
      End Select
      url &= "&av=" & FormatedOEVersion(".")
      url &= "&cid=" & Common.ApplicationConfig.AppSerial
      url &= "&ul=" & Thread.CurrentThread.CurrentUICulture.ToString()
      ' The 1000 ms limit goes to WebRequest.Timeout, which affects the synchronous DownloadString
      ' only, not DownloadStringAsync.
      Dim wc = New WebClientEx(1000)
      Dim uri = New Uri("http://www.google-analytics.com/" & url)
      If isASync Then
        wc.DownloadStringAsync(uri)
        AddHandler wc.DownloadStringCompleted, AddressOf GanalyticsTrackingEnd
      Else
        wc.DownloadString(uri)
      End If
      _GanalyticsTrackingDisabled = False
    Catch ex As Exception
      _GanalyticsTrackingDisabled = True
    End Try
  End Sub

  Private Shared Sub GanalyticsTrackingEnd(sender As Object, e As DownloadStringCompletedEventArgs)
    If e.Cancelled Or e.Error IsNot Nothing Then _GanalyticsTrackingDisabled = True
  End Sub

  Public Shared Function GetListExtensionFileDialog(ByVal filesMapType As Enu.FilesMapType) As String
    Return WebSite.SiteMap.FilesMap.GetListExtensionFileDialog(filesMapType)
  End Function

  Public Shared Function GetFileType(ByVal [extension] As String) As Enu.FilesMapType
    Return WebSite.SiteMap.FilesMap.GetFileType([extension])
  End Function

  Public Shared Function FormatBytes(bytes As Long) As String
    Dim units As String() = New String(3) {"GB", "MB", "KB", "B"}
    Dim size As Long = CLng(1024 ^ (units.Length - 1))
    For Each unit As String In units
      ' The comparison is strict, so an exact power falls to the smaller unit: 1024 gives "1024
      ' B", 1536 gives "1.5 KB", 2048 gives "2 KB". The decimal separator follows the current
      ' culture.
      If bytes > size Then
        Return [String].Format("{0:##.#} {1}", Decimal.Divide(bytes, size), unit)
      End If
      size = CLng(size / 1024)
    Next
    Return "0 B"
  End Function

  ''' <summary>
  ''' Compare deux dates entre elles.
  ''' </summary>
  Public Shared Function CompareTwoDates(ByVal firstDate As Date, ByVal secondDate As Date) As Enu.DateCompare
    Dim result As Integer = firstDate.CompareTo(secondDate)

    If result = 0 Then
      Return Enu.DateCompare.Idem
    ElseIf result > 0 Then
      Return Enu.DateCompare.Older
    Else
      Return Enu.DateCompare.Newer
    End If
  End Function

  ''' <summary>
  ''' Créé un ID unique
  ''' </summary>
  Public Shared Function CreateGUID() As String
    Return Guid.NewGuid().ToString()
  End Function

  ''' <summary>
  ''' Renvoi une taille en Go,Mo,Ko ou Octe
  ''' </summary>
  ''' <param name="Size">taille en octet</param>
  Public Shared Function SizeWriting(ByVal Size As Long) As String
    If Size < 0 Then
      Return My.Resources.Text.Control._0143
    ElseIf Size / (1024 ^ 3) > 1 Then
      Return Math.Round(Size / (1024 ^ 3), 2) & " Go "
    ElseIf Size / (1024 ^ 2) > 1 Then
      Return Math.Round(Size / (1024 ^ 2), 2) & " Mo "
    ElseIf Size / 1024 > 1 Then
      Return Math.Round(Size / 1024, 2) & " Ko "
    Else
      Return Size & " " & My.Resources.Text.Other._0026
    End If
  End Function

  Public Shared Function GetListLanguage() As Config.ListOfLanguage
    If Common.GlobalConfiguration Is Nothing Then
      Return Nothing
    Else
      Return Serialization.Clone(Common.GlobalConfiguration.ListLanguage)
    End If
  End Function

  Public Shared Function GetWebSiteUrl() As String
    ' Throws InvalidCastException when the online connection is not an FTPConnection.
    Return DirectCast(Common.GlobalConfiguration.WorkingSystem.OnlineConnection, FTPConnection).WebSiteUrl
  End Function

  Public Shared Function AddHtAccessCommand(ByVal cde As WebElement.HtAccess.HtCdeFreeScript) As Boolean
    If Common.GlobalConfiguration.HtAccess.AddHtCommand(cde) Then
      Return WebSite.UIAction.Various.SaveHtAccess()
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Renvoi le nom du fichier par defaut
  ''' </summary>
  Public Shared Function GetDefaultFileName() As String
    Return Common.GlobalConfiguration.DefaultFileName
  End Function

  Public Shared Function GetConfigSendMail() As WebSite.Config.Type.ConfigSendMail
    Return Common.ExpertSiteConfig.MailConfig
  End Function

  ''' <summary>
  ''' Attente. Le temps d'attente est indiqué en millisecond. contrairement à Thread.Sleep, 
  ''' cette methode ne bloque pas l'interface utilisateur.
  ''' </summary>
  ''' <param name="milliSecondTimeOut">Temps d'attente en millisecond.</param>
  Public Shared Sub Sleep(ByVal milliSecondTimeOut As Integer)
    Frm.Wait.SetErrorText(String.Format(My.Resources.Text.Wait._0185, milliSecondTimeOut / 1000), True)
    ' Runs CInt(ms / 100) + 1 slices of 100 ms, and CInt rounds half to even: 250 ms gives 3
    ' slices (300 ms), 0 gives one. DoEvents can run other UI handlers during the wait.
    For i = 0 To CInt(milliSecondTimeOut / 100)
      Threading.Thread.Sleep(100) 'par tranche car sinon ca bloque l'UI...
      Application.DoEvents()
    Next
  End Sub

  Public Shared Sub ClearAndDisposeList(list As IList)
    While list.Count > 0
      If TypeOf list(0) Is IDisposable Then
        list(0).dispose()
      ElseIf Not TypeOf list(0) Is IDisposable Then
        list(0) = Nothing
      End If
      list.RemoveAt(0)
    End While
    list.Clear()
  End Sub

  Public Shared Function utf8encode(ByVal str As String) As String
    Dim utf8 As New UTF8Encoding(True)
    Dim encodedBytes() As Byte = utf8.GetBytes(str)
    ' Encoding and decoding with one encoding returns the text unchanged, except that unpaired
    ' surrogates come back as U+FFFD; the BOM flag does not affect GetBytes.
    Return utf8.GetString(encodedBytes)
  End Function

  Public Shared Function CheckInternetConnection As Boolean
    Dim lpdwFlags As Integer = 0
    Return CBool(InternetGetConnectedState(lpdwFlags, 0))
  End Function

  Public Shared Function TimestampFromDate(d As Date) As Int64
    If d = Date.MinValue Then Return 0
    ' Date.Kind is ignored, so a local date is counted as if it were UTC. Rounding is half to
    ' even: 90.5 s gives 90.
    Return Math.Round((d - New Date(1970, 1, 1)).TotalSeconds)
  End Function

  Public Shared Function TimestampToDate(timestamp As Int64) As Date
    Return New Date(1970, 1, 1).AddSeconds(timestamp)
  End Function

  ''' <summary>
  ''' Fix Uri with %2F (slash) instead of the slash (%2F is removed as all html to do)
  ''' </summary>
  Public Shared Sub FixURIWithEncodedSlashes(uri As Uri)
    Dim uriString As String = uri.OriginalString
    Dim uriPath As String = uri.LocalPath
    ' If there's a %2F in the string, but it didn't appear in the path
    ' (which is already unescaped), we've been bitten by the Framework bug
    If uriString.Contains("%2F") AndAlso Not uriPath.Contains("%2F") Then
      ' Need to set m_Flags to the canonical form.
      Dim paq As String = uri.PathAndQuery  ' Will force a recalculation/reparse
      ' Depends on the private m_Flags field of System.Uri; where it is absent GetField returns
      ' Nothing and GetValue throws. The passed Uri is changed in place.
      Dim fi As FieldInfo = GetType(Uri).GetField("m_Flags", BindingFlags.Instance Or BindingFlags.NonPublic) 'private field
      Dim flags As ULong = CULng(fi.GetValue(uri))
      ' Only these two bits are cleared; every other flag is written back as read.
      Const MASK As ULong = &H30UL ' PathNotCanonical, QueryNotCanonical
      flags = flags And (Not MASK) ' Unset the flags
      fi.SetValue(uri, flags)   ' Set the new value of m_Flags in uri
    End If
  End Sub

  Friend Shared Sub ProcessStart(fileName As String, Optional args As String = "")
    Try
      Process.Start(fileName, args)
    Catch ex As Exception
      ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0203 & vbCrLf & fileName, ModMsgBox.MsgBoxType.Err, My.Resources.Text.MsgBox._0204)
    End Try
  End Sub

  Friend Shared Function GetOEVersion() As Version
    Return Assembly.GetExecutingAssembly().GetName().Version
  End Function

  Public Shared Function FormatedOEVersion(Optional separator As String = "-") As String
    Dim version As Version = GetOEVersion()
    Return version.Major & separator & version.Minor & separator & version.Build
  End Function

  Public Shared Function FormatedOENameWithVersion() As String
    Dim version As Version = GetOEVersion()
    Dim name As String
    ' 2.3.4 gives "zenleTro 2.3 R4"; build 0 gives "zenleTro 2.3".
    If version.Build > 0 Then name = version.Major & "." & version.Minor & " R" & version.Build _
    Else name = version.Major & "." & version.Minor
    Return "zenleTro " & name
  End Function

  Friend Shared Function CutEndOfString(stringChain As String, chainLenght As Short, right As Boolean)
    If stringChain.Length <= chainLenght Then Return stringChain
    ' The result is chainLenght characters long: ("abcdefghij", 6, True) gives "abc...", with
    ' False "...hij". A chainLenght below 3 makes Substring throw.
    If right Then Return stringChain.Substring(0, chainLenght - 3) & "..."
    Return "..." + stringChain.Substring(stringChain.Length - chainLenght + 3)
  End Function

  Friend Shared Function CreateTripleDES(idProjet As String) As TripleDES
    Dim tripleKey As New TripleDES
    If Not SaveTripleDES(idProjet, tripleKey) Then Return Nothing
    Return tripleKey
  End Function

  Friend Shared Function SaveTripleDES(idProjet As String, ByVal tripleDes As TripleDES) As Boolean
    Dim keyPath As String = Path.GetUserAppDataDirectory("keys", False) + "/" + idProjet + ".key"
    Return Serialization.SerializeFile(tripleDes, keyPath)
  End Function

  Friend Shared Function GetTripleDES(idProjet As String) As TripleDES
    Dim fileName As String = Path.GetUserAppDataDirectory("keys", False) + "/" + idProjet + ".key"
    ' A missing key file yields a newly generated, saved key, not the earlier one.
    If OEIO.File.Exists(fileName, True, True) <> OESuccess.Yes Then Return CreateTripleDES(idProjet)
    Try
      Return Serialization.DeserializeFile(fileName, Serialization.EnuFileType.KeyUser, Nothing)
    Catch ex As InvalidCastException 'Occure apres migration vers .NET 4.5...
      Dim tripleKeyBlock As TripleDES.KeyBlock = Serialization.DeserializeFile(fileName, Serialization.EnuFileType.KeyUser, Nothing)
      Return New TripleDES(tripleKeyBlock)
    End Try
  End Function

  Friend Shared Function GenerateHashMD5(ByVal sourceText As String) As String
    ' Hashes the UTF-16LE bytes, so only hashes made over the same encoding match; the 16 hash
    ' bytes give 24 Base64 characters.
    Dim BytSrc As Byte() = (New UnicodeEncoding).GetBytes(sourceText)
    Dim MD5 As New MD5CryptoServiceProvider
    Dim By As Byte() = MD5.ComputeHash(BytSrc)
    Return Convert.ToBase64String(By)
  End Function

  Public Shared Function FormatCulture(culture As String) As String
    If String.IsNullOrEmpty(culture) Then Return "DEFAULT"
    Return culture.ToUpper
  End Function

  ''' <summary>
  ''' Retourne 'current' si culture est "current"
  ''' </summary>
  Friend Shared Function FormatCultureCurrent(culture As String, current As String) As String
    ' Only the exact text "Current" is replaced; "current" becomes "CURRENT".
    If culture IsNot Nothing AndAlso culture.Equals("Current") Then Return current
    Return FormatCulture(culture)
  End Function

  Friend Shared Function StringSearchPattern(textString As String, searchPattern As String) As Boolean
    ' "*ab*" tests Contains, "*ab" EndsWith, "ab*" StartsWith, "a*b" both start and end. Only the
    ' first two parts around a star are used, a pattern with no star always gives False, and
    ' comparisons are case-sensitive.
    If searchPattern.StartsWith("*") Then
      If searchPattern.EndsWith("*") Then
        If textString.Contains(searchPattern.Replace("*", "")) Then Return True
      ElseIf textString.EndsWith(searchPattern.Replace("*", "")) Then
        Return True
      End If
    End If
    If searchPattern.EndsWith("*") AndAlso textString.StartsWith(searchPattern.Replace("*", "")) Then Return True
    If searchPattern.Contains("*") Then
      Dim splits = searchPattern.Split("*")
      If splits.Length > 1 Then
        If textString.StartsWith(splits(0)) And textString.EndsWith(splits(1)) Then Return True
      End If
    End If
    Return False
  End Function

  ''' <summary>
  ''' Compare deux tableau de byte
  ''' </summary>
  ''' <param name="first">Le premier tableau à comparer</param>
  ''' <param name="second">Le deuxième tableau à comparer</param>
  ''' <returns>True si les tableau sont identique, false sinon</returns>
  Friend Shared Function ArraysEqual(first As Byte(), second As Byte()) As Boolean
    ' Two Nothing arrays are equal; a single Nothing gives False.
    If first Is second Then Return True
    If first Is Nothing OrElse second Is Nothing Then Return False
    If first.Length <> second.Length Then Return False
    For i = 0 To ((first.Length) - (1))
      If first(i) <> second(i) Then Return False
    Next
    Return True
  End Function

  ''' <summary>
  ''' Vérifie si il y a une connexion Internet
  ''' </summary>
  ''' <returns>True si il y a une connexion, sinon False</returns>
  Friend Shared Function InternetIsConnected() As Boolean
    Try
      ' Blocks for up to HttpWebRequest's default 100-second timeout; any status other than 200
      ' gives False.
      Dim req As HttpWebRequest = HttpWebRequest.Create("http://www.google.com")
      Dim rep As HttpWebResponse = req.GetResponse()
      req.Abort()
      If rep.StatusCode = System.Net.HttpStatusCode.OK Then Return True
    Catch ex As System.Net.WebException
      Return False
    Catch ex As Exception
      Return False
    End Try
    Return False
  End Function

  ''' <summary>
  ''' Met à jour un élément (ou ses styles) de la page en fonction du mode d'update de la property (page, tag elements, elements avec styles, styles)
  ''' </summary>
  Friend Shared Sub PageUpdateElementByPropertyMode(oldElements As List(Of WebElement.Elements.ElementBase), element As WebElement.Elements.ElementBase, propertyName As String)
    ' With no old elements nothing is recorded or refreshed.
    If oldElements.Count = 0 Then Return

    Dim oldProperty = element.GetType.GetProperty(propertyName)
    ' An unknown property, like one without PageUpdateMode, gets only an After snapshot and an
    ' HTML refresh.
    If oldProperty Is Nothing Then
      BaseForm.CurrentFrmPageEdit.AddPageSnapShootSelectedElements(Enu.EnuSnapShootType.After, False)
      BaseForm.CurrentFrmPageEdit.LiveUpdateHtmlSelected()
      Return
    End If
    Dim attribList As WebElement.Common.Attributes.PageUpdateMode() = CType(oldProperty.GetCustomAttributes(GetType(WebElement.Common.Attributes.PageUpdateMode), True), WebElement.Common.Attributes.PageUpdateMode())
    If attribList.Length > 0 Then
      ' Only the first PageUpdateMode attribute, inherited ones included, decides; a mode not
      ' listed here records and refreshes nothing.
      Select Case attribList(0).UpdateMode
        Case WebElement.Common.Attributes.PageUpdateMode.EnuUpdateMode.Element
          ' The Before snapshot of the caller's oldElements comes before the After snapshot of the
          ' current selection and before any refresh.
          BaseForm.CurrentFrmPageEdit.AddPageSnapShootElements(oldElements, Enu.EnuSnapShootType.Before, False)
          BaseForm.CurrentFrmPageEdit.AddPageSnapShootSelectedElements(Enu.EnuSnapShootType.After, False)
          BaseForm.CurrentFrmPageEdit.LiveUpdateHtmlSelected()
        Case WebElement.Common.Attributes.PageUpdateMode.EnuUpdateMode.ElementWithCss
          BaseForm.CurrentFrmPageEdit.AddPageSnapShootElements(oldElements, Enu.EnuSnapShootType.Before, True)
          BaseForm.CurrentFrmPageEdit.AddPageSnapShootSelectedElements(Enu.EnuSnapShootType.After, True)
          BaseForm.CurrentFrmPageEdit.LiveUpdateHtmlSelected()
          BaseForm.CurrentFrmPageEdit.LiveUpdateAllStylesSelected()

        Case WebElement.Common.Attributes.PageUpdateMode.EnuUpdateMode.OnlyCss
          BaseForm.CurrentFrmPageEdit.AddSnapShootStyles(oldElements, Enu.EnuSnapShootType.Before)
          BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(Enu.EnuSnapShootType.After)
          BaseForm.CurrentFrmPageEdit.LiveUpdateAllStylesSelected()
        Case WebElement.Common.Attributes.PageUpdateMode.EnuUpdateMode.Page
          BaseForm.CurrentFrmPageEdit.AddPageSnapShootElements(oldElements, Enu.EnuSnapShootType.Before, True)
          BaseForm.CurrentFrmPageEdit.AddPageSnapShootSelectedElements(Enu.EnuSnapShootType.After, True)
          BaseForm.CurrentFrmPageEdit.ReloadCurrentEditor()
      End Select
    Else
      BaseForm.CurrentFrmPageEdit.AddPageSnapShootSelectedElements(Enu.EnuSnapShootType.After, False)
      BaseForm.CurrentFrmPageEdit.LiveUpdateHtmlSelected()
    End If
  End Sub


#Region "Call from other project"
    ''' <summary>
    ''' A console message of a page (CtlBrowser): the built debug panel has no log box, so the
    ''' line goes to the Test log file.
    ''' </summary>
    Friend Shared Sub AddJsLog(Line As String)
        OELog.Write("Js | " & Line, OELog.EnuLogType.Test)
    End Sub
#End Region
#Region "BackgroundWorker"
  ''' <summary>
  '''   Arrête un BackgroundWorker de maniere asynchrone
  ''' </summary>
  ''' <returns>Return False si le temps est écoulé et le bw est toujours occupé. Il faut alors l'arreter de force.</returns>
  Friend Shared Function BWorkerCancelWait(bWorker As BackgroundWorker) As Boolean
    If Not bWorker.IsBusy Then Return True
    ' totalMs counts 10 ms steps, not clock time, so the real wait can exceed 5 seconds.
    Dim totalMs = 5000 ' temps maximum pour l'arreter
    ' CancelAsync throws InvalidOperationException unless WorkerSupportsCancellation is True;
    ' DoWork must check CancellationPending for the worker to stop early.
    bWorker.CancelAsync()
    While bWorker.IsBusy
      If totalMs <= 0 Then
        Return False
      End If
      Threading.Thread.Sleep(10)
      ' When this runs on the UI thread, IsBusy turns False only after the completion is delivered
      ' through the message queue, so pumping messages here is what lets the loop end.
      Application.DoEvents()
      totalMs -= 10
    End While
    Return True
  End Function
#End Region


  Friend Shared Function GetPhpInfo() As Boolean
    Dim con As FTPConnection = Common.GlobalConfiguration.WorkingSystem.OnlineConnection
    If con Is Nothing Then Return False
    ' Connections other than FTP return True without contacting the host.
    If con.TypeConnection <> BrilavikConnectionType.Ftp Then Return True
    If Frm.Wait.RunFunction(Of Boolean)(AddressOf con.GetParam, My.Resources.Text.Wait._0133, "", Wait.WaitIconType.Loading) = False Then Return False

    My.Forms.FrmHostParam.ShowDialog(con, BaseForm.CurrentFrmMain)
    Return Common.GlobalConfiguration.SaveSystemConfig(False, Nothing)
  End Function

  Friend Shared Function LiveUpdateBrilavikHostConnexion(ByVal GlobalConf As GlobalConfig, ByRef FTPConnection As FTPConnection, Optional ByVal Force As Boolean = False) As Boolean
    ' Returns True without any request when the connection is not online, or when it is
    ' already synced and Force is False.
    If FTPConnection.IsOnlineConn = False Then Return True
    If FTPConnection.OnlineConnSync = True And Force = False Then Return True

    Try
      Dim postdata As String = ExternalUrl.BrilavikHostBaseUrl(True) + "/OEGetConfig.aspx?" + ExternalUrl.BrilavikHostBaseParam(GlobalConf, FTPConnection)

      Dim wc As New System.Net.WebClient()
      Dim htmlData As String = wc.DownloadString(postdata)

      ' "EMPTY" clears the settings but leaves OnlineConnSync unset, so the next call
      ' queries again.
      If htmlData = "EMPTY" Then
        FTPConnection.DefaultFolder = String.Empty
        FTPConnection.Password = String.Empty
        FTPConnection.UserName = String.Empty
        FTPConnection.HostName = String.Empty
        FTPConnection.LastUpdate = Date.Now
        FTPConnection.WebSiteUrl = String.Empty
        FTPConnection.ListParam.Clear()
        Return True
      End If

      Dim iTable As DataTable = New DataTable()

      Dim encoding As New UTF8Encoding()
      Dim data As Byte() = encoding.GetBytes(htmlData)
      Using stream = New System.IO.MemoryStream(data)
        Dim settings As New System.Xml.XmlReaderSettings()
        ' A DOCTYPE makes the reader throw, and no external resources are resolved.
        settings.DtdProcessing = System.Xml.DtdProcessing.Prohibit
        settings.XmlResolver = Nothing
        Using reader As System.Xml.XmlReader = System.Xml.XmlReader.Create(stream, settings)
          iTable.ReadXml(reader)
        End Using
        Dim writer As New System.IO.StringWriter()
        iTable.WriteXml(writer)

        ' Each row overwrites the same fields, so the last row wins. With no rows the
        ' fields stay as they were, but the connection is still marked synced. A missing
        ' column or a DBNull value throws and ends in False.
        For Each dr As DataRow In iTable.Rows

          FTPConnection.IsOnlineConn = True
          FTPConnection.DefaultFolder = dr("DefaultFolder")


          FTPConnection.Password = dr("FtpPassword")
          FTPConnection.UserName = dr("FtpLogin")
          FTPConnection.HostName = dr("FtpServer")
          FTPConnection.LastUpdate = dr("LastUpdate")
          FTPConnection.WebSiteUrl = dr("WebSiteUrl")

          ' Checked first so that a repeated sync updates the entry instead of adding it
          ' again.
          If FTPConnection.ListParam.ContainsKey("RootPath") Then
            FTPConnection.ListParam("RootPath") = dr("RootPath")
          Else
            FTPConnection.ListParam.Add("RootPath", dr("RootPath"))
          End If

          If FTPConnection.ListParam.ContainsKey("PhpVersion") Then
            FTPConnection.ListParam("PhpVersion") = dr("PhpVersion")
          Else
            FTPConnection.ListParam.Add("PhpVersion", dr("PhpVersion"))
          End If

        Next

      End Using

      ' Set only after a full parse. On failure, fields already assigned stay changed, the
      ' flag is left as it was, and a later call retries.
      FTPConnection.OnlineConnSync = True
      Return True
    Catch ex As Exception
      Return False
    End Try
  End Function

  Public Shared Function ToHexString(str As String) As String
    Try
      Dim hexString As StringBuilder = New StringBuilder()
      Dim textEncoding As Encoding = Encoding.Unicode
      ' Two hex digits per UTF-16LE byte, so "A" gives "4100".
      For Each c As Integer In textEncoding.GetBytes(str)
        hexString.Append(c.ToString("X2"))
      Next
      Return hexString.ToString()
    Catch e As Exception
      Return String.Empty
    End Try
  End Function

  Public Shared Function FromHexString(hexString As String) As String
    ' Invalid digits or a null string give String.Empty; "4100" gives "A".
    Try
      Dim bytes((hexString.Length / 2) - 1) As Byte
      For i = 0 To bytes.Length - 1
        bytes(i) = Convert.ToByte(hexString.Substring(i * 2, 2), 16)
      Next
      Return Encoding.Unicode.GetString(bytes)
    Catch e As Exception
      Return String.Empty
    End Try
  End Function

  Public Shared Function HttpPortReady(port As Integer)
    Dim isConnected As Boolean = False
    Using socket = New Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, Net.Sockets.SocketType.Stream, Net.Sockets.ProtocolType.Tcp)
      Try
        ' True only when something accepts an IPv4 TCP connection on localhost:port; a refusal
        ' gives False.
        socket.Connect("localhost", port)
        isConnected = socket.Connected
        socket.Close()
      Catch ex As Exception
      End Try
    End Using
    Return isConnected
  End Function

  Public Shared Function HttpListenerAvailable(port As Integer)
    Try
      Dim outIPAddress = System.Net.IPAddress.Parse("127.0.0.1")
      Dim tcpListener = New Net.Sockets.TcpListener(outIPAddress, port)
      ' The port is released at once, so another process can take it before the caller binds it.
      tcpListener.Start()
      tcpListener.Stop()
      Return True
    Catch ex As Exception
      Return False
    End Try
  End Function

#Region "PerfTest"
  Class WebClientEx
    Inherits WebClient
    Private _TimeoutMS As Integer = 0

    Public Sub New()
      MyBase.new()
    End Sub
    Public Sub New(TimeoutMS As Integer)
      MyBase.new()
      Me._TimeoutMS = TimeoutMS
    End Sub

    Protected Overrides Function GetWebRequest(address As Uri) As WebRequest
      Dim r = MyBase.GetWebRequest(address)
      ' A timeout of 0 keeps the WebRequest default.
      If _TimeoutMS > 0 Then r.Timeout = _TimeoutMS
      Return r
    End Function
  End Class


#End Region

#Region "RunWithTimeout"
  ''' <summary>
  ''' Run executes on a background thread. It must set State to WaitingResponse while working, fill
  ''' Result or ResultBytes, and call OnFinish to release RunAndWait.
  ''' </summary>
  Public MustInherit Class RunWithTimeout
    Private _Timeout As Integer
    Private _AllDone As New Threading.ManualResetEvent(False)
    Private _Result As String = Nothing
    Private _ResultBytes As Byte() = Nothing
    Private _State As EnuState = EnuState.None
    Private _GetAsBytes As Boolean
    Protected MustOverride Sub Run()


    Public Property GetAsBytes() As Boolean
      Get
        Return _GetAsBytes
      End Get
      Set(value As Boolean)
        _GetAsBytes = value
      End Set
    End Property
    Public Property Result() As String
      Get
        Return _Result
      End Get
      Set(value As String)
        _Result = value
      End Set
    End Property
    Public Property ResultBytes() As Byte()
      Get
        Return _ResultBytes
      End Get
      Set(value As Byte())
        _ResultBytes = value
      End Set
    End Property
    Public Property State() As EnuState
      Get
        Return _State
      End Get
      Set(value As EnuState)
        _State = value
      End Set
    End Property
    Public ReadOnly Property AllDoneEvent() As Threading.ManualResetEvent
      Get
        Return _AllDone
      End Get
    End Property
    Public Sub New(timeout As Integer)
      _Timeout = timeout
    End Sub

    Public Shared Sub RunAndWait(self As RunWithTimeout)
      Dim s = New System.Threading.Thread(AddressOf _Run)
      s.IsBackground = True
      s.Start(self)
      self.WaitEndOrTimeout()
      ' Only WaitingResponse counts as a timeout; a Run that leaves State at None is not marked
      ' TimedOut. The worker thread keeps running after a timeout and can still write results.
      If self.State = EnuState.WaitingResponse Then self.OnTimeout()
    End Sub
    Public Sub RunAndWait()
      RunAndWait(Me)
    End Sub

    Private Shared Sub _Run(self As RunWithTimeout)
      self.Run()
    End Sub
    Private Sub WaitEndOrTimeout()
      ' _AllDone is never reset, so a second RunAndWait on the same instance returns at once. A
      ' timeout of -1 waits without limit.
      _AllDone.WaitOne(_Timeout, False)
    End Sub

    Protected Overridable Sub OnFinish()
      _AllDone.Set()
    End Sub

    Protected Overridable Sub OnTimeout()
      State = EnuState.TimedOut
      OnFinish()
    End Sub

    Public Enum EnuState As Integer
      None
      ResultOk
      WaitingResponse
      TimedOut
      UnknownError
      NotFound
    End Enum

  End Class
#End Region

#Region "Performances Test"

  Public Class PerfTest
    Public Shared CurrPrefix As String = ""                    'Mettre sa valeur mettre en forumale, a chaque début et fin d'appel de fonction/sub. la methode d'update du prefix le gère.

    ''' <summary>
    ''' Set once on first use: with no debugger attached then, every method does nothing and Aver
    ''' returns 0.
    ''' </summary>
    Private Shared _NoDebug As Boolean = Not Debugger.IsAttached
    Private Shared _AllPerf As New Dictionary(Of String, Various.PerfTest)
    Private Shared _SimpleTestName As String
    Private Starts As New List(Of Double)
    Private Ends As New List(Of Double)
    Private _AutoStarted As Boolean = False
    Private Sub _Clear()
      Me.Starts.Clear()
      Me.Ends.Clear()
      Me._AutoStarted = False
    End Sub
    Private Function _AverageMS() As Double
      Dim _Total As Double = 0
      ' Unmatched starts or ends are dropped from the end of the lists for good, and pairs are
      ' matched by count, not by time order.
      While Me.Starts.Count > Me.Ends.Count
        Me.Starts.RemoveAt(Me.Starts.Count - 1)
      End While
      While Me.Ends.Count > Me.Starts.Count
        Me.Ends.RemoveAt(Me.Ends.Count - 1)
      End While
      Dim d As Double = Me.Starts.Count
      If d < 1 Then
        Return 0
      End If
      For Each startTick As Double In Me.Starts
        _Total -= startTick
      Next startTick
      For Each endTick As Double In Me.Ends
        _Total += endTick
      Next endTick
      ' Ticks are 100 ns, so 10,000 ticks make 1 ms. Example: starts 0 and 20,000 with ends 10,000
      ' and 50,000 give (60,000 - 20,000) / 2 = 20,000 ticks = 2 ms.
      Return _Total / d * 0.0001   'millisecond
    End Function

    ''' <summary>
    ''' Réinitialise toutes les performances. ClearKey indique si il faut aussi vider le dictionnaire, c'est a dire supprimer les clés (false non vider, true vider)
    ''' </summary>
    ''' <param name="clearKey">True si il faut vider/supprimer toutes les clés du dictionnaire pour tout reset, false si il faut juste reset toutes les perf</param>
    Public Shared Sub ClearAll(Optional clearKey As Boolean = True)
      If _NoDebug Then Exit Sub
      For Each Pf In Various.PerfTest._AllPerf.Values
        Pf._Clear()
      Next
      If clearKey Then Various.PerfTest._AllPerf.Clear()
    End Sub
    ''' <summary>
    ''' Enregistre un Start pour la performance de clé n, ex: PerfTest.S("ChargerFichier")
    ''' </summary>
    ''' <param name="n">clé, sans n'est pas trouvé elle sera créée avec ce now</param>
    Public Shared Sub S(n As String)
      If _NoDebug Then Exit Sub
      ' CurrPrefix must be the same at the matching start and end, or the two go to different
      ' keys.
      n = Various.PerfTest.CurrPrefix + n
      If Not Various.PerfTest._AllPerf.ContainsKey(n) Then Various.PerfTest._AllPerf.Add(n, New Various.PerfTest)
      ' Now.Ticks is local wall-clock time with coarse resolution, so very short spans can read as
      ' 0.
      Various.PerfTest._AllPerf(n).Starts.Add(Now.Ticks)
    End Sub
    ''' <summary>
    ''' Enregistre un End pour la performance de clé n, ex: PerfTest.E("ChargerFichier")
    ''' </summary>
    ''' <param name="n">clé, sans n'est pas trouvé elle sera créée avec ce now</param>
    Public Shared Sub E(n As String)
      If _NoDebug Then Exit Sub
      n = Various.PerfTest.CurrPrefix + n
      If Not Various.PerfTest._AllPerf.ContainsKey(n) Then Various.PerfTest._AllPerf.Add(n, New Various.PerfTest)
      Various.PerfTest._AllPerf(n).Ends.Add(Now.Ticks)
    End Sub
    ''' <summary>
    ''' Enregistre automatiquement un start ou un end pour la performance de clé n, ex: PerfTest.A("ChargerFichier")
    ''' </summary>
    ''' <param name="n">clé, sans n'est pas trouvé elle sera créée avec ce now</param>
    Public Shared Sub A(n As String)
      If _NoDebug Then Exit Sub
      n = Various.PerfTest.CurrPrefix + n
      If Not Various.PerfTest._AllPerf.ContainsKey(n) Then Various.PerfTest._AllPerf.Add(n, New Various.PerfTest)
      With Various.PerfTest._AllPerf(n)
        If Not ._AutoStarted Then
          .Starts.Add(Now.Ticks)
        Else
          .Ends.Add(Now.Ticks)
        End If
        ._AutoStarted = Not ._AutoStarted
      End With
    End Sub
    ''' <summary>
    ''' Retourne la moyenne du Start et End
    ''' </summary>
    ''' <param name="n">clé, la clé doit exister</param>
    Public Shared Function Aver(n As String) As Double
      If _NoDebug Then Exit Function
      ' The key is used as given, without CurrPrefix; a missing key throws KeyNotFoundException.
      Return Various.PerfTest._AllPerf(n)._AverageMS()
    End Function

    ''' <summary>
    ''' Affiche toutes les performance enregistrées avec A() S() E() générale (moyenne du TOTAL de tous les Start End (donc cumulé sur les sous appels)
    ''' </summary>
    ''' <param name="clearAfter">Defini si il faut supprimer toutes les performances pour recommencer a zéro après avoir fait le bilan</param>
    Public Shared Sub ConsoleAllAver(Optional clearAfter As Boolean = True)
      If _NoDebug Then Exit Sub
      Dim l As Integer = 0
      For Each k In Various.PerfTest._AllPerf.Keys
        If l < k.Length Then l = k.Length
      Next
      ' With no keys nothing is printed and nothing is cleared.
      If l < 1 Then Exit Sub
      Console.WriteLine()
      Console.WriteLine(" -= Performance report =-")
      For Each k In Various.PerfTest._AllPerf.Keys
        With Various.PerfTest._AllPerf(k)
          Dim average = Various.PerfTest._AllPerf(k)._AverageMS()
          Dim count = Various.PerfTest._AllPerf(k).Starts.Count
          Console.WriteLine("PF>>" & k & New String(" "c, l - k.Length + 1) & ":: " & Math.Round(average).ToString & " x" & count & " = " & Math.Round(average * count).ToString)
        End With
      Next k
      Console.WriteLine("--------------------------------------------")
      If clearAfter Then Various.PerfTest.ClearAll()
    End Sub

    ''' <summary>
    ''' Démarre un simple TP qui génère le rapport avec Aver Exequ
    ''' </summary>
    Public Shared Sub SimpleStart(n As String)
      ClearAll(True)
      _SimpleTestName = n
      A(n)
    End Sub

    ''' <summary>
    ''' Termine un simple TP
    ''' </summary>
    Public Shared Sub SimpleEnd()
      A(_SimpleTestName)
      ConsoleAllAver()
    End Sub
  End Class
#End Region


  Friend Class TTFParser
    Private _Contents As Byte()
    Private _Offset As Integer
    Private _NumTables As Integer
    Private _FontName As String
    Public ReadOnly Property FontName
      Get
        Return _FontName
      End Get
    End Property

    Protected Sub _GoTo(offs As Integer)
      Me._Offset = offs
    End Sub
    Protected Sub _ShiftBy(offs As Integer)
      Me._Offset += offs
    End Sub
    ''' <summary>
    ''' Reads numBytes bytes big-endian from _Offset + suboffs, so 00 01 gives 1. A read past the
    ''' array end throws and is caught in New.
    ''' </summary>
    Protected Function _Num(suboffs As Integer, Optional numBytes As Integer = 2) As Integer
      Dim r As Integer = 0
      For i = 0 To numBytes - 1
        r = (r << 8) + Me._Contents(Me._Offset + suboffs + i)
      Next
      Return r
    End Function
    Protected Function _Str(suboffs As Integer, len As Integer) As String
      Dim s As String = ""
      If len = 0 Then Return s
      Dim a = Me._Offset + suboffs
      For i = 0 To len - 1
        ' Zero bytes are skipped, so UTF-16BE text keeps only its low bytes: 00 41 00 72 reads as
        ' "Ar".
        If Me._Contents(a + i) = 0 Then Continue For
        s += Chr(Me._Contents(a + i))
      Next
      Return s
    End Function
    Protected Function _Compare(suboffs As Integer, strToCompare As String) As Boolean
      For i = 0 To strToCompare.Length - 1
        If Me._Contents(Me._Offset + suboffs + i) <> Asc(strToCompare(i)) Then Return False
      Next
      Return True
    End Function

    Public Sub New(contents As Byte())
      Me._Contents = contents
      Me._Offset = 0
      Me._FontName = ""
      ' A truncated or malformed file ends parsing, leaving FontName at "" or at the longest name
      ' found so far.
      Try
        ' Only a first 16-bit value of 1 passes; otherwise FontName stays empty.
        If Me._Num(0) * 100 <> 100 Then Exit Sub      'Signature not found
        Me._NumTables = Me._Num(4)            'We need only the "name" table so we will find that one and break immediately
        ' The table directory starts at byte 12 with 16-byte records: tag, checksum, offset,
        ' length.
        Me._GoTo(12)
        For i As Integer = 0 To Me._NumTables - 1
          If Me._Compare(i * 16, "name") Then     'First 4 bytes of tabledir
            Dim tableOffset As Integer = Me._Num(i * 16 + 8, 4)     'Location of the table in the font file
            Dim tableLength As Integer = Me._Num(i * 16 + 12, 4)    'Length
            Me._GoTo(tableOffset)
            Me.ProcessNames()
            Exit For
          End If
        Next

      Catch
        'Whoops! All hope is lost!
        Exit Sub    'Abort!
      End Try
    End Sub
    Protected Sub ProcessNames()
      'We need the first count and offset values in the name table
      Dim count As Integer = Me._Num(2)
      ' The storage offset counts from the table start; 6 is taken off because _ShiftBy(6) moves
      ' the base to the first record. Example: storage at 78 gives 72, and a string offset of 10
      ' is read at table start + 88.
      Dim offset As Integer = Me._Num(4) - 6

      'Each record in the name table is 12 bytes
      'We are searching for a name (value 4)
      Me._ShiftBy(6)

      For i = 0 To count - 1
        ' With the 6-byte shift, i * 12 + 6, + 8 and + 10 land on a name record's name ID, string
        ' length and string offset in the TrueType layout, so platformID holds the name ID and
        ' encodingID the byte length.
        Dim platformID As Integer = Me._Num(i * 12 + 6)
        Dim encodingID As Integer = Me._Num(i * 12 + 8)
        Dim nameID As Integer = offset + Me._Num(i * 12 + 10)  'Offsets are from the start of the table.

        'Get the string for the name, unicode/ascii values are interleaved, so we should
        'just extract the ascii values and use those.
        Dim value As String = Me._Str(nameID, encodingID)
        ' Keeps the longest string of at least 2 characters among records with ID 1 or 4; among
        ' equal lengths the first one found stays.
        If (platformID = 1 Or platformID = 4) AndAlso value.Length >= 2 AndAlso value.Length > Me._FontName.Length Then
          Me._FontName = value
        End If
      Next i
    End Sub

  End Class

  Public Enum EnuGTrackMode As Integer
    Close = 0
    Start = 1
    Action = 2
  End Enum

End Class
End Namespace
