' Builds and sends two kinds of SEFAZ requests for one company: an event request made by
' EventoArquivo and sent through RecepcaoEvento, and a distribution query made by DownloadArquivo
' and sent through NFeDistribuicaoDFe. The constructor stores the certificate, municipality IBGE
' code, CNPJ, environment flag and progress-event sink that both calls share. The web-service
' proxies are created on first use and reused afterwards. Each public call builds its request,
' checks the schema, stores the reply on the request object and reports success from it, and any
' exception is rethrown as ExceptionUAUFiscal with the CertificadoDigital category.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Talledex.UAU.Fiscal.WsNFeDestinatario
Imports Talledex.UAU.Fiscal.WsNFeEventos
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.Eventos

Namespace NFe.Destinatario

    <ComVisible(False)>
    Public Class DestinatarioServicos

        ''' <summary>
        ''' Each code is padded with spaces on both sides, so a search for a space-padded code such
        ''' as " 135 " matches only whole codes and never part of a longer one.
        ''' </summary>
        Public Const ValoresStatusValidos As String = " 128 135 136 137 138 139 140 "

        Private EventosAcoesValue As NFTalledexEventos
        ''' <summary>
        ''' Passed unchanged with every progress message raised through EventosAcoesValue.
        ''' </summary>
        Private NumeroExecucoesOperacoesValue As Integer

        Private EventoArquivoValue As EventoArquivo
        Private DownloadArquivoValue As DownloadArquivo
        Private DownloadArquivoValueNSU As DownloadArquivo
        Private CertificadoDigitalValue As System.Security.Cryptography.X509Certificates.X509Certificate2
        Private CNPJValue As String
        Private CodigoIBGEValue As Integer
        Private SistemaHomologandoValue As Boolean
        Private WebServiceEventoValue As WsNFeEventos.RecepcaoEvento
        Private WebServiceDownloadNFeValue As NFeDistribuicaoDFe

        Public Sub New(ByVal Certificado As System.Security.Cryptography.X509Certificates.X509Certificate2,
                       ByVal CodigoIbgeMunicipio As Integer,
                       ByVal CNPJEmpresa As String,
                       ByVal Homologacao As Boolean,
                       ByRef EventosNF As NFTalledexEventos,
                       ByVal NumeroExecucoesOperacoes As Integer)

            CertificadoDigitalValue = Certificado
            CodigoIBGEValue = CodigoIbgeMunicipio
            CNPJValue = CNPJEmpresa
            SistemaHomologandoValue = Homologacao
            EventosAcoesValue = EventosNF
            NumeroExecucoesOperacoesValue = NumeroExecucoesOperacoes

        End Sub

        ''' <summary>
        ''' Takes the first two digits of the municipality code as the state and compares them with
        ''' each value of TCodUfIBGE. For example, municipality 4312345 gives 43; if 43 is an enum
        ''' value, the result is "43". With no match the result is "00", and a code with fewer than
        ''' two digits makes Substring throw, which is then rewrapped.
        ''' </summary>
        Private ReadOnly Property CodigoIBGEEstado() As String
            Get

                Try
                    Dim Itens As Integer
                    Dim n As Integer

                    ' Itens is the last index, not the count, so the loop below visits every enum
                    ' value.
                    Itens = System.Enum.GetNames(GetType(TCodUfIBGE)).Length - 1

                    For n = 0 To Itens

                        If CInt(CodigoIBGEValue.ToString.Substring(0, 2)) = CInt(System.Enum.GetValues(GetType(TCodUfIBGE)).GetValue(n)) Then
                            Return CInt(System.Enum.GetValues(GetType(TCodUfIBGE)).GetValue(n)).ToString.PadLeft(2, "0"c)
                        End If

                    Next n

                    Return "00"

                Catch ex As Exception
                    Throw New ExceptionUAUFiscal(ex, "", ExceptionUAUFiscal.ExceptionUAU.CertificadoDigital)

                End Try

            End Get
        End Property

        ''' <summary>
        ''' The proxy is built once, and cUF and versaoDados are fixed into its header at that
        ''' moment. Later calls reuse that header without reading the current values again.
        ''' </summary>
        Private ReadOnly Property WebServiceEventos() As RecepcaoEvento
            Get

                Try

                    If (WebServiceEventoValue Is Nothing) Then
                        '
                        EventosAcoesValue.onExecutarAcao("Preparando o WebService para realizar a comunicação com a SEFAZ.", NumeroExecucoesOperacoesValue)
                        ''
                        Dim Cabecalho As New nfeCabecMsg

                        Cabecalho.cUF = CodigoIBGEEstado
                        ' Versao always returns 1.00, so every event header carries that version.
                        Cabecalho.versaoDados = NFUtilitarios.ParaStringVersaoNFe(Versao)

                        '
                        WebServiceEventoValue = New RecepcaoEvento
                        WebServiceEventoValue.ClientCertificates.Add(CertificadoDigitalValue)
                        WebServiceEventoValue.nfeCabecMsgValue = Cabecalho
                        '
                    End If

                    Return WebServiceEventoValue

                Catch ex As Exception

                    Throw New ExceptionUAUFiscal(ex, "", ExceptionUAUFiscal.ExceptionUAU.CertificadoDigital)

                End Try

            End Get

        End Property

        ''' <summary>
        ''' Only the certificate is attached to this proxy; unlike the events proxy, no message
        ''' header is set on it.
        ''' </summary>
        Private ReadOnly Property WebServiceDownloadNFe() As NFeDistribuicaoDFe
            Get
                Try

                    If (WebServiceDownloadNFeValue Is Nothing) Then

                        WebServiceDownloadNFeValue = New NFeDistribuicaoDFe
                        EventosAcoesValue.onExecutarAcao("Preparando o WebService para realizar a comunicação com a SEFAZ.", NumeroExecucoesOperacoesValue)
                        WebServiceDownloadNFeValue.ClientCertificates.Add(CertificadoDigitalValue)

                    End If

                    Return WebServiceDownloadNFeValue

                Catch ex As Exception

                    Throw New ExceptionUAUFiscal(ex, "", ExceptionUAUFiscal.ExceptionUAU.CertificadoDigital)

                End Try
            End Get

        End Property

        Private ReadOnly Property Versao() As TVerNFe
            Get
                Return TVerNFe.Versao1_00
            End Get
        End Property

        Public ReadOnly Property EventoArquivo() As EventoArquivo
            Get
                Return EventoArquivoValue
            End Get
        End Property

        Public ReadOnly Property DownloadArquivo() As DownloadArquivo
            Get
                Return DownloadArquivoValue
            End Get
        End Property

        ''' <summary>
        ''' The EventoArquivo is replaced on every call, so the EventoArquivo property shows the
        ''' latest attempt, even one that stopped at schema validation.
        ''' </summary>
        Public Function EnviarSolicitacaoNFe(ByVal ChaveNFe As String) As Boolean

            Try

                EventosAcoesValue.onExecutarAcao("Gerando o documento XML de envio para ser transmitido para a SEFAZ com a solicitação de autorização do download da NF-e. Isso pode demorar um pouco, aguarde...", NumeroExecucoesOperacoesValue)
                EventoArquivoValue = New EventoArquivo(ChaveNFe, CNPJValue, CertificadoDigitalValue, SistemaHomologandoValue)

                EventosAcoesValue.onExecutarAcao("Validando o schema do documento XML gerado.", NumeroExecucoesOperacoesValue)
                ' An invalid schema returns False without contacting SEFAZ, and DocumentoRetorno
                ' stays unset.
                If Not EventoArquivoValue.SchemaArquivoValido Then Return False

                EventoArquivoValue.DocumentoRetorno = WebServiceEventos.nfeRecepcaoEvento(EventoArquivoValue.DocumentoEnvio)
                EventosAcoesValue.onExecutarAcao("Arquivo enviado para a SEFAZ.", NumeroExecucoesOperacoesValue)

                Return EventoArquivoValue.RealizouEventoComSucesso

            Catch ex As Exception

                ' Every failure is wrapped with the CertificadoDigital category, including errors
                ' from the web service or the progress handlers.
                Throw New ExceptionUAUFiscal(ex, "", ExceptionUAUFiscal.ExceptionUAU.CertificadoDigital)

            End Try

        End Function

        Public Function RealizarDownloadNFe(ByVal ChaveNFe As String) As Boolean

            Try

                EventosAcoesValue.onExecutarAcao("Gerando o documento XML de envio para ser transmitido para a SEFAZ com a solicitação do NSU da NF-e. Isso pode demorar um pouco, aguarde...", NumeroExecucoesOperacoesValue)
                ' The state code goes from string back to integer and then to TCodUfIBGE. When no
                ' state matched, "00" becomes 0 in that cast.
                DownloadArquivoValue = New DownloadArquivo(ChaveNFe, CNPJValue, SistemaHomologandoValue, CType(CInt(CodigoIBGEEstado), TCodUfIBGE))

                EventosAcoesValue.onExecutarAcao("Validando o schema do documento XML gerado.", NumeroExecucoesOperacoesValue)
                If Not DownloadArquivoValue.SchemaArquivoValido Then Return False

                DownloadArquivoValue.DocumentoRetorno = WebServiceDownloadNFe.nfeDistDFeInteresse(DownloadArquivoValue.DocumentoEnvio)
                EventosAcoesValue.onExecutarAcao("Arquivo enviado para a SEFAZ.", NumeroExecucoesOperacoesValue)

                ' Success is decided by DownloadArquivo from the reply stored just above, not by
                ' this method.
                Return DownloadArquivoValue.RealizouDownloadNFe

            Catch ex As Exception

                Throw New ExceptionUAUFiscal(ex, "", ExceptionUAUFiscal.ExceptionUAU.CertificadoDigital)

            End Try

        End Function

    End Class

End Namespace
