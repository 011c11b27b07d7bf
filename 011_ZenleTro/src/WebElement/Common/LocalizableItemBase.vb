Imports System.Reflection

Namespace WebElement.Common

    ''' <summary>
    ''' One localizable text of a page element (a LocalizableString property), as listed by the
    ''' batch editor of localizable texts (FrmBatchLocalizable).
    ''' </summary>
    Public Class LocalizableItemBase

        ''' <summary>
        ''' Kind of text: None stands for every kind when used as a filter.
        ''' </summary>
        Public Enum EnuType As Short
            None = 0
            Text = 1
            Alt = 2
            Title = 3
        End Enum

        Public ReadOnly Property Element As Elements.ElementBase
        Public ReadOnly Property PropertyName As String
        Public ReadOnly Property Type As EnuType
        Public ReadOnly Property Value As DataType.LocalizableString

        Public Sub New(element As Elements.ElementBase, propertyName As String, type As EnuType, value As DataType.LocalizableString)
            Me.Element = element
            Me.PropertyName = propertyName
            Me.Type = type
            Me.Value = value
        End Sub

        ''' <summary>
        ''' Kind given by the property name: names holding "Alt" are image alternative texts, names
        ''' holding "Title" are titles, others are texts.
        ''' </summary>
        Public Shared Function TypeOfProperty(propertyName As String) As EnuType
            If propertyName.IndexOf("Alt", StringComparison.OrdinalIgnoreCase) >= 0 Then Return EnuType.Alt
            If propertyName.IndexOf("Title", StringComparison.OrdinalIgnoreCase) >= 0 Then Return EnuType.Title
            Return EnuType.Text
        End Function

        ''' <summary>
        ''' The localizable texts of the elements, of the kind asked (None: all kinds).
        ''' </summary>
        Public Shared Function FindItems(elements As IEnumerable(Of Elements.ElementBase), filter As EnuType) As List(Of LocalizableItemBase)
            Dim result As New List(Of LocalizableItemBase)
            For Each el In elements
                If el Is Nothing Then Continue For
                For Each p As PropertyInfo In el.GetType().GetProperties(BindingFlags.Instance Or BindingFlags.Public)
                    If Not GetType(DataType.LocalizableString).IsAssignableFrom(p.PropertyType) OrElse Not p.CanRead OrElse p.GetIndexParameters().Length > 0 Then Continue For
                    Dim kind As EnuType = TypeOfProperty(p.Name)
                    If filter <> EnuType.None AndAlso kind <> filter Then Continue For
                    Dim value = TryCast(p.GetValue(el, Nothing), DataType.LocalizableString)
                    If value IsNot Nothing Then result.Add(New LocalizableItemBase(el, p.Name, kind, value))
                Next
            Next
            Return result
        End Function

    End Class

End Namespace
