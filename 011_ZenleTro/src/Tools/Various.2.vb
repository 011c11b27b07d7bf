' Shared helpers used across the editor: input checks by regular expression, size and version
' text, per-project key files kept in the user's application-data folder, an online-connection
' refresh that loads FTP settings from a remote page, undo snapshots driven by a property's
' attribute, and a bounded wait for a background worker. Every member is Shared and works on its
' arguments or on global objects such as Common.GlobalConfiguration and CurrentFrmPageEdit. The
' key helpers chain together: GetTripleDES falls back to CreateTripleDES, which in turn needs
' SaveTripleDES to succeed before it hands back a key.
Imports System.Net
Imports ZenleTro.WebSite.Connection
Imports ZenleTro.WebSite.Config
Imports ZenleTro.WebElement
Imports ZenleTro.WebElement.Elements
Imports ZenleTro.WebElement.LinksManager
Imports CefSharp
Imports CefSharp.WinForms
Imports HtmlAgilityPack
Imports ZenleTro.WebElement.Common
Imports ZenleTro.WebElement.DataType
Imports ZenleTro.Forms


Namespace Tools
Public Class Various

#Region "Utility"

    Public Shared Function ValidByRegularExpression(TextString As String, TypeRegularExp As Enu.TypeRegularExpression) As Boolean
        Dim RegularExpString As String = String.Empty

        Select Case TypeRegularExp
            Case Enu.TypeRegularExpression.Email
                RegularExpString = "^.+@[^\.].*\.[a-z]{2,}$"
        End Select

        If (System.Text.RegularExpressions.Regex.IsMatch(TextString, RegularExpString)) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The pattern is used as given, so it can match anywhere in the text unless it is anchored
    ''' with ^ and $.
    ''' </summary>
    Public Shared Function ValidByRegularExpression(TextString As String, RegularExpString As String) As Boolean

        If (System.Text.RegularExpressions.Regex.IsMatch(TextString, RegularExpString)) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Function GetListExtensionFileDialog(FilesMapType As Enu.FilesMapType) As String
        Return WebSite.SiteMap.FilesMap.GetListExtensionFileDialog(FilesMapType)
    End Function

    Public Shared Function GetFileType(Extension As String) As Enu.FilesMapType
        Return WebSite.SiteMap.FilesMap.GetFileType(Extension)
    End Function


    ''' <summary>
    ''' The divisor starts at 1024^3 and is divided by 1024 after each unit. For example, 5000000 is
    ''' not above 1073741824, but it is above 1048576, so 5000000/1048576 = 4.77 is shown through
    ''' "##" as "5 MB". Because the test is strictly greater, exactly 1024 gives "1024 Bytes", and 0
    ''' or 1 gives "0 Bytes".
    ''' </summary>
    Public Shared Function FormatBytes(bytes As Long) As String
        Dim types = New String() {"GB", "MB", "KB", "Bytes"}
        Dim pos As Long = Math.Pow(1024, types.Length - 1)

        For Each type__1 As String In types
            If bytes > pos Then
                Return String.Format("{0:##} {1}", New Decimal(bytes) / New Decimal(pos), type__1)
            End If

            pos = pos / 1024
        Next

        Return "0 Bytes"
    End Function

    ''' <summary>
    ''' Only major and minor are kept, joined by a dash, so version 3.7.x.y gives "3-7".
    ''' </summary>
    Public Shared Function FormatedOEVersion() As String
        Dim Version As System.Version = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
        Return Version.Major & "-" & Version.Minor
    End Function

    ''' <summary>
    ''' The comparison is read from FirstDate's side: a later first date gives Older, an earlier one
    ''' gives Newer, and equal values give Idem.
    ''' </summary>
    Public Shared Function CompareTwoDates(FirstDate As Date, SecondDate As Date) As Enu.DateCompare
        Dim result As Integer = FirstDate.CompareTo(SecondDate)
        If result = 0 Then
            Return Enu.DateCompare.Idem
        Else
            ' If date 1 is larger then result will be a positive value or date 2 is smaller then result will be a positive value
            If result > 0 Then
                Return Enu.DateCompare.Older

            Else
                'If date 1 is smaller then result will be a negative value or date 2 is larger then result will be a negative value
                Return Enu.DateCompare.Newer

            End If
        End If
    End Function

    Public Shared Function CreateGUID() As String
        Return Guid.NewGuid().ToString()
    End Function

    ''' <summary>
    ''' Floating division with strict "greater than 1" tests picks the unit, and the value is
    ''' rounded to 2 decimals. For example, 1536 gives 1.5 and the " Ko " suffix, while exactly 1024
    ''' falls through to the plain byte count. Negative sizes return a resource text instead of a
    ''' number.
    ''' </summary>
    Public Shared Function SizeWriting(ByVal Size As Long) As String

        If Size < 0 Then
            Return My.Resources.Text.Control._0143
        End If

        Dim Number As Double

        If Size / (1024 * 1024 * 1024) > 1 Then
            Number = Math.Round(Size / (1024 * 1024 * 1024), 2)
            Return Number & " Go "
        ElseIf Size / (1024 * 1024) > 1 Then      'On passe en Mo
            Number = Math.Round(Size / (1024 * 1024), 2)
            Return Number & " Mo "
        ElseIf Size / 1024 > 1 Then               'On passe en Ko
            Number = Math.Round(Size / 1024, 2)
            Return Number & " Ko "
        Else
            Return Size & " " & My.Resources.Text.Other._0026
        End If
    End Function

#End Region
#Region "OEWebDesign"
    ''' <summary>
    ''' The list comes from Serialization.Clone over the global language list, not the global list
    ''' object itself.
    ''' </summary>
    Public Shared Function GetListLanguage() As ListOfLanguage
        Return Serialization.Clone(Common.GlobalConfiguration.ListLanguage)
    End Function

    Public Shared Function GetWebSiteUrl() As String
        ' CType throws InvalidCastException if the working system's online connection is not an
        ' FTPConnection.
        Return CType(Common.GlobalConfiguration.WorkingSystem.OnlineConnection, FTPConnection).WebSiteUrl
    End Function

    Public Shared Function GetDefaultFileName() As String
        Return Common.GlobalConfiguration.DefaultFileName
    End Function

    ''' <summary>
    ''' The wait is split into 100 ms slices, with DoEvents between them so the UI keeps repainting.
    ''' The loop bound is rounded to an Integer and runs inclusively: 1000 ms gives 0 To 10, which
    ''' is 11 slices (about 1.1 s), and 250 ms gives 0 To 2, which is 3 slices.
    ''' </summary>
    Public Shared Sub Sleep(ByVal MilliSecondTimeOut As Integer)
        WaitSetErrorText(String.Format(My.Resources.Text.Wait._0185, (MilliSecondTimeOut / 1000)))
        For i As Integer = 0 To MilliSecondTimeOut / 100
            System.Threading.Thread.Sleep(100)
            System.Windows.Forms.Application.DoEvents()
        Next
    End Sub


    ''' <summary>
    ''' Items are always taken from index 0 until the list is empty. Disposable items are disposed
    ''' first, and the slot of any other item is set to Nothing before it is removed.
    ''' </summary>
    Public Shared Sub ClearAndDisposeList(ByVal List As IList)
        Do Until List.Count <= 0
            If TypeOf List.Item(0) Is IDisposable Then
                List.Item(0).dispose()
            ElseIf TypeOf List.Item(0) IsNot IDisposable Then
                List.Item(0) = Nothing
            End If
            List.RemoveAt(0)
        Loop
        List.Clear()
    End Sub

