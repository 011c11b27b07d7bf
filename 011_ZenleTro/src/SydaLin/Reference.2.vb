' Defines a SOAP client proxy for a remote models service, the XML-serialized record types it
' returns, and the asynchronous completion plumbing around them. The `Models` class inherits
' `SoapHttpClientProtocol`. Each synchronous method sends its arguments through `Invoke` and casts
' slots of the returned object array to typed values. Each `...Async` method passes the same
' arguments to `InvokeAsync` with a cached callback. That callback wraps the base class's
' `InvokeCompletedEventArgs` in a typed `...CompletedEventArgs` and raises the matching event. The
' only state shared across calls is the endpoint URL, the default-credentials flag and the lazily
' created callbacks; the first namespace only declares further completion delegate types.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SydaLin
    
    ''' <summary>
    ''' Completion handler signature for an asynchronous GetDataTags call; like the delegates below
    ''' it, it takes the sender and a typed event-args object carrying that operation's results.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213")>  _
    Public Delegate Sub GetDataTagsCompletedEventHandler(ByVal sender As Object, ByVal e As GetDataTagsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213")>  _
    Public Delegate Sub GetListSkinsCompletedEventHandler(ByVal sender As Object, ByVal e As GetListSkinsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213")>  _
    Public Delegate Sub GetSkinsCompletedEventHandler(ByVal sender As Object, ByVal e As GetSkinsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213")>  _
    Public Delegate Sub GetSkinsMaxCompletedEventHandler(ByVal sender As Object, ByVal e As GetSkinsMaxCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213")>  _
    Public Delegate Sub GetSkinsRefCompletedEventHandler(ByVal sender As Object, ByVal e As GetSkinsRefCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213")>  _
    Public Delegate Sub MaxResultCompletedEventHandler(ByVal sender As Object, ByVal e As MaxResultCompletedEventArgs)
    
End Namespace

Namespace SydaLinModels
    
    ''' <summary>
    ''' `WebServiceBinding` names the SOAP binding whose operations this proxy calls.
    ''' `DesignerCategory("code")` makes Visual Studio open the class as code rather than in the
    ''' component designer.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ModelsSoap", [Namespace]:="http://webserv.zenletro.com/")>  _
    Public Class Models
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Callback handed to `InvokeAsync` for this operation. It stays Nothing until the first
        ''' async call creates it, and that one delegate instance is reused for every later call.
        ''' </summary>
        Private getLastIDModelOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getModelsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getNumberModelsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getModelDetails2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getModelDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTagsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getAuthorsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether the credentials choice was made deliberately, either by the caller
        ''' through the `UseDefaultCredentials` setter or by the constructor for a non-local URL.
        ''' While it is False, the `Url` setter may switch default credentials off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Builds the proxy against the endpoint URL stored in application settings and picks the
        ''' credential mode from that URL.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' This assignment goes through the shadowing `Url` setter below, so the setter's
            ' local-URL check runs against the URL held before this line.
            Me.Url = My.MySettings.Default.zenleTro_SydaLinModels_Models
            ' For a localhost URL on port 1024 or above, the process's default credentials are
            ' sent automatically. The flag is then left False so that moving to a non-local URL
            ' later turns them back off.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other URL, credentials are treated as settled. Later `Url` changes then
                ' never alter `UseDefaultCredentials` unless the caller sets it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base `Url` so that changing endpoints can undo credentials that the
        ''' constructor enabled only because the old URL was local.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the old URL is local, credentials were never
                ' chosen explicitly, and the new URL is not local. Example: built with a localhost
                ' URL on port 8080, then set to a URL on another host, default credentials go from
                ' True to False. If the caller had set `UseDefaultCredentials` meanwhile, they
                ' stay as the caller left them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new URL is stored only after the check, because the check must read the
                ' previous `MyBase.Url`.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property only to record that the caller has chosen a credential mode.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Once this is True, later `Url` changes never reset the credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised when `getLastIDModelAsync` finishes, whether it succeeds, fails or is cancelled.
        ''' Like the other events below, it is raised through the callback passed to `InvokeAsync`.
        ''' </summary>
        Public Event getLastIDModelCompleted As getLastIDModelCompletedEventHandler
        
        Public Event getModelsCompleted As getModelsCompletedEventHandler
        
        Public Event getNumberModelsCompleted As getNumberModelsCompletedEventHandler
        
        Public Event getModelDetails2Completed As getModelDetails2CompletedEventHandler
        
        Public Event getModelDetailsCompleted As getModelDetailsCompletedEventHandler
        
        Public Event getTagsCompleted As getTagsCompletedEventHandler
        
        Public Event getAuthorsCompleted As getAuthorsCompletedEventHandler
        
        ''' <summary>
        ''' Document/literal, wrapped style: the request and response are each one element named
        ''' after the operation. The parameters are child elements whose names follow the VB
        ''' parameter names.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.zenletro.com/getLastIDModel", RequestNamespace:="http://webserv.zenletro.com/", ResponseNamespace:="http://webserv.zenletro.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getLastIDModel() As Integer
            ' Sends a request with no parameters. `results(0)` holds the operation's return value,
            ' converted here to Integer.
            Dim results() As Object = Me.Invoke("getLastIDModel", New Object(-1) {})
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Convenience overload with no userState. Completions from it can't be told apart by
        ''' state, and it can't be targeted by `CancelAsync` with a distinct token.
        ''' </summary>
        Public Overloads Sub getLastIDModelAsync()
            Me.getLastIDModelAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' `userState` comes back unchanged in the event args and is the key that `CancelAsync`
        ''' uses. Distinct state objects let several concurrent calls be matched to their
        ''' completions.
        ''' </summary>
        Public Overloads Sub getLastIDModelAsync(ByVal userState As Object)
            ' The callback is created once on first use, so repeated async calls don't allocate a
            ' new delegate each time.
            If (Me.getLastIDModelOperationCompleted Is Nothing) Then
                Me.getLastIDModelOperationCompleted = AddressOf Me.OngetLastIDModelOperationCompleted
            End If
            Me.InvokeAsync("getLastIDModel", New Object(-1) {}, Me.getLastIDModelOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when `InvokeAsync` completes. `arg` is the base class's `InvokeCompletedEventArgs`,
        ''' which carries the raw results array, any error, the cancellation flag and the caller's
        ''' state.
        ''' </summary>
        Private Sub OngetLastIDModelOperationCompleted(ByVal arg As Object)
            ' `getLastIDModelCompletedEvent` is the hidden backing field VB creates for the event.
            ' When it is Nothing no handler is attached, and the completion is dropped without
            ' building event args.
            If (Not (Me.getLastIDModelCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw results array is passed on as-is; the typed `Result` property reads slot
                ' 0 only when a handler asks for it.
                RaiseEvent getLastIDModelCompleted(Me, New getLastIDModelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Author and Sort are ByRef because the service returns them again as output values
        ''' alongside the model array. The call overwrites the caller's variables with the values
        ''' the server sends back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.zenletro.com/getModels", RequestNamespace:="http://webserv.zenletro.com/", ResponseNamespace:="http://webserv.zenletro.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getModels(ByRef Author As String, ByVal Tags() As Integer, ByRef Sort As String, ByVal Position As Integer, ByVal MaxResult As Integer) As model()
            ' Arguments must stay in the declared parameter order, because `Invoke` maps the array
            ' positionally onto the method's parameters to build the request.
            Dim results() As Object = Me.Invoke("getModels", New Object() {Author, Tags, Sort, Position, MaxResult})
            ' The response array puts the return value first and the in/out parameters after it,
            ' in declaration order: slot 1 is Author and slot 2 is Sort.
            Author = CType(results(1),String)
            Sort = CType(results(2),String)
            ' The model array is returned last, after both ByRef variables have been updated.
            Return CType(results(0),model())
        End Function
        
        ''' <summary>
        ''' The async form takes Author and Sort ByVal. The server's echoed values reach the caller
        ''' through the `Author` and `Sort` properties of `getModelsCompletedEventArgs`, not through
        ''' the arguments.
        ''' </summary>
        Public Overloads Sub getModelsAsync(ByVal Author As String, ByVal Tags() As Integer, ByVal Sort As String, ByVal Position As Integer, ByVal MaxResult As Integer)
            Me.getModelsAsync(Author, Tags, Sort, Position, MaxResult, Nothing)
        End Sub
        
        Public Overloads Sub getModelsAsync(ByVal Author As String, ByVal Tags() As Integer, ByVal Sort As String, ByVal Position As Integer, ByVal MaxResult As Integer, ByVal userState As Object)
            If (Me.getModelsOperationCompleted Is Nothing) Then
                Me.getModelsOperationCompleted = AddressOf Me.OngetModelsOperationCompleted
            End If
            ' Same positional argument array as the synchronous call, so both forms produce
            ' identical requests.
            Me.InvokeAsync("getModels", New Object() {Author, Tags, Sort, Position, MaxResult}, Me.getModelsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the completion into `getModelsCompletedEventArgs`, whose three properties read
        ''' slots 0 to 2 of the same results array.
        ''' </summary>
        Private Sub OngetModelsOperationCompleted(ByVal arg As Object)
            If (Not (Me.getModelsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getModelsCompleted(Me, New getModelsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same five filter and paging arguments as `getModels` but returns an Integer
        ''' instead of the model array. Author and Sort are echoed back the same way.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.zenletro.com/getNumberModels", RequestNamespace:="http://webserv.zenletro.com/", ResponseNamespace:="http://webserv.zenletro.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getNumberModels(ByRef Author As String, ByVal Tags() As Integer, ByRef Sort As String, ByVal Position As Integer, ByVal MaxResult As Integer) As Integer
            ' Result layout matches `getModels`: slot 0 holds the Integer result, slot 1 Author
            ' and slot 2 Sort.
            Dim results() As Object = Me.Invoke("getNumberModels", New Object() {Author, Tags, Sort, Position, MaxResult})
            Author = CType(results(1),String)
            Sort = CType(results(2),String)
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub getNumberModelsAsync(ByVal Author As String, ByVal Tags() As Integer, ByVal Sort As String, ByVal Position As Integer, ByVal MaxResult As Integer)
            Me.getNumberModelsAsync(Author, Tags, Sort, Position, MaxResult, Nothing)
        End Sub
        
        ''' <summary>
        ''' As with `getModelsAsync`, the echoed Author and Sort arrive in the event args rather
        ''' than in the arguments.
        ''' </summary>
        Public Overloads Sub getNumberModelsAsync(ByVal Author As String, ByVal Tags() As Integer, ByVal Sort As String, ByVal Position As Integer, ByVal MaxResult As Integer, ByVal userState As Object)
            If (Me.getNumberModelsOperationCompleted Is Nothing) Then
                Me.getNumberModelsOperationCompleted = AddressOf Me.OngetNumberModelsOperationCompleted
            End If
            Me.InvokeAsync("getNumberModels", New Object() {Author, Tags, Sort, Position, MaxResult}, Me.getNumberModelsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises `getNumberModelsCompleted` only when a handler is attached. Result, Author and
        ''' Sort are read from the event args.
        ''' </summary>
        Private Sub OngetNumberModelsOperationCompleted(ByVal arg As Object)
            If (Not (Me.getNumberModelsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getNumberModelsCompleted(Me, New getNumberModelsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fetches one model's details, passing a language identifier alongside the model
        ''' identifier.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.zenletro.com/getModelDetails2", RequestNamespace:="http://webserv.zenletro.com/", ResponseNamespace:="http://webserv.zenletro.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getModelDetails2(ByVal IDModel As Integer, ByVal IDLanguage As Integer) As ModelDetails
            ' The two integers are sent in the order IDModel then IDLanguage. Swapping them would
            ' send each value under the other's element name.
            Dim results() As Object = Me.Invoke("getModelDetails2", New Object() {IDModel, IDLanguage})
            Return CType(results(0),ModelDetails)
        End Function
        
        Public Overloads Sub getModelDetails2Async(ByVal IDModel As Integer, ByVal IDLanguage As Integer)
            Me.getModelDetails2Async(IDModel, IDLanguage, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches the callback on first use, then starts the two-argument request.
        ''' </summary>
        Public Overloads Sub getModelDetails2Async(ByVal IDModel As Integer, ByVal IDLanguage As Integer, ByVal userState As Object)
            If (Me.getModelDetails2OperationCompleted Is Nothing) Then
                Me.getModelDetails2OperationCompleted = AddressOf Me.OngetModelDetails2OperationCompleted
            End If
            Me.InvokeAsync("getModelDetails2", New Object() {IDModel, IDLanguage}, Me.getModelDetails2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises `getModelDetails2Completed` with a `ModelDetails` result read lazily from slot 0.
        ''' </summary>
        Private Sub OngetModelDetails2OperationCompleted(ByVal arg As Object)
            If (Not (Me.getModelDetails2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getModelDetails2Completed(Me, New getModelDetails2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-argument form of the details lookup: it sends only IDModel, and the response has
        ''' the same `ModelDetails` shape as `getModelDetails2`.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.zenletro.com/getModelDetails", RequestNamespace:="http://webserv.zenletro.com/", ResponseNamespace:="http://webserv.zenletro.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getModelDetails(ByVal IDModel As Integer) As ModelDetails
            Dim results() As Object = Me.Invoke("getModelDetails", New Object() {IDModel})
            Return CType(results(0),ModelDetails)
        End Function
        
        Public Overloads Sub getModelDetailsAsync(ByVal IDModel As Integer)
            Me.getModelDetailsAsync(IDModel, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches its own callback, separate from the `getModelDetails2` one, so each operation
        ''' raises only its own event.
        ''' </summary>
        Public Overloads Sub getModelDetailsAsync(ByVal IDModel As Integer, ByVal userState As Object)
            If (Me.getModelDetailsOperationCompleted Is Nothing) Then
                Me.getModelDetailsOperationCompleted = AddressOf Me.OngetModelDetailsOperationCompleted
            End If
            Me.InvokeAsync("getModelDetails", New Object() {IDModel}, Me.getModelDetailsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the completion into `getModelDetailsCompletedEventArgs`; the result stays
        ''' unread until `Result` is accessed.
        ''' </summary>
        Private Sub OngetModelDetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.getModelDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getModelDetailsCompleted(Me, New getModelDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Requests the tag list for one language identifier and returns the deserialized array
        ''' from slot 0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.zenletro.com/getTags", RequestNamespace:="http://webserv.zenletro.com/", ResponseNamespace:="http://webserv.zenletro.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getTags(ByVal IDLanguage As Integer) As tag()
            Dim results() As Object = Me.Invoke("getTags", New Object() {IDLanguage})
            Return CType(results(0),tag())
        End Function
        
        Public Overloads Sub getTagsAsync(ByVal IDLanguage As Integer)
            Me.getTagsAsync(IDLanguage, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the tag request asynchronously with the same single-argument array as the
        ''' synchronous call.
        ''' </summary>
        Public Overloads Sub getTagsAsync(ByVal IDLanguage As Integer, ByVal userState As Object)
            If (Me.getTagsOperationCompleted Is Nothing) Then
                Me.getTagsOperationCompleted = AddressOf Me.OngetTagsOperationCompleted
            End If
            Me.InvokeAsync("getTags", New Object() {IDLanguage}, Me.getTagsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises `getTagsCompleted` when handlers exist. The tag array is read from the event
        ''' args' `Result`.
        ''' </summary>
        Private Sub OngetTagsOperationCompleted(ByVal arg As Object)
            If (Not (Me.getTagsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getTagsCompleted(Me, New getTagsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless request whose response is a String array, taken from slot 0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.zenletro.com/getAuthors", RequestNamespace:="http://webserv.zenletro.com/", ResponseNamespace:="http://webserv.zenletro.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getAuthors() As String()
            Dim results() As Object = Me.Invoke("getAuthors", New Object(-1) {})
            Return CType(results(0),String())
        End Function
        
        Public Overloads Sub getAuthorsAsync()
            Me.getAuthorsAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily creates the callback, then sends an empty argument array just as the synchronous
        ''' form does.
        ''' </summary>
        Public Overloads Sub getAuthorsAsync(ByVal userState As Object)
            If (Me.getAuthorsOperationCompleted Is Nothing) Then
                Me.getAuthorsOperationCompleted = AddressOf Me.OngetAuthorsOperationCompleted
            End If
            Me.InvokeAsync("getAuthors", New Object(-1) {}, Me.getAuthorsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises `getAuthorsCompleted`; a failed call still raises it, with the error held in the
        ''' event args.
        ''' </summary>
        Private Sub OngetAuthorsOperationCompleted(ByVal arg As Object)
            If (Not (Me.getAuthorsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getAuthorsCompleted(Me, New getAuthorsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending async call started with this exact `userState` object. A call
        ''' started without state passes Nothing and can't be singled out this way.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL points at a service on this machine: the host must equal
        ''' "localHost" ignoring case, and the port must be 1024 or higher. Example: localhost on
        ''' port 8080 gives True, localhost on port 80 gives False, and any other host gives False.
        ''' A Nothing URL returns False before any parsing.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' `System.Uri` throws `UriFormatException` for a relative or malformed string, so an
            ' invalid URL fails here in the constructor or the `Url` setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Serializable record for one entry of the array returned by `getModels`. `XmlSerializer`
    ''' reads and writes each public property as a child element of the same name in the namespace
    ''' given by `XmlType`.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36246"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://webserv.zenletro.com/")>  _
    Public Class model
        
        ''' <summary>
        ''' Like the fields after it, this backing field is exposed unchanged by the property of the
        ''' same name. No property checks or transforms its value.
        ''' </summary>
        Private iDModelField As Integer
        
        Private titleField As String
        
        Private authorField As String
        
        Private detailImagePathField As String
        
        Private thumbnailPathField As String
        
        Private pathField As String
        
        ''' <summary>
        ''' Numeric identifier of the model, of the same kind that `getModelDetails` and
        ''' `getModelDetails2` take as their IDModel argument.
        ''' </summary>
        Public Property IDModel() As Integer
            Get
                Return Me.iDModelField
            End Get
            Set
                Me.iDModelField = value
            End Set
        End Property
        
        Public Property Title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        Public Property Author() As String
            Get
                Return Me.authorField
            End Get
            Set
                Me.authorField = value
            End Set
        End Property
        
        Public Property DetailImagePath() As String
            Get
                Return Me.detailImagePathField
            End Get
            Set
                Me.detailImagePathField = value
            End Set
        End Property
        
        Public Property ThumbnailPath() As String
            Get
                Return Me.thumbnailPathField
            End Get
            Set
                Me.thumbnailPathField = value
            End Set
        End Property
        
        Public Property Path() As String
            Get
                Return Me.pathField
            End Get
            Set
                Me.pathField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Serializable detail record returned by both `getModelDetails` and `getModelDetails2`. It has
    ''' the same properties as `model` plus URL, Description and Version, all of which are plain
    ''' strings.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36246"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://webserv.zenletro.com/")>  _
    Public Class ModelDetails
        
        ''' <summary>
        ''' Backing fields are filled by `XmlSerializer` through the public properties; elements
        ''' missing from the response leave strings as Nothing and the integer as 0.
        ''' </summary>
        Private iDModelField As Integer
        
        Private titleField As String
        
        Private authorField As String
        
        Private detailImagePathField As String
        
        Private uRLField As String
        
        Private descriptionField As String
        
        Private thumbnailPathField As String
        
        Private pathField As String
        
        Private versionField As String
        
        Public Property IDModel() As Integer
            Get
                Return Me.iDModelField
            End Get
            Set
                Me.iDModelField = value
            End Set
        End Property
        
        Public Property Title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        Public Property Author() As String
            Get
                Return Me.authorField
            End Get
            Set
                Me.authorField = value
            End Set
        End Property
        
        Public Property DetailImagePath() As String
            Get
                Return Me.detailImagePathField
            End Get
            Set
                Me.detailImagePathField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Kept as a plain string. Nothing here parses or checks it, unlike the proxy's own `Url`.
        ''' </summary>
        Public Property URL() As String
            Get
                Return Me.uRLField
            End Get
            Set
                Me.uRLField = value
            End Set
        End Property
        
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property ThumbnailPath() As String
            Get
                Return Me.thumbnailPathField
            End Get
            Set
                Me.thumbnailPathField = value
            End Set
        End Property
        
        Public Property Path() As String
            Get
                Return Me.pathField
            End Get
            Set
                Me.pathField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Kept as free text: no format is parsed or enforced here.
        ''' </summary>
        Public Property Version() As String
            Get
                Return Me.versionField
            End Get
            Set
                Me.versionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Typed event args for `getLastIDModelCompleted`. It keeps the raw results array from the
    ''' completed call and exposes slot 0 as an Integer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getLastIDModelCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' May be Nothing or incomplete when the call failed. The `Result` getter reads it only
        ''' after the error check.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, such as the proxy's completion callback, can
        ''' create these args.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Integer
            Get
                ' `RaiseExceptionIfNecessary` throws `InvalidOperationException` if the call was
                ' cancelled, or `TargetInvocationException` wrapping the error if it failed.
                ' Handlers should check `Error` and `Cancelled` before reading `Result`.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event args for `getModels`, exposing all three slots of the response: the model array and
    ''' the echoed Author and Sort.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getModelsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Each of the three getters repeats the error and cancellation check, so reading any of
        ''' them on a failed call throws.
        ''' </summary>
        Public ReadOnly Property Result() As model()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),model())
            End Get
        End Property
        
        ''' <summary>
        ''' Slot 1 holds the Author value returned by the server, which stands in for the ByRef
        ''' write-back of the synchronous call.
        ''' </summary>
        Public ReadOnly Property Author() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        ''' <summary>
        ''' Slot 2 holds the Sort value returned by the server.
        ''' </summary>
        Public ReadOnly Property Sort() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event args for `getNumberModels`, with the same three-slot layout as
    ''' `getModelsCompletedEventArgs` but an Integer in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getNumberModelsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reads slot 0 only after confirming the call neither failed nor was cancelled.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        Public ReadOnly Property Author() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        Public ReadOnly Property Sort() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event args for `getModelDetails2`, exposing the single `ModelDetails` result from slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getModelDetails2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ModelDetails
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ModelDetails)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event args for `getModelDetails`, identical in shape to the `getModelDetails2` args but kept
    ''' as a distinct type per operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getModelDetailsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ModelDetails
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ModelDetails)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event args for `getTags`, exposing the deserialized tag array from slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getTagsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As tag()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),tag())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event args for `getAuthors`, exposing the String array from slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getAuthorsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws instead of returning when the call failed or was cancelled, like every `Result`
        ''' getter here.
        ''' </summary>
        Public ReadOnly Property Result() As String()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler types for the `Models` events. Each receives the proxy as sender and the typed args
    ''' built in the matching completion callback.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213")>  _
    Public Delegate Sub getLastIDModelCompletedEventHandler(ByVal sender As Object, ByVal e As getLastIDModelCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213")>  _
    Public Delegate Sub getModelsCompletedEventHandler(ByVal sender As Object, ByVal e As getModelsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213")>  _
    Public Delegate Sub getNumberModelsCompletedEventHandler(ByVal sender As Object, ByVal e As getNumberModelsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213")>  _
    Public Delegate Sub getModelDetails2CompletedEventHandler(ByVal sender As Object, ByVal e As getModelDetails2CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213")>  _
    Public Delegate Sub getModelDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As getModelDetailsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213")>  _
    Public Delegate Sub getTagsCompletedEventHandler(ByVal sender As Object, ByVal e As getTagsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213")>  _
    Public Delegate Sub getAuthorsCompletedEventHandler(ByVal sender As Object, ByVal e As getAuthorsCompletedEventArgs)
    
End Namespace
