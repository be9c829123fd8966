Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports Talledex.UAU.Fiscal.NFe.Estrutura
Imports System.Net
Imports System.Text
Imports System.Xml
Imports Talledex.UAU.Fiscal.Utilitarios

Namespace NFe.Estados
''' <summary>
''' Classe base da qual as outras devem implementar
''' </summary>
    <Runtime.InteropServices.ComVisible(False)> _
    Public MustInherit Class BaseNfe
        Inherits TalledexNfeServicos

        ''' <summary>
        ''' Construtor
        ''' </summary>
        ''' <param name="ModoHomologacao">Define se o serviço em questão será executado sob ambiente produtivo ou homologação</param>
        ''' <param name="UF">Informa o estado que mapearemos, pois devido ao SVC, possivelmente sua gerações mudarão de forma de acordo com o estado</param>
        Public Sub New(ModoHomologacao As Boolean, UF As TCodUfIBGE)
            ' The base class keeps its own copy of the state code because OrgaoIBGEEstado converts
            ' it directly. A derived class's private field of the same name does not replace this
            ' one.
            MyBase.New(ModoHomologacao)
            UFEstado = UF
        End Sub
        Private UFEstado As TCodUfIBGE

        ''' <summary>
        ''' Protocols are tried in this order and the loop stops at the first call that does not
        ''' throw, so TLS 1.1 is used only after a TLS 1.2 attempt fails. Entries must stay
        ''' distinct, because the last attempt is detected by comparing values with
        ''' protocolos.Last().
        ''' </summary>
        Private protocolos As SecurityProtocolType() = {
            SecurityProtocolType.Tls12,
            SecurityProtocolType.Tls11
        }
