' Client for a SOAP web service that exposes five operations, plus the three data types its
' replies carry. Each operation has a blocking method that sends its arguments through Invoke and
' casts the first returned value. It also has an asynchronous pair that hands the same arguments
' to InvokeAsync with a cached callback; when the call ends, that callback wraps the base class's
' completion data in the operation's own event arguments and raises its event. The shadowing Url
' and UseDefaultCredentials properties share a flag, so default credentials switched on for a
' localhost endpoint are switched off again when the address moves elsewhere, unless the caller
' chose them.
Namespace SydaLin

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"), _
     System.Web.Services.WebServiceBindingAttribute(Name:="SkinsSoap", [Namespace]:="http://webserv.example/"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Diagnostics.DebuggerStepThroughAttribute()> _
    Public Class Skins
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' There is one callback per operation, created on the first asynchronous call and reused
        ''' afterwards; each points at the matching On...OperationCompleted method.
        ''' </summary>
        Private MaxResultOperationCompleted As System.Threading.SendOrPostCallback

        Private GetSkinsMaxOperationCompleted As System.Threading.SendOrPostCallback

        Private GetSkinsRefOperationCompleted As System.Threading.SendOrPostCallback

        Private GetSkinsOperationCompleted As System.Threading.SendOrPostCallback

        Private GetDataTagsOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' The Url setter may turn default credentials off again only while this flag is False; it
        ''' starts False and becomes True once the credentials setting counts as chosen.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        ''' <summary>
        ''' The endpoint address comes from the application settings, and assigning it through
        ''' Me.Url runs the shadowing setter rather than the base one.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.Url = My.MySettings.Default.ZenleTro_SydaLin_Skins
            If (Me.IsLocalFileSystemWebService(Me.Url) = True) Then
                ' This assignment goes through the shadowing property, which marks the choice as
                ' explicit. The next line must follow it to put the flag back to False, or a later
                ' move to a remote address would keep default credentials on.
                Me.UseDefaultCredentials = True
                Me.useDefaultCredentialsSetExplicitly = False
            Else
                ' With the flag True, later Url changes leave UseDefaultCredentials as it is.
                Me.useDefaultCredentialsSetExplicitly = True
            End If
        End Sub

        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set(ByVal value As String)
                ' Credentials are dropped only when all three conditions hold: the current address
                ' is localhost on a port of 1024 or more, the caller never set
                ' UseDefaultCredentials, and the new address is not such a localhost one. For
                ' example, if the client is built on localhost port 8080 and Url is then set to a
                ' remote host, UseDefaultCredentials becomes False; moving to localhost port 9000
                ' keeps it True.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = True) _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = False)) _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = False)) Then
                    MyBase.UseDefaultCredentials = False
                End If
                MyBase.Url = value
            End Set
        End Property

        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set(ByVal value As Boolean)
                MyBase.UseDefaultCredentials = value
                ' Any assignment, even of the current value, marks the setting as chosen by the
                ' caller, which stops the Url setter from changing it.
                Me.useDefaultCredentialsSetExplicitly = True
            End Set
        End Property

        Public Event MaxResultCompleted As MaxResultCompletedEventHandler

        Public Event GetSkinsMaxCompleted As GetSkinsMaxCompletedEventHandler

        Public Event GetSkinsRefCompleted As GetSkinsRefCompletedEventHandler

        Public Event GetSkinsCompleted As GetSkinsCompletedEventHandler

        Public Event GetDataTagsCompleted As GetDataTagsCompletedEventHandler

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.example/MaxResult", RequestNamespace:="http://webserv.example/", ResponseNamespace:="http://webserv.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function MaxResult() As Integer
            ' Invoke serialises the arguments in array order, and an empty array (upper bound -1)
            ' sends no parameters. The reply comes back as an Object array whose first element is
            ' the return value, and a SOAP fault surfaces as an exception from Invoke.
            Dim results() As Object = Me.Invoke("MaxResult", New Object(-1) {})
            Return CInt(results(0))
        End Function

        Public Overloads Sub MaxResultAsync()
            ' The overload without state passes Nothing as userState, so all such calls carry a
            ' Nothing UserState in their completion events.
            Me.MaxResultAsync(Nothing)
        End Sub

        Public Overloads Sub MaxResultAsync(ByVal userState As Object)
            ' The callback is created lazily and kept in its field, so repeated calls reuse one
            ' delegate.
            If (Me.MaxResultOperationCompleted Is Nothing) Then
                Me.MaxResultOperationCompleted = AddressOf Me.OnMaxResultOperationCompleted
            End If
            ' InvokeAsync returns at once; the callback runs when the reply arrives, and userState
            ' is passed through to the event arguments.
            Me.InvokeAsync("MaxResult", New Object(-1) {}, Me.MaxResultOperationCompleted, userState)
        End Sub

        Private Sub OnMaxResultOperationCompleted(ByVal arg As Object)
            ' MaxResultCompletedEvent is the backing delegate the language creates for the event.
            ' It is Nothing when no handler is attached, and then the result is dropped without
            ' building event arguments.
            If (Not (Me.MaxResultCompletedEvent) Is Nothing) Then
                ' Results, Error, Cancelled and UserState are taken from the base class's
                ' completion data to build the typed event arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MaxResultCompleted(Me, New MaxResultCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.example/GetSkinsMax", RequestNamespace:="http://webserv.example/", ResponseNamespace:="http://webserv.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetSkinsMax(ByVal ElementName As String, ByVal Tags() As Integer) As Integer
            ' The arguments are sent in the order ElementName, Tags, and the first reply value is
            ' converted to Integer.
            Dim results() As Object = Me.Invoke("GetSkinsMax", New Object() {ElementName, Tags})
            Return CInt(results(0))
        End Function

        Public Overloads Sub GetSkinsMaxAsync(ByVal ElementName As String, ByVal Tags() As Integer)
            Me.GetSkinsMaxAsync(ElementName, Tags, Nothing)
        End Sub

        Public Overloads Sub GetSkinsMaxAsync(ByVal ElementName As String, ByVal Tags() As Integer, ByVal userState As Object)
            If (Me.GetSkinsMaxOperationCompleted Is Nothing) Then
                Me.GetSkinsMaxOperationCompleted = AddressOf Me.OnGetSkinsMaxOperationCompleted
            End If
            Me.InvokeAsync("GetSkinsMax", New Object() {ElementName, Tags}, Me.GetSkinsMaxOperationCompleted, userState)
        End Sub

        Private Sub OnGetSkinsMaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSkinsMaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSkinsMaxCompleted(Me, New GetSkinsMaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.example/GetSkinsRef", RequestNamespace:="http://webserv.example/", ResponseNamespace:="http://webserv.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetSkinsRef(ByVal ElementName As String, ByVal Tags() As Integer, ByVal Position As Integer) As SkinRef()
            Dim results() As Object = Me.Invoke("GetSkinsRef", New Object() {ElementName, Tags, Position})
            ' CType on an array only checks its type without converting elements, and a Nothing
            ' value stays Nothing.
            Return CType(results(0), SkinRef())
        End Function

        Public Overloads Sub GetSkinsRefAsync(ByVal ElementName As String, ByVal Tags() As Integer, ByVal Position As Integer)
            Me.GetSkinsRefAsync(ElementName, Tags, Position, Nothing)
        End Sub

        Public Overloads Sub GetSkinsRefAsync(ByVal ElementName As String, ByVal Tags() As Integer, ByVal Position As Integer, ByVal userState As Object)
            If (Me.GetSkinsRefOperationCompleted Is Nothing) Then
                Me.GetSkinsRefOperationCompleted = AddressOf Me.OnGetSkinsRefOperationCompleted
            End If
            Me.InvokeAsync("GetSkinsRef", New Object() {ElementName, Tags, Position}, Me.GetSkinsRefOperationCompleted, userState)
        End Sub

        Private Sub OnGetSkinsRefOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSkinsRefCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSkinsRefCompleted(Me, New GetSkinsRefCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.example/GetSkins", RequestNamespace:="http://webserv.example/", ResponseNamespace:="http://webserv.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetSkins(ByVal IDSkin As Integer) As DataSkin
            ' IDSkin is the only argument, and the reply is a single DataSkin object.
            Dim results() As Object = Me.Invoke("GetSkins", New Object() {IDSkin})
            Return CType(results(0), DataSkin)
        End Function

        Public Overloads Sub GetSkinsAsync(ByVal IDSkin As Integer)
            Me.GetSkinsAsync(IDSkin, Nothing)
        End Sub

        Public Overloads Sub GetSkinsAsync(ByVal IDSkin As Integer, ByVal userState As Object)
            If (Me.GetSkinsOperationCompleted Is Nothing) Then
                Me.GetSkinsOperationCompleted = AddressOf Me.OnGetSkinsOperationCompleted
            End If
            Me.InvokeAsync("GetSkins", New Object() {IDSkin}, Me.GetSkinsOperationCompleted, userState)
        End Sub

        Private Sub OnGetSkinsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSkinsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSkinsCompleted(Me, New GetSkinsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.example/GetDataTags", RequestNamespace:="http://webserv.example/", ResponseNamespace:="http://webserv.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetDataTags(ByVal IDLanguage As Integer) As DataTag()
            ' IDLanguage is the only argument, and the first reply value is cast to a DataTag
            ' array in the same way as GetSkinsRef.
            Dim results() As Object = Me.Invoke("GetDataTags", New Object() {IDLanguage})
            Return CType(results(0), DataTag())
        End Function

        Public Overloads Sub GetDataTagsAsync(ByVal IDLanguage As Integer)
            Me.GetDataTagsAsync(IDLanguage, Nothing)
        End Sub

        Public Overloads Sub GetDataTagsAsync(ByVal IDLanguage As Integer, ByVal userState As Object)
            If (Me.GetDataTagsOperationCompleted Is Nothing) Then
                Me.GetDataTagsOperationCompleted = AddressOf Me.OnGetDataTagsOperationCompleted
            End If
            Me.InvokeAsync("GetDataTags", New Object() {IDLanguage}, Me.GetDataTagsOperationCompleted, userState)
        End Sub

        Private Sub OnGetDataTagsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDataTagsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDataTagsCompleted(Me, New GetDataTagsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The userState is forwarded to the base class, which cancels the pending asynchronous
        ''' call started with that same state object.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' Tells whether url names localhost on a port of 1024 or more; the constructor and the Url
        ''' setter use the answer to decide on default credentials.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing, or the String.Empty instance itself, returns False before any parsing.
            If ((url Is Nothing) _
                        OrElse (url Is String.Empty)) Then
                Return False
            End If
            ' The Uri constructor throws for a string that is not an absolute URI, so callers must
            ' pass a full address.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024) _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return True
            End If
            Return False
        End Function
    End Class

    ''' <summary>
    ''' Reply item of GetSkinsRef: it pairs a skin ID with a version number and is serialised as XML
    ''' in the service's namespace, with no checks in either setter.
    ''' </summary>
    <System.Serializable(), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webserv.example/"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Diagnostics.DebuggerStepThroughAttribute()> _
    Public Class SkinRef

        Private versionField As Integer

        Private iDSkinField As Integer

        Public Property Version() As Integer
            Get
                Return Me.versionField
            End Get
            Set(ByVal value As Integer)
                Me.versionField = value
            End Set
        End Property

        Public Property IDSkin() As Integer
            Get
                Return Me.iDSkinField
            End Get
            Set(ByVal value As Integer)
                Me.iDSkinField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply item of GetDataTags: it holds an ID and a name, with no checks in either setter.
    ''' </summary>
    <System.Serializable(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webserv.example/"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"), _
     System.Diagnostics.DebuggerStepThroughAttribute()> _
    Public Class DataTag

        Private idField As Integer

        Private nameField As String

        Public Property ID() As Integer
            Get
                Return Me.idField
            End Get
            Set(ByVal value As Integer)
                Me.idField = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set(ByVal value As String)
                Me.nameField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Elements absent from a reply keep their defaults: 0 for the numbers, False for SkinGarbelia,
    ''' Date.MinValue for UpdateDate and Nothing for the strings and TagsID.
    ''' </summary>
    <System.Serializable(), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webserv.example/"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927")> _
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

        Private updateDateField As Date

        Private skinGarbeliaField As Boolean

        Private localPathField As String

        ''' <summary>
        ''' The setter stores the array reference it receives without copying it, so later changes
        ''' to the caller's array show here.
        ''' </summary>
        Private tagsIDField() As Integer

        Public Property IDSkin() As Integer
            Get
                Return Me.iDSkinField
            End Get
            Set(ByVal value As Integer)
                Me.iDSkinField = value
            End Set
        End Property

        Public Property IDElement() As Integer
            Get
                Return Me.iDElementField
            End Get
            Set(ByVal value As Integer)
                Me.iDElementField = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set(ByVal value As String)
                Me.nameField = value
            End Set
        End Property

        Public Property UniqueID() As String
            Get
                Return Me.uniqueIDField
            End Get
            Set(ByVal value As String)
                Me.uniqueIDField = value
            End Set
        End Property

        Public Property UrlFile() As String
            Get
                Return Me.urlFileField
            End Get
            Set(ByVal value As String)
                Me.urlFileField = value
            End Set
        End Property

        Public Property Thumb() As String
            Get
                Return Me.thumbField
            End Get
            Set(ByVal value As String)
                Me.thumbField = value
            End Set
        End Property

        Public Property Auteur() As String
            Get
                Return Me.auteurField
            End Get
            Set(ByVal value As String)
                Me.auteurField = value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(ByVal value As String)
                Me.descriptionField = value
            End Set
        End Property

        Public Property Version() As Integer
            Get
                Return Me.versionField
            End Get
            Set(ByVal value As Integer)
                Me.versionField = value
            End Set
        End Property

        Public Property UpdateDate() As Date
            Get
                Return Me.updateDateField
            End Get
            Set(ByVal value As Date)
                Me.updateDateField = value
            End Set
        End Property

        Public Property SkinGarbelia() As Boolean
            Get
                Return Me.skinGarbeliaField
            End Get
            Set(ByVal value As Boolean)
                Me.skinGarbeliaField = value
            End Set
        End Property

        Public Property LocalPath() As String
            Get
                Return Me.localPathField
            End Get
            Set(ByVal value As String)
                Me.localPathField = value
            End Set
        End Property

        Public Property TagsID() As Integer()
            Get
                Return Me.tagsIDField
            End Get
            Set(ByVal value As Integer())
                Me.tagsIDField = value
            End Set
        End Property
    End Class
End Namespace
