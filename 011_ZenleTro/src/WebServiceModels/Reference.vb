' Defines the data types a SOAP client uses for model records. ModelDetails is a plain
' XML-serializable holder for one record's fields. Five AsyncCompletedEventArgs subclasses each
' carry the outcome of one asynchronous call. Each one keeps the results array passed to its
' Friend constructor, along with the error, cancellation flag and user state. Its Result property
' rethrows any failure before casting element 0 to the expected type: four yield a ModelDetails
' and getLastIDModelCompletedEventArgs yields an Integer. Option Strict Off permits implicit
' narrowing conversions and late binding throughout the file.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WebServiceModels
    
    ''' <summary>
    ''' XmlSerializer maps this class through its public read/write properties and the implicit
    ''' parameterless constructor. The XmlType namespace must match the namespace the service writes
    ''' on its elements, otherwise the incoming values will not bind during deserialization.
    ''' SerializableAttribute also lets the runtime serialize the private backing fields directly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://webserv.zenletro.com/")>  _
    Public Class ModelDetails
        
        ''' <summary>
        ''' When an element is missing from the message, its backing field keeps its default:
        ''' IDModel stays 0 and each string field stays Nothing.
        ''' </summary>
        Private iDModelField As Integer
        
        Private titleField As String
        
        Private authorField As String
        
        Private descriptionField As String
        
        Private thumbnailPathField As String
        
        Private pathField As String
        
        Private versionField As String
        
        Private detailImagePathField As String
        
        Private uRLField As String
        
        '''<remarks/>
        Public Property IDModel() As Integer
            Get
                Return Me.iDModelField
            End Get
            Set
                ' The value is stored without validation, so 0 or a negative ID is kept and
                ' serialized back unchanged.
                Me.iDModelField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Author() As String
            Get
                Return Me.authorField
            End Get
            Set
                Me.authorField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ThumbnailPath() As String
            Get
                Return Me.thumbnailPathField
            End Get
            Set
                Me.thumbnailPathField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Path() As String
            Get
                Return Me.pathField
            End Get
            Set
                Me.pathField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Version() As String
            Get
                Return Me.versionField
            End Get
            Set
                Me.versionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DetailImagePath() As String
            Get
                Return Me.detailImagePathField
            End Get
            Set
                Me.detailImagePathField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property URL() As String
            Get
                Return Me.uRLField
            End Get
            Set
                Me.uRLField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDefaultModelCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the call's raw return values; Result reads only element 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The constructor is Friend, so only code in this assembly can create these. The base
        ''' constructor stores the exception, cancellation flag and user state that Result checks.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Assigning the array keeps a reference to the caller's array rather than a copy.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ModelDetails
            Get
                ' Throws TargetInvocationException wrapping Error when the call failed, or
                ' InvalidOperationException when it was cancelled, so a failed call never reaches
                ' the cast.
                Me.RaiseExceptionIfNecessary
                ' CType returns Nothing when element 0 is Nothing and throws InvalidCastException
                ' for any other non-ModelDetails value. A Nothing or empty array fails on the
                ' index before any cast happens.
                Return CType(Me.results(0),ModelDetails)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetModelCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same layout as the other completion arguments: only element 0 of this array is ever
        ''' read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ModelDetails
            Get
                ' Must run before the cast so that a cancelled or failed call surfaces as an
                ' exception, not a misleading Nothing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ModelDetails)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getModelDetails2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ModelDetails
            Get
                ' The same rethrow-then-cast order as in GetModelCompletedEventArgs applies here.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ModelDetails)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getModelDetailsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ModelDetails
            Get
                ' Reading Result on a failed call throws here, so callers should check Error or
                ' Cancelled first if they want to avoid the exception.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ModelDetails)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getLastIDModelCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' For this call, element 0 is expected to be a boxed Integer.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' CType converts a Nothing element to 0, so a missing value reads the same as an
                ' ID of 0. For example, results = {Nothing} gives Result = 0, and results = {42}
                ' gives 42. A non-numeric string in element 0 throws InvalidCastException.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
End Namespace
