' Runs HTTP requests through handler classes derived from Various.RunWithTimeout; the public
' shared functions pick a handler and _Run hands it to RunAndWait and then reads State and Result
' or ResultBytes. In the base handler, Run calls SendAsyncRequest, which calls BeginGetResponse;
' ResponseCallback then checks the status and BeginRead starts a chain of ReadCallBack calls that
' collect the body in chunks. Each handled outcome sets State before it calls OnFinish. Subclasses
' replace single steps: one reads only the headers, one supplies its own request, and one sends
' form values with a WebClient. The timeout overrides abort or cancel whatever is still running.
Imports System.Net

Namespace Tools.ToolsWebRequests
Public Class RequestWithTimeout

	Private Class WebRequestAsyncHandlerBase
		Inherits Various.RunWithTimeout

		Protected Property URL As String
		Private _BufferSize As Integer

		''' <summary>
		''' Per-request data shared by the asynchronous callbacks: the request, the response and its
		''' stream, one reusable read buffer, and the list of chunks copied out of that buffer.
		''' </summary>
		Protected Class RequestState
			Public RequestDataBytes As List(Of Byte())
			Public TotalBytesRead As Integer
			Public BufferRead() As Byte
			Public Request As HttpWebRequest
			Public response As Net.HttpWebResponse
			Public ResponseStream As IO.Stream

			Public Sub New(Optional ByVal bufferSize As Integer = 1024)
				ReDim BufferRead(bufferSize - 1)
				RequestDataBytes = New List(Of Byte())
				TotalBytesRead = 0
				Request = Nothing
				ResponseStream = Nothing
			End Sub

			''' <summary>
			''' Joins the chunks in order. For example, chunks of 1024 and 300 bytes give a
			''' TotalBytesRead of 1324, and the second chunk is copied in at index 1024. Returns
			''' Nothing when no bytes were read.
			''' </summary>
			Public Function GetResultBytes() As Byte()
				If RequestDataBytes IsNot Nothing AndAlso RequestDataBytes.Count > 0 AndAlso _
				   TotalBytesRead > 0 Then
					Dim result(TotalBytesRead - 1) As Byte
					Dim currentIdx As Integer = 0
					For Each curPacket In RequestDataBytes
						Array.Copy(curPacket, 0, result, currentIdx, curPacket.Length)
						currentIdx += curPacket.Length
					Next
					Return result
				Else
					Return Nothing
				End If
			End Function

			''' <summary>
			''' Decodes as UTF-8 whatever the response's declared charset; returns Nothing when
			''' there are no bytes.
			''' </summary>
			Public Function GetResultString(Optional bytes As Byte() = Nothing) As String
				If bytes Is Nothing Then bytes = GetResultBytes()
				If bytes Is Nothing Then Return Nothing

				Return System.Text.Encoding.UTF8.GetString(bytes)
			End Function

		End Class

		Protected ReadOnly Property PRequestState As RequestState
			Get
				Return _RequestState
			End Get
		End Property
		Private _RequestState As RequestState


		Public Sub New(ByVal url As String, Optional ByVal timeout As Integer = -1, Optional ByVal getBytes As Boolean = False)
			MyBase.New(timeout)
			_URL = url
			' Must match the size given to RequestState in SendAsyncRequest, because every
			' BeginRead asks for _BufferSize bytes into BufferRead.
			_BufferSize = 1024
			Me.GetAsBytes = getBytes
		End Sub

		Protected Overrides Sub Run()
			SendAsyncRequest()
		End Sub

		''' <summary>
		''' Aborts the pending request and ignores any error from the abort, then lets the base
		''' class carry out its own timeout handling.
		''' </summary>
		Protected Overrides Sub OnTimeout()
			If _RequestState IsNot Nothing Then
				Dim rq As HttpWebRequest = _RequestState.Request
				If rq IsNot Nothing Then
					Try
						rq.Abort()
					Catch ex As Exception

					End Try
				End If
			End If
			MyBase.OnTimeout()
		End Sub

		Protected Overridable Function GetHttpWebRequest() As HttpWebRequest
			Dim requestUri As New Uri(URL)
			Various.FixURIWithEncodedSlashes(requestUri)
			Dim request As HttpWebRequest = Net.WebRequest.Create(requestUri)
			' Sends a fixed browser-style User-Agent string with every request built here.
			request.UserAgent = "Mozilla/5.0 (Windows NT 6.3; Win64; x64) AppleWebKit/537.36 (KHTML, like Gecko) Chrome/37.0.2041.4 Safari/537.36"
			Return request
		End Function

		Protected Overridable Sub SendAsyncRequest()
			Try
				' An empty URL fails at once with UnknownError and sends no request.
				If String.IsNullOrEmpty(_URL) Then
					State = EnuState.UnknownError
					OnFinish()
					Return
				End If

				Dim request As HttpWebRequest = GetHttpWebRequest()

				_RequestState = New RequestState(1024)
				_RequestState.Request = request

				State = EnuState.WaitingResponse

				request.BeginGetResponse(New AsyncCallback(AddressOf ResponseCallback), _RequestState)
			Catch webExc As WebException
				If webExc.Status = WebExceptionStatus.Timeout Then
					State = EnuState.TimedOut
				Else
					State = EnuState.UnknownError
				End If
				OnFinish()
			Catch ex As Exception
				State = EnuState.UnknownError
				OnFinish()
			End Try
		End Sub

		Private Sub ResponseCallback(ByVal asynchronousResult As IAsyncResult)
			Try
				Dim request As HttpWebRequest = _RequestState.Request
				_RequestState.response = CType(request.EndGetResponse(asynchronousResult), System.Net.HttpWebResponse)

				If _RequestState.response Is Nothing Then
					State = EnuState.TimedOut
					OnFinish()
					Return
				End If

				' HttpWebRequest raises a WebException for error statuses such as 404; those are
				' caught below and also end as NotFound. This list only filters the responses that
				' arrive without an exception.
				Dim okStatus As New List(Of HttpStatusCode) From {HttpStatusCode.Accepted, HttpStatusCode.Continue, _
											 HttpStatusCode.Found, HttpStatusCode.NotModified, HttpStatusCode.OK}

				If okStatus.Contains(_RequestState.response.StatusCode) = False Then
					State = EnuState.NotFound
					OnFinish()
					Return
				End If

				BeginRead()

			Catch ex As WebException
				State = EnuState.NotFound
				OnFinish()
			End Try
		End Sub

		Protected Overridable Sub BeginRead()
			Dim responseStream As IO.Stream = _RequestState.response.GetResponseStream
			_RequestState.ResponseStream = responseStream
			responseStream.BeginRead(_RequestState.BufferRead, 0, _BufferSize, New AsyncCallback(AddressOf ReadCallBack), _RequestState)
		End Sub

		''' <summary>
		''' Each callback copies the bytes just read out of the shared buffer and then starts the
		''' next read. A read of 0 marks the end of the body.
		''' </summary>
		Private Sub ReadCallBack(ByVal asyncResult As IAsyncResult)
			Try
				Dim responseStream As IO.Stream = _RequestState.ResponseStream
				Dim read As Integer = responseStream.EndRead(asyncResult)
				If read > 0 Then
					_RequestState.TotalBytesRead += read
					Dim curDataBytes As Byte() = New Byte(read - 1) {}
					Array.Copy(_RequestState.BufferRead, curDataBytes, read)
					_RequestState.RequestDataBytes.Add(curDataBytes)
					responseStream.BeginRead(_RequestState.BufferRead, 0, _BufferSize, New AsyncCallback(AddressOf ReadCallBack), _RequestState)
				Else
					' Results are set only when more than one byte arrived. A 1-byte body still
					' ends with ResultOk but leaves Result and ResultBytes unset.
					If _RequestState.TotalBytesRead > 1 Then
						ResultBytes = _RequestState.GetResultBytes()
						Result = _RequestState.GetResultString(ResultBytes)
					End If
					responseStream.Close()
					State = EnuState.ResultOk
					OnFinish()
				End If
			Catch ex As WebException
				Try
					_RequestState.Request.Abort()
					_RequestState.ResponseStream.Close()
				Catch

				End Try
				State = EnuState.UnknownError
				OnFinish()
			End Try
		End Sub

	End Class

	Private Class WebRequestAsyncHandler_CheckExistence
		Inherits WebRequestAsyncHandlerBase
		Private _Headers As Dictionary(Of String, String)

		Friend Sub New(ByVal url As String, ByVal timeout As Integer, Optional ByVal headers As Dictionary(Of String, String) = Nothing)
			MyBase.New(url, timeout, False)
			_Headers = headers
		End Sub

		''' <summary>
		''' Replaces the body read: Result is set to "Ok" first, and that value is what
		''' CheckExistence tests. The body is never read, and the response headers are copied into
		''' the caller's dictionary, which is cleared before the copy.
		''' </summary>
		Protected Overrides Sub BeginRead()
			Result = "Ok"
			Dim responseStream As IO.Stream = PRequestState.response.GetResponseStream
			PRequestState.ResponseStream = responseStream
			If responseStream IsNot Nothing Then


				If _Headers IsNot Nothing Then
					Dim hCol As Net.WebHeaderCollection = PRequestState.response.Headers
					If hCol IsNot Nothing Then
						_Headers.Clear()
						For Each k In hCol.Keys
							_Headers.Add(CStr(k), CStr(hCol.Item(CStr(k))))
						Next
					End If
				End If

				responseStream.Close()
			End If
			State = EnuState.ResultOk
			OnFinish()
		End Sub

	End Class


	Private Class WebRequestAsyncHandler_CustomRequest
		Inherits WebRequestAsyncHandlerBase

		Private _Request As System.Net.HttpWebRequest

		Friend Sub New(ByVal url As String, ByVal timeout As Integer, ByVal customRequest As HttpWebRequest)
			MyBase.New(url, timeout)
			_Request = customRequest
		End Sub

		''' <summary>
		''' Uses the request passed in, falling back to the base builder. URL must still be
		''' non-empty because SendAsyncRequest checks it first.
		''' </summary>
		Protected Overrides Function GetHttpWebRequest() As HttpWebRequest
			If _Request IsNot Nothing Then
				Return _Request
			Else
				Return MyBase.GetHttpWebRequest()
			End If
		End Function

	End Class

	Private Class WebRequestAsyncHandler_WebClientUploadValues
		Inherits WebRequestAsyncHandlerBase

		Private _WebClient As System.Net.WebClient
		Private _DataCollection As System.Collections.Specialized.NameValueCollection
		Private _Mode As String

		Friend Sub New(ByVal url As String, ByVal timeout As Integer, ByVal customWebClient As System.Net.WebClient, _
		  ByVal dataCollection As System.Collections.Specialized.NameValueCollection, _
		  Optional ByVal mode As String = "POST")
			MyBase.New(url, timeout)
			_WebClient = customWebClient
			_DataCollection = dataCollection
			_Mode = mode
		End Sub

		''' <summary>
		''' Replaces the whole HttpWebRequest path with UploadValuesAsync on the caller's WebClient.
		''' The completion event, not a read chain, finishes the handler.
		''' </summary>
		Protected Overrides Sub SendAsyncRequest()
			Try
				If String.IsNullOrEmpty(URL) OrElse _WebClient Is Nothing OrElse _DataCollection Is Nothing Then
					State = EnuState.UnknownError
					OnFinish()
					Return
				End If

				Dim requestUri As New Uri(URL)
				Various.FixURIWithEncodedSlashes(requestUri)

				State = EnuState.WaitingResponse

				AddHandler _WebClient.UploadValuesCompleted, AddressOf UploadValuesCompleted

				_WebClient.UploadValuesAsync(requestUri, _Mode, _DataCollection)

			Catch webExc As System.Net.WebException
				If webExc.Status = Net.WebExceptionStatus.Timeout Then
					State = EnuState.TimedOut
				Else
					State = EnuState.UnknownError
				End If
				OnFinish()
			Catch ex As Exception
				State = EnuState.UnknownError
				OnFinish()
			End Try
		End Sub

		''' <summary>
		''' If the upload failed or was cancelled, reading e.Result throws; the empty Catch then
		''' leaves State as WaitingResponse. Finally still calls OnFinish in every case.
		''' </summary>
		Private Sub UploadValuesCompleted(ByVal sender As Object, ByVal e As net.UploadValuesCompletedEventArgs)
			Try
				Dim objRet As Byte() = e.Result
				If objRet Is Nothing Then
					State = EnuState.UnknownError
				Else
					Result = New System.Text.UTF8Encoding().GetString(objRet)
					State = EnuState.ResultOk
				End If
			Catch
			Finally
				OnFinish()
			End Try
		End Sub

		Protected Overrides Sub OnTimeout()
			If _WebClient IsNot Nothing Then
				Try
					_WebClient.CancelAsync()
				Catch

				End Try
			End If
			MyBase.OnTimeout()
		End Sub

	End Class

	''' <summary>
	''' Returns the response as a string and discards the final state.
	''' </summary>
	Public Shared Function RunWithTimeout(ByVal url As String, ByVal timeout_ms As Integer) As String
		Dim state As zenleTro.Tools.Various.RunWithTimeout.EnuState = Various.RunWithTimeout.EnuState.None
		Return CStr(Run(url, timeout_ms, state))
	End Function

	Public Shared Function RunWithTimeout_GetBytes(ByVal url As String, ByVal timeout_ms As Integer) As Byte()
		Dim state As zenleTro.Tools.Various.RunWithTimeout.EnuState = Various.RunWithTimeout.EnuState.None
		Return CType(Run(url, timeout_ms, state, , True), Byte())
	End Function

	Public Shared Function Run(ByVal url As String, Optional ByVal timeout As Integer = 4000, _
	  Optional ByRef finalState As Various.RunWithTimeout.EnuState = Various.RunWithTimeout.EnuState.None, Optional ByVal customRequest As HttpWebRequest = Nothing, _
	  Optional ByVal getBytes As Boolean = False) As Object

		Dim wr As WebRequestAsyncHandlerBase
		If customRequest Is Nothing Then
			wr = New WebRequestAsyncHandlerBase(url, timeout)
		Else
			wr = New WebRequestAsyncHandler_CustomRequest(url, timeout, customRequest)
		End If
		' Set after construction because the two-argument constructor leaves GetAsBytes at False.
		wr.GetAsBytes = getBytes
		Return _Run(wr, finalState)
	End Function

	Public Shared Function RunWebClient(ByVal url As String, ByVal webClient As System.Net.WebClient, _
	   ByVal dataCollection As System.Collections.Specialized.NameValueCollection, Optional ByVal mode As String = "POST", _
	   Optional ByVal timeout As Integer = 4000, _
	  Optional ByRef finalState As Various.RunWithTimeout.EnuState = Various.RunWithTimeout.EnuState.None) As String

		Dim wr As New WebRequestAsyncHandler_WebClientUploadValues(url, timeout, webClient, dataCollection, mode)
		Return CStr(_Run(wr, finalState))
	End Function

	''' <summary>
	''' The literal EnuState.None passed ByRef discards the final state. The result is True only
	''' when the header-reading BeginRead ran, which means the status was in the accepted list.
	''' </summary>
	Public Shared Function CheckExistence(ByVal url As String, ByVal timeout As Integer, Optional ByVal headers As Dictionary(Of String, String) = Nothing) As Boolean
		Dim wr As New WebRequestAsyncHandler_CheckExistence(url, timeout, headers)
		Return Not String.IsNullOrEmpty(CStr(_Run(wr, Various.RunWithTimeout.EnuState.None)))
	End Function

	''' <summary>
	''' Any exception thrown by RunAndWait or by the result reads becomes UnknownError and returns
	''' Nothing. Otherwise GetAsBytes decides whether the bytes or the string is returned.
	''' </summary>
	Private Shared Function _Run(ByVal requestHandler As WebRequestAsyncHandlerBase, ByRef finalState As Various.RunWithTimeout.EnuState) As Object
		Try
			Various.RunWithTimeout.RunAndWait(requestHandler)
			finalState = requestHandler.State
			If requestHandler.GetAsBytes Then
				Return requestHandler.ResultBytes
			Else
				Return requestHandler.Result
			End If

		Catch ex As Exception
			finalState = Various.RunWithTimeout.EnuState.UnknownError
			Return Nothing
		End Try
	End Function
End Class
End Namespace
