' Wraps a remote SOAP service as a typed client. Each remote operation has a blocking method that
' sends its arguments through Invoke and casts the first reply element. It also has a pair of
' Async methods that send through InvokeAsync and later raise a matching Completed event. The
' plain data classes carry the XML-deserialized payloads those operations return, and each
' CompletedEventArgs class keeps the raw reply array until its Result property is read. The
' endpoint is read from application settings at construction, and the Url and
' UseDefaultCredentials overrides share one flag so that default credentials granted automatically
' for a local endpoint are dropped when the client is moved elsewhere.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WebServiceSkins
    
    ''' <summary>
    ''' Client bound to the SkinsSoap binding. The SoapHttpClientProtocol base builds each request
    ''' from the calling method's SoapDocumentMethod attribute (document/literal, wrapped
    ''' parameters), so the action names and namespaces in those attributes must match the service
    ''' contract exactly or the server will not recognise the call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SkinsSoap", [Namespace]:="http://webserv.zenletro.com/")>  _
    Public Class Skins
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callbacks for the Async methods, one per operation. Each is created on the
        ''' first async call of its operation and reused afterwards, so repeated calls do not build
        ''' a new delegate.
        ''' </summary>
        Private MaxResultOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSkinsMaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSkinsRefOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListSkinsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSkinsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDataTagsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once a caller has assigned UseDefaultCredentials, or when the constructor found the
        ''' endpoint is not local. While it stays False, the Url setter may clear credentials that
        ''' were granted automatically.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Assigning through Me.Url runs the shadowing setter below, so its credential check
            ' also runs here, before the flag is settled by the branches that follow.
            Me.Url = My.MySettings.Default.webserv_zenletro_com_Skins
            ' A localhost endpoint on port 1024 or higher gets the current user's default
            ' credentials without the caller asking for them.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' The UseDefaultCredentials setter on the previous line has just set the flag
                ' True, so it is reset here. Otherwise the grant would count as the caller's
                ' choice, and a later move to a remote Url would keep sending default credentials.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint the flag is set True up front, so later Url changes
                ' never alter UseDefaultCredentials on their own.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that moving the client from a local endpoint to a non-local one
        ''' withdraws default credentials that the constructor granted automatically.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Example: constructed against localhost on port 8080, credentials are granted and
                ' the flag is False. Setting Url to a remote host then passes all three tests, so
                ' credentials are cleared before the new address is stored. If the caller had
                ' assigned UseDefaultCredentials at any point, the flag is True and the value is
                ' left alone.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays False. Going through
                    ' Me.UseDefaultCredentials would mark the change as caller-made.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment, even of the current value, counts as explicit and stops the Url setter
        ''' from changing credentials afterwards.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each event is raised from the matching On...OperationCompleted callback after an Async
        ''' call of that operation finishes, fails or is cancelled. Handlers should check Error and
        ''' Cancelled before reading Result, because Result throws in those cases.
        ''' </summary>
        Public Event MaxResultCompleted As MaxResultCompletedEventHandler
        
        Public Event GetSkinsMaxCompleted As GetSkinsMaxCompletedEventHandler
        
        Public Event GetSkinsRefCompleted As GetSkinsRefCompletedEventHandler
        
        Public Event GetListSkinsCompleted As GetListSkinsCompletedEventHandler
        
        Public Event GetSkinsCompleted As GetSkinsCompletedEventHandler
        
        Public Event GetDataTagsCompleted As GetDataTagsCompletedEventHandler
        
        ''' <summary>
        ''' Blocks until the reply arrives. A SOAP fault or transport failure surfaces as an
        ''' exception from Invoke rather than as a return value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.zenletro.com/MaxResult", RequestNamespace:="http://webserv.zenletro.com/", ResponseNamespace:="http://webserv.zenletro.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MaxResult() As Integer
            ' The operation takes no parameters, so an empty argument array is sent. The wrapped
            ' reply carries the return value at index 0, which CType unboxes to Integer.
            Dim results() As Object = Me.Invoke("MaxResult", New Object(-1) {})
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState. The base class tracks outstanding async calls by their
        ''' state object, so only one such stateless call can be pending at a time, and
        ''' CancelAsync(Nothing) is the only way to target it.
        ''' </summary>
        Public Overloads Sub MaxResultAsync()
            Me.MaxResultAsync(Nothing)
        End Sub
        
        Public Overloads Sub MaxResultAsync(ByVal userState As Object)
            ' The callback is created once and then reused by every later MaxResultAsync call.
            If (Me.MaxResultOperationCompleted Is Nothing) Then
                Me.MaxResultOperationCompleted = AddressOf Me.OnMaxResultOperationCompleted
            End If
            ' Returns at once. The reply is handled later by OnMaxResultOperationCompleted through
            ' the callback passed here.
            Me.InvokeAsync("MaxResult", New Object(-1) {}, Me.MaxResultOperationCompleted, userState)
        End Sub
        
        Private Sub OnMaxResultOperationCompleted(ByVal arg As Object)
            ' MaxResultCompletedEvent is the backing field Visual Basic declares for the event.
            ' Testing it skips building event args when nobody is listening.
            If (Not (Me.MaxResultCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The base class hands over an InvokeCompletedEventArgs. Its results, error,
                ' cancelled flag and user state are copied into the typed args so handlers can
                ' read a strongly typed Result.
                RaiseEvent MaxResultCompleted(Me, New MaxResultCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends an element name and a list of tag ids, and returns the integer the service replies
        ''' with.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.zenletro.com/GetSkinsMax", RequestNamespace:="http://webserv.zenletro.com/", ResponseNamespace:="http://webserv.zenletro.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSkinsMax(ByVal ElementName As String, ByVal Tags() As Integer) As Integer
            ' Arguments are placed in the array in the order of this method's parameters, because
            ' the base class maps them to the wrapped request elements by position.
            Dim results() As Object = Me.Invoke("GetSkinsMax", New Object() {ElementName, Tags})
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub GetSkinsMaxAsync(ByVal ElementName As String, ByVal Tags() As Integer)
            Me.GetSkinsMaxAsync(ElementName, Tags, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same shape as MaxResultAsync: lazy callback, then a non-blocking send whose outcome
        ''' arrives through GetSkinsMaxCompleted.
        ''' </summary>
        Public Overloads Sub GetSkinsMaxAsync(ByVal ElementName As String, ByVal Tags() As Integer, ByVal userState As Object)
            If (Me.GetSkinsMaxOperationCompleted Is Nothing) Then
                Me.GetSkinsMaxOperationCompleted = AddressOf Me.OnGetSkinsMaxOperationCompleted
            End If
            Me.InvokeAsync("GetSkinsMax", New Object() {ElementName, Tags}, Me.GetSkinsMaxOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSkinsMaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSkinsMaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSkinsMaxCompleted(Me, New GetSkinsMaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same inputs as GetSkinsMax plus a Position value, returning SkinRef records that each
        ''' pair a skin id with a version.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.zenletro.com/GetSkinsRef", RequestNamespace:="http://webserv.zenletro.com/", ResponseNamespace:="http://webserv.zenletro.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSkinsRef(ByVal ElementName As String, ByVal Tags() As Integer, ByVal Position As Integer) As SkinRef()
            Dim results() As Object = Me.Invoke("GetSkinsRef", New Object() {ElementName, Tags, Position})
            ' XmlSerializer has already turned the reply element into a SkinRef array inside
            ' Invoke, so this cast only changes the static type.
            Return CType(results(0),SkinRef())
        End Function
        
        Public Overloads Sub GetSkinsRefAsync(ByVal ElementName As String, ByVal Tags() As Integer, ByVal Position As Integer)
            Me.GetSkinsRefAsync(ElementName, Tags, Position, Nothing)
        End Sub
        
        ''' <summary>
        ''' The Position argument travels in the third slot, matching the parameter order of the
        ''' blocking GetSkinsRef.
        ''' </summary>
        Public Overloads Sub GetSkinsRefAsync(ByVal ElementName As String, ByVal Tags() As Integer, ByVal Position As Integer, ByVal userState As Object)
            If (Me.GetSkinsRefOperationCompleted Is Nothing) Then
                Me.GetSkinsRefOperationCompleted = AddressOf Me.OnGetSkinsRefOperationCompleted
            End If
            Me.InvokeAsync("GetSkinsRef", New Object() {ElementName, Tags, Position}, Me.GetSkinsRefOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSkinsRefOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSkinsRefCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSkinsRefCompleted(Me, New GetSkinsRefCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends an array of skin ids in one request and returns full DataSkin records for them.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.zenletro.com/GetListSkins", RequestNamespace:="http://webserv.zenletro.com/", ResponseNamespace:="http://webserv.zenletro.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListSkins(ByVal IDSkin() As Integer) As DataSkin()
            Dim results() As Object = Me.Invoke("GetListSkins", New Object() {IDSkin})
            Return CType(results(0),DataSkin())
        End Function
        
        Public Overloads Sub GetListSkinsAsync(ByVal IDSkin() As Integer)
            Me.GetListSkinsAsync(IDSkin, Nothing)
        End Sub
        
        ''' <summary>
        ''' The IDSkin array is placed by reference into the argument list. It is serialized when
        ''' the request is written, not at the moment this method is called.
        ''' </summary>
        Public Overloads Sub GetListSkinsAsync(ByVal IDSkin() As Integer, ByVal userState As Object)
            If (Me.GetListSkinsOperationCompleted Is Nothing) Then
                Me.GetListSkinsOperationCompleted = AddressOf Me.OnGetListSkinsOperationCompleted
            End If
            Me.InvokeAsync("GetListSkins", New Object() {IDSkin}, Me.GetListSkinsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListSkinsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListSkinsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListSkinsCompleted(Me, New GetListSkinsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-id form of GetListSkins, returning one DataSkin instead of an array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.zenletro.com/GetSkins", RequestNamespace:="http://webserv.zenletro.com/", ResponseNamespace:="http://webserv.zenletro.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSkins(ByVal IDSkin As Integer) As DataSkin
            Dim results() As Object = Me.Invoke("GetSkins", New Object() {IDSkin})
            Return CType(results(0),DataSkin)
        End Function
        
        Public Overloads Sub GetSkinsAsync(ByVal IDSkin As Integer)
            Me.GetSkinsAsync(IDSkin, Nothing)
        End Sub
        
        ''' <summary>
        ''' The outcome reaches callers only through GetSkinsCompleted. This method itself returns
        ''' nothing about the call.
        ''' </summary>
        Public Overloads Sub GetSkinsAsync(ByVal IDSkin As Integer, ByVal userState As Object)
            If (Me.GetSkinsOperationCompleted Is Nothing) Then
                Me.GetSkinsOperationCompleted = AddressOf Me.OnGetSkinsOperationCompleted
            End If
            Me.InvokeAsync("GetSkins", New Object() {IDSkin}, Me.GetSkinsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSkinsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSkinsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSkinsCompleted(Me, New GetSkinsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fetches the tag id and name list for the given language id.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.zenletro.com/GetDataTags", RequestNamespace:="http://webserv.zenletro.com/", ResponseNamespace:="http://webserv.zenletro.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDataTags(ByVal IDLanguage As Integer) As DataTag()
            Dim results() As Object = Me.Invoke("GetDataTags", New Object() {IDLanguage})
            Return CType(results(0),DataTag())
        End Function
        
        Public Overloads Sub GetDataTagsAsync(ByVal IDLanguage As Integer)
            Me.GetDataTagsAsync(IDLanguage, Nothing)
        End Sub
        
        ''' <summary>
        ''' Completion is reported through GetDataTagsCompleted, in the same pattern as the other
        ''' Async methods.
        ''' </summary>
        Public Overloads Sub GetDataTagsAsync(ByVal IDLanguage As Integer, ByVal userState As Object)
            If (Me.GetDataTagsOperationCompleted Is Nothing) Then
                Me.GetDataTagsOperationCompleted = AddressOf Me.OnGetDataTagsOperationCompleted
            End If
            Me.InvokeAsync("GetDataTags", New Object() {IDLanguage}, Me.GetDataTagsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDataTagsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDataTagsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDataTagsCompleted(Me, New GetDataTagsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base, which cancels the pending call that was started with this same
        ''' userState object. The userState passed to an Async method is therefore the handle needed
        ''' here.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Example: localhost on port 8080 returns True. Localhost on port 80, or with no port
        ''' given, returns False. Any other host name returns False too, since only the literal name
        ''' localhost is compared. A null or empty address returns False before any parsing.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri throws for a relative or malformed address, so a bad settings value makes
            ' the constructor fail.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' The host is compared ordinal and case-insensitive, so LOCALHOST and localhost are
            ' treated the same.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Skin id and version pair returned by GetSkinsRef. XmlSerializer fills it through the public
    ''' setters, so it needs a parameterless constructor and writable properties.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webserv.zenletro.com/")>  _
    Public Class SkinRef
        
        Private versionField As Integer
        
        Private iDSkinField As Integer
        
        Public Property Version() As Integer
            Get
                Return Me.versionField
            End Get
            Set
                Me.versionField = value
            End Set
        End Property
        
        Public Property IDSkin() As Integer
            Get
                Return Me.iDSkinField
            End Get
            Set
                Me.iDSkinField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Tag id and name pair returned by GetDataTags. Like the other data classes, its public
    ''' read/write properties map to the reply's XML elements of the same names.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webserv.zenletro.com/")>  _
    Public Class DataTag
        
        Private idField As Integer
        
        Private nameField As String
        
        Public Property ID() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Full skin record returned by GetSkins and GetListSkins. Each public property maps to an XML
    ''' element of the same name in the service namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webserv.zenletro.com/")>  _
    Public Class DataSkin
        
        Private iDSkinField As Integer
        
        Private iDElementField As Integer
        
        Private nameField As String
        
        Private uniqueIDField As String
        
        Private urlFileField As String
        
        Private thumbField As String
        
        Private auteurField As String
        
        Private descriptionField As String
        
        Private versionField As Integer
        
        ''' <summary>
        ''' A value type, so an element missing from the reply leaves it at its default Date rather
        ''' than Nothing.
        ''' </summary>
        Private updateDateField As Date
        
        Private localPathField As String
        
        ''' <summary>
        ''' Tag ids attached to the skin, kept as a plain array that the getter returns without
        ''' copying.
        ''' </summary>
        Private tagsIDField() As Integer
        
        Public Property IDSkin() As Integer
            Get
                Return Me.iDSkinField
            End Get
            Set
                Me.iDSkinField = value
            End Set
        End Property
        
        Public Property IDElement() As Integer
            Get
                Return Me.iDElementField
            End Get
            Set
                Me.iDElementField = value
            End Set
        End Property
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property UniqueID() As String
            Get
                Return Me.uniqueIDField
            End Get
            Set
                Me.uniqueIDField = value
            End Set
        End Property
        
        Public Property UrlFile() As String
            Get
                Return Me.urlFileField
            End Get
            Set
                Me.urlFileField = value
            End Set
        End Property
        
        Public Property Thumb() As String
            Get
                Return Me.thumbField
            End Get
            Set
                Me.thumbField = value
            End Set
        End Property
        
        Public Property Auteur() As String
            Get
                Return Me.auteurField
            End Get
            Set
                Me.auteurField = value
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
        
        Public Property Version() As Integer
            Get
                Return Me.versionField
            End Get
            Set
                Me.versionField = value
            End Set
        End Property
        
        Public Property UpdateDate() As Date
            Get
                Return Me.updateDateField
            End Get
            Set
                Me.updateDateField = value
            End Set
        End Property
        
        Public Property LocalPath() As String
            Get
                Return Me.localPathField
            End Get
            Set
                Me.localPathField = value
            End Set
        End Property
        
        Public Property TagsID() As Integer()
            Get
                Return Me.tagsIDField
            End Get
            Set
                Me.tagsIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the raw reply of a MaxResultAsync call. The outcome fields come from
    ''' AsyncCompletedEventArgs, and the reply array stays here until Result is read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class MaxResultCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, such as the Skins completion callback, can build
        ''' these from the base class's invoke results.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' RaiseExceptionIfNecessary throws if the call was cancelled, or rethrows the stored Error
        ''' wrapped in an exception. The cast of index 0 therefore runs only after a successful
        ''' reply.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion args for GetSkinsMaxAsync, holding the reply array until Result is read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetSkinsMaxCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws on a failed or cancelled call. Otherwise it unboxes the integer at index 0 of the
        ''' reply.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion args for GetSkinsRefAsync.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetSkinsRefCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The array was already deserialized by the base class, so the cast only changes its
        ''' static type. On error or cancellation it throws instead.
        ''' </summary>
        Public ReadOnly Property Result() As SkinRef()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SkinRef())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion args for GetListSkinsAsync.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetListSkinsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws on a failed or cancelled call. Otherwise it returns the DataSkin array from index
        ''' 0 of the reply.
        ''' </summary>
        Public ReadOnly Property Result() As DataSkin()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),DataSkin())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion args for GetSkinsAsync.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetSkinsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same guard as the other Result properties, returning the single DataSkin.
        ''' </summary>
        Public ReadOnly Property Result() As DataSkin
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),DataSkin)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion args for GetDataTagsAsync.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDataTagsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws on a failed or cancelled call. Otherwise it returns the DataTag array held at
        ''' index 0 of the reply.
        ''' </summary>
        Public ReadOnly Property Result() As DataTag()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),DataTag())
            End Get
        End Property
    End Class
    
End Namespace
