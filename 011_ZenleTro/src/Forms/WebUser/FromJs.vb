' Bridges calls into the application for a CtlWebUser, taking strings and numbers and returning
' strings. The returned string is usually JSON or a data URI, or Nothing on failure. Result
' lookups go through the shared PririRio database held in the global configuration. Anything that
' touches forms is queued with BeginInvoke on the main form, so those calls return before the work
' runs and the work runs on the UI thread. Calls that need the page edit form do nothing when none
' is open.
Imports zenleTro.Tools.Frm

Namespace Forms.WebUser
Public Class FromJs
  Private _CtlWebUser As CtlWebUser

  Public Sub New(ctlWebUser As CtlWebUser)
    _CtlWebUser = ctlWebUser
  End Sub

  ''' <summary>
  ''' The culture DEFAULT is mapped to ALL. Two pages are looked up: one for the given serial and
  ''' one whose serial is ALL in the same culture, which is passed as the global page. For example,
  ''' serial X with DEFAULT looks up (X, ALL) and (ALL, ALL). JSON is returned only when
  ''' GetLastResultsForTPage succeeds; otherwise the result is Nothing.
  ''' </summary>
  Public Function FindPririRioResults(serial As String, culture As String, tokenFilter As String) As String
    Dim _culture As String

    If culture = "DEFAULT" Then
      _culture = "ALL"
    Else
      _culture = culture
    End If

    Dim dbResults As PririRio.DBResults = Tools.Common.GlobalConfiguration.PririRioDB

    Dim tPage As PririRio.TPage
    Dim globalTPage As PririRio.TPage

    tPage = dbResults.TPageFindBySerialAndCulture(serial, _culture)
    globalTPage = dbResults.TPageFindBySerialAndCulture("ALL", _culture)

    Dim tResult As List(Of PririRio.TResult) = Nothing
    Dim listTResultItems As List(Of PririRio.TResultItem) = Nothing

    If dbResults.GetLastResultsForTPage(tPage, tResult, listTResultItems, globalTPage, tokenFilter, Nothing, Nothing) Then
      Return PririRio.DBResults.AllPageResultsToJSON(tPage, tResult, listTResultItems)
    Else
      Return Nothing
    End If
  End Function

  ''' <summary>
  ''' Queues the close on the main form's thread and returns at once, before the ButtonClose event
  ''' is raised.
  ''' </summary>
  Public Sub RaiseButtonClose()
    BaseForm.CurrentFrmMain.BeginInvoke(New Action(AddressOf _RaiseButtonClose))
  End Sub

  Private Sub _RaiseButtonClose()
    _CtlWebUser.RaiseButtonClose()
  End Sub

  Public Function GetGuidelineURI() As String
    Return BaseForm.CurrentFrmPageEdit.PririRioGetUrl()
  End Function

  ''' <summary>
  ''' The integer id is passed on in its string form, and Nothing signals that the lookup failed.
  ''' </summary>
  Public Function GetAllResultItems(tResultID As Integer) As String
    Dim dbResults As PririRio.DBResults = Tools.Common.GlobalConfiguration.PririRioDB

    Dim tResult As List(Of PririRio.TResult) = Nothing
    Dim listTResultItems As List(Of PririRio.TResultItem) = Nothing
    If dbResults.GetLastResultItemsForTResult(CStr(tResultID), listTResultItems, Nothing) Then
      Return PririRio.DBResults.AllItemsOfTResultToJSON(listTResultItems)
    Else
      Return Nothing
    End If
  End Function

  ''' <summary>
  ''' Reads the file's bytes and returns them as a data URI. For example, mimeType image/png gives
  ''' data:image/png;base64, followed by the encoded bytes. Any error, such as a missing file, is
  ''' captured and yields Nothing.
  ''' </summary>
  Public Function GetLocalImage(mimeType As String, imagePath As String) As String
    Dim image As String
    Try
      ' Open file pour lecture
      Dim fs As New IO.FileStream(imagePath, IO.FileMode.Open, IO.FileAccess.Read)


      Dim byteArray As Byte()
      ReDim byteArray(fs.Length)

      fs.Read(byteArray, 0, fs.Length)
      fs.Close()

      'Convertion en string bas64
      Dim sBase641 As String
      sBase641 = Convert.ToBase64String(byteArray, 0, byteArray.Length)
      image = "data:" & mimeType & ";base64," & sBase641 & ""

    Catch ex As Exception
      OEBug.Capture(ex, True, True, "")
      image = Nothing
    End Try
    Return image
  End Function

  ''' <summary>
  ''' Loads the config from the local root path, overwrites its three credential fields and saves
  ''' it. A failure is captured and not rethrown. The page-changed notice is still sent whenever a
  ''' page edit form is open, even if saving failed.
  ''' </summary>
  Public Sub SaveRefreshAccessToken(id As Integer, key As String, refreshAccessToken As String)
    Try
      Dim conf As PririRio.Config = PririRio.Config.Load(Tools.Common.GlobalConfiguration.LocalRootPath)
      conf.GID = id
      conf.GKey = key
      conf.GRefreshAccessToken = refreshAccessToken

      conf.Save()
    Catch ex As Exception
      OEBug.Capture(ex, True, True, "")
    End Try

    If BaseForm.CurrentFrmPageEdit IsNot Nothing Then
      PririRio.ProcessTools.SendPageChanged(BaseForm.CurrentFrmPageEdit.PageConnection.DataPagePath, False)
    End If
  End Sub

  ''' <summary>
  ''' Queued like RaiseButtonClose, so the navigation starts after this call returns.
  ''' </summary>
  Public Sub GoHome()
    BaseForm.CurrentFrmMain.BeginInvoke(New Action(AddressOf _GoHome))
  End Sub
  Private Sub _GoHome()
    _CtlWebUser.GoHome()
  End Sub
#Region "Recherche d'un Elément"
  ''' <summary>
  ''' Exits without error when no page edit form is open. Otherwise RunTools.ShowElement runs later
  ''' on the main form's thread with both strings.
  ''' </summary>
  Public Sub ShowElement(elementID As String, message As String)
    If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub
    BaseForm.CurrentFrmMain.BeginInvoke(New Action(Of String, String)(AddressOf PririRio.RunTools.ShowElement), elementID, message)
  End Sub

  ''' <summary>
  ''' Uses the same guard and queuing as ShowElement, passing runParam and numIndex unchanged to
  ''' RunTools.Run.
  ''' </summary>
  Public Sub RunTool(runParam As String, numIndex As Integer)
    If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub
    BaseForm.CurrentFrmMain.BeginInvoke(New Action(Of String, Integer)(AddressOf _RunTool), runParam, numIndex)
  End Sub

  Private Sub _RunTool(runParam As String, numIndex As Integer)
    PririRio.RunTools.Run(runParam, numIndex)
  End Sub
#End Region

End Class
End Namespace
