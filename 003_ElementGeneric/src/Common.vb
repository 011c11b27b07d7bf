Imports System.Reflection

''' <summary>
''' Shared helpers of the generic elements and their editor.
''' </summary>
Public Class Common

    ''' <summary>
    ''' True when name can serve as a property, field or class name of the built element.
    ''' </summary>
    Public Shared Function IsValidIdentifier(name As String) As Boolean
        If String.IsNullOrEmpty(name) Then Return False
        Return System.CodeDom.Compiler.CodeGenerator.IsValidLanguageIndependentIdentifier(name)
    End Function

    ''' <summary>
    ''' Gives the description pane under the grid room for the given number of text lines.
    ''' </summary>
    Public Shared Sub ResizeDescriptionArea(grid As PropertyGrid, nbLines As Integer)
        For Each ctl As Control In grid.Controls
            If ctl.GetType().Name = "DocComment" Then
                Dim userSized As FieldInfo = ctl.GetType().BaseType.GetField("userSized", BindingFlags.Instance Or BindingFlags.NonPublic)
                If userSized IsNot Nothing Then userSized.SetValue(ctl, True)
                ctl.Height = ctl.Font.Height * (nbLines + 1) + 4
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' The item class of a list type's full name: "System.Collections.Generic.List`1[[EGObj_Slide, WEShow,
    ''' Version=1.0.2.0, ...]]" gives "EGObj_Slide". Nothing when the name is not that of a generic list.
    ''' </summary>
    Public Shared Function ExtractListOfObjectName(listFullName As String) As String
        If String.IsNullOrEmpty(listFullName) Then Return Nothing
        Dim start As Integer = listFullName.IndexOf("[[")
        If start < 0 Then Return Nothing
        start += 2
        Dim finish As Integer = listFullName.IndexOfAny({","c, "]"c}, start)
        If finish < 0 Then Return Nothing
        Return listFullName.Substring(start, finish - start).Trim()
    End Function

    ''' <summary>
    ''' Reads back the definition (GData) stored in an element DLL built by ElementEditor, with its
    ''' default styles model. The DLL is read by a DllLoader in a separate AppDomain, unloaded afterwards,
    ''' so no code of the DLL runs and the same element can be opened again from another copy.
    ''' Nothing when the DLL holds no definition.
    ''' </summary>
    Public Shared Function ExtractDllData(dllPath As String) As GData
        Dim setup As New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory}
        Dim domain As AppDomain = AppDomain.CreateDomain("ExtractDllData", Nothing, setup)
        Dim result As DllLoader.DataResult
        Try
            Dim loader = CType(domain.CreateInstanceFromAndUnwrap(GetType(DllLoader).Assembly.Location, GetType(DllLoader).FullName), DllLoader)
            result = loader.ExtractData(IO.Path.GetFullPath(dllPath))
        Finally
            AppDomain.Unload(domain)
        End Try

        If result Is Nothing OrElse result.GData Is Nothing OrElse result.GData.Length = 0 Then Return Nothing
        Dim data = TryCast(zenleTro.Serialization.DeserializeFromByteArray(result.GData, Nothing, True), GData)
        If data Is Nothing Then Return Nothing

        ' The styles model bytes are not serialized with GData: they are stored beside it.
        If result.DefaultStylesModel IsNot Nothing AndAlso result.DefaultStylesModel.Length > 0 Then
            data.Info.DefaultStylesModel.Data = result.DefaultStylesModel
        End If
        Return data
    End Function

End Class
