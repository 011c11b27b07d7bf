''' <summary>
''' Declares a class whose body here adds no members or handlers.
''' </summary>
Public Class FrmConsole

End Class
