' Holds the serializable settings objects for a form element: the layout of a radio button list,
' how the form is submitted, how a mail is sent from it, and what the user is shown after sending.
' Most reference-typed properties create an empty object the first time they are read and keep it,
' so callers can read and then mutate them without null checks, and later reads return that same
' instance. WERadioButtonListDisposition also compares by value across its three settings.
' WeSendMailConfig bundles a FormLinks, a WESendMailInfo and a WESendMailResponse given to its
' constructor, and its ToString returns a fixed resource text.
Imports System.ComponentModel
Imports WebElement.Elements.Form.Editors
Imports WebElement.Ressource.localizable
Imports zenleTro.WebElement.StylesManager.CssItems.CssEnum

Namespace Elements.Form
    ''' <summary>
    ''' Serializable lets the binary formatter store the three enum fields directly; any field added
    ''' here must be of a serializable type as well.
    ''' </summary>
    <Serializable()> _
    Public Class WERadioButtonListDisposition

        Private _Disposition As RadioButtonDisposition
        Private _LabelsPosition As TextPosition
        Private _Alignement As TextAlign

        ''' <summary>
        ''' These are the defaults for a new list: vertical layout, labels to the right of each
        ''' button and vertically centred, text aligned left.
        ''' </summary>
        Public Sub New()
            _Alignement = TextAlign.left
            _LabelsPosition = TextPosition.rightmiddle
            _Disposition = RadioButtonDisposition.Vertical
        End Sub

        ''' <summary>
        ''' Alignement is not assigned here, so it keeps the zero value of the TextAlign type; only
        ''' the parameterless constructor sets it explicitly to TextAlign.left.
        ''' </summary>
        Public Sub New(ByVal disposing As RadioButtonDisposition, ByVal labelsPos As TextPosition)
            Me._Disposition = disposing
            Me._LabelsPosition = labelsPos
        End Sub

        ''' <summary>
        ''' The name and description keys share the number 112, and the next two properties use 113
        ''' and 114, so each editable property has its own key pair plus the Appearance category.
        ''' </summary>
        <LocalizableNameAtt("_N112"), LocalizableDescAtt("_D112"), LocalizableCatAtt(LocalizableCatAtt.EnumWECategory.Appearance)> _
        Public Property Disposition() As RadioButtonDisposition
            Get
                Return Me._Disposition
            End Get
            Set(ByVal value As RadioButtonDisposition)
                Me._Disposition = value
            End Set
        End Property

        <LocalizableNameAtt("_N113"), LocalizableDescAtt("_D113"), LocalizableCatAtt(LocalizableCatAtt.EnumWECategory.Appearance)> _
        Public Property LabelsPosition() As TextPosition
            Get
                Return Me._LabelsPosition
            End Get
            Set(ByVal value As TextPosition)
                Me._LabelsPosition = value
            End Set
        End Property

        ''' <summary>
        ''' The TypeConverter attribute from System.ComponentModel makes editors that honour it
        ''' convert the TextAlign value to and from text through the named converter class.
        ''' </summary>
        <TypeConverter(GetType(zenleTro.WebElement.StylesManager.CssItems.Converter.TConvCssEnumTextAlign)), LocalizableNameAtt("_N114"), LocalizableDescAtt("_D114"), LocalizableCatAtt(LocalizableCatAtt.EnumWECategory.Appearance)> _
        Public Property Alignement() As TextAlign
            Get
                Return _Alignement
            End Get
            Set(ByVal value As TextAlign)
                _Alignement = value
            End Set
        End Property

        ''' <summary>
        ''' Equality is by value over Alignement, Disposition and LabelsPosition; two instances
        ''' built with the parameterless constructor are equal, and changing Disposition on one to
        ''' Horizontal makes them unequal.
        ''' </summary>
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Try
                ' For an object of another type DirectCast throws an InvalidCastException; for
                ' Nothing it succeeds, and the first property read then throws a
                ' NullReferenceException; both are caught below and give False.
                Dim o As WERadioButtonListDisposition = DirectCast(obj, WERadioButtonListDisposition)

                If o.Alignement <> Me.Alignement Then Return False
                If o.Disposition <> Me.Disposition Then Return False
                If o.LabelsPosition <> Me.LabelsPosition Then Return False
            Catch ex As Exception
                Return False
            End Try
            ' Reached only when all three comparisons matched; a subclass instance with the same
            ' three values also counts as equal.
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Settings that map onto the attributes of an HTML form element; since each enum field starts
    ''' at zero, a new instance submits by post with text_plain encoding into the same frame, with
    ''' no validator.
    ''' </summary>
    <Serializable()> _
    Public Class WESendFormConfig

        #Region "Attributes"

            ''' <summary>
            ''' The Link and FormLinks fields start as Nothing and are filled in lazily by their
            ''' property getters.
            ''' </summary>
            Private _Action As zenleTro.WebElement.LinksManager.Link
            Private _Method As EnuMethod
            Private _FormName As String
            Private _Enctype As EnuEnctype
            Private _Target As EnuTarget
            Private _FormLinks As zenleTro.WebElement.DataType.FormLinks
            Private _Validator As Boolean

        #End Region

        #Region "Property Action"

            Public Property Action() As zenleTro.WebElement.LinksManager.Link
                Get
                    ' The getter creates the empty Link on first read and stores it, so Action
                    ' never returns Nothing, even after Nothing was assigned through the setter.
                    If _Action Is Nothing Then
                        _Action = New zenleTro.WebElement.LinksManager.Link
                    End If
                    Return _Action
                End Get

                Set(ByVal value As zenleTro.WebElement.LinksManager.Link)
                    ' Assigning Nothing is allowed; the next read replaces it with a new empty
                    ' Link, so previous settings are not kept.
                    Me._Action = value
                End Set
            End Property

            ''' <summary>
            ''' FormName has no default and stays Nothing until it is set.
            ''' </summary>
            Public Property FormName() As String
                Get
                    Return Me._FormName
                End Get
                Set(ByVal value As String)
                    Me._FormName = value
                End Set
            End Property

            Public Property Method() As EnuMethod
                Get
                    Return Me._Method
                End Get
                Set(ByVal value As EnuMethod)
                    Me._Method = value
                End Set
            End Property

            Public Property Enctype() As EnuEnctype
                Get
                    Return Me._Enctype
                End Get
                Set(ByVal value As EnuEnctype)
                    Me._Enctype = value
                End Set
            End Property

            Public Property Target() As EnuTarget
                Get
                    Return Me._Target
                End Get
                Set(ByVal value As EnuTarget)
                    Me._Target = value
                End Set
            End Property

            Public Property FormLinks() As zenleTro.WebElement.DataType.FormLinks
                Get
                    ' Same lazy pattern as Action: a fresh FormLinks is stored on first read, so
                    ' callers may add to the returned object directly.
                    If _FormLinks Is Nothing Then
                        _FormLinks = New zenleTro.WebElement.DataType.FormLinks
                    End If
                    Return _FormLinks
                End Get
                Set(ByVal value As zenleTro.WebElement.DataType.FormLinks)
                    Me._FormLinks = value
                End Set
            End Property

            ''' <summary>
            ''' Plain flag with no side effects here; it is False until set.
            ''' </summary>
            Public Property Validator() As Boolean
                Get
                    Return Me._Validator
                End Get
                Set(ByVal value As Boolean)
                    Me._Validator = value
                End Set
            End Property

        #End Region

        #Region "Enumerations"

            ''' <summary>
            ''' Stored as Short with explicit values; MPost is 0, which makes post the default
            ''' method.
            ''' </summary>
            Enum EnuMethod As Short
                MPost = 0
                MGet = 1
            End Enum

            ''' <summary>
            ''' The member names stand for the MIME types text/plain, multipart/form-data and
            ''' application/x-www-form-urlencoded, with underscores in place of the slash and
            ''' hyphens.
            ''' </summary>
            Enum EnuEnctype As Short
                text_plain = 0
                multipart_form_data = 1
                application_x_www_form_urlencoded = 2
            End Enum

            ''' <summary>
            ''' The members correspond to the HTML target keywords _self, _blank, _parent and _top;
            ''' TSelf is the zero default.
            ''' </summary>
            Enum EnuTarget As Short
                TSelf = 0
                TBlank = 1
                TParent = 2
                TTop = 3
            End Enum

        #End Region
    End Class

    ''' <summary>
    ''' Addresses, subject and receipt options for sending a mail from the form; the three address
    ''' fields, the receipt texts and the signature link are created lazily, while the plain string
    ''' fields remain Nothing until set.
    ''' </summary>
    <Serializable()> _
    Public Class WESendMailInfo

        #Region "Attributes"

            Private _adminEmail As zenleTro.WebElement.DataType.LocalizableString
            Private _copycacheEmail As zenleTro.WebElement.DataType.LocalizableString
            Private _copyEmail As zenleTro.WebElement.DataType.LocalizableString
            Private _returnEmail As String
            Private _returnEmailID As String
            Private _Subject As String
            Private _SendReceipt As Boolean
            Private _receiptHeader As zenleTro.WebElement.DataType.LocalizableString
            Private _receiptBody As zenleTro.WebElement.DataType.LocalizableString
            Private _SendReceiptSignature As Boolean
            Private _receiptSignature As zenleTro.WebElement.LinksManager.Link
            Private _userEmailID As String

        #End Region

        #Region "Enum"

            ''' <summary>
            ''' Authentication choices for an SMTP connection, stored as Short, with none as the
            ''' zero value.
            ''' </summary>
            Enum EnuIdentifiationMethod As Short
                none = 0
                password = 1
                secuPassword = 2
                kerberosGssapi = 3
                ntlm = 4
            End Enum

            ''' <summary>
            ''' Transport security choices for SMTP: none, STARTTLS, or a direct SSL/TLS connection,
            ''' with none as the zero value.
            ''' </summary>
            Enum EnuStmpSecurite As Short
                none = 0
                starttls = 1
                sslTls = 2
            End Enum

        #End Region

        #Region "Properties"

            Public Property AdminEmail() As zenleTro.WebElement.DataType.LocalizableString
                Get
                    ' A new empty LocalizableString is created and stored on first read, so
                    ' AdminEmail never returns Nothing.
                    If _adminEmail Is Nothing Then
                        _adminEmail = New zenleTro.WebElement.DataType.LocalizableString
                    End If
                    Return _adminEmail
                End Get
                Set(ByVal value As zenleTro.WebElement.DataType.LocalizableString)
                    Me._adminEmail = value
                End Set
            End Property

            Public Property CopycacheEmail() As zenleTro.WebElement.DataType.LocalizableString
                Get
                    ' Same lazy creation as AdminEmail; the stored instance is shared by every
                    ' later read.
                    If _copycacheEmail Is Nothing Then
                        _copycacheEmail = New zenleTro.WebElement.DataType.LocalizableString
                    End If
                    Return _copycacheEmail
                End Get
                Set(ByVal value As zenleTro.WebElement.DataType.LocalizableString)
                    Me._copycacheEmail = value
                End Set
            End Property

            Public Property CopyEmail() As zenleTro.WebElement.DataType.LocalizableString
                Get
                    If _copyEmail Is Nothing Then
                        _copyEmail = New zenleTro.WebElement.DataType.LocalizableString
                    End If
                    Return _copyEmail
                End Get
                Set(ByVal value As zenleTro.WebElement.DataType.LocalizableString)
                    Me._copyEmail = value
                End Set
            End Property

            ''' <summary>
            ''' Unlike the address properties, ReturnEmail is a plain string with no lazy default
            ''' and may return Nothing.
            ''' </summary>
            Public Property ReturnEmail() As String
                Get
                    Return Me._returnEmail
                End Get
                Set(ByVal value As String)
                    Me._returnEmail = value
                End Set
            End Property

            Public Property ReturnEmailID() As String
                Get
                    Return Me._returnEmailID
                End Get
                Set(ByVal value As String)
                    Me._returnEmailID = value
                End Set
            End Property

            Public Property Subject() As String
                Get
                    Return Me._Subject
                End Get

                Set(ByVal value As String)
                    Me._Subject = value
                End Set
            End Property

            ''' <summary>
            ''' False by default; the receipt header, body and signature are stored independently of
            ''' this flag.
            ''' </summary>
            Public Property SendReceipt() As Boolean
                Get
                    Return Me._SendReceipt
                End Get
                Set(ByVal value As Boolean)
                    Me._SendReceipt = value
                End Set
            End Property

            Public Property ReceiptHeader() As zenleTro.WebElement.DataType.LocalizableString
                Get
                    ' Created empty on first read so the header text can be edited in place
                    ' through the returned object.
                    If _receiptHeader Is Nothing Then
                        _receiptHeader = New zenleTro.WebElement.DataType.LocalizableString
                    End If
                    Return _receiptHeader
                End Get
                Set(ByVal value As zenleTro.WebElement.DataType.LocalizableString)
                    Me._receiptHeader = value
                End Set
            End Property

            Public Property ReceiptBody() As zenleTro.WebElement.DataType.LocalizableString
                Get
                    If _receiptBody Is Nothing Then
                        _receiptBody = New zenleTro.WebElement.DataType.LocalizableString
                    End If
                    Return _receiptBody
                End Get
                Set(ByVal value As zenleTro.WebElement.DataType.LocalizableString)
                    Me._receiptBody = value
                End Set
            End Property

            ''' <summary>
            ''' Separate flag from SendReceipt; both start False.
            ''' </summary>
            Public Property SendReceiptSignature() As Boolean
                Get
                    Return Me._SendReceiptSignature
                End Get
                Set(ByVal value As Boolean)
                    Me._SendReceiptSignature = value
                End Set
            End Property

            Public Property ReceiptSignature() As zenleTro.WebElement.LinksManager.Link
                Get
                    ' Lazily creates an empty Link, so ReceiptSignature never returns Nothing.
                    If _receiptSignature Is Nothing Then
                        _receiptSignature = New zenleTro.WebElement.LinksManager.Link
                    End If
                    Return _receiptSignature
                End Get

                Set(ByVal value As zenleTro.WebElement.LinksManager.Link)
                    Me._receiptSignature = value
                End Set
            End Property

            Public Property UserEmailID() As String
                Get
                    Return Me._userEmailID
                End Get
                Set(ByVal value As String)
                    Me._userEmailID = value
                End Set
            End Property
        #End Region

    End Class

    ''' <summary>
    ''' Contient les reponse proposé a l'utilisateur une fois le courriel envoyé
    ''' </summary>
    <Serializable()> _
    Public Class WESendMailResponse
        ''' <summary>
        ''' The two Boolean fields choose between a popup and a page redirect; the messages and
        ''' links supply the content for each choice.
        ''' </summary>
        Private _popupConfirm As Boolean
        Private _popupImageLink As zenleTro.WebElement.LinksManager.Link
        Private _OkpopupMessage As zenleTro.WebElement.DataType.LocalizableString
        Private _NoPopupMessage As zenleTro.WebElement.DataType.LocalizableString
        Private _pageReturn As Boolean
        Private _okPageLink As zenleTro.WebElement.LinksManager.Link
        Private _NoPageLink As zenleTro.WebElement.LinksManager.Link

        ''' <summary>
        ''' Only PopupConfirm is set to True; PageReturn and all the other fields keep their default
        ''' values.
        ''' </summary>
        Public Sub New()
            Me.PopupConfirm = True
        End Sub

        Public Property PopupConfirm() As Boolean
            Get
                Return Me._popupConfirm
            End Get

            Set(ByVal value As Boolean)
                Me._popupConfirm = value
            End Set
        End Property

        ''' <summary>
        ''' PopupImageLink has no lazy default, unlike the other links in this class, so it returns
        ''' Nothing until assigned and callers must check for it.
        ''' </summary>
        Public Property PopupImageLink() As zenleTro.WebElement.LinksManager.Link
            Get
                Return Me._popupImageLink
            End Get
            Set(ByVal value As zenleTro.WebElement.LinksManager.Link)
                Me._popupImageLink = value
            End Set
        End Property

        Public Property OkpopupMessage() As zenleTro.WebElement.DataType.LocalizableString
            Get
                If _OkpopupMessage Is Nothing Then
                    ' The default message is read from resource key _0011 on first access and
                    ' stored, so edits made to the returned object persist.
                    _OkpopupMessage = New zenleTro.WebElement.DataType.LocalizableString(My.Resources.text.LocalizablePropertyDefaultValue._0011)
                End If
                Return _OkpopupMessage
            End Get
            Set(ByVal value As zenleTro.WebElement.DataType.LocalizableString)
                Me._OkpopupMessage = value
            End Set
        End Property

        Public Property NoPopupMessage() As zenleTro.WebElement.DataType.LocalizableString
            Get
                If _NoPopupMessage Is Nothing Then
                    ' Same lazy default as OkpopupMessage, taken from resource key _0012.
                    _NoPopupMessage = New zenleTro.WebElement.DataType.LocalizableString(My.Resources.text.LocalizablePropertyDefaultValue._0012)
                End If
                Return _NoPopupMessage
            End Get
            Set(ByVal value As zenleTro.WebElement.DataType.LocalizableString)
                Me._NoPopupMessage = value
            End Set
        End Property

        Public Property PageReturn() As Boolean
            Get
                Return Me._pageReturn
            End Get

            Set(ByVal value As Boolean)
                Me._pageReturn = value
            End Set
        End Property

        Public Property OkPageLink() As zenleTro.WebElement.LinksManager.Link
            Get
                ' Created empty on first read and stored, so OkPageLink never returns Nothing.
                If _okPageLink Is Nothing Then
                    _okPageLink = New zenleTro.WebElement.LinksManager.Link
                End If
                Return _okPageLink
            End Get
            Set(ByVal value As zenleTro.WebElement.LinksManager.Link)
                Me._okPageLink = value
            End Set
        End Property

        Public Property NoPageLink() As zenleTro.WebElement.LinksManager.Link
            Get
                ' Same lazy creation as OkPageLink for the other page link.
                If _NoPageLink Is Nothing Then
                    _NoPageLink = New zenleTro.WebElement.LinksManager.Link
                End If
                Return _NoPageLink
            End Get
            Set(ByVal value As zenleTro.WebElement.LinksManager.Link)
                Me._NoPageLink = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Groups the three mail-related settings objects; the auto-properties have no lazy defaults,
    ''' so any argument passed as Nothing stays Nothing.
    ''' </summary>
    Public Class WeSendMailConfig

        Public Property FormLinks As zenleTro.WebElement.DataType.FormLinks
        Public Property SendMailInfo As WESendMailInfo
        Public Property SendMailResponse As WESendMailResponse

        ''' <summary>
        ''' Only references are stored, so changes made through these properties also reach the
        ''' objects the caller passed in.
        ''' </summary>
        Sub New(ByVal formLinks As zenleTro.WebElement.DataType.FormLinks, ByVal weSendMailInfo As WESendMailInfo, ByVal weSendMailResponse As WESendMailResponse)
            Me.FormLinks = formLinks
            Me.SendMailInfo = weSendMailInfo
            Me.SendMailResponse = weSendMailResponse
        End Sub

        ''' <summary>
        ''' Every instance returns the same resource text whatever its contents, so a list of these
        ''' configurations shows one fixed label per item.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return My.Resources.text.LocalizableOpen._0030
        End Function

    End Class
End Namespace
