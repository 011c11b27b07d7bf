Namespace WebElement.Common.Attributes
    ''' <summary>
    ''' Contients des liens
    ''' </summary>
    ''' <remarks>
    ''' Utilisée pour le mode Export Css
    ''' </remarks>
    <System.AttributeUsage(System.AttributeTargets.Field, Inherited:=True)> _
Public Class ContainsLinks
        Inherits System.Attribute

    End Class

End Namespace
