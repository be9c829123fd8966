' Holds the X.509 certificate, its name and its PIN for REINF transmission, and loads the
' certificate on demand. PreparaCertificadoDigital must run before Transmissor is read. It checks
' through the X509Certificados utility that a certificate with the stored name is connected, and
' fetches it into CertificadoDigital when none is set. It initializes that certificate with the
' PIN when its version is 3 and a PIN is given. Transmissor then reads the CNPJ from that
' certificate.
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography

Namespace EFDREINF.Estrutura

    <ComVisible(False)>
    Public Class ReinfCertificado
        Implements Interfaces.IReinfCertificado

        ''' <summary>
        ''' Stays Nothing until it is set directly or loaded by PreparaCertificadoDigital;
        ''' Transmissor returns Nothing while it is unset.
        ''' </summary>
        Private _CertificadoDigital As X509Certificates.X509Certificate2

        Private _NomeCertificadoDigital As String

        ''' <summary>
        ''' Used only when PreparaCertificadoDigital loads a version-3 certificate; an empty or
        ''' Nothing value skips the PIN initialization.
        ''' </summary>
        Private _NumeroPINCertificadoDigital As String

        ''' <summary>
        ''' Construtor com parametros
        ''' </summary>
        ''' <param name="NomeCertificadoASerUsado">Nome do Certificado</param>
        ''' <param name="NumeroPINCertificadoDigitalA3">Pin do certificado</param>
        Public Sub New(ByVal NomeCertificadoASerUsado As String, ByVal NumeroPINCertificadoDigitalA3 As String)
            ' Assigns through the properties; no certificate is loaded here, so
            ' PreparaCertificadoDigital must be called before use.
            NomeCertificadoDigital = NomeCertificadoASerUsado
            NumeroPINCertificadoDigital = NumeroPINCertificadoDigitalA3
        End Sub

        ''' <summary>
        ''' Propriedade do certificado
        ''' </summary>
        ''' <value>Certificado</value>
        ''' <returns>Certificado</returns>
        Public Property CertificadoDigital() As X509Certificates.X509Certificate2 Implements Interfaces.IReinfCertificado.CertificadoDigital
            Get
                Return _CertificadoDigital
            End Get
            Set(ByVal value As X509Certificates.X509Certificate2)
                _CertificadoDigital = value
            End Set
        End Property

        ''' <summary>
        ''' Nome do certificado
        ''' </summary>
        ''' <value>Nome do certificado</value>
        ''' <returns>Nome do certificado</returns>
        Public Property NomeCertificadoDigital() As String Implements Interfaces.IReinfCertificado.NomeCertificadoDigital
            Get
                Return _NomeCertificadoDigital
            End Get
            Set(ByVal value As String)
                _NomeCertificadoDigital = value
            End Set
        End Property

        ''' <summary>
        ''' Propriedade que armazena o pin do certificado
        ''' </summary>
        ''' <value>PIN do certificado</value>
        ''' <returns>PIN do certificado</returns>
        Public Property NumeroPINCertificadoDigital() As String Implements Interfaces.IReinfCertificado.NumeroPINCertificadoDigital
            Get
                Return _NumeroPINCertificadoDigital
            End Get
            Set(ByVal value As String)
                _NumeroPINCertificadoDigital = value
            End Set
        End Property

        ''' <summary>
        ''' Propriedade que busca as informações do transmissor
        ''' </summary>
        ''' <returns>TIdeTransmissor</returns>
        Public ReadOnly Property Transmissor As EFDREINF.Comunicacao.Tipos.TIdeTransmissor Implements Interfaces.IReinfCertificado.Transmissor
            Get
                ' Builds a new TIdeTransmissor on every read from the current certificate's CNPJ.
                ' tpInsc is 1 when the number has more than 11 characters (e.g. 14) and 2
                ' otherwise (e.g. 11).
                If Not CertificadoDigital Is Nothing Then
                    Dim numerocnpj As String = New Comp.Utilitarios.Certificado.x509.X509Certificados().CertificadoDigitalCNPJ(CertificadoDigital).CNPJ
                    Return New EFDREINF.Comunicacao.Tipos.TIdeTransmissor With {
                        .nrInsc = numerocnpj,
                        .tpInsc = IIf(numerocnpj.Length > 11, 1, 2)
                    }
                Else
                    Return Nothing
                End If
            End Get
        End Property

        ''' <summary>
        ''' Método que prepara o certificado para envio do evento
        ''' </summary>
        ''' <returns>Retorno boolean para saber se o certificado foi preparado para o envio do evento</returns>
        Public Overridable Function PreparaCertificadoDigital() As Boolean Implements Interfaces.IReinfCertificado.PreparaCertificadoDigital

            Dim certificadoTransmissao As Comp.Utilitarios.Certificado.x509.X509Certificados = New Comp.Utilitarios.Certificado.x509.X509Certificados()
            Try

                ' A certificate that is already loaded and still reported connected under the
                ' stored name needs no further work.
                If Not CertificadoDigital Is Nothing AndAlso certificadoTransmissao.CertificadoDigitalConectado(NomeCertificadoDigital) Then
                    Return True
                Else

                    ' A missing name or a disconnected certificate returns False even when
                    ' CertificadoDigital is set. Passing this test therefore means the first test
                    ' failed only because no certificate was loaded.
                    If String.IsNullOrEmpty(NomeCertificadoDigital) OrElse Not certificadoTransmissao.CertificadoDigitalConectado(NomeCertificadoDigital) Then
                        Return False
                    Else

                        If CertificadoDigital Is Nothing Then
                            CertificadoDigital = certificadoTransmissao.CertificadoDigital(NomeCertificadoDigital)

                            ' PIN initialization runs only for version 3 with a PIN supplied;
                            ' certificates of other versions are kept as loaded.
                            If certificadoTransmissao.CertificadoDigitalVersao(CertificadoDigital) = 3 And Not String.IsNullOrEmpty(NumeroPINCertificadoDigital) Then
                                certificadoTransmissao.InicializarCertificadoA3RSA256(NumeroPINCertificadoDigital, CertificadoDigital)
                            End If
                        End If
                    End If
                End If

            Catch ex As Exception
                ' Exceptions from the certificate utility reach the caller unchanged.
                Throw
            End Try

            ' Reached only after a certificate was loaded in this call.
            Return True
        End Function
    End Class
End Namespace
