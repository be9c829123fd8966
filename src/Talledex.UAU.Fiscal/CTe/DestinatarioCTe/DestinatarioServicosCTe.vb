' Drives one CT-e distribution request to the SEFAZ web service for a company and reports progress
' through the supplied event object. RealizarDownloadArquivoCTe builds a DownloadArquivoCTe, which
' prepares and schema-checks the request. It then sends the request through a lazily created web
' service client that carries the digital certificate, and hands the reply back to that same
' object for parsing. The DownloadArquivoCTe from the last call stays available through
' DownloadArquivo, so the caller can read messages or store the documents afterwards.
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography.X509Certificates
Imports Talledex.UAU.Fiscal.Utilitarios

Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports Talledex.UAU.Fiscal.Eventos

Namespace CTe.DestinatarioCTe
    <ComVisible(False)>
    Public Class DestinatarioServicosCTe

        Public Const ValoresStatusValidos As String = " 128 135 136 137 138 139 140 "

        Private EventoArquivoValue As EventoArquivoCte
        Private EventosAcoesValue As NFTalledexEventos
        Private NumeroExecucoesOperacoesValue As Integer

        Private CertificadoDigitalValue As X509Certificate2
        Private CodigoIBGEValue As Integer
        Private CNPJValue As String
        Private SistemaHomologandoValue As Boolean

        Private DownloadArquivoValue As DownloadArquivoCTe
        Private WebServiceDownloadCteValue As WsCTeDestinatario.CTeDistribuicaoDFe

        ''' <summary>
        ''' Every progress message raised by this instance is tagged with NumeroExecucoesOperacoes.
        ''' The certificate is only used once the web service client is first built.
        ''' </summary>
        Public Sub New(ByVal Certificado As X509Certificate2, ByVal CodigoIbgeMunicipio As Integer, ByVal CNPJEmpresa As String, ByVal Homologacao As Boolean, ByRef EventosNF As NFTalledexEventos, ByVal NumeroExecucoesOperacoes As Integer)
            Me.CertificadoDigitalValue = Certificado
            Me.CodigoIBGEValue = CodigoIbgeMunicipio
            Me.CNPJValue = CNPJEmpresa
            Me.SistemaHomologandoValue = Homologacao
            Me.EventosAcoesValue = EventosNF
            Me.NumeroExecucoesOperacoesValue = NumeroExecucoesOperacoes
        End Sub



#Region " Propriedades Privadas "
        ''' <summary>
        ''' Derives the state code from the first two digits of the municipal IBGE code by scanning
        ''' the TCodUfIBGE values. For 1234567 it compares 12 against each value and returns "12",
        ''' padded to two digits, on a match, or "00" when none matches. A code with fewer than two
        ''' digits makes Substring throw, which comes out as an ExceptionUAUFiscal of kind
        ''' CertificadoDigital.
        ''' </summary>
        Private ReadOnly Property CodigoIBGEEstado() As String
            Get
                Try
                    For I As Integer = 0 To [Enum].GetNames(GetType(TCodUfIBGE)).Length - 1
                        If CInt(CodigoIBGEValue.ToString.Substring(0, 2)) = CInt([Enum].GetValues(GetType(TCodUfIBGE)).GetValue(I)) Then
                            Return CInt([Enum].GetValues(GetType(TCodUfIBGE)).GetValue(I)).ToString.PadLeft(2, "0"c)
                        End If
                    Next

                    Return "00"
                Catch ex As Exception
                    Throw New ExceptionUAUFiscal(ex, "", ExceptionUAUFiscal.ExceptionUAU.CertificadoDigital)
                End Try
            End Get
        End Property

        ''' <summary>
        ''' The client is built once per instance. The certificate is attached and the progress
        ''' message raised only on that first access, and later calls reuse the same client.
        ''' </summary>
        Private ReadOnly Property WebServiceDownloadCte() As WsCTeDestinatario.CTeDistribuicaoDFe
            Get
                Try
                    If WebServiceDownloadCteValue Is Nothing Then
                        WebServiceDownloadCteValue = New WsCTeDestinatario.CTeDistribuicaoDFe()
                        EventosAcoesValue.onExecutarAcao("Preparando o WebService para realizar a comunicação com a SEFAZ.", NumeroExecucoesOperacoesValue)
                        WebServiceDownloadCteValue.ClientCertificates.Add(CertificadoDigitalValue)
                    End If

                    Return WebServiceDownloadCteValue
                Catch ex As Exception
                    Throw New ExceptionUAUFiscal(ex, "", ExceptionUAUFiscal.ExceptionUAU.CertificadoDigital)
                End Try
            End Get
        End Property

#End Region

#Region " Propriedades Publicas "
        ReadOnly Property DownloadArquivo() As DownloadArquivoCTe
            Get
                Return DownloadArquivoValue
            End Get
        End Property

#End Region

#Region " Métodos Publicos "

        ''' <summary>
        ''' Returns True only when the reply status is "138". It returns False without contacting
        ''' SEFAZ when the generated request fails schema validation, leaving the reasons in
        ''' DownloadArquivo.MensagensRetorno. Any exception from building, sending or parsing is
        ''' rethrown wrapped as ExceptionUAUFiscal of kind CertificadoDigital.
        ''' </summary>
        Public Function RealizarDownloadArquivoCTe(ByVal ChaveCTe As String, ByVal codigoEmpresa As Integer) As Boolean
            Try
                EventosAcoesValue.onExecutarAcao("Gerando o documento XML de envio para ser transmitido para a SEFAZ com a solicitação do NSU da CT-e. Isso pode demorar um pouco, aguarde...", NumeroExecucoesOperacoesValue)
                ' Building this object already reads the company's last stored NSU, serializes the
                ' request and validates it, so SchemaArquivoValido is ready right after.
                DownloadArquivoValue = New DownloadArquivoCTe(CNPJValue, SistemaHomologandoValue, CodigoIBGEEstado, codigoEmpresa)

                EventosAcoesValue.onExecutarAcao("Validando o schema do documento XML gerado.", NumeroExecucoesOperacoesValue)
                If Not DownloadArquivoValue.SchemaArquivoValido Then Return False

                ' Assigning DocumentoRetorno deserializes the reply, and RealizouDownloadCTe below
                ' depends on that having happened.
                DownloadArquivoValue.DocumentoRetorno = WebServiceDownloadCte.cteDistDFeInteresse(DownloadArquivoValue.DocumentoEnvio)

                EventosAcoesValue.onExecutarAcao("Arquivo enviado para a SEFAZ.", NumeroExecucoesOperacoesValue)

                Return DownloadArquivoValue.RealizouDownloadCTe()
            Catch ex As Exception
                Throw New ExceptionUAUFiscal(ex, "", ExceptionUAUFiscal.ExceptionUAU.CertificadoDigital)
            End Try
        End Function

        Public ReadOnly Property EventoArquivo() As EventoArquivoCte
            Get
                Return EventoArquivoValue
            End Get
        End Property
#End Region

    End Class
End Namespace
