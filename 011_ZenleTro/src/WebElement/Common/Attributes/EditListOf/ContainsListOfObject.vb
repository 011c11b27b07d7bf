Namespace WebElement.Common.Attributes.EditListOf
    ''' <summary>
    ''' Defini qu'un parametres possede une liste des objets definie par IsListObject et IsListOfParentObject
    ''' ex Module/Boutton/Element.
    ''' definie le controleur de WebElement_Button pour les objets de type Element de WebElement_Module 
    ''' </summary>
    ''' <remarks>
    ''' Utilise avec les ListOf
    ''' </remarks>
    <System.AttributeUsage(System.AttributeTargets.Property, Inherited:=True)> _
Public Class ContainsListOfObject
        Inherits System.Attribute
    End Class

End Namespace
