' Declares a contract for objects that expose a settable IUpdated reference.
Option Explicit On 
Option Strict On

Namespace WebElement.Common
    Public Interface IUpdatedChildren
        Property IUpdated As IUpdated
    End Interface
End Namespace
