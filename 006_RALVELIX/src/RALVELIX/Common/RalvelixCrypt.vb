Imports System.Security.Cryptography
Imports System.Text

Namespace RALVELIX.Common
    ''' <summary>
    ''' Encrypts the sensitive values of saved settings (such as connection passwords) for this
    ''' machine, and decrypts them again.
    ''' </summary>
    Public NotInheritable Class RalvelixCrypt

        Private Shared ReadOnly Entropy As Byte() = Encoding.UTF8.GetBytes("RALVELIX.Common.RalvelixCrypt")

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Returns the encrypted form of <paramref name="text" /> as base-64 text; Nothing and an
        ''' empty string are returned unchanged.
        ''' </summary>
        Public Shared Function Encrypt(ByVal text As String) As String
            If String.IsNullOrEmpty(text) Then Return text
            Dim data As Byte() = ProtectedData.Protect(Encoding.UTF8.GetBytes(text), Entropy, DataProtectionScope.LocalMachine)
            Return System.Convert.ToBase64String(data)
        End Function

        ''' <summary>
        ''' Returns the plain text of a value made by <see cref="Encrypt" />.
        ''' </summary>
        Public Shared Function Decrypt(ByVal text As String) As String
            If String.IsNullOrEmpty(text) Then Return text
            Dim data As Byte() = ProtectedData.Unprotect(System.Convert.FromBase64String(text), Entropy, DataProtectionScope.LocalMachine)
            Return Encoding.UTF8.GetString(data)
        End Function

    End Class
End Namespace
