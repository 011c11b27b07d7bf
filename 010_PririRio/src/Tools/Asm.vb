' Resolves an assembly name to one already loaded in the current application domain, comparing
' only the part before the first comma. Hits are cached by that short name; misses return Nothing
' and are not cached, so a later load can still be found.
Imports System.Reflection

Namespace Tools
Public NotInheritable Class Asm 'class only contains reflection methods


    Public Shared AppCurrentShortAssemblies As New Dictionary(Of String, Reflection.Assembly)

    Public Shared Function FindAssembly(ByVal name As String) As Reflection.Assembly
        Dim da As Reflection.Assembly
        Try

            da = Nothing

            If AppCurrentShortAssemblies.TryGetValue(name.Split(","c)(0), da) Then
                Return da
            End If

            Dim shortName As String = name.Split(","c)(0)
            ' Scans from the end of the array, so the last matching entry wins.
            For assemblyNum As Integer = AppDomain.CurrentDomain.GetAssemblies.Length - 1 To 0 Step -1
                ' The appended comma stops "Foo" from matching "FooBar".
                If AppDomain.CurrentDomain.GetAssemblies()(assemblyNum).FullName.StartsWith(shortName & ",") Then
                    AppCurrentShortAssemblies.Add(shortName, AppDomain.CurrentDomain.GetAssemblies()(assemblyNum))
                    Return AppDomain.CurrentDomain.GetAssemblies()(assemblyNum)
                End If
            Next
            Return da
        Catch exp As Exception
            Return Nothing
        End Try

    End Function



End Class
End Namespace
