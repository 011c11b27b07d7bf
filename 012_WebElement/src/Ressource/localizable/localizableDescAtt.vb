Imports System.ComponentModel
Namespace Ressource.localizable
    ''' <summary>
    ''' Description attribute whose text is a resource key that is translated each time it is read.
    ''' </summary>
    <AttributeUsageAttribute(AttributeTargets.All)> _
        Public Class LocalizableDescAtt : Inherits DescriptionAttribute

        Private _ResourceManager As Resources.ResourceManager

        Sub New(ByVal ressName As String, ByVal ressourceManager As Resources.ResourceManager)
            MyBase.New(ressName)
            _ResourceManager = ressourceManager
        End Sub

        Sub New(ByVal ressName As String)
            MyBase.New(ressName)
            ' Without an explicit manager, keys are looked up in the LocalizablePropertyDescription resources.
            _ResourceManager = My.Resources.text.LocalizablePropertyDescription.ResourceManager
        End Sub

        ''' <summary>
        ''' La description traduite correspondante.
        ''' </summary>
        Public Overrides ReadOnly Property Description() As String
            Get

                Try
                    ' After a successful lookup, DescriptionValue holds the translation, so later
                    ' reads use that text as the key; a miss leaves it unchanged.
                    Dim descr As String = _ResourceManager.GetString(MyBase.Description)

                    ' A missing or empty resource keeps the current text, which is the raw key on
                    ' the first read.
                    If Not String.IsNullOrEmpty(descr) Then _
                        Me.DescriptionValue = descr

                Catch ex As Exception
                    ' Any lookup error blanks the description.
                    Me.DescriptionValue = String.Empty
                End Try

                Return MyBase.Description
            End Get
        End Property

    End Class
End Namespace
