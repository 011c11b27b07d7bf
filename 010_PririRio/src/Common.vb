''' <summary>
''' Holds one process-wide setting: the user-interface culture name.
''' </summary>
Public Class Common
    ''' <summary>
    ''' At startup, a nonempty first command-line argument replaces this default.
    ''' </summary>
    Public Shared UICulture As String = "EN"
End Class
