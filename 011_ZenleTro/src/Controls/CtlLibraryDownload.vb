' Hosts an embedded web page listing downloadable models and links it with the VB code in both
' directions. Script on the page calls FromJsNextPage on the scripting object, which raises
' NextPage through the owning control. The VB side queries the page by evaluating
' GetSelectedData() and turns the returned text into a ModelItem. LoadLibrary must have navigated
' and the document must have finished loading before GetSelectedModel can read a selection, since
' ExecJs yields Nothing otherwise.
Imports System.IO, System.Net, DevExpress.XtraEditors
Imports ZenleTro.Tools.Enu

Namespace Controls
Friend NotInheritable Class CtlLibraryDownload

    Public Event NextPage()
    ''' <summary>
    ''' Holds a reference back to this control and is handed to the browser in the constructor, so
    ''' page script reaches RaiseNextPage through it.
    ''' </summary>
    Private _FromJS As New CtlLibraryDownloadFromJs(Me)

    Public Sub New()
        InitializeComponent()

        'Initialise un obervateur : pour que le javascript puisse practiquer de function vb dans le controle
        Me.WebBrowserEx.ObjectForScripting = _FromJS
    End Sub

    ''' <summary>
    ''' Friend so that the scripting bridge, a separate class, can raise this control's event.
    ''' </summary>
    Friend Sub RaiseNextPage()
        RaiseEvent NextPage()
    End Sub

    ''' <summary>
    ''' Runs the given script through eval. It returns Nothing while the document is still loading
    ''' or when the call throws, and callers treat that as the page giving no answer.
    ''' </summary>
    Private Function ExecJs(ByVal Js As String) As Object
        Try
            If Me.WebBrowserEx.ReadyState <> WebBrowserReadyState.Complete Then Return Nothing
            Return Me.WebBrowserEx.Document.InvokeScript("eval", New Object() {Js})
        Catch ex As Exception

            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Holder for one model's fields, filled by JSON deserialization of the page's selection data;
    ''' every value is kept as a string, dates and version included.
    ''' </summary>
    Friend NotInheritable Class ModelItem

        Public Sub New()

        End Sub
        Public Sub New(ByVal IDModel As String)
            _IDModel = IDModel
        End Sub
        Private _IDModel, _Image1Src, _Image2Src, _FileSrc, _Title, _Description, _Author, _CreateDate, _UpdateDate, _Version As String

        Public Property Author() As String
            Get
                Return _Author
            End Get
            Set(ByVal value As String)
                _Author = value
            End Set
        End Property


        Public Property CreateDate() As String
            Get
                Return _CreateDate
            End Get
            Set(ByVal value As String)
                _CreateDate = value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return _Description
            End Get
            Set(ByVal value As String)
                _Description = value
            End Set
        End Property


        Public Property FileSrc() As String
            Get
                Return _FileSrc
            End Get
            Set(ByVal value As String)
                _FileSrc = value
            End Set
        End Property

        ''' <summary>
        ''' There is no setter, so in this class only the constructor assigns the identifier.
        ''' </summary>
        Public ReadOnly Property IDModel() As String
            Get
                Return _IDModel
            End Get
        End Property

        Public Property Image1Src() As String
            Get
                Return _Image1Src
            End Get
            Set(ByVal value As String)
                _Image1Src = value
            End Set
        End Property

        Public Property Image2Src() As String
            Get
                Return _Image2Src
            End Get
            Set(ByVal value As String)
                _Image2Src = value
            End Set
        End Property


        Public Property Title() As String
            Get
                Return _Title
            End Get
            Set(ByVal value As String)
                _Title = value
            End Set
        End Property


        Public Property UpdateDate() As String
            Get
                Return _UpdateDate
            End Get
            Set(ByVal value As String)
                _UpdateDate = value
            End Set
        End Property

        Public Property Version() As String
            Get
                Return _Version
            End Get
            Set(ByVal value As String)
                _Version = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Three outcomes. Empty text means nothing is selected: an info message is shown and Nothing
    ''' is returned. "Default" or no answer from the page yields the built-in default model, with a
    ''' critical message only when there was no answer. Anything else is parsed as JSON and rejected
    ''' if its version fails the check.
    ''' </summary>
    Friend Function GetSelectedModel() As ModelItem
        Dim ReturnString As String
        ReturnString = ExecJs("GetSelectedData()")

        If String.Equals(ReturnString, "") Then
            Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0145, Modules.ModMsgBox.MsgBoxType.Info, "")
            Return Nothing
        ElseIf String.Equals(ReturnString, "Default") Or ReturnString Is Nothing Then
            If ReturnString Is Nothing Then
                Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0146, Modules.ModMsgBox.MsgBoxType.Critique, "")
            End If
            ' The integer 0 becomes the string "0" for IDModel; FileSrc "Default" marks the
            ' built-in model for callers.
            Dim AReturn As New ModelItem(0)
            AReturn.FileSrc = "Default"
            AReturn.Title = My.Resources.Text.Control._0183
            Return AReturn
        Else
            Dim AReturn As ModelItem = CType(WebElement.Utils.JsonDeSerializer(ReturnString, GetType(ModelItem)), ModelItem)
            ' An incompatible version returns Nothing, just as the no-selection case does.
            If Not VersionChecking.ModelVersionChecking(AReturn.Version) Then Return Nothing
            Return AReturn
        End If
    End Function

    Friend Sub LoadLibrary()
        Dim LibraryUrl As String
        LibraryUrl = "https://library.example/Logiciel/OpenProject/List.aspx"
        ' Loads the library list into the browser; GetSelectedModel can only read a selection once
        ' this page has finished loading.
        Me.WebBrowserEx.NavigateWithErrorPage(My.Resources.Text.Other._0023, LibraryUrl)
    End Sub

End Class

''' <summary>
''' ComVisible lets the WebBrowser expose this object to page script through ObjectForScripting, so
''' each public method here can be called from JavaScript.
''' </summary>
<System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
<System.Runtime.InteropServices.ComVisible(True)> _
Public NotInheritable Class CtlLibraryDownloadFromJs
    Private _CtlLibraryDownload As CtlLibraryDownload
    Friend Sub New(ByVal CtlLibraryDownload As CtlLibraryDownload)
        _CtlLibraryDownload = CtlLibraryDownload
    End Sub

    ''' <summary>
    ''' Called from page script; it only forwards to the owning control, which raises NextPage.
    ''' </summary>
    Public Sub FromJsNextPage()

        Me._CtlLibraryDownload.RaiseNextPage()
    End Sub

End Class

End Namespace
