Namespace Controls
''' <summary>
''' classe de la configuration au server Local
''' </summary>
NotInheritable Friend Class CtlBrilavikConLAN

End Class
End Namespace