#Region "Metodos de servico"

        ''' <summary>
        ''' Faz o envio do Lote da NF-e para o webservice
        ''' </summary>
        ''' <returns>True para sucesso, False para erro</returns>
        Public Overrides Function ServicoLoteNFeEnviar() As Boolean
            ' Every failure inside this block ends as messages plus a False result. No exception
            ' leaves this method.
            Try
                ' declarar o evento para enviar o retorno 
                Me.NFeEventos.onExecutarAcao("Verificando o webservice da SEFAZ e enviando o arquivo xml. Aguarde...", 7)

                'Prepara o certificado digital para ser usado na conexão
                If Not Me.PreparaCertificadoDigital() Then Return False

                ' This is reached only when PreparaCertificadoDigital succeeded. When it fails,
                ' the method returns False without adding any message of its own. The certificate
                ' and settings go on the proxy once, before the loop, and every protocol attempt
                ' reuses that same proxy.
                WebServiceEnvioLote4_00.ClientCertificates.Add(CertificadoDigital)
                WebServiceEnvioLote4_00.RequestEncoding = Encoding.UTF8
                ' The request is authenticated by the client certificate, not by the Windows
                ' account running the process.
                WebServiceEnvioLote4_00.UseDefaultCredentials = False
                WebServiceEnvioLote4_00.PreAuthenticate = True

                'Faz o laço para tentar utilizar todos os protocolos    
                For Each protocol As SecurityProtocolType In protocolos
                    ' Only a failed handshake or an incomplete send starts the next protocol attempt.
                    ' Any other error goes straight to the outer catch, so the batch is not sent again.
                    Try
                        'Define o protocolo para o teste
                        ServicePointManager.SecurityProtocol = protocol

                        'Executa o envio 
                        ServicosInfo.ServicoTransmissaoLote.DocumentoXMLRetorno = WebServiceEnvioLote4_00.nfeAutorizacaoLote(ServicosInfo.ServicoTransmissaoLote.DocumentoXMLEnvio())

                        'Saímos do laço
                        Exit For
                    Catch ex As WebException When ex.Status = WebExceptionStatus.SecureChannelFailure OrElse ex.Status = WebExceptionStatus.SendFailure
                        'Caso seja o ultimo item da lista, gera a exceção caso todos os protocolos de segurança falhem
                        If protocol = protocolos.Last() Then
                            ' The last error is kept as the inner exception and its text goes into
                            ' the message. The outer catch records only ex.Message, so this text
                            ' is what the user sees.
                            Throw New Exception(String.Format("Não foi possível estabelecer conexão com nenhum protocolo. Último erro: {0}", ex.Message), ex)
                        End If
                    End Try
                Next

                ' True means the call returned a response. A rejection from the service is inside
                ' DocumentoXMLRetorno and is not examined here.
                Return True
            Catch ex As Exception
                'Retorna a mensagem que não foi possível realizar a comunicação via WebService com o WebService da Sefaz.
                MensagensInfo.MensagensAdd("Não foi possível realizar a comunicação com a SEFAZ. para transmissão do lote.")
                ' These three lines form one block in MensagensInfo. The generic lines come first
                ' and the raw error text comes last.
                MensagensInfo.MensagensAdd("O erro que retornou da solicitação foi:")
                MensagensInfo.MensagensAdd(ex.Message)
                ' The short summary goes to the batch message list, separate from the detailed
                ' messages above.
                MensagensInfo.AddMensagemLote("Não foi possível transmitir o lote de NF-e para a Sefaz.")

                Return False
            End Try
        End Function

        ''' <summary>
        ''' Faz a consulta do recibo do Lote de NF-e enviado
        ''' </summary>
        ''' <returns>True para sucesso, False para erro</returns>
        Public Overrides Function ServicoConsultarLoteNFeEnviar() As Boolean
            Try
                'Declara o evento para enviar o retorno 
                Me.NFeEventos.onExecutarAcao("Verificando o webservice da SEFAZ e enviando o arquivo xml. Aguarde...", 4)

                'Prepara o certificado digital para ser usado na conexão
                If Not Me.PreparaCertificadoDigital() Then Return False

                ' Same preparation as the batch send. This proxy's certificate and settings are
                ' set on every call before the protocol loop.
                WebServiceConsultarLote4_00.ClientCertificates.Add(CertificadoDigital)
                WebServiceConsultarLote4_00.RequestEncoding = Encoding.UTF8
                WebServiceConsultarLote4_00.UseDefaultCredentials = False
                WebServiceConsultarLote4_00.PreAuthenticate = True

                'Faz o laço para tentar utilizar todos os protocolos    
                For Each protocol As SecurityProtocolType In protocolos
                    ' Any exception moves to the next protocol. After the last one fails, the
                    ' wrapped error goes to the outer catch.
                    Try
                        'Define o protocolo para o teste
                        ServicePointManager.SecurityProtocol = protocol

                        'Executa o envio 
                        ServicosInfo.ServicoConsultaReciboLote.DocumentoXMLRetorno = WebServiceConsultarLote4_00.nfeRetAutorizacaoLote(ServicosInfo.ServicoConsultaReciboLote.DocumentoXMLEnvio)

                        'Saímos do laço
                        Exit For
                    Catch ex As Exception
                        'Caso seja o ultimo item da lista, gera a exceção caso todos os protocolos de segurança falhem
                        If protocol = protocolos.Last() Then
                            ' The inner exception keeps the original failure. Only its message
                            ' reaches MensagensInfo.
                            Throw New Exception(String.Format("Não foi possível estabelecer conexão com nenhum protocolo. Último erro: {0}", ex.Message), ex)
                        End If
                    End Try
                Next

                ' True only means a response arrived. The receipt status is inside
                ' DocumentoXMLRetorno.
                Return True
            Catch ex As Exception
                'Retorna a mensagem que não foi possível realizar a comunicação via WebService com o WebService da Sefaz.
                MensagensInfo.MensagensAdd("Não foi possível realizar a comunicação com a SEFAZ. para consulta do recibo do lote.")
                MensagensInfo.MensagensAdd("O erro que retornou da solicitação foi:")
                MensagensInfo.MensagensAdd(ex.Message)
                ' The summary for a receipt query is recorded in the batch message list.
                MensagensInfo.AddMensagemLote("Não foi possível realizar o serviço de consulta do lote.")

                Return False
            End Try
        End Function

        ''' <summary>
        ''' Faz a consulta da NF-e nos webservices da Sefaz
        ''' </summary>
        ''' <returns>True para sucesso, False para erro</returns>
        Public Overrides Function ServicoConsultarNFeEnviar() As Boolean
            Try
                ' declarar o evento para enviar o retorno 
                Me.NFeEventos.onExecutarAcao("Verificando o webservice da SEFAZ e enviando o arquivo xml. Aguarde...", 4)

                'Prepara o certificado digital para ser usado na conexão
                If Not Me.PreparaCertificadoDigital() Then Return False

                ' This proxy is prepared the same way as the others, before any protocol attempt.
                WebServiceConsultarNfe4_00.ClientCertificates.Add(CertificadoDigital)
                WebServiceConsultarNfe4_00.RequestEncoding = Encoding.UTF8
                WebServiceConsultarNfe4_00.UseDefaultCredentials = False
                WebServiceConsultarNfe4_00.PreAuthenticate = True

                'Faz o laço para tentar utilizar todos os protocolos    
                For Each protocol As SecurityProtocolType In protocolos
                    ' A failed attempt under one protocol is retried under the next. Only the last
                    ' failure is reported.
                    Try
                        'Define o protocolo para o teste
                        ServicePointManager.SecurityProtocol = protocol

                        'Executa o envio 
                        ServicosInfo.ServicoConsultaNFe.DocumentoXMLRetorno = WebServiceConsultarNfe4_00.nfeConsultaNF(ServicosInfo.ServicoConsultaNFe.DocumentoXMLEnvio)

                        'Saímos do laço
                        Exit For
                    Catch ex As Exception
                        'Caso seja o ultimo item da lista, gera a exceção caso todos os protocolos de segurança falhem
                        If protocol = protocolos.Last() Then
                            Throw New Exception(String.Format("Não foi possível estabelecer conexão com nenhum protocolo. Último erro: {0}", ex.Message), ex)
                        End If
                    End Try
                Next

                ' True reflects only that the service answered. The answer itself is in
                ' DocumentoXMLRetorno.
                Return True
            Catch ex As Exception
                'Retorna a mensagem que não foi possível realizar a comunicação via WebService com o WebService da Sefaz.
                MensagensInfo.MensagensAdd("Não foi possível realizar a comunicação com a SEFAZ. para a consulta da NF-e.")
                MensagensInfo.MensagensAdd("O erro que retornou da solicitação foi:")
                MensagensInfo.MensagensAdd(ex.Message)
                ' This summary goes to the query message list, not the batch list.
                MensagensInfo.AddMensagemConsulta("Não foi possível realizar a consulta da NF-e.")

                Return False
            End Try
        End Function

        ''' <summary>
        ''' Faz o cancelamento da NF-e nos webservices da Sefaz
        ''' </summary>
        ''' <returns>True para sucesso, False para erro</returns>
        Public Overrides Function ServicoCancelarNFeEnviar() As Boolean
            Try
                ' declarar o evento para enviar o retorno 
                Me.NFeEventos.onExecutarAcao("Verificando o webservice da SEFAZ e enviando o arquivo xml. Aguarde...", 6)

                'Prepara o certificado digital para ser usado na conexão
                If Not Me.PreparaCertificadoDigital() Then Return False

                ' The cancellation uses the event reception call. The proxy gets the certificate
                ' before the loop.
                WebServiceCancelarNfe4_00.ClientCertificates.Add(CertificadoDigital)
                WebServiceCancelarNfe4_00.RequestEncoding = Encoding.UTF8
                WebServiceCancelarNfe4_00.UseDefaultCredentials = False
                WebServiceCancelarNfe4_00.PreAuthenticate = True

                'Faz o laço para tentar utilizar todos os protocolos    
                For Each protocol As SecurityProtocolType In protocolos
                    ' Any exception, including one raised after the event reached the service,
                    ' causes another attempt under the next protocol.
                    Try
                        'Define o protocolo para o teste
                        ServicePointManager.SecurityProtocol = protocol

                        'Executa o envio 
                        ServicosInfo.ServicoCancelamentoNFe.DocumentoXMLRetorno = WebServiceCancelarNfe4_00.nfeRecepcaoEventoNF(ServicosInfo.ServicoCancelamentoNFe.DocumentoXMLEnvio)

                        'Saímos do laço
                        Exit For
                    Catch ex As Exception
                        'Caso seja o ultimo item da lista, gera a exceção caso todos os protocolos de segurança falhem
                        If protocol = protocolos.Last() Then
                            Throw New Exception(String.Format("Não foi possível estabelecer conexão com nenhum protocolo. Último erro: {0}", ex.Message), ex)
                        End If
                    End Try
                Next

                ' True only means a response came back. Whether the cancellation was accepted is
                ' inside DocumentoXMLRetorno.
                Return True
            Catch ex As Exception
                'Retorna a mensagem que não foi possível realizar a comunicação via WebService com o WebService da Sefaz.
                MensagensInfo.MensagensAdd("Não foi possível realizar a comunicação com a SEFAZ. para o cancelamento da NF-e.")
                MensagensInfo.MensagensAdd("O erro que retornou da solicitação foi:")
                MensagensInfo.MensagensAdd(ex.Message)
                ' The summary goes to the cancellation message list.
                MensagensInfo.AddMensagemCancelamento("Não foi possível realizar o cancelamento da NF-e.")

                Return False
            End Try
        End Function

