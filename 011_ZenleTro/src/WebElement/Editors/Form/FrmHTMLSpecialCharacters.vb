' Declares the HTML special-characters form class, which has no members here.
Namespace WebElement.Editors.Form
Public Class FrmHTMLSpecialCharacters

End Class
End Namespace
