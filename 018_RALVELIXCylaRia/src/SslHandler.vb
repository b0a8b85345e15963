' Certificate validation callback with the RemoteCertificateValidationCallback signature; it
' returns True only when the SSL policy check reported no errors.
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security

Public NotInheritable Class SslHandler
    Private Sub New()
    End Sub

    Public Shared Function ValidateCertificate(ByVal sender As Object, ByVal certificate As X509Certificate, ByVal chain As X509Chain, ByVal sslPolicyErrors As SslPolicyErrors) As Boolean
        Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
    End Function

End Class
