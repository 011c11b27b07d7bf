Imports System.Reflection

Namespace WebElement.Elements

    Partial Public Class ElementBase

        ''' <summary>
        ''' A field that holds links (a Link, a List(Of Link) or a Dictionary(Of String, Link)) and the
        ''' object that owns it, so the page can read and replace the links when it imports, exports or
        ''' renumbers them.
        ''' </summary>
        Public Class ReflectElementProperty
            Public ReadOnly Property FieldInfo As FieldInfo
            Public ReadOnly Property PropertyObject As Object

            Public Sub New(fieldInfo As FieldInfo, propertyObject As Object)
                Me.FieldInfo = fieldInfo
                Me.PropertyObject = propertyObject
            End Sub
        End Class

        Private Shared ReadOnly _LinkFieldTypes As Type() = {GetType(LinksManager.Link), GetType(List(Of LinksManager.Link)), GetType(Dictionary(Of String, LinksManager.Link))}

        ''' <summary>
        ''' Every link field of this element, and of the objects it holds in fields marked ContainsLinks
        ''' or in LocalizableHtml values (their links dictionary).
        ''' </summary>
        Friend Function ReflectFindAllPropertyWithLink() As List(Of ReflectElementProperty)
            Dim result As New List(Of ReflectElementProperty)
            ReflectCollectLinks(Me, result, New HashSet(Of Object)(ReferenceEqualityComparer.Instance))
            Return result
        End Function

        Private Shared Sub ReflectCollectLinks(owner As Object, result As List(Of ReflectElementProperty), visited As HashSet(Of Object))
            If owner Is Nothing OrElse Not visited.Add(owner) Then Return
            Dim t As Type = owner.GetType()
            While t IsNot Nothing AndAlso t IsNot GetType(Object)
                For Each field In t.GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
                    If Array.IndexOf(_LinkFieldTypes, field.FieldType) >= 0 Then
                        result.Add(New ReflectElementProperty(field, owner))
                        Continue For
                    End If
                    Dim value As Object = field.GetValue(owner)
                    If value Is Nothing Then Continue For
                    If TypeOf value Is DataType.LocalizableHtml OrElse field.IsDefined(GetType(Common.Attributes.ContainsLinks), True) Then
                        If TypeOf value Is IEnumerable AndAlso Not TypeOf value Is String Then
                            For Each entry As Object In CType(value, IEnumerable)
                                ReflectCollectLinks(entry, result, visited)
                            Next
                        Else
                            ReflectCollectLinks(value, result, visited)
                        End If
                    End If
                Next
                t = t.BaseType
            End While
        End Sub

        ''' <summary>
        ''' Value of the element's property of that name (public or not); Nothing when there is none.
        ''' </summary>
        Friend Function ReflectElementPropertyByName(name As String) As Object
            Dim p As PropertyInfo = Me.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
            If p Is Nothing OrElse p.GetIndexParameters().Length > 0 Then Return Nothing
            Return p.GetValue(Me, Nothing)
        End Function

        ''' <summary>
        ''' Compares by reference so objects that override Equals are each visited once.
        ''' </summary>
        Private NotInheritable Class ReferenceEqualityComparer
            Implements IEqualityComparer(Of Object)
            Public Shared ReadOnly Instance As New ReferenceEqualityComparer
            Public Overloads Function Equals(x As Object, y As Object) As Boolean Implements IEqualityComparer(Of Object).Equals
                Return Object.ReferenceEquals(x, y)
            End Function
            Public Overloads Function GetHashCode(obj As Object) As Integer Implements IEqualityComparer(Of Object).GetHashCode
                Return Runtime.CompilerServices.RuntimeHelpers.GetHashCode(obj)
            End Function
        End Class

    End Class

End Namespace
