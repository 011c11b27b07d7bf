' Client-side access to a remote SOAP web service that manages skins, their references and their
' tags. The Skins class inherits SoapHttpClientProtocol and offers six operations, each in two
' forms. The blocking form calls Invoke and casts the first element of the returned object array
' to the result type. The async form calls InvokeAsync with a callback that is created once and
' then reused; that callback raises a typed Completed event carrying one of the CompletedEventArgs
' classes at the bottom of the file. SkinRef, DataTag and DataSkin are plain property bags that
' the XML serializer fills from the response bodies. Set Url and UseDefaultCredentials before
' making calls, because the two properties share a flag that decides whether changing the endpoint
' drops the default credentials.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SydaLin
    
    ''' <summary>
    ''' Proxy whose base class handles all SOAP messages, HTTP transport and threading. The binding
    ''' attribute names the service binding that the SoapDocumentMethod attributes on each operation
    ''' are matched against.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SkinsSoap", [Namespace]:="http://webserv.zenletro.example/")>  _
    Public Class Skins
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callbacks, one per operation. Each stays Nothing until that operation's first
        ''' async call assigns it, so it is allocated once per proxy instance and every later async
        ''' call reuses the same delegate.
        ''' </summary>
        Private MaxResultOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSkinsMaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSkinsRefOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListSkinsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSkinsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDataTagsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once a caller has assigned UseDefaultCredentials, or once the constructor starts on
        ''' a non-local endpoint. While it is False, the Url setter may switch default credentials
        ''' off again when the endpoint moves away from localhost.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The endpoint comes from the application's settings, so redeploying against another
        ''' server only needs a configuration change, not a rebuild.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.zenleTro_SydaLin_Skins
            ' For a localhost endpoint on a port of 1024 or above, the constructor sends the
            ' current Windows identity and leaves the flag False, marking this as an automatic
            ' choice rather than a caller's. Any other endpoint sets the flag True straight away,
            ' so later Url changes never touch credentials.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that every endpoint change first passes through the credential
        ''' check below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are turned off only when all three hold: the old endpoint is
                ' local, the credentials were never set explicitly, and the new endpoint is not
                ' local. For example, going from localhost:8080 to a remote host turns them off,
                ' while going from localhost:8080 to localhost:9090 keeps them. The check reads
                ' MyBase.Url, so it has to run before the assignment that follows it.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes to the base property, not the shadowing one, so the explicit-set
                    ' flag stays False and a later move back to a local endpoint is still treated
                    ' as automatic.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so the proxy can tell a caller's choice apart from the
        ''' constructor's automatic one.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' From here on the Url setter never changes the credential setting again, whatever
                ' endpoint is assigned.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Completion events, one per operation. Each is raised on the context that InvokeAsync
        ''' captured when the call began, so handlers in a UI application run on the calling
        ''' thread's context.
        ''' </summary>
        Public Event MaxResultCompleted As MaxResultCompletedEventHandler
        
        Public Event GetSkinsMaxCompleted As GetSkinsMaxCompletedEventHandler
        
        Public Event GetSkinsRefCompleted As GetSkinsRefCompletedEventHandler
        
        Public Event GetListSkinsCompleted As GetListSkinsCompletedEventHandler
        
        Public Event GetSkinsCompleted As GetSkinsCompletedEventHandler
        
        Public Event GetDataTagsCompleted As GetDataTagsCompletedEventHandler
        
        ''' <summary>
        ''' Document/literal, wrapped style: the request body is a single element named after the
        ''' operation, holding one child element per parameter. The SOAPAction header value is the
        ''' first argument.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.zenletro.example/MaxResult", RequestNamespace:="http://webserv.zenletro.example/", ResponseNamespace:="http://webserv.zenletro.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MaxResult() As Integer
            ' New Object(-1) {} is a zero-length array, because MaxResult sends no parameters. The
            ' string must match the method name that carries the SoapDocumentMethod attribute.
            Dim results() As Object = Me.Invoke("MaxResult", New Object(-1) {})
            ' The base class returns the response's out values in an object array. The return
            ' value is element 0, and it is unboxed to Integer here.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Overload without user state. Passing Nothing means this call cannot be singled out later
        ''' in CancelAsync.
        ''' </summary>
        Public Overloads Sub MaxResultAsync()
            Me.MaxResultAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' userState tags this call. Starting a second call while one with the same state is still
        ''' pending makes the base class throw, so pass distinct states to run calls in parallel.
        ''' </summary>
        Public Overloads Sub MaxResultAsync(ByVal userState As Object)
            If (Me.MaxResultOperationCompleted Is Nothing) Then
                Me.MaxResultOperationCompleted = AddressOf Me.OnMaxResultOperationCompleted
            End If
            ' The call returns at once. Once the response arrives, the base class invokes the
            ' cached callback with an InvokeCompletedEventArgs.
            Me.InvokeAsync("MaxResult", New Object(-1) {}, Me.MaxResultOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs on the captured context after the call finishes, fails or is cancelled.
        ''' </summary>
        Private Sub OnMaxResultOperationCompleted(ByVal arg As Object)
            ' MaxResultCompletedEvent is the hidden backing field of the event. Checking it for
            ' Nothing skips building the event arguments when no handler is attached.
            If (Not (Me.MaxResultCompletedEvent) Is Nothing) Then
                ' Results, Error, Cancelled and UserState are copied unchanged into the typed
                ' argument class. That class defers throwing any error until its Result property
                ' is read.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MaxResultCompleted(Me, New MaxResultCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes an element name and a set of tag identifiers and returns an integer from the
        ''' service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.zenletro.example/GetSkinsMax", RequestNamespace:="http://webserv.zenletro.example/", ResponseNamespace:="http://webserv.zenletro.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSkinsMax(ByVal ElementName As String, ByVal Tags() As Integer) As Integer
            ' The array order must match the parameter order in the signature, because the base
            ' class pairs array entries with parameters by position when it serializes the
            ' request.
            Dim results() As Object = Me.Invoke("GetSkinsMax", New Object() {ElementName, Tags})
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Same call without a user state.
        ''' </summary>
        Public Overloads Sub GetSkinsMaxAsync(ByVal ElementName As String, ByVal Tags() As Integer)
            Me.GetSkinsMaxAsync(ElementName, Tags, Nothing)
        End Sub
        
        ''' <summary>
        ''' The parameters are packed into the array in the same order as in the blocking form, then
        ''' the lazily created callback is passed along.
        ''' </summary>
        Public Overloads Sub GetSkinsMaxAsync(ByVal ElementName As String, ByVal Tags() As Integer, ByVal userState As Object)
            If (Me.GetSkinsMaxOperationCompleted Is Nothing) Then
                Me.GetSkinsMaxOperationCompleted = AddressOf Me.OnGetSkinsMaxOperationCompleted
            End If
            Me.InvokeAsync("GetSkinsMax", New Object() {ElementName, Tags}, Me.GetSkinsMaxOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetSkinsMaxCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnGetSkinsMaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSkinsMaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSkinsMaxCompleted(Me, New GetSkinsMaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Adds a Position argument to the element name and tags and returns SkinRef records, each
        ''' holding a skin identifier and a version number.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.zenletro.example/GetSkinsRef", RequestNamespace:="http://webserv.zenletro.example/", ResponseNamespace:="http://webserv.zenletro.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSkinsRef(ByVal ElementName As String, ByVal Tags() As Integer, ByVal Position As Integer) As SkinRef()
            ' Position travels as the third wrapped child element, after ElementName and Tags.
            Dim results() As Object = Me.Invoke("GetSkinsRef", New Object() {ElementName, Tags, Position})
            ' The response array is cast as a whole to SkinRef(). If the service sends no
            ' elements, the result may be Nothing or an empty array, so callers should check both
            ' before iterating.
            Return CType(results(0),SkinRef())
        End Function
        
        Public Overloads Sub GetSkinsRefAsync(ByVal ElementName As String, ByVal Tags() As Integer, ByVal Position As Integer)
            Me.GetSkinsRefAsync(ElementName, Tags, Position, Nothing)
        End Sub
        
        ''' <summary>
        ''' Parameters are packed in the same order as in GetSkinsRef.
        ''' </summary>
        Public Overloads Sub GetSkinsRefAsync(ByVal ElementName As String, ByVal Tags() As Integer, ByVal Position As Integer, ByVal userState As Object)
            If (Me.GetSkinsRefOperationCompleted Is Nothing) Then
                Me.GetSkinsRefOperationCompleted = AddressOf Me.OnGetSkinsRefOperationCompleted
            End If
            Me.InvokeAsync("GetSkinsRef", New Object() {ElementName, Tags, Position}, Me.GetSkinsRefOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetSkinsRefCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnGetSkinsRefOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSkinsRefCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSkinsRefCompleted(Me, New GetSkinsRefCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a batch of skin identifiers in one call and returns a DataSkin record for each,
        ''' avoiding one round trip per skin through GetSkins.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.zenletro.example/GetListSkins", RequestNamespace:="http://webserv.zenletro.example/", ResponseNamespace:="http://webserv.zenletro.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListSkins(ByVal IDSkin() As Integer) As DataSkin()
            ' The whole Integer array goes in as one parameter and is serialized as a single
            ' wrapped element that contains the items.
            Dim results() As Object = Me.Invoke("GetListSkins", New Object() {IDSkin})
            Return CType(results(0),DataSkin())
        End Function
        
        Public Overloads Sub GetListSkinsAsync(ByVal IDSkin() As Integer)
            Me.GetListSkinsAsync(IDSkin, Nothing)
        End Sub
        
        ''' <summary>
        ''' The same callback caching pattern as the other async methods.
        ''' </summary>
        Public Overloads Sub GetListSkinsAsync(ByVal IDSkin() As Integer, ByVal userState As Object)
            If (Me.GetListSkinsOperationCompleted Is Nothing) Then
                Me.GetListSkinsOperationCompleted = AddressOf Me.OnGetListSkinsOperationCompleted
            End If
            Me.InvokeAsync("GetListSkins", New Object() {IDSkin}, Me.GetListSkinsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetListSkinsCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnGetListSkinsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListSkinsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListSkinsCompleted(Me, New GetListSkinsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-skin lookup. It shares the DataSkin result type with GetListSkins, so both can
        ''' feed the same handling code.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.zenletro.example/GetSkins", RequestNamespace:="http://webserv.zenletro.example/", ResponseNamespace:="http://webserv.zenletro.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSkins(ByVal IDSkin As Integer) As DataSkin
            Dim results() As Object = Me.Invoke("GetSkins", New Object() {IDSkin})
            ' The cast fails only if the response holds some other type. A missing record comes
            ' back as Nothing, not as an exception.
            Return CType(results(0),DataSkin)
        End Function
        
        Public Overloads Sub GetSkinsAsync(ByVal IDSkin As Integer)
            Me.GetSkinsAsync(IDSkin, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the single-skin lookup in the background.
        ''' </summary>
        Public Overloads Sub GetSkinsAsync(ByVal IDSkin As Integer, ByVal userState As Object)
            If (Me.GetSkinsOperationCompleted Is Nothing) Then
                Me.GetSkinsOperationCompleted = AddressOf Me.OnGetSkinsOperationCompleted
            End If
            Me.InvokeAsync("GetSkins", New Object() {IDSkin}, Me.GetSkinsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetSkinsCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnGetSkinsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSkinsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSkinsCompleted(Me, New GetSkinsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the tag list for a language identifier, as ID and Name pairs. The IDs are the
        ''' same kind of integers that GetSkinsMax and GetSkinsRef take as Tags and that
        ''' DataSkin.TagsID holds.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.zenletro.example/GetDataTags", RequestNamespace:="http://webserv.zenletro.example/", ResponseNamespace:="http://webserv.zenletro.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDataTags(ByVal IDLanguage As Integer) As DataTag()
            Dim results() As Object = Me.Invoke("GetDataTags", New Object() {IDLanguage})
            Return CType(results(0),DataTag())
        End Function
        
        Public Overloads Sub GetDataTagsAsync(ByVal IDLanguage As Integer)
            Me.GetDataTagsAsync(IDLanguage, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the tag lookup in the background.
        ''' </summary>
        Public Overloads Sub GetDataTagsAsync(ByVal IDLanguage As Integer, ByVal userState As Object)
            If (Me.GetDataTagsOperationCompleted Is Nothing) Then
                Me.GetDataTagsOperationCompleted = AddressOf Me.OnGetDataTagsOperationCompleted
            End If
            Me.InvokeAsync("GetDataTags", New Object() {IDLanguage}, Me.GetDataTagsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetDataTagsCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnGetDataTagsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDataTagsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDataTagsCompleted(Me, New GetDataTagsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending async call that was started with this exact userState object. Its
        ''' Completed event still fires, with Cancelled set to True, so handlers must check that
        ''' flag before reading Result.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an endpoint counts as local, which drives the credential handling in the
        ''' constructor and the Url setter.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing URL returns False here, before the Uri constructor would reject it. "url
            ' Is String.Empty" compares references, so it only matches that exact string instance.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws a UriFormatException for relative or malformed text, so a
            ' bad settings value fails in the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Serializable record from GetSkinsRef. The XmlType namespace must match the service's schema
    ''' namespace, or the deserializer will not map the response elements onto this class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36246"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webserv.zenletro.example/")>  _
    Public Class SkinRef
        
        ''' <summary>
        ''' Version number that the service reports for the skin.
        ''' </summary>
        Private versionField As Integer
        
        ''' <summary>
        ''' Skin identifier, the same integer space as the IDSkin parameters of GetSkins and
        ''' GetListSkins.
        ''' </summary>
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
    ''' Serializable tag record from GetDataTags. Each ID pairs with a display Name in the requested
    ''' language.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36246"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webserv.zenletro.example/")>  _
    Public Class DataTag
        
        ''' <summary>
        ''' Integer key that the Tags arrays and DataSkin.TagsID refer to.
        ''' </summary>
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
    ''' Full skin record returned by GetSkins and GetListSkins. The XML serializer fills it by
    ''' matching element names to its public properties.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36246"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webserv.zenletro.example/")>  _
    Public Class DataSkin
        
        ''' <summary>
        ''' Same identifier that SkinRef.IDSkin and the lookup parameters use.
        ''' </summary>
        Private iDSkinField As Integer
        
        ''' <summary>
        ''' Integer tied to an element. Nothing in this file checks it against the ElementName
        ''' strings used by GetSkinsMax and GetSkinsRef.
        ''' </summary>
        Private iDElementField As Integer
        
        Private nameField As String
        
        Private uniqueIDField As String
        
        Private urlFileField As String
        
        Private thumbField As String
        
        Private auteurField As String
        
        Private descriptionField As String
        
        Private versionField As Integer
        
        ''' <summary>
        ''' A Date is a value type, so when the response leaves this out it stays at Date.MinValue
        ''' rather than Nothing.
        ''' </summary>
        Private updateDateField As Date
        
        ''' <summary>
        ''' Boolean flag from the service. It is False when the element is missing from the
        ''' response.
        ''' </summary>
        Private skinMaidoField As Boolean
        
        Private localPathField As String
        
        ''' <summary>
        ''' Tag identifiers that match DataTag.ID. This may be Nothing when the response carries no
        ''' tags, so check it before iterating.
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
        
        Public Property SkinMaido() As Boolean
            Get
                Return Me.skinMaidoField
            End Get
            Set
                Me.skinMaidoField = value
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
        
        ''' <summary>
        ''' Returns and stores the array reference itself, so changes made through the returned
        ''' array are seen by every holder of the same DataSkin.
        ''' </summary>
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
    ''' Typed completion data for MaxResultAsync. The base class carries Error, Cancelled and
    ''' UserState, and this class adds the raw results array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class MaxResultCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The object array from InvokeCompletedEventArgs. Element 0 holds the operation's return
        ''' value.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only the proxy's completion callbacks create these objects.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws a TargetInvocationException that wraps Error if the call failed, or an
                ' InvalidOperationException if it was cancelled, before the results array is
                ' touched. Check Error and Cancelled first to avoid the throw.
                Me.RaiseExceptionIfNecessary
                ' Unboxes the same element 0 that the blocking MaxResult returns.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion data for GetSkinsMaxAsync.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213"),  _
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
        ''' Result guards with RaiseExceptionIfNecessary, then unboxes element 0 as Integer.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion data for GetSkinsRefAsync.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213"),  _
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
        ''' Reading Result on a failed or cancelled call throws. On success it returns the SkinRef
        ''' array, which can be Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As SkinRef()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SkinRef())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion data for GetListSkinsAsync.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213"),  _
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
        ''' The same guard-then-cast pattern, giving the DataSkin array for the batch of requested
        ''' identifiers.
        ''' </summary>
        Public ReadOnly Property Result() As DataSkin()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),DataSkin())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion data for GetSkinsAsync.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213"),  _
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
        ''' Returns a single DataSkin, or Nothing when the service sent none.
        ''' </summary>
        Public ReadOnly Property Result() As DataSkin
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),DataSkin)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion data for GetDataTagsAsync.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.36213"),  _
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
        ''' The guard throws on error or cancellation. Otherwise it returns the tag array for the
        ''' requested language.
        ''' </summary>
        Public ReadOnly Property Result() As DataTag()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),DataTag())
            End Get
        End Property
    End Class
    
End Namespace
