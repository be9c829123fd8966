Imports System.Security.Cryptography

Namespace Utilitarios.Web.XML
    ''' <summary>
    ''' Signature description for http://www.w3.org/2001/04/xmldsig-more#rsa-sha256: RSA PKCS#1 v1.5
    ''' over SHA-256. XMLAssinador and X509Certificados register it in CryptoConfig before SignedXml
    ''' signs or checks with that URI.
    ''' </summary>
    Public Class RSAPKCS1SHA256SignatureDescription
        Inherits SignatureDescription

        Public Sub New()
            KeyAlgorithm = GetType(RSACryptoServiceProvider).FullName
            DigestAlgorithm = GetType(SHA256Managed).FullName
            FormatterAlgorithm = GetType(RSAPKCS1SignatureFormatter).FullName
            DeformatterAlgorithm = GetType(RSAPKCS1SignatureDeformatter).FullName
        End Sub

        Public Overrides Function CreateDeformatter(ByVal key As AsymmetricAlgorithm) As AsymmetricSignatureDeformatter
            Dim deformatter As New RSAPKCS1SignatureDeformatter(key)
            deformatter.SetHashAlgorithm("SHA256")
            Return deformatter
        End Function

        Public Overrides Function CreateFormatter(ByVal key As AsymmetricAlgorithm) As AsymmetricSignatureFormatter
            Dim formatter As New RSAPKCS1SignatureFormatter(key)
            formatter.SetHashAlgorithm("SHA256")
            Return formatter
        End Function

    End Class
End Namespace
