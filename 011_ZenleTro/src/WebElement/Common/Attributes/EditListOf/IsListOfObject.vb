Namespace WebElement.Common.Attributes.EditListOf
    ''' <summary>
    '''  Defini qu'un parametre est un objet d'une liste d'objet dans un autre parametre. sans parent ( parent globale)
    '''  Utilise avec les ListOf
    '''  ex Boutton/Element/Action/HotModule/Infra
    '''  definie le controleur de WebElement_Action pour les objets de type WebElement_Infra
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <System.AttributeUsage(System.AttributeTargets.Property, Inherited:=True)> _
Public Class IsListOfObject
        Inherits System.Attribute

    End Class
End Namespace