#End Region
#Region "Call from other project"
    Friend Shared Sub AddJsLog(Line As String)
        ' The new line is put in front of the existing text, so the newest entry is always at the
        ' top, stamped with the current time.
        FrmMain.CtlDebugJS.MemoEditJsLog.Text = Now & " | " & Line & vbCrLf & FrmMain.CtlDebugJS.MemoEditJsLog.Text
    End Sub
    Friend Shared Sub ProcessStart(ByVal FileName As String, Optional ByVal Args As String = "")
        ' A failure to start the file never reaches the caller; the user sees an error box naming
        ' the file instead.
        Try
            Process.Start(FileName, Args)
        Catch ex As Exception
            Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0203 & vbCrLf & FileName, Modules.ModMsgBox.MsgBoxType.Err, My.Resources.Text.MsgBox._0204)
        End Try
    End Sub
    Friend Shared Function GetOEVersion() As Version
        Return System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
    End Function
    ''' <summary>
    ''' The result is kept at ChainLenght characters, with "..." counted inside it. For "abcdefghij"
    ''' with length 6, Right=True gives "abc..." and Right=False gives "...hij", since 10-6+3 = 7.
    ''' Strings already short enough come back unchanged.
    ''' </summary>
    Friend Shared Function CutEndOfString(StringChain As String, ChainLenght As Int16, Right As Boolean)
        If StringChain.Length <= ChainLenght Then
            Return StringChain
        End If
        If Right Then
            Return StringChain.Substring(0, ChainLenght - 3) & "..."
        Else
            Return "..." & StringChain.Substring(StringChain.Length - ChainLenght + 3)
        End If
    End Function
    Friend Shared Function CreateTripleDES(ByVal IDProjet As String) As TripleDES
        ' The new key is only handed out once it has been written to disk; if the save fails the
        ' caller gets Nothing.
        Dim NewTripleDES As TripleDES = New TripleDES
        If Not SaveTripleDES(IDProjet, NewTripleDES) Then
            Return Nothing
        End If
        Return NewTripleDES
    End Function
    Friend Shared Function SaveTripleDES(ByVal IDProjet As String, ByVal TripleDES As TripleDES) As Boolean
        ' Each project has its own "<IDProjet>.key" file under the "keys" folder of the user
        ' application-data directory.
        Dim FilePath As String = Path.GetUserAppDataDirectory("keys") & "/" & IDProjet & ".key"
        Return Serialization.SerializeFile(TripleDES, FilePath)
    End Function
    Friend Shared Function GetTripleDES(ByVal IDProjet As String) As TripleDES
        Dim FilePath As String = Path.GetUserAppDataDirectory("keys") & "/" & IDProjet & ".key"
        ' If the key file is missing, a new key is created and saved, so the first call for a
        ' project always leaves a key file behind.
        If OEIO.File.Exists(FilePath, True, True) <> OESuccess.Yes Then
            Return CreateTripleDES(IDProjet)
        Else
            Try
                Return Serialization.DeserializeFile(FilePath, Serialization.EnuFileType.KeyUser)
            Catch ex As InvalidCastException 'For update v13
                ' A file that holds a TripleDES.KeyBlock instead of a TripleDES fails the cast
                ' above, so it is read a second time and wrapped in a new TripleDES.
                Dim oldv12KeyBlock As TripleDES.KeyBlock = Serialization.DeserializeFile(FilePath, Serialization.EnuFileType.KeyUser)
                Return New TripleDES(oldv12KeyBlock)
            End Try

        End If
    End Function
    ''' <summary>
    ''' Used for generate hash of contradictory system data 
    ''' </summary>
    ''' <param name="SourceText">Found enter file p12-KeyBlock</param>
    ''' <returns>Hash MD5</returns>
    ''' <remarks></remarks>
    Friend Shared Function GenerateHashMD5(ByVal SourceText As String) As String
        'Step 1, calculate MD5 hash from input
        Dim DataSource As Byte()
        ' The text is encoded as UTF-16 little-endian before hashing. The 16-byte MD5 digest is
        ' returned as a 24-character Base64 string, so the same text hashed as UTF-8 would give a
        ' different result.
        Dim ByteSourceText As Byte() = New System.Text.UnicodeEncoding().GetBytes(SourceText)
        Dim md5 As System.Security.Cryptography.MD5CryptoServiceProvider = New System.Security.Cryptography.MD5CryptoServiceProvider()
        DataSource = md5.ComputeHash(ByteSourceText)
        Return Convert.ToBase64String(DataSource)
    End Function

    Friend Shared Function FormatCulture(culture As String) As String
        ' A null or empty culture maps to "DEFAULT", and any other value is upper-cased, so
        ' "fr-fr" becomes "FR-FR".
        If String.IsNullOrEmpty(culture) Then
            Return "DEFAULT"
        Else
            Return culture.ToUpper
        End If
    End Function

    ''' <summary>
    ''' The three checks run in turn, and the first one that matches returns True. A pattern with no
    ''' "*" at all therefore always returns False, because exact equality is never tested.
    ''' </summary>
    Friend Shared Function StringSearchPattern(TextString As String, SearchPattern As String) As Boolean

        'Search for for example *data.* (return true for "mydatafile.tdat")
        If SearchPattern.StartsWith("*") Then
            If SearchPattern.EndsWith("*") Then
                ' All asterisks are removed before the test, so "*data*" matches "mydatafile.tdat"
                ' because the text contains "data".
                If TextString.Contains(SearchPattern.Replace("*", "")) Then
                    Return True
                End If
            Else
                If TextString.EndsWith(SearchPattern.Replace("*", "")) Then
                    Return True
                End If
            End If
        End If

        'Search for for example mydata*.* (return true for "mydatafile.tdat")
        If SearchPattern.EndsWith("*") Then
            If TextString.StartsWith(SearchPattern.Replace("*", "")) Then
                Return True
            End If
        End If

        'Search for for example data*file.* (return true for "mydatafile.tdat")
        If SearchPattern.Contains("*") Then
            ' Only the first two pieces of the split are used. For "ab*yz", "abcxyz" starts with
            ' "ab" and ends with "yz", so it returns True.
            Dim Patterns As String() = SearchPattern.Split("*")
            If Patterns.Length > 1 Then
                If TextString.StartsWith(Patterns(0)) And TextString.EndsWith(Patterns(1)) Then
                    Return True
                End If
            End If
        End If
        Return False
    End Function

    Friend Shared Function ArraysEqual(ByVal first As Byte(), ByVal second As Byte()) As Boolean
        ' The same reference, including two Nothing values, counts as equal before any length or
        ' byte check is made.
        If first Is second Then
            Return True
        End If
        If first Is Nothing OrElse second Is Nothing Then
            Return False
        End If
        If first.Length <> second.Length Then
            Return False
        End If

        For i As Integer = 0 To first.Length - 1
            If first(i) <> second(i) Then
                Return False
            End If
        Next

        Return True
    End Function

    Friend Shared Function InternetIsConnected() As Boolean

        Try
            ' Only a 200 response from the fixed address counts as connected. Any exception,
            ' including a timeout or a non-success status that GetResponse raises as a
            ' WebException, gives False.
            Dim request As HttpWebRequest = CType(WebRequest.Create("http://www.google.com"), HttpWebRequest)
            Dim response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
            request.Abort()
            If response.StatusCode = HttpStatusCode.OK Then
                Return True
            End If
        Catch ex As WebException
            Return False
        Catch ex As Exception
            Return False
        End Try

        Return False
    End Function

    Friend Shared Function LiveUpdateBrilavikHostConnexion(ByVal GlobalConf As GlobalConfig, ByRef FTPConnection As FTPConnection, Optional ByVal Force As Boolean = False) As Boolean
        ' Nothing is fetched for a connection that is not online, or for one already synced unless
        ' Force is set; both cases report success.
        If FTPConnection.IsOnlineConn = False Then Return True
        If FTPConnection.OnlineConnSync = True And Force = False Then Return True

        Try
            Dim postdata As String = ExternalUrl.BrilavikHostBaseUrl(True) + "/OEGetConfig.aspx?" + ExternalUrl.BrilavikHostBaseParam(GlobalConf, FTPConnection)

            Dim wc As New System.Net.WebClient()
            ' The reply is read as text. The literal "EMPTY" means there are no settings to hold,
            ' and any other reply is parsed as XML.
            Dim htmlData As String = wc.DownloadString(postdata)

            If htmlData = "EMPTY" Then
                ' The reply "EMPTY" wipes the credentials, host, folder, URL and extra parameters
                ' and stamps LastUpdate, but it returns without setting OnlineConnSync, so the
                ' next call fetches again.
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

            Dim encoding As New Text.UTF8Encoding()
            Dim data As Byte() = encoding.GetBytes(htmlData)
            Using stream = New IO.MemoryStream(data)
                Dim settings As New System.Xml.XmlReaderSettings()
                ' DTDs are prohibited and no resolver is set, so the remote XML cannot bring in
                ' DTD content or external resources while the DataTable reads it.
                settings.DtdProcessing = System.Xml.DtdProcessing.Prohibit
                settings.XmlResolver = Nothing
                Using reader As System.Xml.XmlReader = System.Xml.XmlReader.Create(stream, settings)
                    iTable.ReadXml(reader)
                End Using
                Dim writer As New IO.StringWriter()
                iTable.WriteXml(writer)

                ' Each row overwrites the same fields, so when several rows come back the last one
                ' decides the final settings.
                For Each dr As DataRow In iTable.Rows

                    FTPConnection.IsOnlineConn = True
                    FTPConnection.DefaultFolder = dr("DefaultFolder")


                    FTPConnection.Password = dr("FtpPassword")
                    FTPConnection.UserName = dr("FtpLogin")
                    FTPConnection.HostName = dr("FtpServer")
                    FTPConnection.LastUpdate = dr("LastUpdate")
                    FTPConnection.WebSiteUrl = dr("WebSiteUrl")

                    ' RootPath and PhpVersion are updated if present and added otherwise, because
                    ' Add would throw on an existing key.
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

            ' The sync flag is set only after a full parse. Any exception returns False and leaves
            ' the flag and the fields already written as they were.
            FTPConnection.OnlineConnSync = True
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


#End Region

#Region "WebElement"
    Friend Shared Sub PageUpdateElementByPropertyMode(OldElements As List(Of ElementBase), Element As ElementBase, PropertyName As String)
        ' With no earlier element states there is no "before" snapshot to record, so nothing is
        ' done.
        If OldElements.Count = 0 Then Exit Sub

        Dim MemberInfo As System.Reflection.PropertyInfo = Element.GetType.GetProperty(PropertyName)
        ' The PageUpdateMode attribute on the changed property, looked up on the element's runtime
        ' type and inherited attributes, decides which snapshots are taken and what is refreshed.
        Dim Attr() As Attributes.PageUpdateMode = MemberInfo.GetCustomAttributes(GetType(Attributes.PageUpdateMode), True)

        If Attr.Length > 0 Then
            Select Case Attr(0).UpdateMode
                Case Attributes.PageUpdateMode.EnuUpdateMode.Element
                    ' The "before" snapshot from OldElements is always taken ahead of the "after"
                    ' snapshot of the current selection, and only then is the live view refreshed.
                    CurrentFrmPageEdit.AddPageSnapShootElements(OldElements, Forms.FrmPageEdit.SnapShoot.EnuSnapShootType.Before, False)
                    CurrentFrmPageEdit.AddPageSnapShootSelectedElements(Forms.FrmPageEdit.SnapShoot.EnuSnapShootType.After, False)
                    CurrentFrmPageEdit.LiveUpdateHtmlSelected()
                Case Attributes.PageUpdateMode.EnuUpdateMode.ElementWithCss
                    CurrentFrmPageEdit.AddPageSnapShootElements(OldElements, Forms.FrmPageEdit.SnapShoot.EnuSnapShootType.Before, True)
                    CurrentFrmPageEdit.AddPageSnapShootSelectedElements(Forms.FrmPageEdit.SnapShoot.EnuSnapShootType.After, True)
                    CurrentFrmPageEdit.LiveUpdateHtmlSelected()
                    CurrentFrmPageEdit.LiveUpdateStylesSelected()
                Case Attributes.PageUpdateMode.EnuUpdateMode.OnlyCss
                    CurrentFrmPageEdit.AddSnapShootStyles(OldElements, Forms.FrmPageEdit.SnapShoot.EnuSnapShootType.Before)
                    CurrentFrmPageEdit.AddSnapShootSelectedStyles(Forms.FrmPageEdit.SnapShoot.EnuSnapShootType.After)
                    CurrentFrmPageEdit.LiveUpdateStylesSelected()
                Case Attributes.PageUpdateMode.EnuUpdateMode.Page
                    CurrentFrmPageEdit.AddPageSnapShootElements(OldElements, Forms.FrmPageEdit.SnapShoot.EnuSnapShootType.Before, True)
                    CurrentFrmPageEdit.AddPageSnapShootSelectedElements(Forms.FrmPageEdit.SnapShoot.EnuSnapShootType.After, True)

                    CurrentFrmPageEdit.RefreshPage()
            End Select
        Else
            ' A property without the attribute records only an "after" snapshot and refreshes only
            ' the selected HTML.
            CurrentFrmPageEdit.AddPageSnapShootSelectedElements(Forms.FrmPageEdit.SnapShoot.EnuSnapShootType.After, False)
            CurrentFrmPageEdit.LiveUpdateHtmlSelected()
        End If
    End Sub
#End Region
#Region "BackgroundWorker"
    ''' <summary>
    ''' A worker that is not running counts as stopped right away.
    ''' </summary>
    Friend Shared Function BWorkerCancelWait(ByVal BWorker As System.ComponentModel.BackgroundWorker) As Boolean
        If BWorker.IsBusy = False Then Return True
        Dim ms As Integer = 5000
        BWorker.CancelAsync()
        ' The worker is polled every 10 ms for about 5000 ms in total. DoEvents lets the UI thread
        ' process the worker's completion, which is what clears IsBusy. On timeout the method
        ' returns False, and the worker may still be running.
        While BWorker.IsBusy
            If ms <= 0 Then Return False
            Threading.Thread.Sleep(10)
            Application.DoEvents()
            ms -= 10
        End While
        Return True
    End Function
#End Region

End Class

End Namespace
