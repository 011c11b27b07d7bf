' Wraps a remote translation service's REST API. OHTAPI builds GET query strings that carry the
' public and secret keys, parses the JSON replies with Json.NET, and answers questions about
' languages, expertise, word counts, quotes and project state. Uploads go through
' HttpWebRequestPost, which collects form variables and files in the order they are added and
' sends them in one SubmitPost call. That call sends multipart form data when any file was added
' and a URL-style form otherwise. Downloads stream the remote resource straight into a local file.
' Most network failures come back as empty strings, -1, Nothing or False rather than exceptions.
Imports System.Net
Imports System.Collections.Generic
Imports System.IO
Imports Newtonsoft.Json
Imports zenleTro.Modules

Namespace WebSite.Translation

    ''' <summary>
    ''' Builds and sends one POST request. Call AddVariable and AddFile as often as needed, set
    ''' Timeout if required, then call SubmitPost once to send everything gathered so far.
    ''' </summary>
    Class HttpWebRequestPost
        ' This class is used to POST information to a URL.
        ' Define object to maintain the POST data.
        Dim m_PostArray As New ArrayList

        Dim m_url As String

        ''' <summary>
        ''' Only stores the target URL. No connection is opened until SubmitPost runs.
        ''' </summary>
        Public Sub New(ByVal url As String)
            m_url = url
        End Sub

        ''' <summary>
        ''' Only the URL is kept here, so the request still uses the m_timeout value unless the
        ''' Timeout property is set.
        ''' </summary>
        Public Sub New(ByVal url As String, ByVal Timeout As String)
            m_url = url
        End Sub

        ' Create a private class to handle string values

        Private Class StringValue
            ' Define strings to hold variable name and value
            Private m_Variable As String
            Private m_Value As String
            Property Variable() As String
                ' ...get the variable name
                Get
                    Return m_Variable
                End Get
                ' ...set the variable
                Set(ByVal Value As String)
                    m_Variable = Value
                End Set
            End Property
            Property Value() As String
                ' ...get the variable value
                Get
                    Return m_Value
                End Get
                ' ...set the variable value
                Set(ByVal Value As String)
                    m_Value = Value
                End Set
            End Property
        End Class

        ' Create a private class to handle file values

        Private Class FileValue
            '
            ' Define strings to hold file variable name, name
            ' and content type
            Private m_Variable As String
            Private m_FilePath As String
            Private m_FileData() As Byte
            Private m_FileName As String
            Private m_ContentType As String
            Property Variable() As String
                ' ...get the variable name
                Get
                    Return m_Variable
                End Get
                ' ...set the variable
                Set(ByVal Value As String)
                    m_Variable = Value
                End Set
            End Property
            Property FilePath() As String
                ' ...get the file path
                Get
                    Return m_FilePath
                End Get
                ' ...set the file path and get the file data
                Set(ByVal Value As String)
                    m_FilePath = Value
                    If My.Computer.FileSystem.FileExists(m_FilePath) Then
                        ' ...It exist so set the file data
                        Using fs As New FileStream(m_FilePath,
                                                   FileMode.Open,
                                                   FileAccess.Read)
                            ' In VB the array bound is the last index, so a 10-byte file gives
                            ' data(9), which is 10 elements. An empty file gives data(-1), which
                            ' is an empty array.
                            Dim data(fs.Length - 1) As Byte
                            ' A single Read call fills the buffer from the start of the file, and
                            ' its return count is not checked.
                            fs.Read(data, 0, data.Length)
                            m_FileData = data
                        End Using
                        ' Keeps the text after the last backslash. For example,
                        ' "C:\work\job.xliff" gives "job.xliff", and a path with no backslash is
                        ' kept whole.
                        m_FileName = Split(m_FilePath, "\")(Split(m_FilePath, "\").Length - 1)
                        ' Set the contenet type
                        m_ContentType = GetMIMEType(m_FilePath, False)

                    End If
                End Set
            End Property
            ReadOnly Property FileData() As Byte()
                ' ...get the file data
                Get
                    Return m_FileData
                End Get
            End Property

            ReadOnly Property FileName() As String
                ' ...get the file name
                Get
                    Return m_FileName
                End Get
            End Property

            ReadOnly Property ContentType() As String
                ' ...get the content type
                Get
                    Return m_ContentType
                End Get

            End Property

            ''' <summary>
            ''' Looks the MIME type up in the Windows registry under HKEY_CLASSES_ROOT, keyed by the
            ''' extension including its dot, such as ".xliff". It returns Nothing when no entry
            ''' matches.
            ''' </summary>
            Private Shared Function GetMIMEType(ByVal szFileName As String, ByVal forceDatabase As Boolean) As String
                '
                ' returns the MIME content type string associated with a
                ' given file based on the extention name of the file.
                '
                Dim szMimeDatabaseKey As String
                szMimeDatabaseKey = "MIME\Database\Content Type"

                Dim szMimeKey As String
                Dim szExtension As String

                Dim szMimeContentType As String = Nothing

                szExtension = System.IO.Path.GetExtension(szFileName)
                Dim vContentType As Object = Nothing

                If Not forceDatabase Then
                    Dim regExtension As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(szExtension)
                    ' The registry is the quickest way to determine
                    ' the MIME type, so check here first...the registry provides the content type
                    If Not regExtension Is Nothing Then
                        vContentType = regExtension.GetValue("Content Type")
                        regExtension.Close()
                    End If
                End If

                If forceDatabase AndAlso vContentType Is Nothing Then
                    ' ...Return the MIME Information
                    Return vContentType.ToString
                Else
                    ' ...search the MIME database
                    Dim regMimeDatabase As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(szMimeDatabaseKey)
                    ' Each subkey name under the database key is itself a content type such as
                    ' "text/xml", and its "Extension" value names the extension it maps to.
                    Dim szSubKeyNames() As String = regMimeDatabase.GetSubKeyNames()

                    For Each szMimeKey In szSubKeyNames
                        Dim regKey As Microsoft.Win32.RegistryKey = regMimeDatabase.OpenSubKey(szMimeKey)
                        Dim vExtension As Object = regKey.GetValue("Extension")
                        ' The match is case-sensitive and exact, so ".XLIFF" would not match
                        ' ".xliff".
                        If Not vExtension Is Nothing AndAlso vExtension.ToString() = szExtension Then
                            ' The key name itself becomes the result, and the loop stops at the
                            ' first matching key.
                            szMimeContentType = szMimeKey
                            Exit For
                        End If
                        regKey.Close()
                    Next

                    ' When the database has no entry for ".xliff", "application/xml" is returned
                    ' directly instead of Nothing.
                    If szMimeContentType Is Nothing AndAlso szExtension = ".xliff" Then '$$ FYI , sinon OHT renvoie du text/html => on choisi xml=> OHT renvoie du http/xml , non défini dans windows
                        Return "application/xml"
                    End If

                    regMimeDatabase.Close()
                End If

                GetMIMEType = szMimeContentType
            End Function 'GetMIMEType
        End Class

        ''' <summary>
        ''' Timeout in milliseconds for the POST. SubmitPost copies it onto the request.
        ''' </summary>
        Property Timeout() As Integer
            Get
                Return m_timeout
            End Get
            Set(ByVal Value As Integer)
                m_timeout = Value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to 30 seconds. SendFiles overrides it with 20000.
        ''' </summary>
        Dim m_timeout As Integer = 30000

        '- Add a string to POST data

        Sub AddVariable(ByVal Variable As String, ByVal Value As String)
            ' Add the name and value of the variable to the POST data
            Dim myStringValue As New StringValue
            myStringValue.Variable = Variable
            myStringValue.Value = Value
            ' The pair is queued as-is. Neither name nor value is escaped here or in SubmitPost.
            m_PostArray.Add(myStringValue)
        End Sub

        ' Add a file to POST data

        Sub AddFile(ByVal Variable As String, ByVal File_Path As String)
            ' Add the name of the variable and the file path tothe POST data
            Dim myFileValue As New FileValue
            myFileValue.Variable = Variable
            ' Setting FilePath reads the whole file into memory right away and fills FileName and
            ' ContentType. This only happens when the file exists, otherwise those three stay
            ' Nothing.
            myFileValue.FilePath = File_Path
            m_PostArray.Add(myFileValue)
        End Sub

        ' Submit the POST to the web page and return the html code

        Function SubmitPost() As String

            Dim ContainsFileData As Boolean = False
            ' A multipart body and a plain "name=value&" string are built side by side, and the
            ' file flag decides below which one is sent.
            Dim myRequest As HttpWebRequest = WebRequest.Create(m_url)
            ' ...Set up for a POST
            Dim boundary As String = "----------------------------" & _
                DateTime.Now.Ticks.ToString("x") ' Unique Separator
            myRequest.Method = "POST"
            myRequest.KeepAlive = True
            myRequest.Timeout = m_timeout
            myRequest.ContentType = "multipart/form-data; boundary=" & boundary
            myRequest.Credentials = System.Net.CredentialCache.DefaultCredentials
            '
            Dim PostData As New Text.StringBuilder
            Dim StringPostData As New Text.StringBuilder
            ' Build a string containing all the post variables and values

            For i = 0 To m_PostArray.Count - 1
                ' ...Loop through each PostData object adding
                ' the data to the PostData string builder

                If TypeOf m_PostArray(i) Is StringValue Then
                    ' ...add a string value
                    ' We do the request to get a string but we need to be able to adapter our new solution. The current solution works with all string except special case. - Case tested with PHP : "Hola mundo. <clipboard-1>This is</clipboard-1><clipboard-2> the &amp; list</clipboard-2>. Goodbye "

                    PostData.Append("--" & boundary)
                    PostData.Append(vbCrLf)
                    PostData.Append("Content-Disposition: form-data; name=""" & _
                        m_PostArray(i).Variable & """" & vbCrLf)
                    PostData.Append(vbCrLf)
                    PostData.Append(m_PostArray(i).Value)

                    PostData.Append(vbCrLf)
                    ' Tempo
                    StringPostData.Append(m_PostArray(i).Variable & "=" & m_PostArray(i).Value & "&")

                End If

                If TypeOf m_PostArray(i) Is FileValue Then
                    ' ...add a file
                    ContainsFileData = True
                    PostData.Append("--" & boundary)
                    PostData.Append(vbCrLf)
                    PostData.Append("Content-Disposition: form-data; name=""" & _
                                    m_PostArray(i).Variable & """;filename=""" & _
                                    m_PostArray(i).FileName & """" & vbCrLf)
                    PostData.Append("Content-Type: " &
                                    m_PostArray(i).ContentType &
                                    vbCrLf)
                    PostData.Append(vbCrLf)
                    PostData.Append(System.Text.Encoding.UTF8.GetString(m_PostArray(i).FileData))
                    PostData.Append(vbCrLf)
                End If
            Next

            ' The closing boundary has two extra dashes at the end, which marks the end of the
            ' multipart body.
            PostData.Append("--" & boundary & "--" & vbCrLf)
            ' Drops the last character, which is the "&" added after the final variable.
            StringPostData = StringPostData.Remove(StringPostData.Length - 1, 1) ' On retire le dernier "&

            ' Set up the request properties

            Dim PostDataBytes() As Byte
            If ContainsFileData = True Then
                PostDataBytes = System.Text.Encoding.UTF8.GetBytes(PostData.ToString)
            Else
                ' With no file in the list, the request is sent as an ordinary URL-encoded form,
                ' so the multipart text is not used.
                myRequest.ContentType = "application/x-www-form-urlencoded"
                PostDataBytes = System.Text.Encoding.UTF8.GetBytes(StringPostData.ToString) '- Encode String
            End If
            ' ContentLength is set from the encoded byte count, not from the character count, so
            ' multi-byte characters are counted correctly.
            myRequest.ContentLength = PostDataBytes.Length
            ' ...Send the data.
            Dim retSubmitPost As String = ""
            ' Errors while opening or writing the request stream are outside the Try and reach the
            ' caller. Only errors while reading the response are caught.
            Using stOut As Stream = myRequest.GetRequestStream()
                stOut.Write(PostDataBytes, 0, PostDataBytes.Length)
                stOut.Flush()
                stOut.Close()
                '...Get back the HTML
                Try
                    Using myResponse As System.Net.WebResponse = myRequest.GetResponse()
                        Using stIn As System.IO.StreamReader = New StreamReader(myResponse.GetResponseStream())
                            retSubmitPost = stIn.ReadToEnd()
                        End Using
                    End Using
                Catch e As Exception
                    ' Errors while reading the response are passed to OEBug.Capture, and the
                    ' method then returns an empty string instead of throwing.
                    OEBug.Capture(e, True, True, "")
                    retSubmitPost = String.Empty
                End Try
            End Using

            Return retSubmitPost
        End Function

    End Class

    Friend Class OHTAPI

        ''' <summary>
        ''' Every REST path used below is appended to this base.
        ''' </summary>
        Const _baseURL As String = "https://sandbox.onehourtranslation.com/api/2"
        ''' <summary>
        ''' Both keys are sent with every call: in the query string for GET requests and as form
        ''' fields for uploads.
        ''' </summary>
        Const _public_key As String = "YOUR_PUBLIC_KEY"
        Const _secret_key As String = "YOUR_SECRET_KEY"

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Unpacks the three arguments from the ActionArg wrapper and delegates to the overload
        ''' below.
        ''' </summary>
        Friend Function VerifTranslationState(actionArg As Wait.ActionArg(Of String, String, String)) As Boolean

            Dim OEID As String = actionArg.Argument1
            Dim ID_Project As String = actionArg.Argument2
            Dim state As String = actionArg.Argument3

            Return VerifTranslationState(OEID, ID_Project, state)

        End Function

        ''' <summary>
        ''' First asks a separate server for the project id stored for OEID, then asks the
        ''' translation API for that project's status. The result is written back through ID_Project
        ''' and state. It returns False only when the first request fails or the status reply has no
        ''' "results" key.
        ''' </summary>
        Friend Function VerifTranslationState(OEID As String, ByRef ID_Project As String, ByRef state As Config.TranslationConfig.EnuTranslationState) As Boolean

            Dim myHttpWebRequest As HttpWebRequest
            Dim myHttpWebResponse As HttpWebResponse
            Try
                myHttpWebRequest = CType(WebRequest.Create("https://users.software-vendor.example/zenletro/store/TranslationManager.aspx?OEID=" & OEID & "&act=verif"), HttpWebRequest)
                ' Only a 2-second timeout is allowed for the project-id lookup. A timeout raises
                ' an exception, which leads to the False return.
                myHttpWebRequest.Timeout = 2000
                myHttpWebRequest.Method = "GET"
                myHttpWebResponse = CType(myHttpWebRequest.GetResponse(), HttpWebResponse)
                Using stream As Stream = myHttpWebResponse.GetResponseStream
                    If stream.CanRead() = False Then
                        Return String.Empty
                    End If

                    Using reader = New StreamReader(stream)
                        ' The whole response body is taken as the project id. An empty body means
                        ' no project has been created yet.
                        ID_Project = reader.ReadToEnd
                    End Using

                End Using
                myHttpWebResponse.Close()
            Catch ex As Exception
                OEBug.Capture(ex, False, True, "")
                Return False
            End Try

            If String.IsNullOrEmpty(ID_Project) Then
                ' Without a project id, the state is set to Send, and the call still counts as
                ' successful.
                state = Config.TranslationConfig.EnuTranslationState.Send
                Return True
            Else

                Dim Param As New Dictionary(Of String, String)
                ' Param is empty, so the URL holds only the keys. For example, id "86f9b91b8f"
                ' gives "/projects/86f9b91b8f?public_key=...&secret_key=...".
                Dim retJson As String = SendGet("/projects/" & ID_Project, Param)
                Dim Results As Dictionary(Of String, Object) = DeserializeJson(retJson)
                '{
                '   "results": {"inform_email_when": null,
                '   "project_id": "86f9b91b8f",
                '   "project_status_code": "2",
                '   "project_status": "completed"
                '   },
                '   "status_code": "1",
                '   "errors": null
                '}
                If Results.ContainsKey("results") Then
                    ' Only the values "completed" and "signed" change state. Any other value
                    ' leaves state as the caller passed it, while the method still returns True.
                    If Results("results")("project_status_code") = "completed" Then
                        state = Config.TranslationConfig.EnuTranslationState.Translate
                    End If
                    If Results("results")("project_status_code") = "signed" Then ' Registré ACCEPTED mais semble inutile car le retour si rejected est "rejected"
                        state = Config.TranslationConfig.EnuTranslationState.purshase
                    End If
                    Return True
                Else
                    Return False
                End If
            End If

        End Function

        ''' <summary>
        ''' Accepts either a locale with a dash, which is returned lower-cased with no network call
        ''' (for example "FR-FR" becomes "fr-fr"), or a short language code that is looked up
        ''' against the service's language list.
        ''' </summary>
        Public Function FindLanguageCode(ByVal code As String) As String
            'profile_locale (Language:Country)
            '-> Language found by format detection (code.Contains("-")) for more security
            'Or code (Language -2 letter) (Ex Chinese / Traditional=>ZH)

            If code.Contains("-") Then
                Return code.ToLower
            Else
                ' Offline, the method returns an empty string, which is also the result when no
                ' code matches.
                If Not My.Computer.Network.IsAvailable Then Return String.Empty

                Dim retJson As String = SendGet("/discover/languages", Nothing)
                Dim Results As JavaScriptArray = CType(DeserializeJson(retJson)("results"), JavaScriptArray)
                For Each JavaScriptObject As JavaScriptObject In Results
                    ' Uses a substring match on the lower-cased input, so "ZH" returns the first
                    ' listed code that contains "zh", whatever follows it.
                    If CStr(JavaScriptObject("code")).Contains(code.ToLower) Then
                        Return JavaScriptObject("code")
                    End If
                Next
                Return String.Empty

            End If

        End Function


        ''' <summary>
        ''' Checks whether the service lists target as a translation target for source. It returns
        ''' False when offline or when the list is empty.
        ''' </summary>
        Public Function TestLanguagePair(ByVal source As String, ByVal target As String) As Boolean

            'Test LanguagePair, like a filter before quote request
            If Not My.Computer.Network.IsAvailable Then Return False

            Dim Param As New Dictionary(Of String, String)
            Param.Add("source", source.ToLower)
            Param.Add("target", source.ToLower)
            Dim retJson As String = SendGet("/discover/languagespairs", Nothing)
            Dim Results As JavaScriptArray = CType(DeserializeJson(retJson)("results"), JavaScriptArray)
            If Results.Count = 0 Then Return False

            For Each JavaScriptObject As JavaScriptObject In Results
                ' Each entry's "source" is an array whose second element, index 1, is compared to
                ' the lower-cased source code.
                If JavaScriptObject("source")(1) = source.ToLower Then
                    ' Each item of "targets" is itself an array, and its element at index 1 holds
                    ' the comparable code.
                    For Each TargetArray As JavaScriptArray In JavaScriptObject("targets")
                        If TargetArray(1) = target.ToLower Then
                            Return True
                        End If
                    Next
                End If
            Next
            Return False

        End Function

        ''' <summary>
        ''' Returns the total word count for one uploaded resource as a string. The string "-1"
        ''' means offline or no reply.
        ''' </summary>
        Public Function GetWordCount(ByVal OHTKEY As String) As String

            If Not My.Computer.Network.IsAvailable Then Return CStr(-1)

            Dim Param As New Dictionary(Of String, String)
            Param.Add("resources", OHTKEY)
            Dim retJson As String = SendGet("/tools/wordcount", Param)

            If String.IsNullOrEmpty(retJson) Then Return CStr(-1)
            Dim Results As JavaScriptObject = CType(DeserializeJson(retJson)("results"), JavaScriptObject)

            ' Reads the nested value results.total.wordcount and returns it as a string.
            Return Results("total")("wordcount")

        End Function

        ''' <summary>
        ''' Returns the total price for the resource in the given currency and writes the word count
        ''' to wordCount. The value -1 means offline or no reply.
        ''' </summary>
        Public Function GetQuote(ByVal OHTKEY As String, ByRef wordCount As Long, ByVal proofreading As Boolean, ByVal expertise As Integer, ByVal currency As String) As Decimal

            If Not My.Computer.Network.IsAvailable Then Return -1 'No connexion
            ' Output: {"results":{"total":{"wordcount": 216,"price": 80.49}}, "status_code":1,"errors":null}
            Dim Param As New Dictionary(Of String, String)

            Param.Add("resources", OHTKEY)

            Param.Add("currency", currency)

            ' The expertise value goes into the query as its integer text.
            Param.Add("expertise", CStr(expertise)) '- EnuExpertise
            Dim retJson As String = SendGet("/tools/quote", Param)

            If String.IsNullOrEmpty(retJson) Then Return -1
            Dim Results As JavaScriptObject = CType(DeserializeJson(retJson)("results"), JavaScriptObject)
            ' The word count is converted to Decimal and then narrowed on assignment to the Long
            ' parameter.
            wordCount = Convert.ToDecimal(Results("total")("wordcount"))
            Return Convert.ToDecimal(Results("total")("price"))

        End Function

        ''' <summary>
        ''' Maps each expertise name to its code. Dictionary.Add throws if the service lists the
        ''' same name twice.
        ''' </summary>
        Public Function GETCompetences() As Dictionary(Of String, String)

            If Not My.Computer.Network.IsAvailable Then Return Nothing

            Dim retJson As String = SendGet("/discover/expertise", Nothing)
            If String.IsNullOrEmpty(retJson) Then Return Nothing
            Dim Results As JavaScriptArray = CType(DeserializeJson(retJson)("results"), JavaScriptArray)
            Dim retResult As New Dictionary(Of String, String)
            For Each JavaScriptObject As JavaScriptObject In Results
                retResult.Add(JavaScriptObject("name"), JavaScriptObject("code"))
            Next

            Return retResult

        End Function

        ''' <summary>
        ''' Uploads one local file, together with the two keys, as multipart form data. It returns
        ''' the first element of "results" from the reply, or an empty string on failure.
        ''' </summary>
        Public Function SendFiles(ByVal File As String) As String

            If Not My.Computer.Network.IsAvailable Then Return String.Empty

            Dim ActionURL As String = String.Format("{0}{1}", _baseURL, "/resources/file")

            Dim myHttpPost As New HttpWebRequestPost(ActionURL) With {
                .Timeout = 20000}
            myHttpPost.AddVariable("public_key", _public_key)
            myHttpPost.AddVariable("secret_key", _secret_key)
            ' The file goes under the form field "text". If the path does not exist, the part is
            ' still sent, but with no file name, content type or data.
            myHttpPost.AddFile("text", File)

            Dim ret As String = myHttpPost.SubmitPost()

            ' SubmitPost returns an empty string when reading the response fails. A literal
            ' "ERROR" body is treated the same way, and the user is shown a message.
            If (String.IsNullOrEmpty(ret) OrElse ret = "ERROR") Then
                ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0312, ModMsgBox.MsgBoxType.Err, "") 'Error transfert files to cloud
                Return String.Empty
            Else
                Return DeserializeJson(ret)("results")(0)
            End If

        End Function


        ''' <summary>
        ''' Downloads a resource into DestPath, creating or overwriting that file. It returns True
        ''' only after the whole stream has been copied.
        ''' </summary>
        Public Function DownloadFiles(ByVal DestPath As String, ByVal OHTKey As String) As Boolean

            Dim ActionURL As String = String.Format("{0}/resources/{1}/download?public_key={2}&secret_key={3}",
                                                    _baseURL,
                                                    OHTKey,
                                                    _public_key,
                                                    _secret_key)
            Dim Rep As Boolean

            Try
                Dim myHttpWebRequest As HttpWebRequest = CType(WebRequest.Create(ActionURL), HttpWebRequest)
                myHttpWebRequest.Timeout = 20000
                myHttpWebRequest.Method = "GET"
                Dim myHttpWebResponse As HttpWebResponse = CType(myHttpWebRequest.GetResponse(), HttpWebResponse)

                ' The status text must be exactly "OK", otherwise nothing is written.
                If myHttpWebResponse.StatusDescription <> "OK" Then Return False

                Using stream As Stream = myHttpWebResponse.GetResponseStream
                    If stream.CanRead() = False Then
                        Return String.Empty
                    End If

                    Using fs = New FileStream(DestPath, FileMode.Create)

                        ' A bound of 255 gives a 256-byte buffer. Each pass writes only the
                        ' BytesRead bytes actually received.
                        Dim Buffer(255) As Byte
                        Dim BytesRead As Integer = stream.Read(Buffer, 0, Buffer.Length)

                        ' The loop stops when Read returns 0, which is how the stream signals its
                        ' end.
                        While BytesRead > 0

                            fs.Write(Buffer, 0, BytesRead)
                            BytesRead = stream.Read(Buffer, 0, Buffer.Length)

                        End While

                    End Using
                    myHttpWebResponse.Close()

                End Using
                Rep = True
            Catch ex As Exception
                OEBug.Capture(ex, False, True, "")
                ' After the exception is captured, control jumps to the label below and the method
                ' returns False.
                GoTo FailFindLanguageCode
            End Try

            Return Rep

FailFindLanguageCode:

            Return False

        End Function

        ''' <summary>
        ''' Sends a GET to the given API path with the keys and any extra parameters in the query
        ''' string. It returns the body text, or an empty string on a non-OK status, an unreadable
        ''' stream or an exception.
        ''' </summary>
        Private Function SendGet(ByVal ActionUrl As String, ByVal Param As Dictionary(Of String, String)) As String

            Dim Params As String = String.Empty
            If Param IsNot Nothing Then
                For Each keyValue In Param
                    ' Each pair adds "&key=value". For example, resources=abc gives
                    ' "&resources=abc", which is placed after the secret key. Values are not
                    ' URL-escaped.
                    Params &= "&" & keyValue.Key & "=" & keyValue.Value
                Next
            End If

            ' For example, "/tools/wordcount" with resources=abc becomes base +
            ' "/tools/wordcount?public_key=P&secret_key=S&resources=abc".
            Dim LinkUrl As String = String.Format("{0}{1}?public_key={2}&secret_key={3}{4}",
                                                    _baseURL,
                                                    ActionUrl,
                                                    _public_key,
                                                    _secret_key,
                                                    Params)

            Dim myHttpWebRequest As HttpWebRequest
            Dim myHttpWebResponse As HttpWebResponse
            Try
                myHttpWebRequest = CType(WebRequest.Create(LinkUrl), HttpWebRequest)
                myHttpWebRequest.Timeout = 20000
                myHttpWebRequest.Method = "GET"
                myHttpWebResponse = CType(myHttpWebRequest.GetResponse(), HttpWebResponse)

                ' Anything other than the status text "OK" gives an empty string. Some callers
                ' pass that empty string straight to DeserializeJson.
                If (myHttpWebResponse.StatusDescription <> "OK") Then
                    Return String.Empty
                End If
                Using stream As Stream = myHttpWebResponse.GetResponseStream
                    If stream.CanRead() = False Then
                        Return String.Empty
                    End If

                    Using reader As StreamReader = New StreamReader(stream)
                        ' Returning inside the Using blocks still disposes the reader and the
                        ' stream.
                        Return reader.ReadToEnd
                    End Using

                End Using
            Catch ex As Exception
                ' Exceptions are captured and the method returns an empty string at the end.
                OEBug.Capture(ex, False, True, "")
            End Try
            Return String.Empty

        End Function

        ''' <summary>
        ''' Parses the JSON into Json.NET's JavaScriptObject. Callers then index nested values and
        ''' cast them to JavaScriptObject or JavaScriptArray, according to the shape each endpoint
        ''' returns.
        ''' </summary>
        Private Function DeserializeJson(ByVal JSONRep As String) As Dictionary(Of String, Object)
            ' JSon.Net - Key value
            Dim serializer As JsonSerializer = New JsonSerializer
            Using reader As JsonReader = New JsonTextReader(New StringReader(JSONRep))
                ' The top-level JSON value must be an object for this result to work. Callers
                ' index "results" on it directly.
                DeserializeJson = serializer.Deserialize(reader, GetType(JavaScriptObject))
                reader.Close()
            End Using

        End Function


    End Class





End Namespace
