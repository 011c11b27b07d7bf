''' <summary>
''' Reads two serialized data blobs from an assembly's embedded resources. As a MarshalByRefObject
''' it can be called across application domains, and it returns a serializable DataResult by value.
''' </summary>
Public Class DllLoader
 Inherits MarshalByRefObject

 <Serializable()>
 Public Class DataResult

  Public Sub New(gData As Byte(), defaultStylesModel As Byte())
   _GData = gData
   _DefaultStylesModel = defaultStylesModel
  End Sub

  Private ReadOnly _GData As Byte()
  Public ReadOnly Property GData As Byte()
   Get
    Return _GData
   End Get
  End Property

  Private ReadOnly _DefaultStylesModel As Byte()
  Public ReadOnly Property DefaultStylesModel As Byte()
   Get
    Return _DefaultStylesModel
   End Get
  End Property
 End Class

 ''' <summary>
 ''' Returning Nothing gives the remoting object an unlimited lease, so it is not disconnected while
 ''' idle.
 ''' </summary>
 Public Overrides Function InitializeLifetimeService() As Object
  Return Nothing
 End Function

 Public Function ExtractData(dllPath As String) As DataResult
  Dim assembly As System.Reflection.Assembly
  assembly = System.Reflection.Assembly.ReflectionOnlyLoadFrom(dllPath)

  If assembly Is Nothing Then
   Return Nothing
  Else
   Dim manager = New System.Resources.ResourceManager("Data", assembly)

   ' Missing entries come back as Nothing in the result.
   Dim gData As Byte() = CType(manager.GetObject("GDataObject"), Byte())
   Dim defaultStylesModel As Byte() = CType(manager.GetObject("DefaultStylesModel"), Byte())

   Return New DataResult(gData, defaultStylesModel)
  End If
 End Function

End Class
