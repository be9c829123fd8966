' Declares what a REINF certificate holder provides: the X509 certificate, its name and PIN, a
' read-only transmitter identity, and PreparaCertificadoDigital, which reports success as a
' Boolean.
Imports System.Security.Cryptography.X509Certificates
Imports Talledex.UAU.Fiscal.EFDREINF.Comunicacao
Imports Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos

Namespace EFDREINF.Interfaces
    Public Interface IReinfCertificado
        Property CertificadoDigital As X509Certificate2
        Property NomeCertificadoDigital() As String
        Property NumeroPINCertificadoDigital() As String
        ReadOnly Property Transmissor As TIdeTransmissor
        Function PreparaCertificadoDigital() As Boolean
    End Interface
End Namespace
