Namespace WebElement.Common.Attributes

    ''' <summary>
    ''' Placed on a property to edit it in the property grid with a multi-line text editor.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property, Inherited:=True)>
    Public Class MemoEditor
        Inherits Attribute
    End Class

    ''' <summary>
    ''' Kind of data a property offers to the page's connectable data (the editor's JavaScript asks for one kind or All).
    ''' </summary>
    Public Enum EnuConnectableDataType As Short
        All
        PageLink
    End Enum

    ''' <summary>
    ''' Marks a property whose value can be connected to data of the given kind.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Class, Inherited:=True)>
    Public Class ConnectableData
        Inherits Attribute

        Public ReadOnly Property DataType As EnuConnectableDataType

        Public Sub New(dataType As EnuConnectableDataType)
            Me.DataType = dataType
        End Sub
    End Class

End Namespace
