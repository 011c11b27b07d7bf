Imports System.Reflection

Namespace WebElement.Elements

    ''' <summary>
    ''' What the generic elements (ElementGeneric.GElement, built into WE&lt;name&gt;.dll by ElementEditor)
    ''' take from their base: their definition, read from their own DLL when they open.
    ''' </summary>
    Partial Public Class ElementBase

        ''' <summary>
        ''' Receives the definition of a generic element (its GData) each time it opens: after it is
        ''' created and after it is loaded with its page.
        ''' </summary>
        Protected Overridable Sub OnOpenGData(ByVal gDataValue As Object)
        End Sub

        ''' <summary>
        ''' Reads the definition stored in the element's DLL (resource "Data", entry "GDataObject", written by
        ''' ElementEditor's DllBuilder) and hands it to OnOpenGData. A DLL without it opens nothing.
        ''' </summary>
        Private Sub OpenGenericData()
            Dim man As New System.Resources.ResourceManager("Data", CurrentAssembly)
            Dim data As Byte() = TryCast(man.GetObject("GDataObject"), Byte())
            If data Is Nothing OrElse data.Length = 0 Then Exit Sub
            OnOpenGData(Serialization.DeserializeFromByteArray(data, Nothing, True))
        End Sub

        ''' <summary>
        ''' The assembly of the element's own type (for a generic element, its WE&lt;name&gt;.dll).
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        Protected ReadOnly Property CurrentAssembly As Assembly
            Get
                Return Me.GetType().Assembly
            End Get
        End Property

        ''' <summary>
        ''' Links a file written by the element (for example under ElementsLibrary\&lt;name&gt;) to the site,
        ''' where it is published under linkPath.
        ''' </summary>
        Public Sub LinkCreateAutoRessourceByFile(ByVal link As LinksManager.Link, ByVal linkType As LinksManager.Link.EnuLinkType, ByVal filePath As String, ByVal linkPath As String, ByVal fileVersion As Integer, ByVal culture As String)
            link.CreateAutoRessourceByFile(linkType, filePath, linkPath, fileVersion, culture)
        End Sub

    End Class

End Namespace
