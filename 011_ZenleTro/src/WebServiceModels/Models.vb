Option Strict Off
Option Explicit On

Namespace WebServiceModels

    ''' <summary>
    ''' Client of the online models service (SOAP, service namespace http://webserv.zenletro.com/).
    ''' Its address is the application setting webserv_zenletro_com_Models. Only the calls the
    ''' application makes are declared.
    ''' </summary>
    <System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Web.Services.WebServiceBindingAttribute(Name:="ModelsSoap", [Namespace]:="http://webserv.zenletro.com/")>
    Public Class Models
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New()
            Me.Url = My.MySettings.Default.webserv_zenletro_com_Models
        End Sub

        ''' <summary>
        ''' Identifier of the newest model on the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.zenletro.com/getLastIDModel", RequestNamespace:="http://webserv.zenletro.com/", ResponseNamespace:="http://webserv.zenletro.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function getLastIDModel() As Integer
            Dim results() As Object = Me.Invoke("getLastIDModel", New Object(-1) {})
            Return CType(results(0), Integer)
        End Function

        ''' <summary>
        ''' Details of model IDModel, with texts in language IDLanguage.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webserv.zenletro.com/getModelDetails2", RequestNamespace:="http://webserv.zenletro.com/", ResponseNamespace:="http://webserv.zenletro.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function getModelDetails2(ByVal IDModel As Integer, ByVal IDLanguage As Integer) As ModelDetails
            Dim results() As Object = Me.Invoke("getModelDetails2", New Object() {IDModel, IDLanguage})
            Return CType(results(0), ModelDetails)
        End Function

    End Class

End Namespace
