Imports System.ComponentModel
Namespace Ressource.localizable
    ''' <summary>
    ''' Public Class LocalizableNameAtt pour la localisation des libellés de propriétés
    ''' </summary>
   <AttributeUsageAttribute(AttributeTargets.All)> _
    Public Class LocalizableNameAtt : Inherits DisplayNameAttribute

        ''' <summary>
        ''' Display-name attribute whose text is a resource key that is translated each time it is
        ''' read.
        ''' </summary>
        Private _ResourceManager As Resources.ResourceManager

        Sub New(ByVal ressName As String, ByVal ressourceManager As Resources.ResourceManager)
            MyBase.New(ressName)
            _ResourceManager = ressourceManager
        End Sub

        Sub New(ByVal ressName As String)
            MyBase.New(ressName)
            ' Without an explicit manager, keys are looked up in the LocalizablePropertyNames resources.
            _ResourceManager = My.Resources.text.LocalizablePropertyNames.ResourceManager
        End Sub

        ''' <summary>
        ''' Le nom de propriété traduit.
        ''' </summary>
        Public Overrides ReadOnly Property DisplayName() As String
            Get
                Try
                    ' After a successful lookup, DisplayNameValue holds the translation, so later
                    ' reads use that text as the key; a miss leaves it unchanged.
                    Dim name As String = _ResourceManager.GetString(MyBase.DisplayName)

                    ' A missing or empty resource keeps the current text, which is the raw key
                    ' (such as "_N001") on the first read.
                    If Not String.IsNullOrEmpty(name) Then _
                        Me.DisplayNameValue = name
                Catch
                    ' Any lookup error blanks the property label.
                    Me.DisplayNameValue = String.Empty
                End Try

                Return MyBase.DisplayName
            End Get
        End Property

    End Class
End Namespace
