Namespace WebElement.DataType
    ''' <summary> Défini une chaine de caratère localisable. </summary>
    <Serializable()> Public Class LocalizableString
        Implements IComparable
        Implements IDisposable

#Region "Fields"
        ''' <summary> Champs contennant les données. </summary>
        Private _Items As Dictionary(Of String, String)

#End Region
#Region "Methods"

        ''' <summary> Libère les ressources de la classe. </summary>
        Public Sub Dispose() Implements System.IDisposable.Dispose
            ' After this the Items getter builds a new empty dictionary. GetValue then throws
            ' KeyNotFoundException, because there is no DEFAULT entry.
            _Items.Clear()
            _Items = Nothing
        End Sub
        ''' <summary> Initialise une classe LocalizableString. </summary>
        Public Sub New()
            Me.SetValue("")
        End Sub
        ''' <summary> Initialise une classe LocalizableString avec une chaine de caratère.</summary>
        ''' <param name="Value">La chaine de caratère par defaut.</param>
        Public Sub New(ByVal Value As String)
            Me.SetValue(Value)
        End Sub
        ''' <summary> Initialise une classe LocalizableString avec une chaine de caratère et un culture IetfLanguageTag.</summary>
        ''' <param name="Value"> La chaine de caratère par defaut.</param>
        ''' <param name="Culture">Le culture, ex: fr-FR.</param>
        Public Sub New(ByVal Value As String, ByVal Culture As String)
            Me.SetValue(Value, Culture)
        End Sub


        ''' <summary>Retourne les données pour un ensemble de clé.</summary>
        Public ReadOnly Property Items() As Dictionary(Of String, String)
            Get
                If _Items Is Nothing Then
                    _Items = New Dictionary(Of String, String)
                End If
                Return _Items
            End Get
        End Property
        ''' <summary> vérifier si la chaine de caratère est vide. </summary>
        Public Function IsEmpty() As Boolean
            For Each Value As String In Me.Items.Values
                ' Also true when there are no entries at all.
                If Not String.IsNullOrEmpty(Value) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' The key is used as given, without FormatCulture, so it must already be formatted.
        ''' Removing "DEFAULT" makes GetValue throw for any culture without its own entry.
        ''' </summary>
        Friend Sub RemoveByCulture(ByVal Culture As String)
            _Items.Remove(Culture)
        End Sub

        Public Overridable Sub SetValue(ByVal Value As String, Optional ByVal Culture As String = Nothing)
            Culture = Tools.Various.FormatCulture(Culture)

            If Me.Items.ContainsKey(Culture) Then
                Me.Items(Culture) = Value
            Else
                Me.Items.Add(Culture, Value)
            End If

            ' The first value stored for any culture also becomes the DEFAULT fallback. Later
            ' values for other cultures leave DEFAULT unchanged.
            If Not Culture.Equals("DEFAULT") Then
                If Not Me.Items.ContainsKey("DEFAULT") Then
                    Me.Items.Add("DEFAULT", Value)
                End If
            End If
        End Sub
        Public Overridable Function GetValue(Optional ByVal Culture As String = Nothing) As String
            Culture = Tools.Various.FormatCulture(Culture)
            If Me.Items.ContainsKey(Culture) Then
                Return Me.Items(Culture)
            Else
                ' The Dictionary indexer throws KeyNotFoundException when DEFAULT is absent.
                Return Me.Items("DEFAULT")
            End If
        End Function
        Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
            If Not TypeOf obj Is LocalizableString Then
                Return -1
            End If
            Dim LocalizableString As LocalizableString = CType(obj, LocalizableString)

            ' Keys, then values, are compared as two separate lists. The function returns 0 only
            ' by ending without a Return, and -1 otherwise.
            If Not ListExt.IsEqual(Of String)(DictionaryExt.KeysToList(Of String, String)(Me.Items), DictionaryExt.KeysToList(Of String, String)(LocalizableString.Items)) Then Return -1
            If Not ListExt.IsEqual(Of String)(DictionaryExt.ValuesToList(Of String, String)(Me.Items), DictionaryExt.ValuesToList(Of String, String)(LocalizableString.Items)) Then Return -1
        End Function
#End Region

    End Class
End Namespace
