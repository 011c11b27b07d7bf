' Resolves each type named in a serialized stream by joining its type and assembly names into one
' assembly-qualified name.
Imports System
Imports System.Reflection
Imports System.Runtime.Serialization

Namespace WebElement
    Friend NotInheritable Class ElementsSerializationBinder
        Inherits SerializationBinder
        Private _Elements As Common.MemoryElements
        Public Sub New(elements As Common.MemoryElements)
            _Elements = elements
        End Sub

        Public Overrides Function BindToType(assemblyName As String, typeName As String) As Type
            ' Type.GetType returns Nothing when the joined name can't be resolved.
            Return Type.GetType($"{typeName}, {assemblyName}")
        End Function
    End Class


End Namespace
