' Holds the editor's current selection state: the selected elements, the zone name, the style
' state, the property being edited and, while a text editor is active, its formatting data and
' JSON source. Nearly all members are plain accessors; IsTextEdit and IsTextEditRange are derived
' from the TextEdit object, and IsSelected scans Elements. Dispose does not free any resources; it
' resets the fields so the instance reads as empty. After Dispose, Elements returns a new empty
' list, while ZoneName and PropertyName return Nothing rather than their starting values.
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.Utils.Drawing
Imports zenleTro.WebElement

Namespace Forms

#Region "SelectedInfos"

    ''' <summary>
    ''' Informations sur les élements et zones sélctionnés
    ''' </summary>
    Public NotInheritable Class SelectedInfos
        Implements IDisposable

#Region "Properties"

        ''' <summary>
        ''' Starts as an empty list; the setter or Dispose can set it to Nothing, and the Elements
        ''' getter then replaces it.
        ''' </summary>
        Private _Elements As New List(Of WebElement.Elements.ElementBase)
        ''' <summary>
        ''' Zone that applies when nothing else has been chosen.
        ''' </summary>
        Private _ZoneName As String = "Body"
        ''' <summary>
        ''' Holds the enum's zero value until it is set; Dispose sets it to Normal.
        ''' </summary>
        Private _StyleState As zenleTro.WebElement.StylesManager.StylesZone.EnuStyleState
        Private _PropertyName As String = String.Empty
        ''' <summary>
        ''' Kept separately from _TextEdit; this class does not keep the two in step.
        ''' </summary>
        Private _TextEditJson As String
        ''' <summary>
        ''' Nothing means that no text editor is active; both IsTextEdit and IsTextEditRange depend
        ''' on it.
        ''' </summary>
        Private _TextEdit As TextEditData
        Private _DisabledStyles As Boolean
        Private _Locked As Boolean

        ''' <summary>
        ''' Flag that this class stores but never reads; it defaults to False.
        ''' </summary>
        Friend Property DisabledStyles() As Boolean
            Get
                Return _DisabledStyles
            End Get
            Set(ByVal value As Boolean)
                _DisabledStyles = value
            End Set
        End Property

        Friend Property Locked() As Boolean
            Get
                Return _Locked
            End Get
            Set(ByVal value As Boolean)
                _Locked = value
            End Set
        End Property

        ''' <summary>
        ''' Snapshot of the text editor's selection: HTML, formatting flags, and font name, color
        ''' and size kept as text. AllText tells whether the whole text is selected rather than part
        ''' of it.
        ''' </summary>
        <Serializable>
        Friend Class TextEditData
            Public Property Html As String
            Public Property IsSuperScript As Boolean
            Public Property IsSubScript As Boolean
            Public Property IsStrikeThrough As Boolean
            Public Property IsBold As Boolean
            Public Property IsItalic As Boolean
            Public Property IsUnderline As Boolean
            Public Property FontName As String
            Public Property ForeColor As String
            Public Property FontSize As String
            Public Property AllText As Boolean
        End Class

        ''' <summary>
        ''' Edition de texte
        ''' </summary>
        Friend Property TextEdit() As TextEditData
            Get
                Return _TextEdit
            End Get
            Set(ByVal value As TextEditData)
                _TextEdit = value
            End Set
        End Property

        ''' <summary>
        ''' Liste d'éléments
        ''' </summary>
        Friend Property Elements() As List(Of WebElement.Elements.ElementBase)
            Get
                ' Lazy re-creation means callers always receive a list, even after Dispose or
                ' after the setter is given Nothing.
                If _Elements Is Nothing Then _Elements = New List(Of WebElement.Elements.ElementBase)
                Return _Elements
            End Get
            Set(ByVal value As List(Of WebElement.Elements.ElementBase))
                _Elements = value
            End Set
        End Property

        ''' <summary>
        ''' Identifictaion de l'élément sélectionné
        ''' </summary>
        Friend Function IsSelected(ByVal elementID As String) As Boolean
            If Elements Is Nothing Then Return False

            For Each el As WebElement.Elements.ElementBase In Elements
                ' Linear scan with case-sensitive String.Equals that stops at the first match;
                ' with IDs "a" and "b" selected, asking for "B" returns False.
                If el.ID.Equals(elementID) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Code Json correspondant au code source de l'edition de texte
        ''' </summary>
        Friend Property TextEditJson() As String
            Get
                Return _TextEditJson
            End Get
            Set(ByVal value As String)
                _TextEditJson = value
            End Set
        End Property

        ''' <summary>
        ''' Indique si un editeur de texte est actif
        ''' </summary>
        Friend ReadOnly Property IsTextEdit() As Boolean
            Get
                ' True whenever a TextEdit object is present, whatever the value of AllText.
                Return (_TextEdit IsNot Nothing)
            End Get
        End Property

        ''' <summary>
        ''' Indique si la selection est seulement du texte
        ''' </summary>
        Friend ReadOnly Property IsTextEditRange() As Boolean
            Get
                ' Example: with AllText True, IsTextEdit is True and this is False; with AllText
                ' False, both are True.
                Return (_TextEdit IsNot Nothing AndAlso _TextEdit.AllText = False)
            End Get
        End Property

        ''' <summary>
        ''' Nom de la propriété en cours
        ''' </summary>
        Friend Property PropertyName() As String
            Get
                Return _PropertyName
            End Get
            Set(ByVal value As String)
                _PropertyName = value
            End Set
        End Property

        ''' <summary>
        ''' Etat de style
        ''' </summary>
        Friend Property StyleState() As zenleTro.WebElement.StylesManager.StylesZone.EnuStyleState
            Get
                Return _StyleState
            End Get
            Set(ByVal value As zenleTro.WebElement.StylesManager.StylesZone.EnuStyleState)
                _StyleState = value
            End Set
        End Property

        ''' <summary>
        ''' Nom de la zone sélectionnée
        ''' </summary>
        Friend Property [ZoneName]() As String
            Get
                Return _ZoneName
            End Get
            Set(ByVal value As String)
                _ZoneName = value
            End Set
        End Property

#End Region

#Region "Methods"

        ''' <summary>
        ''' Effacement des informations
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            ' The field is cleared rather than the getter, so the next read of Elements builds a
            ' new empty list.
            _Elements = Nothing
            _TextEditJson = Nothing
            ' Set to Nothing rather than back to "Body", so callers that read ZoneName after
            ' Dispose must handle Nothing.
            _ZoneName = Nothing
            _StyleState = zenleTro.WebElement.StylesManager.StylesZone.EnuStyleState.Normal
            _TextEdit = Nothing
            _PropertyName = Nothing
        End Sub

#End Region

    End Class

#End Region

End Namespace
