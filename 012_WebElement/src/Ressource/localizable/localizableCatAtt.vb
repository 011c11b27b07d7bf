Imports System.ComponentModel
Namespace Ressource.localizable
    ''' <summary>
    ''' Classe pour la gestion des titres de category d'attribut traduisibles
    ''' </summary>
    <AttributeUsageAttribute(AttributeTargets.All)> _
    Public Class LocalizableCatAtt : Inherits CategoryAttribute

      ''' <summary>
      ''' Each value maps to a resource key in GetLocalizedString; the keys do not follow enum order
      ''' (Behavior is _03, Edition is _02).
      ''' </summary>
      Public Enum EnumWECategory

            Appearance = 1

            Behavior = 2

            EditMode = 3

            Edition = 4

            settings = 5
        End Enum


        Private _ResourceManager As Resources.ResourceManager

        Private _Category As EnumWECategory

        Sub New(ByVal category As EnumWECategory)
            MyBase.New()
            _ResourceManager = My.Resources.text.LocalizablePropertyCategory.ResourceManager
            _Category = category
        End Sub

        ''' <summary>
        ''' This hides the base Category rather than overriding it and returns the translated text
        ''' on every read.
        ''' </summary>
        Public ReadOnly Property Category() As String
            Get
                Return GetLocalizedString(MyBase.Category)
            End Get
        End Property


        ''' <summary>
        ''' The incoming value is replaced by the key chosen from _Category; for example, Edition
        ''' looks up "_02".
        ''' </summary>
        Protected Overrides Function GetLocalizedString(ByVal value As String) As String

            Try
                ' An undefined enum value keeps the incoming text as the lookup key.
                Select Case _Category

                    Case EnumWECategory.Appearance : value = "_01"
                    Case EnumWECategory.Behavior : value = "_03"
                    Case EnumWECategory.Edition : value = "_02"
                    Case EnumWECategory.EditMode : value = "_04"
                    Case EnumWECategory.settings : value = "_05"

                End Select

                Dim Descript As String = _ResourceManager.GetString(value)

                If Not String.IsNullOrEmpty(Descript) Then _
                    Return Descript

            Catch ex As Exception
                ' A lookup error gives an empty category.
                Return String.Empty
            End Try

            ' A missing or empty resource also returns empty text rather than Nothing.
            Return String.Empty
        End Function


    End Class
End Namespace