#End Region

#Region "Metodos privados"

        ''' <summary>
        ''' Valida as informações referente a NF-e
        ''' </summary>
        ''' <param name="Lote">Lote de NF-e</param>
        ''' <returns>True para lote válido, False para lote inválido</returns>
        Protected Overrides Function ValidarInformacoesLoteNFe(ByVal Lote As List(Of TNFe)) As Boolean
            ' The catch only rethrows. Exceptions from the state-specific step or from missing
            ' sub-objects reach the caller unchanged.
            Try
                ' Any failed check sets this to False and nothing sets it back. The loop keeps
                ' going so every problem in the batch gets its own message. An empty list returns
                ' True.
                Dim LoteValido = True

                ' Each note is changed by the state-specific step before it is checked, so
                ' validation also normalises the batch before it is sent.
                For Each NFe As TNFe In Lote

                    ' Definir informações particulares de um Estado.
                    DefinirInformacoesParticularesDoEstadoParaNFe(NFe)

                    ' This check fails when either flag is unset. It adds no message, so the
                    ' caller gets False without an explanation for this case.
                    If Not (NFe.infNFe.emitSpecified) OrElse Not NFe.infNFe.emit.CpfCnpjSpecified Then
                        LoteValido = False
                    End If

                    'Natureza da Operação definida
                    If Not NFe.infNFe.ide.natOpSpecified Then
                        ' The message identifies the note by ide.cNF.
                        MensagensInfo.MensagensAdd("Não foi informado a natureza da operação para a NF-e de número " & NFe.infNFe.ide.cNF & ". Essa informação é obrigatória.")
                        LoteValido = False
                    End If

                    ' Every item without an NCM adds its own message, so one note can add several.
                    For Each Det In NFe.infNFe.det
                        If Not Det.prod.NCMSpecified Then
                            MensagensInfo.MensagensAdd("Não foi informado o NCM do produto " & Det.prod.cProd & " da NF-e de número " & NFe.infNFe.ide.cNF & ". O NCM é obrigatório para o envio da NF-e.")
                            LoteValido = False
                        End If
                    Next

                Next

                ' False means at least one note failed a check. The messages explain every failure
                ' except the emitter check.
                Return LoteValido
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Valida o XML foi gerado corretamente antes de ser enviado a SEFAZ, indicando o erro quando tiver para o usuário.
        ''' </summary>
        ''' <param name="DocumentoEnvio">Documento XML de envio à SEFAZ</param>
        ''' <returns>True para válido, False para inválido</returns>
        Public Overrides Function ValidarDocumentoXML(DocumentoEnvio As XmlDocument, Servico As ServicosNFe) As XmlDocument
            ' Nothing is checked at this level. The same document instance is returned as
            ' received.
            Try
                Return DocumentoEnvio
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Transmite a Carta de Correção Eletrônica (CC-e) para a Receita Estadual.
        ''' </summary>
        ''' <param name="DocumentoXml">XML referente a solicitação de CC-e</param>
        ''' <returns>True para sucesso, False para erro.</returns>
        Public Overrides Function ServicoCCeEnviar(DocumentoXml As XmlNode) As Boolean
            ' Unlike the other service methods, this one raises no progress event before
            ' connecting.
            Try
                'Prepara o certificado digital para ser usado na conexão
                If Not Me.PreparaCertificadoDigital() Then Return False

                ' The proxy is prepared with the certificate before the protocol loop, as in the
                ' other services.
                WebServiceCCe4.ClientCertificates.Add(CertificadoDigital)
                WebServiceCCe4.RequestEncoding = Encoding.UTF8
                WebServiceCCe4.UseDefaultCredentials = False
                WebServiceCCe4.PreAuthenticate = True

                'Faz o laço para tentar utilizar todos os protocolos    
                For Each protocol As SecurityProtocolType In protocolos
                    ' Any exception moves to the next protocol. The CC-e is resent under it.
                    Try
                        'Define o protocolo para o teste
                        ServicePointManager.SecurityProtocol = protocol

                        'Executa o envio 
                        DocumentoXMLCCeRetorno = WebServiceCCe4.nfeRecepcaoEventoNF(DocumentoXml)

                        'Saímos do laço
                        Exit For
                    Catch ex As Exception
                        'Caso seja o ultimo item da lista, gera a exceção caso todos os protocolos de segurança falhem
                        If protocol = protocolos.Last() Then
                            ' The inner exception keeps the original error. The outer catch
                            ' records only its message.
                            Throw New Exception(String.Format("Não foi possível estabelecer conexão com nenhum protocolo. Último erro: {0}", ex.Message), ex)
                        End If
                    End Try
                Next

                ' True only means a response arrived. It is stored in DocumentoXMLCCeRetorno for
                ' the caller to inspect.
                Return True
            Catch ex As Exception
                'Retorna a mensagem que não foi possível realizar a comunicação via WebService com o WebService da Sefaz.
                MensagensInfo.MensagensAdd("Não foi possível realizar a comunicação com a SEFAZ para o envio da carta de correção CC-e.")
                MensagensInfo.MensagensAdd("O erro que retornou da solicitação foi:")
                MensagensInfo.MensagensAdd(ex.Message)
                ' The CC-e failure summary is recorded in the cancellation message list.
                MensagensInfo.AddMensagemCancelamento("Não foi possível o envio da CC-e.")

                Return False
            End Try
        End Function

        ''' <summary>
        ''' Indica se o estado possui o serviço de Carta de Correção Eletrônica (CC-e)
        ''' </summary>
        Public Overrides ReadOnly Property EstadoPossuiCCe As Boolean
            Get
                ' Every state built on this base reports CC-e support unless it overrides this
                ' property.
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Órgão IBGE correspondente ao estado
        ''' </summary>
        Public Overrides ReadOnly Property OrgaoIBGEEstado As TCOrgaoIBGE
            Get
                ' CType between enums keeps the underlying number, so each state's UF code must
                ' equal its organ code in TCOrgaoIBGE.
                Return CType(UFEstado, TCOrgaoIBGE)
            End Get
        End Property
#End Region
    End Class
End Namespace
