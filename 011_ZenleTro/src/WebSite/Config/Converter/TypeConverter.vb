Namespace WebSite.Config.Converter

    ''' <summary>
    ''' Classe de conversion pour la liste d'expertise des configurations.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class TConvSiteConfigExpert : Inherits System.ComponentModel.ExpandableObjectConverter
        ''' <summary>
        ''' Permet la conversion de cette classe en string
        ''' </summary>
        ''' <param name="context"></param>
        ''' <param name="destinationType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Overrides Function CanConvertTo(ByVal context As ComponentModel.ITypeDescriptorContext,
                                                         ByVal destinationType As System.Type) As Boolean

            ' Autorise la conversion
            If destinationType Is GetType(String) Then
                ' As an ExpandableObjectConverter it lets the property grid show the object's
                ' sub-properties. Accepting String here lets the collapsed row display a text
                ' value.
                Return True
            Else
                Return MyBase.CanConvertFrom(context, destinationType)
            End If

        End Function

        ''' <summary>
        ''' Permet la conversion de string à cette classe
        ''' </summary>
        ''' <param name="context"></param>
        ''' <param name="sourceType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Overrides Function CanConvertFrom(ByVal context As ComponentModel.ITypeDescriptorContext,
                                                           ByVal sourceType As System.Type) As Boolean

            ' Autorise la conversion
            If sourceType Is GetType(String) Then
                ' Accepting String lets the grid offer text entry on the row itself.
                Return True
            Else
                Return MyBase.CanConvertFrom(context, sourceType)
            End If

        End Function

    End Class

    ''' <summary>
    ''' Classe pour modifier le convertisseur de numération du Site web a propos de la version de synchronisation
    ''' </summary>
    ''' <remarks></remarks>
    Public Class TConvSiteConfig_SiteSyncVersion : Inherits System.ComponentModel.EnumConverter

        ''' <summary>
        ''' Une nouvelle conversion
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Binding the base EnumConverter to EnuVersionSiteSync makes the drop-down list come
            ' from that enumeration's members. Conversion from text is left to the base class.
            MyBase.New(GetType(SiteConfig.SiteConfigExpert.EnuVersionSiteSync))
        End Sub

        ''' <summary>
        ''' Convertir la numération par les ressources
        ''' </summary>
        ''' <param name="context"></param>
        ''' <param name="culture"></param>
        ''' <param name="value"></param>
        ''' <param name="destinationType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

            ' The value is converted implicitly to the enumeration. destinationType and culture
            ' are not looked at, so every call returns a display string.
            Dim typeV As SiteConfig.SiteConfigExpert.EnuVersionSiteSync = value

            ' Parcourir la valeur
            Select Case typeV

                ' Synchronisation V1
                Case SiteConfig.SiteConfigExpert.EnuVersionSiteSync.V1
                    ' The resource text follows the current UI culture used by the resources, not
                    ' the culture argument.
                    Return My.Resources.Text.Other._0278

                ' Every member other than V1, including ones added later, shows the _0279 text.
                Case Else
                    Return My.Resources.Text.Other._0279

            End Select

        End Function

    End Class

    ''' <summary>
    ''' Classe de conversion pour l'envoi de mail d'un site web.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class TConvSiteConfigSendMail : Inherits System.ComponentModel.ExpandableObjectConverter
        ''' <summary>
        ''' Permet la conversion de cette classe en string
        ''' </summary>
        ''' <param name="context"></param>
        ''' <param name="destinationType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Overrides Function CanConvertTo(ByVal context As ComponentModel.ITypeDescriptorContext, ByVal destinationType As System.Type) As Boolean

            ' Autorise la conversion
            If destinationType Is GetType(String) Then
                ' Same pattern as TConvSiteConfigExpert: accepting String lets the expandable row
                ' show a text value.
                Return True
            Else
                Return MyBase.CanConvertFrom(context, destinationType)
            End If

        End Function

        ''' <summary>
        ''' Permet la conversion de string à cette classe
        ''' </summary>
        ''' <param name="context"></param>
        ''' <param name="sourceType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Overrides Function CanConvertFrom(ByVal context As ComponentModel.ITypeDescriptorContext, ByVal sourceType As System.Type) As Boolean

            ' Autorise la conversion
            If sourceType Is GetType(String) Then
                Return True
            Else
                Return MyBase.CanConvertFrom(context, sourceType)
            End If

        End Function

    End Class

End Namespace
