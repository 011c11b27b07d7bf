' Holds how a link should open: a target name and, for popups, the window size, position and seven
' browser-chrome flags. GetJsTarget turns these values into a JavaScript call to
' WEEdSiteCommon.OpenPopup, and BoolToHtml converts each flag to yes or no along the way.
' CompareTo works as an equality check: it returns -1 on the first field that differs and 0 when
' all of them match, so callers can tell whether a link's target settings changed. Dispose resets
' the fields to their defaults, and the class holds nothing else.
Imports ZenleTro.tools

Namespace WebElement.DataType
    ''' <summary>Contient les données d'une target</summary>
    <Serializable()> Public Class LinkTarget
        Implements IDisposable
        Implements IComparable
#Region "Fields"

        ''' <summary>
        ''' Defaults to "_top". In this class Target is read only by CompareTo, and GetJsTarget
        ''' never writes it into the script.
        ''' </summary>
        Private _Target As String = "_top"
        ''' <summary>
        ''' Popup geometry, listed in the order GetJsTarget emits it: width, height, top, left. Each
        ''' starts at 0 and is appended as a plain integer.
        ''' </summary>
        Private _PopupWidth As Integer
        Private _PopupHeight As Integer
        Private _PopupTop As Integer
        Private _PopupLeft As Integer
        ''' <summary>
        ''' Window-feature flags, all False by default. GetJsTarget writes each one as yes or no,
        ''' and CompareTo requires all seven to match.
        ''' </summary>
        Private _PopupToolbar As Boolean
        Private _PopupLocation As Boolean
        Private _PopupDirectories As Boolean
        Private _PopupStatus As Boolean
        Private _PopupMenubar As Boolean
        Private _PopupScrollbars As Boolean
        Private _PopupResizable As Boolean
#End Region
#Region "Properties"
        ''' <summary>
        ''' The properties are Friend, so code outside this assembly cannot read or change them.
        ''' Each one passes straight through to its field with no validation.
        ''' </summary>
        Friend Property Target() As String
            Get
                Return _Target
            End Get
            Set(ByVal Value As String)
                _Target = Value
            End Set
        End Property
        Friend Property PopupWidth() As Integer
            Get
                Return _PopupWidth
            End Get
            Set(ByVal Value As Integer)
                _PopupWidth = Value
            End Set
        End Property
        Friend Property PopupHeight() As Integer
            Get
                Return _PopupHeight
            End Get
            Set(ByVal Value As Integer)
                _PopupHeight = Value
            End Set
        End Property
        Friend Property PopupTop() As Integer
            Get
                Return _PopupTop
            End Get
            Set(ByVal Value As Integer)
                _PopupTop = Value
            End Set
        End Property
        Friend Property PopupLeft() As Integer
            Get
                Return _PopupLeft
            End Get
            Set(ByVal Value As Integer)
                _PopupLeft = Value
            End Set
        End Property
        Friend Property PopupToolbar() As Boolean
            Get
                Return _PopupToolbar
            End Get
            Set(ByVal Value As Boolean)
                _PopupToolbar = Value
            End Set
        End Property
        Friend Property PopupLocation() As Boolean
            Get
                Return _PopupLocation
            End Get
            Set(ByVal Value As Boolean)
                _PopupLocation = Value
            End Set
        End Property
        Friend Property PopupDirectories() As Boolean
            Get
                Return _PopupDirectories
            End Get
            Set(ByVal Value As Boolean)
                _PopupDirectories = Value
            End Set
        End Property
        Friend Property PopupStatus() As Boolean
            Get
                Return _PopupStatus
            End Get
            Set(ByVal Value As Boolean)
                _PopupStatus = Value
            End Set
        End Property
        Friend Property PopupMenubar() As Boolean
            Get
                Return _PopupMenubar
            End Get
            Set(ByVal Value As Boolean)
                _PopupMenubar = Value
            End Set
        End Property
        Friend Property PopupScrollbars() As Boolean
            Get
                Return _PopupScrollbars
            End Get
            Set(ByVal Value As Boolean)
                _PopupScrollbars = Value
            End Set
        End Property
        Friend Property PopupResizable() As Boolean
            Get
                Return _PopupResizable
            End Get
            Set(ByVal Value As Boolean)
                _PopupResizable = Value
            End Set
        End Property
#End Region
#Region "Methods"
        ''' <summary>
        ''' Libère les ressources de la classe LinkTarget
        ''' </summary>
        Public Sub Dispose() Implements System.IDisposable.Dispose
            ' Assigning Nothing resets each field to its type default: the string becomes Nothing,
            ' the integers 0 and the flags False. The object stays usable afterwards, but Target
            ' is no longer "_top".
            _Target = Nothing
            _PopupWidth = Nothing
            _PopupHeight = Nothing
            _PopupTop = Nothing
            _PopupLeft = Nothing
            _PopupToolbar = Nothing
            _PopupLocation = Nothing
            _PopupDirectories = Nothing
            _PopupStatus = Nothing
            _PopupMenubar = Nothing
            _PopupScrollbars = Nothing
            _PopupResizable = Nothing
        End Sub
        ''' <summary>
        ''' Vérifier si la définition de se lien a été modifiée ou non.
        ''' </summary>
        Friend Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
            ' Any object that is not a LinkTarget, including Nothing, counts as different. The
            ' method never returns 1, so it only tells equal from not equal and gives no ordering.
            If Not TypeOf obj Is LinkTarget Then
                Return -1
            End If
            Dim LinkTarget As LinkTarget = CType(obj, LinkTarget)
            ' The flags are checked first, then height, width, top and left, and finally the
            ' target string. The first mismatch returns -1.
            If Me._PopupToolbar <> LinkTarget.PopupToolbar Then
                Return -1
            End If
            If Me._PopupLocation <> LinkTarget.PopupLocation Then
                Return -1
            End If
            If Me._PopupDirectories <> LinkTarget.PopupDirectories Then
                Return -1
            End If
            If Me._PopupStatus <> LinkTarget.PopupStatus Then
                Return -1
            End If
            If Me._PopupMenubar <> LinkTarget.PopupMenubar Then
                Return -1
            End If
            If Me._PopupScrollbars <> LinkTarget.PopupScrollbars Then
                Return -1
            End If
            If Me._PopupResizable <> LinkTarget.PopupResizable Then
                Return -1
            End If
            If Me._PopupHeight <> LinkTarget.PopupHeight Then
                Return -1
            End If
            If Me._PopupWidth <> LinkTarget.PopupWidth Then
                Return -1
            End If
            If Me._PopupTop <> LinkTarget.PopupTop Then
                Return -1
            End If
            If Me._PopupLeft <> LinkTarget.PopupLeft Then
                Return -1
            End If
            ' String.Compare treats two Nothing values as equal and compares case-sensitively
            ' under the current culture. If every check passes, control reaches End Function and
            ' the function returns Integer's default of 0.
            If Not String.Compare(Me._Target, LinkTarget.Target) = 0 Then
                Return -1
            End If
        End Function
        ''' <summary>
        ''' Convert un valeur boolean en YES OU OFF 
        ''' </summary>
        Private Function BoolToHtml(ByVal Value As Boolean) As String
            ' Produces the lowercase yes/no tokens used in the feature string built by
            ' GetJsTarget.
            If Value Then Return "yes"
            Return "no"
        End Function
        ''' <summary>
        ''' Retourne la fonction java script pour faire un open popup.
        ''' </summary>
        ''' <param name="LinkPath">le lien a charger dans la popup.</param>
        Friend Function GetJsTarget(ByVal LinkPath As String, Optional ByVal Param As String = "") As String

            ' Example: LinkPath "a.htm", Param "?x=1", size 400 by 300 at top 10 and left 20, with
            ' only scrollbars set, gives
            ' WEEdSiteCommon.OpenPopup('a.htm?x=1','',400,300,10,20,'toolbar=no,location=no,directories=no,menubar=no,status=no,scrollbars=yes,resizable=no').
            Dim StrBuild As New System.Text.StringBuilder
            StrBuild.Append("WEEdSiteCommon.OpenPopup(")
            ' An empty or Nothing LinkPath makes the script pass the clicked element's own href,
            ' and Param is dropped in that case.
            If String.IsNullOrEmpty(LinkPath) Then
                StrBuild.Append("this.href,")
            Else
                ' Param is appended only on this branch, directly after the path, with no
                ' separator added.
                LinkPath += Param
                StrBuild.Append("'")
                StrBuild.Append(LinkPath)
                StrBuild.Append("',")
            End If
            ' The second argument is always an empty string literal.
            StrBuild.Append("'',")
            StrBuild.Append(Me.PopupWidth)
            StrBuild.Append(",")
            StrBuild.Append(Me.PopupHeight)
            StrBuild.Append(",")
            StrBuild.Append(Me.PopupTop)
            StrBuild.Append(",")
            StrBuild.Append(Me.PopupLeft)
            ' Opens the single-quoted, comma-separated feature list, which the final "')" append
            ' closes along with the call.
            StrBuild.Append(",'")
            StrBuild.Append("toolbar=")
            StrBuild.Append(BoolToHtml(Me.PopupToolbar))
            StrBuild.Append(",")
            StrBuild.Append("location=")
            StrBuild.Append(BoolToHtml(Me.PopupLocation))
            StrBuild.Append(",")
            StrBuild.Append("directories=")
            StrBuild.Append(BoolToHtml(Me.PopupDirectories))
            StrBuild.Append(",")
            StrBuild.Append("menubar=")
            StrBuild.Append(BoolToHtml(Me.PopupMenubar))
            StrBuild.Append(",")
            StrBuild.Append("status=")
            StrBuild.Append(BoolToHtml(Me.PopupStatus))
            StrBuild.Append(",")
            StrBuild.Append("scrollbars=")

            StrBuild.Append(BoolToHtml(Me.PopupScrollbars))
            StrBuild.Append(",")
            StrBuild.Append("resizable=")
            StrBuild.Append(BoolToHtml(Me.PopupResizable))
            StrBuild.Append("')")
            Return StrBuild.ToString
        End Function
#End Region
    End Class

End Namespace
