' Exposes digital-certificate lookup through ICertificadosProxy by delegating to X509Certificados:
' one call lists certificate names, the other fetches an X509Certificate2 by name. Each call
' builds a fresh X509Certificados, so no state is kept between calls.
Imports Talledex.UAU.Comp.Utilitarios.Certificado.x509
Imports Talledex.UAU.EmprestimoFolha.Interfaces.Proxy
Imports System.Security.Cryptography.X509Certificates

Public Class CertificadosProxy
    Implements ICertificadosProxy

    Public Function GetNomesCertificado() As List(Of String) Implements ICertificadosProxy.GetNomesCertificado
        Dim x509 As Comp.Utilitarios.Certificado.x509.X509Certificados = New Comp.Utilitarios.Certificado.x509.X509Certificados()

        Return x509.ListaNomesCertificadoDigital()
    End Function

    Public Function GetCertificado(nomeCert As String) As X509Certificate2 Implements ICertificadosProxy.GetCertificado
        Dim x509 As Comp.Utilitarios.Certificado.x509.X509Certificados = New Comp.Utilitarios.Certificado.x509.X509Certificados()

        Return x509.CertificadoDigital(nomeCert)
    End Function

End Class
