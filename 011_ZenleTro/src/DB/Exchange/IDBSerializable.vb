Imports System.Runtime.Serialization

Namespace DB.Exchange
    ''' <summary>
    ''' An object of the page dynamic structure that DBSerialization serializes: called before it is
    ''' written and after it is read.
    ''' </summary>
    Public Interface IDBSerializable
        Sub OnDynSerializing(context As StreamingContext)
        Sub OnDynDeserialized(context As StreamingContext)
    End Interface

    ''' <summary>
    ''' A serialized object that is also told when the whole structure has been read (to relink by ID)
    ''' and when it is inherited from a parent page level.
    ''' </summary>
    Public Interface IDBSerializableAdv
        Inherits IDBSerializable
        Sub SetInherited(parentLevel As Integer, Optional ds As WebElement.PageDynStructure = Nothing)
        Sub OnDynAllDeserialized(ds As WebElement.PageDynStructure, parentLevel As Integer, mode As DBSerialization.EnuDeserializeMode)
    End Interface
End Namespace
