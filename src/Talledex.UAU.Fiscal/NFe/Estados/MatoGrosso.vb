' Mato Grosso version of the BaseNfe overrides. It maps each NF-e service to this state's
' homologation or production webservice address, and sends the batch through the 4.00
' authorization client using the digital certificate. It also normalizes the registration numbers,
' version and environment on each note, and rebuilds the outgoing XML for three services after
' passing it through a character filter. It also builds the correction-letter event. ServicosInfo
' is the shared state for sending: the envelope is read from its transmission entry and the SEFAZ
' reply is written back there. The certificate must be prepared before it is attached to the
' client.
Option Explicit On
Option Strict Off

Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports Talledex.UAU.Fiscal.Utilitarios
Imports System.Security
Imports System.Text
Imports System.Xml

Namespace NFe.Estados

    ''' <summary>
    ''' Classe: MatoGrosso
    ''' Finalidade: Classe base para Nota Fiscal Eletrônica - Manual de Integração da NF-e
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class MatoGrosso

        Inherits BaseNfe

        Private UFEstado As TCodUfIBGE

        ''' <summary>
        ''' Método: New
        ''' Finalidade: Construtor da classe.
        ''' </summary>
        ''' <param name="ModoHomologacao"></param>
        ''' <param name="UF"></param>
        Public Sub New(ByVal ModoHomologacao As Boolean, ByVal UF As TCodUfIBGE)
            MyBase.New(ModoHomologacao, UF)
            ' The same UF is also given to the base constructor. The copy kept here is the one
            ' this class holds.
            UFEstado = UF
        End Sub

#Region "Variáveis globais e métodos que precisam ser sobrescritos - Obrigatório."

        ''' <summary>
        ''' Método: ServicoLoteNFeEnviar
        ''' Finalidade: Envia para a Sefaz a mensagem do XML no webservice conforme 
        ''' o serviço desejado.
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Function ServicoLoteNFeEnviar() As Boolean

            Try

                ' This shows a progress message to listeners before any network work starts. The
                ' number is passed through as given.
                NFeEventos.onExecutarAcao("Verificando o webservice da SEFAZ e enviando o arquivo xml. Aguarde...", 7)

                ' If the certificate cannot be prepared, the method returns False before
                ' contacting SEFAZ. This method adds no message of its own in that case.
                If Not PreparaCertificadoDigital() Then Return False

                ' The certificate goes into the client's certificate collection so the HTTPS
                ' request can present it to SEFAZ.
                WebServiceEnvioLote4_00.ClientCertificates.Add(CertificadoDigital)
                WebServiceEnvioLote4_00.RequestEncoding = Encoding.UTF8
                WebServiceEnvioLote4_00.UseDefaultCredentials = False
                WebServiceEnvioLote4_00.PreAuthenticate = True
                ' The envelope comes from DocumentoXMLEnvio(). The reply from nfeAutorizacaoLote
                ' is stored in DocumentoXMLRetorno, and True only means the call returned without
                ' an exception.
                ServicosInfo.ServicoTransmissaoLote.DocumentoXMLRetorno = WebServiceEnvioLote4_00.nfeAutorizacaoLote(ServicosInfo.ServicoTransmissaoLote.DocumentoXMLEnvio())
                Return True

            Catch ex As Exception
                ' Any failure from attaching the certificate through to the call itself ends up
                ' here. It is not rethrown. Instead, three general messages, including the
                ' exception text, plus one batch message are recorded, and False is returned.
                MensagensInfo.MensagensAdd("Não foi possível realizar a comunicação com a SEFAZ. para transmissão do lote.")
                MensagensInfo.MensagensAdd("O erro que retornou da solicitação foi:")
                MensagensInfo.MensagensAdd(ex.Message)
                MensagensInfo.AddMensagemLote("Não foi possível transmitir o lote de NF-e para a Sefaz.")
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Método: UrlHomologacao
        ''' Finalidade: Retorna a URL do webservice de homologação
        ''' </summary>
        ''' <param name="Servico"></param>
        ''' <returns></returns>
        Public Overrides Function UrlHomologacao(ByVal Servico As ServicosNFe) As String
            ' The cancellation and correction-letter services share the RecepcaoEvento4 endpoint.
            ' Any service not listed falls to Case Else and gets an empty string.
            Select Case Servico
                Case ServicosNFe.EnviarLote
                    Return "https://homologacao.sefaz.mt.gov.br/nfews/v2/services/NfeAutorizacao4?wsdl"
                Case ServicosNFe.ConsultarReciboLote
                    Return "https://homologacao.sefaz.mt.gov.br/nfews/v2/services/NfeRetAutorizacao4?wsdl"
                Case ServicosNFe.CancelarNFe
                    Return "https://homologacao.sefaz.mt.gov.br/nfews/v2/services/RecepcaoEvento4?wsdl"
                Case ServicosNFe.ConsultarNFe
                    Return "https://homologacao.sefaz.mt.gov.br/nfews/v2/services/NfeConsulta4?wsdl"
                Case ServicosNFe.EnviarCartaCorrecao
                    Return "https://homologacao.sefaz.mt.gov.br/nfews/v2/services/RecepcaoEvento4?wsdl"
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Método: UrlProducao
        ''' Finalidade: Retorna a URL do webservice de produção
        ''' </summary>
        ''' <param name="Servico"></param>
        ''' <returns></returns>
        Public Overrides Function UrlProducao(ByVal Servico As ServicosNFe) As String
            ' These are the same five mappings as homologation, but on the production host.
            ' Unlisted services also return an empty string.
            Select Case Servico
                Case ServicosNFe.EnviarLote
                    Return "https://nfe.sefaz.mt.gov.br/nfews/v2/services/NfeAutorizacao4?wsdl"
                Case ServicosNFe.ConsultarReciboLote
                    Return "https://nfe.sefaz.mt.gov.br/nfews/v2/services/NfeRetAutorizacao4?wsdl"
                Case ServicosNFe.CancelarNFe
                    Return "https://nfe.sefaz.mt.gov.br/nfews/v2/services/RecepcaoEvento4?wsdl"
                Case ServicosNFe.ConsultarNFe
                    Return "https://nfe.sefaz.mt.gov.br/nfews/v2/services/NfeConsulta4?wsdl"
                Case ServicosNFe.EnviarCartaCorrecao
                    Return "https://nfe.sefaz.mt.gov.br/nfews/v2/services/RecepcaoEvento4?wsdl"
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Sub: DefinirInformacoesParticularesDoEstadoParaNFe
        ''' Objetivo: Definir as configurações particulares de cada estado.
        ''' </summary>
        ''' <param name="NFe"></param>
        ''' <remarks></remarks>
        Protected Overrides Sub DefinirInformacoesParticularesDoEstadoParaNFe(ByRef NFe As TNFe)
            ' Any exception here is passed on to the caller, so no step is skipped silently.
            Try
                ' The note's version is always set from VersaoServicoLote and marked as specified,
                ' whatever it held before.
                NFe.infNFe.versaoSpecified = True
                NFe.infNFe.versao = VersaoServicoLote

                ' Only registration fields already flagged as specified are passed through
                ' SomenteNumeros and written back. An absent IE or IEST stays absent.
                If NFe.infNFe.emit.IESpecified Then
                    NFe.infNFe.emit.IE = NFUtilitarios.SomenteNumeros(NFe.infNFe.emit.IE)
                End If

                If NFe.infNFe.emit.IESTSpecified Then
                    NFe.infNFe.emit.IEST = NFUtilitarios.SomenteNumeros(NFe.infNFe.emit.IEST)
                End If

                ' This reads dest without a null check, so a note without a recipient raises an
                ' exception here and the environment is left unset.
                If NFe.infNFe.dest.IESpecified Then
                    NFe.infNFe.dest.IE = NFUtilitarios.SomenteNumeros(NFe.infNFe.dest.IE)
                End If

                ' Both branches mark tpAmb as specified, so the environment element is always
                ' written. It is 2 in homologation and 1 otherwise.
                If EmHomologacao Then
                    NFe.infNFe.ide.tpAmbSpecified = True
                    NFe.infNFe.ide.tpAmb = TAmb.Homologacao_2
                Else
                    NFe.infNFe.ide.tpAmbSpecified = True
                    NFe.infNFe.ide.tpAmb = TAmb.Producao_1
                End If

            Catch ex As Exception
                ' The bare Throw passes the original exception and stack trace to the caller.
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Método: validarDocumentoXML
        ''' </summary>
        ''' <param name="DocumentoEnvio"></param>
        ''' <param name="Servico"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Overrides Function ValidarDocumentoXML(ByVal DocumentoEnvio As System.Xml.XmlDocument, ByVal Servico As ServicosNFe) As System.Xml.XmlDocument
            Try
                ' For batch submission, receipt query and correction letter, the outer XML is run
                ' through RemoverCaracteresEspeciaisAcentos with the listed punctuation characters
                ' and parsed into a new XmlDocument, leaving the caller's document unchanged. All
                ' other services get the same instance back.
                Select Case Servico
                    Case ServicosNFe.EnviarLote, ServicosNFe.ConsultarReciboLote, ServicosNFe.EnviarCartaCorrecao
                        Dim Doc As New XmlDocument
                        Dim xml As String = ConvertString.RemoverCaracteresEspeciaisAcentos(DocumentoEnvio.OuterXml, True, True, "<>=:;.,/\\?@%*()$#!""'}{\-\+")
                        ' LoadXml throws if the filtered text is not well-formed XML, and the
                        ' outer Catch rethrows it.
                        Doc.LoadXml(xml)
                        Return Doc

                    Case Else
                        Return DocumentoEnvio
                End Select

            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Método: CarregarEventoCCe
        ''' </summary>
        ''' <param name="ChaveNFe"></param>
        ''' <param name="OrgaoIBGE"></param>
        ''' <param name="CpfCnpjEmpresaEscr"></param>
        ''' <param name="TipoPessoa"></param>
        ''' <param name="Correcao"></param>
        ''' <param name="Sequencia"></param>
        ''' <param name="VersaoCCe"></param>
        ''' <param name="ModoHomologacao"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Overrides Function CarregarEventoCCe(ByVal ChaveNFe As String, ByVal OrgaoIBGE As TCOrgaoIBGE, ByVal CpfCnpjEmpresaEscr As String, ByVal TipoPessoa As TipoPessoa, ByVal Correcao As String, ByVal Sequencia As Integer, ByVal VersaoCCe As TVerNFe, ByVal ModoHomologacao As Boolean) As TEvento
            Try

                ' Every field below is set through FormatarValorNFe, whose Boolean return is
                ' stored as that field's Specified flag. The letter after the value and the
                ' numeric arguments are passed to it as given.
                Dim CCe As New TEvento
                'Informações do Evento
                CCe.versaoSpecified = NFUtilitarios.FormatarValorNFe(VersaoCCe, "E", CCe.versao, GetType(TVerNFe), False, 2, -1, -1, "yyyy-MM-dd")
                ' IIf gives 2 in homologation and 1 otherwise. FormatarValorNFe then converts it
                ' to TAmb.
                Dim iAmb As Integer = IIf(ModoHomologacao, 2, 1)
                CCe.infEvento.tpAmbSpecified = NFUtilitarios.FormatarValorNFe(iAmb, "E", CCe.infEvento.tpAmb, GetType(TAmb), False, 2, -1, -1, "yyyy-MM-dd")   '2-Homologação

                ' The sequence is left-padded to two digits, so Sequencia 3 gives "03" after the
                ' key. PadLeft never truncates, so 100 stays "100" and makes the Id one character
                ' longer.
                CCe.infEvento.IdSpecified = NFUtilitarios.FormatarValorNFe("ID" & (110110).ToString & ChaveNFe & Sequencia.ToString.PadLeft(2, "0"c), "T", CCe.infEvento.Id, Nothing, False, 2, -1, -1, "yyyy-MM-dd")      'ID+tpEvento+chNFe+nSeqEvento
                CCe.infEvento.chNFeSpecified = NFUtilitarios.FormatarValorNFe(ChaveNFe, "T", CCe.infEvento.chNFe, Nothing, False, 2, -1, -1, "yyyy-MM-dd")
                CCe.infEvento.cOrgaoSpecified = NFUtilitarios.FormatarValorNFe(OrgaoIBGE, "E", CCe.infEvento.cOrgao, GetType(TCOrgaoIBGE), False, 2, -1, -1, "yyyy-MM-dd")                                      'Código do estado

                ' The raw Sequencia is stored in nSeqEvento without padding. The padding applies
                ' only inside the Id.
                CCe.infEvento.nSeqEventoSpecified = NFUtilitarios.FormatarValorNFe(Sequencia, "T", CCe.infEvento.nSeqEvento, Nothing, False, 2, -1, -1, "yyyy-MM-dd")

                ' A natural person is sent as CPF with 11 as the length argument. Any other
                ' TipoPessoa is sent as CNPJ with 14.
                If TipoPessoa = Global.Talledex.UAU.Fiscal.TipoPessoa.Fisica Then
                    CCe.infEvento.CpfCnpjElementName = ItemChoiceType.CPF
                    CCe.infEvento.CpfCnpjSpecified = NFUtilitarios.FormatarValorNFe(CpfCnpjEmpresaEscr, "M", CCe.infEvento.CpfCnpj, Nothing, False, 2, 11, -1, "yyyy-MM-dd")
                Else
                    CCe.infEvento.CpfCnpjElementName = ItemChoiceType.CNPJ
                    CCe.infEvento.CpfCnpjSpecified = NFUtilitarios.FormatarValorNFe(CpfCnpjEmpresaEscr, "M", CCe.infEvento.CpfCnpj, Nothing, False, 2, 14, -1, "yyyy-MM-dd")
                End If

                CCe.infEvento.tpEventoSpecified = NFUtilitarios.FormatarValorNFe(TEventoInfEventoTpEvento.CartaCorrecao, "E", CCe.infEvento.tpEvento, GetType(TEventoInfEventoTpEvento), False, 2, -1, -1, "yyyy-MM-dd")
                CCe.infEvento.verEventoSpecified = NFUtilitarios.FormatarValorNFe(TVerNFe.Versao1_00, "E", CCe.infEvento.verEvento, GetType(TVerNFe), False, 2, -1, -1, "yyyy-MM-dd")
                ' The event timestamp is the local clock minus five hours. It is taken when the
                ' event is built, not when it is sent.
                Dim dhEvento As DateTime = DateTime.Now.AddHours(-5)
                CCe.infEvento.dhEventoSpecified = NFUtilitarios.FormatarValorNFe(dhEvento, "U", CCe.infEvento.dhEvento, Nothing, False, 2, -1, -1, "yyyy-MM-dd")                 'Data Hora do Evento

                ' The condition-of-use text and the event description are fixed enum values
                ' assigned directly, without FormatarValorNFe.
                CCe.infEvento.detEvento.xCondUsoSpecified = True
                CCe.infEvento.detEvento.xCondUso = TEventoInfEventoDetEventoXCondUso.ACartadeCorrecaoedisciplinadapeloparagrafo1oAdoart7odoConvenioSNde15dedezembrode1970epodeserutilizadapararegularizacaodeerroocorridonaemissaodedocumentofiscaldesdequeoerronaoestejarelacionadocomIasvariaveisquedeterminamovalordoimpostotaiscomobasedecalculoaliquotadiferencadeprecoquantidadevalordaoperacaooudaprestacaoIIacorrecaodedadoscadastraisqueimpliquemudancadoremetenteoudodestinatarioIIIadatadeemissaooudesaida
                CCe.infEvento.detEvento.descEventoSpecified = True
                CCe.infEvento.detEvento.descEvento = TEventoInfEventoDetEventoDescEvento.CartadeCorrecao
                CCe.infEvento.detEvento.versaoSpecified = NFUtilitarios.FormatarValorNFe(TVerNFe.Versao1_00, "E", CCe.infEvento.detEvento.versao, GetType(TVerNFe), False, 2, -1, -1, "yyyy-MM-dd")            'versão do layaute
                CCe.infEvento.detEvento.xCorrecaoSpecified = NFUtilitarios.FormatarValorNFe(Correcao, "T", CCe.infEvento.detEvento.xCorrecao, Nothing, False, 2, -1, -1, "yyyy-MM-dd")       'Descrição do Evento

                ' The container elements are flagged as present only after all their children are
                ' filled, so an exception above never returns a half-marked event.
                CCe.infEvento.detEventoSpecified = True
                CCe.infEventoSpecified = True

                Return CCe

            Catch ex As Exception
                ' A failure in any field propagates unchanged, and no partial TEvento is returned.
                Throw
            End Try
        End Function

#End Region
    End Class

End Namespace
