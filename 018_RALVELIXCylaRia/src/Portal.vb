Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Description
Imports System.Web.Services.Protocols

Namespace RALVELIXApplicationServices

    ''' <summary>
    ''' Client of the vendor's Portal web service (SOAP 1.1 over HTTP) for activation requests,
    ''' reached as My.WebServices.Portal; its address comes from the RasLocation setting.
    ''' </summary>
    <WebServiceBinding(Name:="PortalSoap", [Namespace]:=Portal.ServiceNamespace)> _
    <DesignerCategory("code")> _
    Friend Class Portal
        Inherits SoapHttpClientProtocol

        Friend Const ServiceNamespace As String = "http://ralvelix.example/ApplicationServices/"

        Public Sub New()
            MyBase.New()
            Me.Url = My.Settings.RasLocation
        End Sub

        ''' <summary>
        ''' Asks the vendor for the activation code of a license key on the machine with the given
        ''' registration ID; the answer is the vendor's signed activation document.
        ''' </summary>
        <SoapDocumentMethod(Portal.ServiceNamespace & "RequestActivationCode", RequestNamespace:=Portal.ServiceNamespace, ResponseNamespace:=Portal.ServiceNamespace, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)> _
        Public Function RequestActivationCode(ByVal licenseKey As String, ByVal registrationID As String) As String
            Dim results() As Object = Me.Invoke("RequestActivationCode", New Object() {licenseKey, registrationID})
            Return CStr(results(0))
        End Function

    End Class

End Namespace
