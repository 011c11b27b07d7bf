' Resolves an assembly name to an assembly already loaded in the app domain by its short name, the
' text before the first comma. Each hit is cached in a shared dictionary so later lookups skip the
' scan.
Namespace Tools
  Public NotInheritable Class Asm
    Public Shared AppCurrentShortAssemblies As New Dictionary(Of String, System.Reflection.Assembly)
    Public Shared Function FindAssembly(ByVal name As String) As System.Reflection.Assembly
      Try
        Dim assemblyObj As System.Reflection.Assembly = Nothing 'next hit
        If AppCurrentShortAssemblies.TryGetValue(name.Split(",")(0), assemblyObj) Then
          'CHECK IF EXISTS using first internal dictonary, which only has the idea of short-assembly names
          Return assemblyObj
        Else
          Dim shortAssemblyName As String = name.Split(",")(0)
          ' Scans from the end of the loaded list, so the last-listed assembly whose full name
          ' starts with the short name wins.
          For i As Integer = AppDomain.CurrentDomain.GetAssemblies.Length - 1 To 0 Step -1
            If AppDomain.CurrentDomain.GetAssemblies(i).FullName.StartsWith(shortAssemblyName) Then
              AppCurrentShortAssemblies.Add(shortAssemblyName, AppDomain.CurrentDomain.GetAssemblies(i))
              Return AppDomain.CurrentDomain.GetAssemblies(i)
            End If
          Next
        End If
        ' Reached only when nothing matched, so it returns Nothing.
        Return assemblyObj
      Catch ex As Exception
        ' A null name throws on Split and lands here, returning Nothing after capture.
        OEBug.Capture(ex, True, True, name)
        Return Nothing
      End Try
    End Function
  End Class
End Namespace
