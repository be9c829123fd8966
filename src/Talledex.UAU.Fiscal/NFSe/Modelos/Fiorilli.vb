' Builds, signs, validates and sends NFSe requests in the ABRASF 2.01 layout to a municipal web
' service, then writes the replies back to the company's RPS and lot records. Each operation takes
' three calls on one instance. An Envio method loads and validates database data and builds the
' request. A web method posts that request through the IssWebWS proxy with the service login and
' password. A Retorno method turns the stored reply into database updates and messages. The calls
' share TalledexServicos(0), the XML lists, MensagensServicos and the private request and response
' fields, so they must run in that order.
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports Talledex.UAU.Comp.Utilitarios.Certificado.x509
Imports Talledex.UAU.Fiscal.NFSe.Estrutura
Imports Talledex.UAU.Fiscal.NFSe.Talledex
Imports Talledex.UAU.Fiscal.NFSe.Interfaces
Imports Talledex.UAU.Fiscal.Fiscal.NFSe
Imports Talledex.UAU.Fiscal.WsFiorilli

Namespace NFSe.Modelos
    ''' <summary>
    ''' Hidden from COM and declared MustInherit, so only derived municipality classes are created.
    ''' The state that every method here reads and writes is inherited: TalledexServicos, the XML
    ''' lists, MensagensServicos, the certificate, the login and the password. IWebServerNFSe
    ''' exposes the web calls.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public MustInherit Class Fiorilli
        Inherits TalledexServicosNFSeVersao1
        Implements IWebServerNFSe

#Region "Propriedades publicas"
        Public Property URLProducao As String
        Public Property URLHomologacao As String
#End Region
#Region "Variaveis privadas"
        ''' <summary>
        ''' Proxy created on first use by the WebService property and reused by every web call; its
        ''' URL is reassigned each time the property is read.
        ''' </summary>
        Private WebServiceValue As IssWebWS
        Private UrlWebServiceValue As String
        ''' <summary>
        ''' Lot request and response. EnviarLoteRpsEnvio rebuilds the request from the signed XML,
        ''' EnviarLoteRps posts it and stores the reply here, and EnviarLoteRpsRetorno reads that
        ''' reply, so the three must run in this order.
        ''' </summary>
        Private ServicoEnvioLote As EnviarLoteRpsSincronoEnvio
        Private ServicoRetornoLote As EnviarLoteRpsSincronoResposta

        ''' <summary>
        ''' Cancellation pair: CancelarRps fills the request by deserializing
        ''' ArquivoXMLDadosEnvio(0) and keeps the service reply here.
        ''' </summary>
        Private ServicoCancelarLote As CancelarNfseEnvio
        Private ServicoRetornoCancelarLote As CancelarNfseResposta

        ''' <summary>
        ''' Period consultation pair. ConsultarPeriodoEnvio builds the request, ConsultarPeriodo
        ''' posts that same object and stores the reply, and ConsultarPeriodoRetorno turns the reply
        ''' into note updates and messages.
        ''' </summary>
        Private ServicoConsultarPeriodo As ConsultarNfseServicoPrestadoEnvio
        Private ServicoRetornoConsultarPeriodo As ConsultarNfseServicoPrestadoResposta
#End Region
#Region "Metodos Public"
        ''' <summary>
        ''' Stores the address returned by UrlWebService, which the WebService proxy is pointed at
        ''' on every access. Also stores the homologation flag read back through EmHomologacao, on
        ''' which ConsultarPeriodo switches its credentials.
        ''' </summary>
        Public Sub New(UrlWebService As String, NFSeHomologando As Boolean)
            MyBase.New()

            EmHomologacaoValue = NFSeHomologando
            UrlWebServiceValue = UrlWebService
        End Sub
        ''' <summary>
        ''' True makes the service login part of the contract: each proxy call in this class passes
        ''' LoginServico and SenhaServico as its last two arguments.
        ''' </summary>
        Public Overrides ReadOnly Property MunicipioUsaLoginSenhaServico As Boolean
            Get
                Return True
            End Get
        End Property

#Region "Enviar Lote Rps"
        ''' <summary>
        ''' First step of lot sending. Loads lot Num_nflt and the issuing company, validates every
        ''' RPS and maps them onto EnviarLoteRpsSincronoEnvio. Then it serializes, signs and
        ''' schema-validates the XML, and deserializes the signed XML back into ServicoEnvioLote for
        ''' EnviarLoteRps. Missing lot or company data throws. Validation, signing and schema
        ''' problems go to onPendenciasExecucao and the method returns False.
        ''' </summary>
        Public Overrides Function EnviarLoteRpsEnvio(Num_nflt As Integer) As Boolean
            Dim serEnvelope As New XMLSerializador
            Dim servicoLote As New ServicosNFSeTalledex
            Dim ex As New Exception

            Try
                servicoLote.ServicoExecutar = ServicosNFSe.CriarLoteRPS
                ' Step total passed with every onExecutarAcao call of this flow.
                TotalExecucoes = 11
                Dim dadosEnvio As New Estrutura.ServicoLoteRps(Num_nflt, False)

                '******************************************
                '**  Coletando Dados Do Envio Do Lote    **
                '******************************************
                EventosNFSe.onExecutarAcao("Buscando as informações de envio do lote de RPS para o município " & Me.NomeMunicipio, TotalExecucoes)
                servicoLote.EnviarLoteRPSSpecified = True
                ' The lot loaded from the database becomes the EnviarLoteRPS payload; its ListaRps
                ' is the list that both validation and the XML mapping below walk through.
                servicoLote.EnviarLoteRPS = dadosEnvio.LoteRps
                EventosNFSe.onExecutarAcao("Buscando as informações da empresa de envio do lote para o município " & Me.NomeMunicipio, TotalExecucoes)
                servicoLote.EnviarLoteRPS.PessoaLoteSpecified = True
                ' Company data comes from EmpresaEscr_nf, not from the lot; an unspecified Codigo
                ' on the result is treated below as the company not being found.
                servicoLote.EnviarLoteRPS.PessoaLote = New Estrutura.ServicoEmpresaEnvio(Me.EmpresaEscr_nf).EmpresaEscr

                ' An empty or deleted lot is reported as an exception, not as a pending message,
                ' so the caller receives a thrown error instead of a False result.
                If servicoLote.EnviarLoteRPS.QuantidadeRPS < 1 Then
                    Throw New Exception("Não foi localizado nenhuma RPS para o lote informado, ou o lote não existe mais. Número de controle do lote " & Num_nflt & ".")
                End If
                If Not servicoLote.EnviarLoteRPS.PessoaLote.CodigoSpecified Then
                    Throw New Exception("Não foi localizado nenhuma informação da empresa de escrituração para executar a consulta da RPS.")
                End If

                ' Message set for this lot, keyed by service, municipality, company, control
                ' number and lot number. The validation below decides its result from the pending
                ' messages gathered here.
                MensagensServicos = New MensagensNFSe(servicoLote.ServicoExecutar, Me.NomeMunicipio, Me.EmpresaEscr_nf, Num_nflt, CInt(servicoLote.EnviarLoteRPS.NumeroLote))
                ' Every step below reads TalledexServicos(0). This service is the one used only
                ' when the list is empty on entry; any earlier entry would be read instead of this
                ' one.
                TalledexServicos.Add(servicoLote)
                '***********************************************
                '** FIM COLETANDO INFORMAÇÕES DO ENVIO DO LOTE **
                '***********************************************

                '******************************************************************
                '**  Verificando se as informações a ser enviado é validos       **
                '******************************************************************
                EventosNFSe.onExecutarAcao("Fazendo a validação dos dados a ser enviado no lote de RPS para o município " & Me.NomeMunicipio, TotalExecucoes)
                ' Validation also changes note data in place: it divides the ISS rate by 100,
                ' shifts Status by one and clears the foreign taker fields. It must therefore run
                ' exactly once per loaded lot and before the mapping below; a second run would
                ' shift the values again.
                If Not VerificarInformacoesEnvioLoteMunicipio() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

                '*****************************************************
                '**  Criando a classe para preencher o arquivo xml  **
                '*****************************************************
                EventosNFSe.onExecutarAcao("Criando o arquivo de envio do lote de RPS. Aguarde...", TotalExecucoes)
                ServicoEnvioLote = New EnviarLoteRpsSincronoEnvio
                ' Nested request objects are created before any property on them is assigned,
                ' since the generated types start with these members empty.
                ServicoEnvioLote.LoteRps = New tcLoteRps
                ServicoEnvioLote.LoteRps.CpfCnpj = New tcCpfCnpj

                ' The lot number doubles as the LoteRps Id attribute, the attribute
                ' AssinarArquivoEnvio names when it signs the lot element.
                ServicoEnvioLote.LoteRps.Id = TalledexServicos.Item(0).EnviarLoteRPS.NumeroLote

                ' Layout version of the lot element, paired with the nfse_v2_01 schema returned by
                ' ArquivoSchemaMunicipio.
                ServicoEnvioLote.LoteRps.versao = "2.01"
                ' TipoInsc 0 writes the document into Cpf; any other value writes it into Cnpj.
                ' Provider and taker below follow the same rule.
                If TalledexServicos.Item(0).EnviarLoteRPS.PessoaLote.TipoInsc = 0 Then
                    ServicoEnvioLote.LoteRps.CpfCnpj.Cpf = TalledexServicos.Item(0).EnviarLoteRPS.PessoaLote.CNPJCPF
                Else
                    ServicoEnvioLote.LoteRps.CpfCnpj.Cnpj = TalledexServicos.Item(0).EnviarLoteRPS.PessoaLote.CNPJCPF
                End If
                ServicoEnvioLote.LoteRps.NumeroLote = TalledexServicos.Item(0).EnviarLoteRPS.NumeroLote
                ServicoEnvioLote.LoteRps.InscricaoMunicipal = TalledexServicos.Item(0).EnviarLoteRPS.PessoaLote.InscrMunic
                ServicoEnvioLote.LoteRps.QuantidadeRps = TalledexServicos.Item(0).EnviarLoteRPS.QuantidadeRPS

                Dim iNFS As Integer = 0
                ReDim ServicoEnvioLote.LoteRps.ListaRps(TalledexServicos.Item(0).EnviarLoteRPS.QuantidadeRPS)

                ' RPS are mapped in list order, and iNFS gives each one its slot in ListaRps,
                ' starting at 0.
                For Each NFS1 As Talledex.NotaFiscal In TalledexServicos.Item(0).EnviarLoteRPS.ListaRps
                    Dim GerRps As New tcDeclaracaoPrestacaoServico

                    '**  Informações de Identificação da RPS
                    GerRps.InfDeclaracaoPrestacaoServico = New tcInfDeclaracaoPrestacaoServico
                    GerRps.InfDeclaracaoPrestacaoServico.Rps = New tcInfRps
                    GerRps.InfDeclaracaoPrestacaoServico.Rps.IdentificacaoRps = New tcIdentificacaoRps

                    ' A substituting RPS names the note it replaces by number, series and type;
                    ' without NotaFiscalSubstitutaSpecified the RpsSubstituido element stays out
                    ' of the XML.
                    If NFS1.NotaFiscalSubstitutaSpecified Then
                        GerRps.InfDeclaracaoPrestacaoServico.Rps.RpsSubstituido = New WsFiorilli.tcIdentificacaoRps
                        GerRps.InfDeclaracaoPrestacaoServico.Rps.RpsSubstituido.Numero = NFS1.NotaFiscalSubstituta.NumeroNFSe
                        GerRps.InfDeclaracaoPrestacaoServico.Rps.RpsSubstituido.Serie = NFS1.NotaFiscalSubstituta.Serie
                        GerRps.InfDeclaracaoPrestacaoServico.Rps.RpsSubstituido.Tipo = NFS1.NotaFiscalSubstituta.Tipo
                    End If

                    ' Id used by the RPS signature: 'rps' plus the RPS number left-padded to 18
                    ' digits, e.g. RPS 42 gives rps000000000000000042. The number goes through
                    ' CInt, so it must fit an Integer.
                    GerRps.InfDeclaracaoPrestacaoServico.Id = "rps" & Format(CInt(NFS1.NumeroRPS), "000000000000000000")
                    GerRps.InfDeclaracaoPrestacaoServico.Rps.IdentificacaoRps.Numero = NFS1.NumeroRPS
                    GerRps.InfDeclaracaoPrestacaoServico.Rps.IdentificacaoRps.Serie = NFS1.Serie
                    GerRps.InfDeclaracaoPrestacaoServico.Rps.IdentificacaoRps.Tipo = NFS1.Tipo
                    GerRps.InfDeclaracaoPrestacaoServico.Rps.DataEmissao = NFS1.DataEmissao
                    ' Status arrives here already shifted by one during validation.
                    GerRps.InfDeclaracaoPrestacaoServico.Rps.Status = NFS1.Status

                    ' Competence is taken from the issue date, so both elements carry the same
                    ' value.
                    GerRps.InfDeclaracaoPrestacaoServico.Competencia = NFS1.DataEmissao
                    GerRps.InfDeclaracaoPrestacaoServico.Servico = New tcDadosServico
                    GerRps.InfDeclaracaoPrestacaoServico.Servico.Valores = New tcValoresDeclaracaoServico
                    GerRps.InfDeclaracaoPrestacaoServico.Servico.Valores.ValorServicos = NFS1.Valores.TotalServicos
                    GerRps.InfDeclaracaoPrestacaoServico.Servico.Valores.ValorDeducoes = NFS1.Valores.ValorDeducoes
                    GerRps.InfDeclaracaoPrestacaoServico.Servico.Valores.ValorPis = NFS1.Valores.ValorPis
                    GerRps.InfDeclaracaoPrestacaoServico.Servico.Valores.ValorCofins = NFS1.Valores.ValorCofins
                    GerRps.InfDeclaracaoPrestacaoServico.Servico.Valores.ValorInss = NFS1.Valores.ValorInss
                    GerRps.InfDeclaracaoPrestacaoServico.Servico.Valores.ValorIr = NFS1.Valores.ValorIr
                    GerRps.InfDeclaracaoPrestacaoServico.Servico.Valores.ValorCsll = NFS1.Valores.ValorCsll
                    GerRps.InfDeclaracaoPrestacaoServico.Servico.Valores.OutrasRetencoes = NFS1.Valores.OutrasRetencoes
                    ' Comparing a number with Nothing compares it with zero, so a zero ISS amount
                    ' or rate is left out of the XML instead of being sent as 0.
                    If NFS1.Valores.ValorIss <> Nothing Then
                        GerRps.InfDeclaracaoPrestacaoServico.Servico.Valores.ValorIss = NFS1.Valores.ValorIss
                        GerRps.InfDeclaracaoPrestacaoServico.Servico.Valores.ValorIssSpecified = True
                    End If
                    If NFS1.Valores.ValorAliquotaISS <> Nothing Then
                        ' Validation divided the stored rate by 100, so multiplying here restores
                        ' it: a stored 5 becomes 0.05 during validation and 5 again in Aliquota.
                        GerRps.InfDeclaracaoPrestacaoServico.Servico.Valores.Aliquota = NFS1.Valores.ValorAliquotaISS * 100
                        GerRps.InfDeclaracaoPrestacaoServico.Servico.Valores.AliquotaSpecified = True
                    End If
                    ' ISS is marked withheld (1, with responsible-party code 1) only when the note
                    ' says it is withheld and the taker's TipoInsc is not 0. A withheld note for a
                    ' TipoInsc 0 taker is sent as 2, like any note that is not withheld.
                    If NFS1.Valores.IssRetido = True And NFS1.TomadorServicos.TipoInsc <> 0 Then
                        GerRps.InfDeclaracaoPrestacaoServico.Servico.IssRetido = 1
                        GerRps.InfDeclaracaoPrestacaoServico.Servico.ResponsavelRetencao = SByte.Parse(1)
                        GerRps.InfDeclaracaoPrestacaoServico.Servico.ResponsavelRetencaoSpecified = True
                    Else
                        GerRps.InfDeclaracaoPrestacaoServico.Servico.IssRetido = 2
                    End If
                    ' Filled from the municipal taxation code, which validation requires to have 1
                    ' to 20 characters.
                    GerRps.InfDeclaracaoPrestacaoServico.Servico.ItemListaServico = NFS1.CodTributacaoMunicipio
                    GerRps.InfDeclaracaoPrestacaoServico.Servico.Discriminacao = NFS1.DescricaoNota
                    GerRps.InfDeclaracaoPrestacaoServico.Servico.CodigoMunicipio = NFS1.CodigoIBGEServico
                    ' Country code padded to four digits, e.g. 7 becomes 0007.
                    GerRps.InfDeclaracaoPrestacaoServico.Servico.CodigoPais = Format(CInt(NFS1.CodigoPais), "0000")
                    ' Validation accepts only natureza values 1 to 7, so the conversion to a
                    ' signed byte cannot overflow.
                    GerRps.InfDeclaracaoPrestacaoServico.Servico.ExigibilidadeISS = CSByte(NFS1.NaturezaOperacao)
                    ' Incidence uses the same code as the service municipality, so both always
                    ' match in the request.
                    GerRps.InfDeclaracaoPrestacaoServico.Servico.MunicipioIncidencia = NFS1.CodigoIBGEServico
                    GerRps.InfDeclaracaoPrestacaoServico.Servico.MunicipioIncidenciaSpecified = True

                    GerRps.InfDeclaracaoPrestacaoServico.Prestador = New tcIdentificacaoPrestador
                    GerRps.InfDeclaracaoPrestacaoServico.Prestador.CpfCnpj = New tcCpfCnpj
                    If NFS1.PrestadorServicos.TipoInsc = 0 Then
                        GerRps.InfDeclaracaoPrestacaoServico.Prestador.CpfCnpj.Cpf = NFS1.PrestadorServicos.CNPJCPF
                    Else
                        GerRps.InfDeclaracaoPrestacaoServico.Prestador.CpfCnpj.Cnpj = NFS1.PrestadorServicos.CNPJCPF
                    End If
                    GerRps.InfDeclaracaoPrestacaoServico.Prestador.InscricaoMunicipal = NFS1.PrestadorServicos.InscrMunic

                    '**  Informações de tomador de serviços
                    GerRps.InfDeclaracaoPrestacaoServico.Tomador = New tcDadosTomador

                    '**  Identificação do Tomador de Serviços
                    GerRps.InfDeclaracaoPrestacaoServico.Tomador.IdentificacaoTomador = New tcIdentificacaoTomador
                    GerRps.InfDeclaracaoPrestacaoServico.Tomador.IdentificacaoTomador.CpfCnpj = New tcCpfCnpj
                    If NFS1.TomadorServicos.TipoInsc = 0 Then
                        GerRps.InfDeclaracaoPrestacaoServico.Tomador.IdentificacaoTomador.CpfCnpj.Cpf = NFS1.TomadorServicos.CNPJCPF
                    Else
                        GerRps.InfDeclaracaoPrestacaoServico.Tomador.IdentificacaoTomador.CpfCnpj.Cnpj = NFS1.TomadorServicos.CNPJCPF
                    End If
                    GerRps.InfDeclaracaoPrestacaoServico.Tomador.RazaoSocial = NFS1.TomadorServicos.Nome

                    '**  Endereço do Tomador
                    GerRps.InfDeclaracaoPrestacaoServico.Tomador.Endereco = New tcEndereco
                    GerRps.InfDeclaracaoPrestacaoServico.Tomador.Endereco.Endereco = NFS1.TomadorServicos.Endereco.xy
                    GerRps.InfDeclaracaoPrestacaoServico.Tomador.Endereco.Numero = NFS1.TomadorServicos.Endereco.Numero
                    GerRps.InfDeclaracaoPrestacaoServico.Tomador.Endereco.Complemento = NFS1.TomadorServicos.Endereco.Complemento
                    GerRps.InfDeclaracaoPrestacaoServico.Tomador.Endereco.Bairro = NFS1.TomadorServicos.Endereco.Bairro
                    GerRps.InfDeclaracaoPrestacaoServico.Tomador.Endereco.CodigoMunicipio = NFS1.TomadorServicos.Endereco.CodigoIBGE
                    ' The municipality code is always flagged as present. For foreign takers,
                    ' validation has already stored 9999999 here and cleared the other address
                    ' flags.
                    GerRps.InfDeclaracaoPrestacaoServico.Tomador.Endereco.CodigoMunicipioSpecified = True
                    GerRps.InfDeclaracaoPrestacaoServico.Tomador.Endereco.Uf = NFS1.TomadorServicos.Endereco.UF
                    GerRps.InfDeclaracaoPrestacaoServico.Tomador.Endereco.Cep = NFS1.TomadorServicos.Endereco.CEP

                    '**  Contato do tomador
                    GerRps.InfDeclaracaoPrestacaoServico.Tomador.Contato = New tcContato
                    GerRps.InfDeclaracaoPrestacaoServico.Tomador.Contato.Telefone = NFS1.TomadorServicos.Telefone
                    GerRps.InfDeclaracaoPrestacaoServico.Tomador.Contato.Email = NFS1.TomadorServicos.Email

                    ' Yes/no fields become 1 for true and 2 for false; a Simples Nacional opt-in,
                    ' for example, is sent as 1.
                    GerRps.InfDeclaracaoPrestacaoServico.OptanteSimplesNacional = IIf(NFS1.OptanteSimplesNacional, 1, 2)
                    GerRps.InfDeclaracaoPrestacaoServico.IncentivoFiscal = IIf(NFS1.IncetivadorCultural, 1, 2)

                    ServicoEnvioLote.LoteRps.ListaRps(iNFS) = GerRps
                    iNFS += 1
                Next
                ' An empty prefix makes the ABRASF namespace the default one, so the serialized
                ' elements carry no prefix.
                serEnvelope.NameSpaceSerializarAdd("http://www.abrasf.org.br/nfse.xsd", "")
                ' ArquivoXMLTalledex keeps the unsigned XML, while ArquivoXMLDadosEnvio gets a
                ' copy that AssinarArquivoEnvio replaces with the signed version.
                ArquivoXMLTalledex.Add(serEnvelope.SerializarUTF8(ServicoEnvioLote))
                'XML da Talledex 21-08-2013
                ArquivoXMLDadosEnvio.Add(ArquivoXMLTalledex(0))
                '**  Assinando o arquivo de envio para o servidor
                EventosNFSe.onExecutarAcao("Assinando o arquivo de envio. Aguarde...", TotalExecucoes)
                ' The service code here is CriarLoteRPS, the case that signs each RPS first and
                ' then the whole lot.
                If Not AssinarArquivoEnvio(TalledexServicos(0).ServicoExecutar) Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

                '**  Validando o arquivo de envio XML para o servidor
                EventosNFSe.onExecutarAcao("Validando o arquivo de envio com o modelo da prefeitura. Aguarde...", TotalExecucoes)
                ' Schema validation runs after signing, on the signed text in
                ' ArquivoXMLDadosEnvio.
                If Not ValidarArquivoEnvio(TalledexServicos(0).ServicoExecutar) Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

                '**  Deserializando o xml para ser enviado ao site
                ServicoEnvioLote = New EnviarLoteRpsSincronoEnvio
                ' The request that EnviarLoteRps posts is rebuilt from the signed XML, so it
                ' carries the signatures; the object filled in above is discarded.
                serEnvelope.Deserializar(ArquivoXMLDadosEnvio(0), ServicoEnvioLote, ex)
            Catch before As System.Exception
                Throw
            End Try
            Return True
        End Function
        ''' <summary>
        ''' Third step of lot sending, run after EnviarLoteRps stored ServicoRetornoLote. Gathers
        ''' the protocol, both error lists and the issued notes into TalledexServicos(0).Retorno,
        ''' then writes them through GerNotaFiscal. Errors save the messages and give the lot return
        ''' status 1. A protocol gives status 2. Each issued note is passed to AtualizarDadosRps,
        ''' and then the lot's approval is checked. Exceptions are rethrown.
        ''' </summary>
        Public Overrides Function EnviarLoteRpsRetorno() As Boolean
            Dim GerNota As GerNotaFiscal
            GerNota = New GerNotaFiscal
            Try
                EventosNFSe.onExecutarAcao("Atualizando as informações de retorno do município " & Me.NomeMunicipio & ". Aguarde...", TotalExecucoes)

                Dim itemRetorno As New Talledex.DadosRetorno
                '****************************************************
                '** Verificando se é retorno do Lote ou de Mensagem
                '**  Se tiver protocolo tem retorno de envio do arquivo
                If ServicoRetornoLote.Protocolo IsNot Nothing Then
                    '**  Gravando as informações de retorno do servidor
                    itemRetorno.Protocolo = ServicoRetornoLote.Protocolo
                    itemRetorno.NumeroLote = ServicoRetornoLote.NumeroLote
                    itemRetorno.Data = ServicoRetornoLote.DataRecebimento
                    itemRetorno.TipoEnvio = 0
                    itemRetorno.TipoEnvioSpecified = True

                    TalledexServicos(0).Retorno.Informacoes.Add(itemRetorno)
                    TalledexServicos(0).Retorno.InformacoesSpecified = True
                    TalledexServicos(0).RetornoSpecified = True
                End If

                '**  Gravando os erros que a prefeitura retornou
                If ServicoRetornoLote.ListaMensagemRetornoLote IsNot Nothing Then
                    For Each msg As tcMensagemRetornoLote In ServicoRetornoLote.ListaMensagemRetornoLote
                        Dim GerMsg As New Talledex.Mensagens
                        GerMsg.Codigo = msg.Codigo
                        GerMsg.Descricao = msg.Mensagem
                        ' Lot-level messages name the RPS they concern, so the correction text is
                        ' built from its number, series and type, e.g. Dados do Lote (NumeroLote:
                        ' 10 -  Serie: A - Tipo: 1 ).
                        GerMsg.Correcao = "Dados do Lote (NumeroLote: " & msg.IdentificacaoRps.Numero & " -  Serie: " & msg.IdentificacaoRps.Serie & " - Tipo: " & CInt(msg.IdentificacaoRps.Tipo) & " )"
                        TalledexServicos(0).Retorno.Erros.Add(GerMsg)
                        TalledexServicos(0).Retorno.ErrosSpecified = True
                    Next
                End If

                '**  Gravando os erros que a prefeitura retornou
                If ServicoRetornoLote.ListaMensagemRetorno IsNot Nothing Then
                    For Each msg As tcMensagemRetorno In ServicoRetornoLote.ListaMensagemRetorno
                        Dim GerMsg As New Talledex.Mensagens
                        GerMsg.Codigo = msg.Codigo
                        GerMsg.Descricao = msg.Mensagem
                        GerMsg.Correcao = msg.Correcao
                        TalledexServicos(0).Retorno.Erros.Add(GerMsg)
                        TalledexServicos(0).Retorno.ErrosSpecified = True
                    Next
                End If

                '***********************************************
                '** Gravando as informações retornadas do servidor em caso de sucesso no envio **'
                If ServicoRetornoLote.ListaNfse IsNot Nothing AndAlso ServicoRetornoLote.ListaNfse.CompNfse IsNot Nothing Then
                    itemRetorno = New Talledex.DadosRetorno
                    For Each nota As tcCompNfse In ServicoRetornoLote.ListaNfse.CompNfse
                        '**  Gravando as informações de retorno do servidor
                        itemRetorno.NumeroNF = nota.Nfse.InfNfse.Numero
                        itemRetorno.CodigoVerificacao = nota.Nfse.InfNfse.CodigoVerificacao
                        itemRetorno.Data = nota.Nfse.InfNfse.DataEmissao
                        itemRetorno.TipoEnvio = "1"

                        itemRetorno.NumeroRPS = nota.Nfse.InfNfse.DeclaracaoPrestacaoServico.InfDeclaracaoPrestacaoServico.Rps.IdentificacaoRps.Numero
                        itemRetorno.NumeroRPSSpecified = True
                        itemRetorno.TipoEnvioSpecified = True
                        itemRetorno.NumeroNFSpecified = True
                        TalledexServicos(0).Retorno.Informacoes.Add(itemRetorno)
                        TalledexServicos(0).Retorno.InformacoesSpecified = True

                        '**  Criando uma nova instancia para pegar do lote outra RPS aprovada
                        itemRetorno = New Talledex.DadosRetorno
                    Next
                End If

                '**  Verificando e gravando as mensagens de erro na lista de mensagens do servidor
                If TalledexServicos(0).Retorno.ErrosSpecified Then
                    For Each msg As Talledex.Mensagens In TalledexServicos(0).Retorno.Erros
                        MensagensServicos.MensagemObservacaoAdd(msg.Codigo, msg.Descricao, msg.Correcao)
                        If msg.NotaFiscalSpecified AndAlso msg.NotaFiscal.NumeroRPSSpecified Then
                            MensagensServicos.MensagemObservacaoAdd("Número da RPS que ocorreu o erro: " & msg.NotaFiscal.NumeroRPS)
                        End If
                    Next

                    '**  Gravando as mensagens retornadas caso tenha erro de preenchimento
                    If MensagensServicos.QuantidadeObservacao > 0 Then
                        GerNota.GravarMensagemRetornoPrefeitura(TalledexServicos(0).EnviarLoteRPS.NumeroControle, MensagensServicos.MensagemObservacao, TalledexServicos(0).EnviarLoteRPS.DataCadastro)
                        GerNota.AlterarNotaFiscalLoteRPSRet(TalledexServicos(0).EnviarLoteRPS.NumeroControle, 1, "", 0)
                    End If
                End If

                '***********************************************
                '** Gravando as informações retornadas do servidor em caso de sucesso no envio **'
                If TalledexServicos(0).Retorno.InformacoesSpecified Then
                    ' Entries are told apart by TipoEnvio: 0 is the protocol entry and 1 an issued
                    ' note. An issued note is applied only when both its NFSe and RPS numbers are
                    ' flagged present.
                    For Each itemEnvio As Talledex.DadosRetorno In TalledexServicos(0).Retorno.Informacoes
                        If itemEnvio.TipoEnvioSpecified Then
                            If itemEnvio.TipoEnvio = 0 Then
                                '**  Gravando a situação e o protocolo do lote da RPS
                                GerNota.AlterarNotaFiscalLoteRPSRet(TalledexServicos(0).EnviarLoteRPS.NumeroControle, 2, itemEnvio.Protocolo, 0)
                                MensagensServicos.MensagemObservacaoAdd("Status do lote: Lote recebido pelo município " & Me.NomeMunicipio)
                                MensagensServicos.MensagemObservacaoAdd("Situação do lote: 2 - Não Processado")

                                '**  Gravando erro caso retorne do município
                                GerNota.GravarMensagemRetornoPrefeitura(TalledexServicos(0).EnviarLoteRPS.NumeroControle, MensagensServicos.MensagemObservacao, Date.Now)
                            ElseIf itemEnvio.TipoEnvio = 1 And itemEnvio.NumeroNFSpecified And itemEnvio.NumeroRPSSpecified Then
                                ' The second argument is False for lot replies, while
                                ' ConsultarPeriodoRetorno passes True for the same call.
                                AtualizarDadosRps(itemEnvio, False, Nacional.[Enum].TipoAmbienteEmissao.PROPRIO)
                            End If
                        End If
                    Next
                    '**  Se for retornado os dados da RPS deve set atualizado a situação do lote para Aprovado
                    GerNota.VerificarAtualizarSituacaoLoteAprovado(TalledexServicos(0).EnviarLoteRPS.NumeroControle)
                End If

                '**  Retornando pendencias do retorno dos dados
                If MensagensServicos.QuantidadePendencia > 0 Then EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
            Catch ex As Exception
                Throw
            End Try
            Return True
        End Function
#End Region
#Region "Consultar Lote Rps"
        ''' <summary>
        ''' First step of the period consultation. Builds ConsultarNfseServicoPrestadoEnvio for the
        ''' company of EmpresaEscr_nf over the two dates and queues its XML in ArquivoXMLDadosEnvio
        ''' and ArquivoXMLTalledex. It then checks the XML against the schema. Nothing is signed,
        ''' and ConsultarPeriodo later posts the ServicoConsultarPeriodo object itself rather than
        ''' the queued text.
        ''' </summary>
        Public Overrides Function ConsultarPeriodoEnvio(DataInicio As Date, DataFinal As Date) As Boolean
            Dim serEnvelope As New XMLSerializador
            Dim servicoPeriodo As New ServicosNFSeTalledex

            Try
                servicoPeriodo.ServicoExecutar = ServicosNFSe.ConsultarPeriodo
                TotalExecucoes = 10

                '******************************************
                '**  Coletando Dados Consulta por período    **
                '******************************************
                EventosNFSe.onExecutarAcao("Buscando as informações para consulta por período das RPS para o município " & Me.NomeMunicipio, TotalExecucoes)
                servicoPeriodo.ConsultasSpecified = True
                servicoPeriodo.Consultas.DataInicioSpecified = True
                ' Formatting to yyyy-MM-dd and parsing back drops the time of day, so each bound
                ' becomes midnight of its day.
                servicoPeriodo.Consultas.DataInicio = CDate(DataInicio.ToString("yyyy-MM-dd"))
                servicoPeriodo.Consultas.DataFinalSpecified = True
                servicoPeriodo.Consultas.DataFinal = CDate(DataFinal.ToString("yyyy-MM-dd"))

                EventosNFSe.onExecutarAcao("Buscando as informações da empresa para consulta das RPS por período para o município " & Me.NomeMunicipio, TotalExecucoes)
                servicoPeriodo.Consultas.PessoaConsultaSpecified = True
                servicoPeriodo.Consultas.PessoaConsulta = New Estrutura.ServicoEmpresaEnvio(Me.EmpresaEscr_nf).EmpresaEscr

                If Not servicoPeriodo.Consultas.DataInicioSpecified And Not servicoPeriodo.Consultas.DataFinalSpecified Then
                    Throw New Exception("Não foi localizado nenhuma informação para executar a consulta por período.")
                End If
                ' Missing company data throws. A missing document or registration becomes a
                ' pending message in the validation below.
                If Not servicoPeriodo.Consultas.PessoaConsulta.CodigoSpecified Then
                    Throw New Exception("Não foi localizado nenhuma informação da empresa de escrituração para executar o serviço de consulta das RPS por período")
                End If

                ' Fresh message set keyed by the period bounds; the validation and return steps of
                ' this consultation add to it.
                MensagensServicos = New MensagensNFSe(servicoPeriodo.ServicoExecutar, Me.NomeMunicipio, Me.EmpresaEscr_nf, DataInicio, DataFinal)
                TalledexServicos.Add(servicoPeriodo)
                '***********************************************
                '** FIM COLETANDO INFORMAÇÕES DA CONSULTA POR PERIODO **
                '***********************************************

                '******************************************************************
                '**  Verificando se as informações a ser enviado é validos       **
                '******************************************************************
                EventosNFSe.onExecutarAcao("Verificando as informações do período que será consultado no município  " & Me.NomeMunicipio, TotalExecucoes)
                If Not VerificarInformacoesConsultaPeriodoMunicipio() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

                '*****************************************************
                '**  Criando a classe para preencher o arquivo xml  **
                '*****************************************************
                EventosNFSe.onExecutarAcao("Criando o arquivo de consulta das RPS por período. Aguarde...", TotalExecucoes)
                ServicoConsultarPeriodo = New ConsultarNfseServicoPrestadoEnvio
                ServicoConsultarPeriodo.PeriodoEmissao = New ConsultarNfseServicoPrestadoEnvioPeriodoEmissao
                ServicoConsultarPeriodo.Prestador = New tcIdentificacaoPrestador
                ServicoConsultarPeriodo.Prestador.CpfCnpj = New tcCpfCnpj

                ServicoConsultarPeriodo.PeriodoEmissao.DataInicial = servicoPeriodo.Consultas.DataInicio
                ServicoConsultarPeriodo.PeriodoEmissao.DataFinal = servicoPeriodo.Consultas.DataFinal
                ' Here the document type is chosen by length: 14 characters go to Cnpj and any
                ' other length to Cpf, unlike the TipoInsc test used when sending lots.
                If servicoPeriodo.Consultas.PessoaConsulta.CNPJCPF.Length = 14 Then
                    ServicoConsultarPeriodo.Prestador.CpfCnpj.Cnpj = servicoPeriodo.Consultas.PessoaConsulta.CNPJCPF
                Else
                    ServicoConsultarPeriodo.Prestador.CpfCnpj.Cpf = servicoPeriodo.Consultas.PessoaConsulta.CNPJCPF
                End If
                ServicoConsultarPeriodo.Prestador.InscricaoMunicipal = servicoPeriodo.Consultas.PessoaConsulta.InscrMunic

                ' Only the first page of results is requested; ConsultarPeriodoRetorno processes
                ' whatever notes that page lists.
                ServicoConsultarPeriodo.Pagina = 1

                ' Two separate serializations of the same object. No signing step changes either
                ' copy for this service.
                ArquivoXMLDadosEnvio.Add(serEnvelope.SerializarUTF8(ServicoConsultarPeriodo))
                ArquivoXMLTalledex.Add(serEnvelope.SerializarUTF8(ServicoConsultarPeriodo))
                '**  Validando o arquivo de envio XML para o servidor
                EventosNFSe.onExecutarAcao("Validando o arquivo de envio com o modelo da prefeitura. Aguarde...", TotalExecucoes)
                If Not ValidarArquivoEnvio(TalledexServicos(0).ServicoExecutar) Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

            Catch ex As Exception
                Throw
            End Try
            Return True
        End Function
        ''' <summary>
        ''' Third step of the period consultation, run after ConsultarPeriodo stored
        ''' ServicoRetornoConsultarPeriodo. Service errors are matched to the RPS they name. When
        ''' that note loads, the message is saved on it; otherwise the error becomes a pending
        ''' message. Each returned NFSe is then passed to AtualizarDadosRps.
        ''' </summary>
        Public Overrides Function ConsultarPeriodoRetorno() As Boolean
            Dim GerNota As GerNotaFiscal
            GerNota = New GerNotaFiscal
            Try
                EventosNFSe.onExecutarAcao("Atualizando as informações de retorno do município " & Me.NomeMunicipio & ". Aguarde...", TotalExecucoes)

                Dim itemRetorno As New Talledex.DadosRetorno
                '****************************************************

                '**  Gravando os erros que a prefeitura retornou
                If ServicoRetornoConsultarPeriodo.ListaMensagemRetorno IsNot Nothing Then
                    For Each msg As tcMensagemRetorno In ServicoRetornoConsultarPeriodo.ListaMensagemRetorno
                        Dim GerMsg As New Talledex.Mensagens
                        GerMsg.Codigo = msg.Codigo
                        GerMsg.Descricao = msg.Mensagem
                        GerMsg.Correcao = msg.Correcao
                        TalledexServicos(0).Retorno.Erros.Add(GerMsg)
                        TalledexServicos(0).Retorno.ErrosSpecified = True
                    Next
                End If

                If ServicoRetornoConsultarPeriodo.ListaNfse IsNot Nothing AndAlso ServicoRetornoConsultarPeriodo.ListaNfse.CompNfse IsNot Nothing Then
                    ' These entries carry no TipoEnvio, because the update loop below applies
                    ' every entry without checking it.
                    For Each nota As tcCompNfse In ServicoRetornoConsultarPeriodo.ListaNfse.CompNfse
                        '**  Gravando as informações de retorno do servidor
                        itemRetorno.NumeroNF = nota.Nfse.InfNfse.Numero
                        itemRetorno.NumeroNFSpecified = True
                        itemRetorno.CodigoVerificacao = nota.Nfse.InfNfse.CodigoVerificacao
                        itemRetorno.Data = nota.Nfse.InfNfse.DataEmissao
                        itemRetorno.NumeroRPS = nota.Nfse.InfNfse.DeclaracaoPrestacaoServico.InfDeclaracaoPrestacaoServico.Rps.IdentificacaoRps.Numero
                        itemRetorno.NumeroRPSSpecified = True
                        TalledexServicos(0).Retorno.Informacoes.Add(itemRetorno)
                        TalledexServicos(0).Retorno.InformacoesSpecified = True

                        '**  Criando uma nova instancia para pegar do lote outra RPS aprovada
                        itemRetorno = New Talledex.DadosRetorno
                    Next
                End If

                If TalledexServicos(0).Retorno.ErrosSpecified Then
                    For Each msg As Talledex.Mensagens In TalledexServicos(0).Retorno.Erros
                        ' Only messages with a code are handled. The RPS is looked up by its
                        ' number among the company's notes issued in its own environment.
                        If msg.CodigoSpecified Then
                            Dim rps As New NFSeNotaFiscal(Me.EmpresaEscr_nf, msg.NotaFiscal.NumeroRPS, GerNotaFiscal.AmbienteEmissaoNFSe.Proprio)
                            ' When the note loads, the message is saved on it under the current
                            ' user and repeated as an observation. Otherwise the code and
                            ' description become a pending message, followed by the correction
                            ' when one is given.
                            If rps.CarregouNotaFiscal() Then
                                Dim GerMsg As New MensagensNFSe(rps.Empresa_nf, rps.Num_nf, msg.NotaFiscal.NumeroRPS)
                                GerMsg.MensagemObservacaoAdd(msg.Codigo, msg.Descricao, msg.Correcao)
                                GerNota.GravarMensagemRetornoPrefeitura(rps.Empresa_nf, rps.Num_nf, GerMsg.MensagemObservacao, Me.Usuario)
                                MensagensServicos.MensagemObservacaoAdd(GerMsg.MensagemObservacao)
                            Else
                                MensagensServicos.MensagemPendenciaAdd(msg.Codigo & " - " & msg.Descricao)
                                If msg.CorrecaoSpecified Then
                                    MensagensServicos.MensagemPendenciaAdd(msg.Correcao)
                                End If
                            End If
                        End If
                    Next
                End If

                '***********************************************
                '** Gravando as informações retornadas do servidor em caso de sucesso no envio **'
                If TalledexServicos(0).Retorno.InformacoesSpecified Then
                    For Each itemConsulta As Talledex.DadosRetorno In TalledexServicos(0).Retorno.Informacoes
                        AtualizarDadosRps(itemConsulta, True, Nacional.[Enum].TipoAmbienteEmissao.PROPRIO)
                    Next
                End If

                '**  Retornando pendencias do retorno dos dados
                If MensagensServicos.QuantidadePendencia > 0 Then EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
            Catch ex As Exception
                Throw
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Lot consultation is refused for this layout: a pending message is raised and False is
        ''' returned without any web service call.
        ''' </summary>
        Public Overrides Function ConsultarLoteRpsEnvio(Num_nflt As Integer) As Boolean
            '**  A prefeitura de Itapema não permite consultar envio do lote de RPS
            EventosNFSe.onPendenciasExecucao("A cidade " & Me.NomeMunicipio & " não permite consultar envio lote de RPS!")
            Return False
        End Function
#End Region
#Region "Consultar Situação do Lote Rps"
        ''' <summary>
        ''' Lot situation queries are refused in the same way, with no request built or sent.
        ''' </summary>
        Public Overrides Function SituacaoLoteRpsEnvio(Num_nflt As Integer) As Boolean
            EventosNFSe.onPendenciasExecucao("A cidade " & Me.NomeMunicipio & " não permite consultar a situação do lote RPS!")
            Return False
        End Function
#End Region
#Region "Consultar Rps"
        ''' <summary>
        ''' Single RPS queries are refused in the same way.
        ''' </summary>
        Public Overrides Function ConsultarRpsEnvio(Empresa_nf As Integer, Num_nf As Integer) As Boolean
            EventosNFSe.onPendenciasExecucao("A cidade " & Me.NomeMunicipio & " não permite consultar o RPS!")
            Return False
        End Function
#End Region
#Region "Cancelar Rps"
        ''' <summary>
        ''' Cancellation is refused. The message points to RPS substitution, which
        ''' EnviarLoteRpsEnvio supports through RpsSubstituido.
        ''' </summary>
        Public Overrides Function CancelarRpsEnvio(Empresa_nf As Integer, Num_nf As Integer, Motivo As String) As Boolean
            EventosNFSe.onPendenciasExecucao("A cidade " & Me.NomeMunicipio & " não permite cancelar a RPS. Utilize substituição de RPS!")
            Return False
        End Function
#End Region
#End Region
#Region "Metodos Protected"
        ''' <summary>
        ''' Signs ArquivoXMLDadosEnvio(0) with the certificate prepared by PreparaCertificadoDigital
        ''' and replaces the list with the single signed XML. A lot is signed twice: first every
        ''' InfDeclaracaoPrestacaoServico inside an Rps, then the LoteRps, so the lot signature
        ''' covers the RPS signatures already in place. Cancellation signs InfPedidoCancelamento.
        ''' Any other service returns True and leaves the list unchanged. Errors become pending
        ''' messages and False.
        ''' </summary>
        Protected Overrides Function AssinarArquivoEnvio(QualServico As ServicosNFSe) As Boolean
            Dim certSig As New XMLAssinador
            Dim ArquivoXMLpronto As String = ""
            Dim ArquivoXMLCertificadoRPS As String = ""
            Dim objCertificado As New X509Certificados

            Try
                Select Case QualServico
                    Case ServicosNFSe.CriarLoteRPS
                        '**  Inserindo os dados do certificado Rps=
                        If PreparaCertificadoDigital() Then
                            ' The XML is read before the list is replaced. If signing then throws,
                            ' the list is left empty and the pending messages describe the error.
                            ArquivoXMLpronto = ArquivoXMLDadosEnvio(0)
                            ArquivoXMLDadosEnvio = New List(Of String)
                            ' Element and attribute names match the Ids set in EnviarLoteRpsEnvio:
                            ' InfDeclaracaoPrestacaoServico.Id for each RPS, and LoteRps.Id for
                            ' the lot in the next call.
                            ArquivoXMLCertificadoRPS = certSig.AssinarElementos(ArquivoXMLpronto, CertificadoDigital, "Rps", "InfDeclaracaoPrestacaoServico", "Id")
                            ArquivoXMLDadosEnvio.Add(certSig.AssinarElementos(ArquivoXMLCertificadoRPS, CertificadoDigital, "EnviarLoteRpsSincronoEnvio", "LoteRps", "Id"))
                        Else
                            ' As the web methods note, PreparaCertificadoDigital has already
                            ' recorded its pending messages when it returns False.
                            Return False
                        End If
                    Case ServicosNFSe.CancelarRPS
                        If PreparaCertificadoDigital() Then
                            ArquivoXMLpronto = ArquivoXMLDadosEnvio(0)
                            ArquivoXMLDadosEnvio = New List(Of String)
                            ArquivoXMLDadosEnvio.Add(certSig.AssinarElementos(ArquivoXMLpronto, CertificadoDigital, "Pedido", "InfPedidoCancelamento", "Id"))
                        Else
                            Return False
                        End If
                    Case ServicosNFSe.SituacaoLoteRPS
                End Select

            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaAssinarArquivo)
                MensagensServicos.MensagemPendenciaAdd("A mensagem que o sistema retornou foi:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function
        ''' <summary>
        ''' Every service of this layout reports a certificate as required, whether or not its XML
        ''' is signed.
        ''' </summary>
        Public Overrides Function CertificadoObrigatorio(QualServico As ServicosNFSe) As Boolean
            Return True
        End Function
        ''' <summary>
        ''' The same two schemas serve every service: the NFSe 2.01 layout and the XML signature
        ''' schema needed for the signed elements.
        ''' </summary>
        Protected Overrides Function ArquivoSchemaMunicipio(QualServico As ServicosNFSe) As String()

            Dim ArquivoSchema As String() = {My.Resources.FiorilliArquivos.nfse_v2_01, _
                                             My.Resources.FiorilliArquivos.xmldsig_core_schema20020212}
            Return ArquivoSchema
        End Function
        ''' <summary>
        ''' Namespaces in the same order as the schemas above, ABRASF first and XML signature
        ''' second; QualServico is ignored.
        ''' </summary>
        Protected Overrides Function NameSpaceMunicipio(QualServico As ServicosNFSe) As String()
            Dim tempNs As String() = {"http://www.abrasf.org.br/nfse.xsd", _
                                      "http://www.w3.org/2000/09/xmldsig#"}
            Return tempNs
        End Function
        Protected Overrides ReadOnly Property ArquivoXSLTMunicipio As String
            Get
                Return ""
            End Get
        End Property
        Public Overrides Function MunicipioPossuiServicoEmail() As Boolean
            Return False
        End Function


#End Region
#Region "Metodos Web"
        ''' <summary>
        ''' Deserializes the first queued XML into ServicoCancelarLote and posts it with
        ''' cancelarNfse. The reply is serialized, stripped of its ns prefixes and added to
        ''' ArquivoXMLDadosRetorno. Failures become pending messages that include the service URL,
        ''' and the method returns False.
        ''' </summary>
        Public Function CancelarRps() As Boolean Implements IWebServerNFSe.CancelarRps
            Try

                Dim Serializador As New XMLSerializador
                Dim ex As New Exception
                '**  Criando o certificado de cliente para conexão do web service
                If Me.ServicoWebServiceUtilizaCertificado Then
                    '**  Se retornar false é pois existe pendencias e já foi atualizado a variavel de erro MensagemPendência
                    If Not Me.PreparaCertificadoDigital() Then Return False
                    '**  Adicionando o certificado caso tenha encontrado na loja de certificados
                    WebService.ClientCertificates.Add(CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & Me.NomeMunicipio & ". Aguarde...", TotalExecucoes)
                Serializador.Deserializar(ArquivoXMLDadosEnvio(0), ServicoCancelarLote, ex)
                ServicoRetornoCancelarLote = WebService.cancelarNfse(ServicoCancelarLote, LoginServico, SenhaServico)

                ArquivoXMLDadosRetorno.Add(AdaptacaoArquivoRetorno(Serializador.Serializar(ServicoRetornoCancelarLote)))


            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function
        ''' <summary>
        ''' Only reports progress and returns True; no request is sent, and ConsultarLoteRpsEnvio
        ''' already refuses this operation.
        ''' </summary>
        Public Function ConsultarLoteRps() As Boolean Implements IWebServerNFSe.ConsultarLoteRps
            Try
                Dim Serializador As New XMLSerializador
                Dim ex As New Exception
                '**  Criando o certificado de cliente para conexão do web service
                If Me.ServicoWebServiceUtilizaCertificado Then
                    '**  Se retornar false é pois existe pendencias e já foi atualizado a variavel de erro MensagemPendência
                    If Not Me.PreparaCertificadoDigital() Then Return False
                    '**  Adicionando o certificado caso tenha encontrado na loja de certificados
                    WebService.ClientCertificates.Add(CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & Me.NomeMunicipio & ". Aguarde...", TotalExecucoes)


            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function
        ''' <summary>
        ''' Posts ServicoConsultarPeriodo as ConsultarPeriodoEnvio built it and stores the reply for
        ''' ConsultarPeriodoRetorno. A serialized, prefix-stripped copy of the reply is kept in
        ''' ArquivoXMLDadosRetorno.
        ''' </summary>
        Public Function ConsultarPeriodo() As Boolean Implements IWebServerNFSe.ConsultarPeriodo
            Try
                Dim Serializador As New XMLSerializador
                Dim ex As New Exception
                '**  Criando o certificado de cliente para conexão do web service
                If Me.ServicoWebServiceUtilizaCertificado Then
                    '**  Se retornar false é pois existe pendencias e já foi atualizado a variavel de erro MensagemPendência
                    If Not Me.PreparaCertificadoDigital() Then Return False
                    '**  Adicionando o certificado caso tenha encontrado na loja de certificados
                    WebService.ClientCertificates.Add(CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & Me.NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ' In homologation the configured credentials are replaced by fixed homologation
                ' values before the call; no other web method here does this.
                If Me.EmHomologacao Then
                    LoginServico = "LOGIN_HOMOLOGACAO"
                    SenhaServico = "SENHA_HOMOLOGACAO"
                End If
                ServicoRetornoConsultarPeriodo = WebService.consultarNfseServicoPrestado(ServicoConsultarPeriodo, LoginServico, SenhaServico)

                ArquivoXMLDadosRetorno.Add(AdaptacaoArquivoRetorno(Serializador.Serializar(ServicoRetornoConsultarPeriodo)))


            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function
        ''' <summary>
        ''' Reports progress and returns True without sending a request; ConsultarRpsEnvio refuses
        ''' this operation.
        ''' </summary>
        Public Function ConsultarRps() As Boolean Implements IWebServerNFSe.ConsultarRps
            Try
                Dim Serializador As New XMLSerializador
                Dim ex As New Exception
                '**  Criando o certificado de cliente para conexão do web service
                If Me.ServicoWebServiceUtilizaCertificado Then
                    '**  Se retornar false é pois existe pendencias e já foi atualizado a variavel de erro MensagemPendência
                    If Not Me.PreparaCertificadoDigital() Then Return False
                    '**  Adicionando o certificado caso tenha encontrado na loja de certificados
                    WebService.ClientCertificates.Add(CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & Me.NomeMunicipio & ". Aguarde...", TotalExecucoes)

            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function
        ''' <summary>
        ''' Second step of lot sending: posts ServicoEnvioLote, rebuilt from the signed XML, with
        ''' recepcionarLoteRpsSincrono. The reply comes back from this same call, so
        ''' ServicoRetornoLote then holds the protocol, the errors and any issued notes for
        ''' EnviarLoteRpsRetorno.
        ''' </summary>
        Public Function EnviarLoteRps() As Boolean Implements IWebServerNFSe.EnviarLoteRps
            Try
                Dim Serializador As New XMLSerializador
                Dim ex As New Exception
                '**  Criando o certificado de cliente para conexão do web service
                If Me.ServicoWebServiceUtilizaCertificado Then
                    '**  Se retornar false é pois existe pendencias e já foi atualizado a variavel de erro MensagemPendência
                    If Not Me.PreparaCertificadoDigital() Then Return False
                    '**  Adicionando o certificado caso tenha encontrado na loja de certificados
                    WebService.ClientCertificates.Add(CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & Me.NomeMunicipio & ". Aguarde...", TotalExecucoes)

                ServicoRetornoLote = WebService.recepcionarLoteRpsSincrono(ServicoEnvioLote, LoginServico, SenhaServico)
                ArquivoXMLDadosRetorno.Add(AdaptacaoArquivoRetorno(Serializador.Serializar(ServicoRetornoLote)))

            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function
        ''' <summary>
        ''' Reports progress and returns True only; SituacaoLoteRpsEnvio refuses this operation.
        ''' </summary>
        Public Function SituacaoLoteRps() As Boolean Implements IWebServerNFSe.SituacaoLoteRps
            Try
                '**  Criando o certificado de cliente para conexão do web service
                If Me.ServicoWebServiceUtilizaCertificado Then
                    '**  Se retornar false é pois existe pendencias e já foi atualizado a variavel de erro MensagemPendência
                    If Not Me.PreparaCertificadoDigital() Then Return False
                    '**  Adicionando o certificado caso tenha encontrado na loja de certificados
                    WebService.ClientCertificates.Add(CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & Me.NomeMunicipio & ". Aguarde...", TotalExecucoes)

            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        Public ReadOnly Property EmHomologacao() As Boolean Implements IWebServerNFSe.EmHomologacao
            Get
                Return EmHomologacaoValue
            End Get
        End Property

        ''' <summary>
        ''' Always False, so the client-certificate blocks in the web methods are skipped. The
        ''' certificate is used only to sign XML in AssinarArquivoEnvio.
        ''' </summary>
        Public ReadOnly Property ServicoWebServiceUtilizaCertificado As Boolean Implements IWebServerNFSe.ServicoWebServiceUtilizaCertificado
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property UrlWebService As String Implements IWebServerNFSe.UrlWebService
            Get
                Return UrlWebServiceValue
            End Get
        End Property


#End Region
#Region "Metodos Privados"
        ''' <summary>
        ''' Creates the proxy once and reuses it; the URL is reassigned on every access so it always
        ''' follows UrlWebService. Expect100Continue is a process-wide ServicePointManager setting,
        ''' so turning it off makes every HTTP POST in the process send its body without waiting for
        ''' a 100-Continue reply.
        ''' </summary>
        Protected ReadOnly Property WebService() As IssWebWS
            Get
                If WebServiceValue Is Nothing Then
                    WebServiceValue = New IssWebWS()
                End If
                WebServiceValue.Url = Me.UrlWebService
                Net.ServicePointManager.Expect100Continue = False
                Return WebServiceValue
            End Get
        End Property
#End Region
#Region "Verificando as informações nos servidores"
        ''' <summary>
        ''' Each check adds a pending message for one missing field: company document, municipal
        ''' registration, IBGE code, cancellation reason and NFSe number. The result is False
        ''' whenever MensagensServicos holds any pending message, including messages added before
        ''' this call.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesCancelarRpsMunicipio() As Boolean
            '**  Verificando a empresa a ser consultada
            If TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If
            '**  Inscrição Municipal da empresa a ser consultada
            If TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If
            '**  Código do IBGE da empresa a ser consultada
            If TalledexServicos(0).Consultas.PessoaConsulta.Endereco.CodigoIBGESpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)
            End If
            '**  Motivo do cancelamento
            If TalledexServicos(0).Consultas.MotivoCancelamentoSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd("O motivo do cancelamento da NFSe não foi informado.")
            End If

            '**  Controle da RPS da empresa
            If Not TalledexServicos(0).Consultas.Rps.NumeroNFSeSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumNfAux_nf)
            End If

            '**  Verificando se possui alguma pendencia para atualizar a variavel principal
            If MensagensServicos.QuantidadePendencia > 0 Then
                VerificarInformacoesCancelarRpsMunicipio = False
            Else
                VerificarInformacoesCancelarRpsMunicipio = True
            End If
        End Function
        ''' <summary>
        ''' Lot consultation requires the company document and registration plus the protocol
        ''' returned when the lot was received, with the same pending-count result.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaLoteMunicipio() As Boolean
            '**  Verificando a empresa a ser consultada
            If TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If
            '**  Inscrição Municipal da empresa a ser consultada
            If TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            '**  Número do protocolo do lote enviado
            If TalledexServicos(0).Consultas.ProtocoloSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumProtocoloRec_nflr)
            End If

            '**  Verificando se possui alguma pendencia para atualizar a variavel principal
            If MensagensServicos.QuantidadePendencia > 0 Then
                VerificarInformacoesConsultaLoteMunicipio = False
            Else
                VerificarInformacoesConsultaLoteMunicipio = True
            End If
        End Function
        ''' <summary>
        ''' Checks the entry built by ConsultarPeriodoEnvio: company document, registration and both
        ''' dates.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaPeriodoMunicipio() As Boolean
            '**  Verificando a empresa a ser consultada
            If TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If
            '**  Inscrição Municipal da empresa a ser consultada
            If TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            '**  Data do inicial
            If TalledexServicos(0).Consultas.DataInicioSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd("A data de início da consulta por período é obrigatório.")
            End If

            '**  Data final
            If TalledexServicos(0).Consultas.DataFinalSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd("A data de final da consulta por período é obrigatório.")
            End If

            '**  Verificando se possui alguma pendencia para atualizar a variavel principal
            If MensagensServicos.QuantidadePendencia > 0 Then
                VerificarInformacoesConsultaPeriodoMunicipio = False
            Else
                VerificarInformacoesConsultaPeriodoMunicipio = True
            End If
        End Function
        ''' <summary>
        ''' A single RPS is identified by number, series and type, in addition to the company data.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaRpsMunicipio() As Boolean
            '**  Verificando a empresa a ser consultada
            If TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If
            '**  Inscrição Municipal da empresa a ser consultada
            If TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            '**  Dados da RPS a ser verificado
            '**  Controle da RPS da empresa
            If Not TalledexServicos(0).Consultas.Rps.NumeroRPSSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumRPS_nf)
            End If
            '**  Número da série da notafiscal
            If Not TalledexServicos(0).Consultas.Rps.SerieSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Serie_nf)
            End If
            '**  Tipo da nota fiscal
            If Not TalledexServicos(0).Consultas.Rps.TipoSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Tipo_nf)
            End If

            '**  Verificando se possui alguma pendencia para atualizar a variavel principal
            If MensagensServicos.QuantidadePendencia > 0 Then
                VerificarInformacoesConsultaRpsMunicipio = False
            Else
                VerificarInformacoesConsultaRpsMunicipio = True
            End If
        End Function
        ''' <summary>
        ''' Checks the provider company, then each RPS in the lot. Each note's problems go into its
        ''' own MensagensNFSe, keyed by company, control code and RPS number, and are then merged
        ''' into MensagensServicos. Besides checking, the method rewrites the ISS rate, the status
        ''' and the foreign taker fields, which EnviarLoteRpsEnvio then maps as they are.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesEnvioLoteMunicipio() As Boolean
            '**  Identificação do Prestador do Serviço
            '**  Verificando o CNPJ do Prestador do Serviço
            If TalledexServicos(0).EnviarLoteRPS.PessoaLote.CNPJCPFSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If
            '**  Verificando a Inscrição Municipal do Prestador do Serviço
            If TalledexServicos(0).EnviarLoteRPS.PessoaLote.InscrMunicSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            If TalledexServicos(0).EnviarLoteRPS.PessoaLote.Endereco.CodigoIBGESpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)
            End If

            '**  Preenchimento das informações da RPS
            '**  Obtendo as informações da RPS para verificação
            For Each NFS As Talledex.NotaFiscal In TalledexServicos(0).EnviarLoteRPS.ListaRps
                Dim nota As New MensagensNFSe(NFS.Empresa, NFS.CodigoControle, NFS.NumeroRPS)
                With NFS.Valores
                    ' A missing or zero service total is pending. A rate that is present is
                    ' divided by 100 in place, and the mapping multiplies it back when it writes
                    ' Aliquota.
                    If .TotalServicosSpecified = False OrElse .TotalServicos = 0 Then
                        nota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.ValTotServ_nfts)
                    End If
                    '**  Vvalor Aliquota ISS
                    If .ValorAliquotaISSSpecified = False Then
                        nota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PorcISS_nfts)
                    Else
                        .ValorAliquotaISS = .ValorAliquotaISS / 100
                    End If
                End With

                ' Accepts natureza 1 to 7, type 1 to 3 and status 0 or 1; values outside these
                ' ranges become pending messages.
                If Not NFS.NaturezaOperacaoSpecified OrElse NFS.NaturezaOperacao < 1 OrElse NFS.NaturezaOperacao > 7 Then
                    nota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NaturezaOperacao_nfse)
                End If
                If Not NFS.TipoSpecified OrElse NFS.Tipo < 1 OrElse NFS.Tipo > 3 Then
                    nota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Tipo_nf)
                End If
                ' Valid status values are shifted by one in place, so a stored 0 is sent as 1 and
                ' a stored 1 as 2.
                If Not NFS.StatusSpecified OrElse NFS.Status < 0 OrElse NFS.Status > 1 Then
                    nota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Status_nf)
                Else
                    NFS.Status += 1
                End If
                If Not NFS.SerieSpecified OrElse NFS.Serie.Length > 5 Then
                    nota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Serie_nf)
                    nota.MensagemPendenciaAdd("A Série da RPS para o município " & Me.NomeMunicipio & " deve ter de 1 a 5 letras.")
                End If
                If Not NFS.DataEmissaoSpecified Then
                    nota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.DataEmis_nf)
                End If

                '**  Identificação do Prestador do Serviço
                '**  Verificando o CNPJ do Prestador do Serviço
                If Not NFS.PrestadorServicos.CNPJCPFSpecified Then
                    nota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Prestador_CNPJ_NfEnd)
                End If

                '**  Verificando a Inscrição Municipal do Prestador do Serviço
                If Not NFS.PrestadorServicos.InscrMunicSpecified And NFS.PrestadorServicos.TipoInsc = 1 Then
                    nota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Prestador_InscrMunic_NfEnd)
                End If

                '**  Identificação do Tomador de Serviços
                '**  Se o tomador do serviço tiver uma empresa e o municipio ficar fora do estado obrigado informar o cnpj do tomador
                If Not NFS.TomadorServicos.Endereco.CodigoIBGESpecified And _
                   NFS.TomadorServicos.TipoInsc = 1 And Not NFS.Extrangeiro Then
                    nota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Tomador_CodIBGE_NfEnd)
                    nota.MensagemPendenciaAdd("O código do IBGE para tomadores que são pessoas juridicas é obrigatório para o município " & Me.NomeMunicipio)
                ElseIf NFS.Extrangeiro Then
                    NFS.TomadorServicos.CNPJCPFSpecified = False
                    NFS.TomadorServicos.Endereco.CodigoIBGESpecified = True
                    NFS.TomadorServicos.Endereco.CodigoIBGE = 9999999
                    NFS.TomadorServicos.Endereco.UFSpecified = False
                    NFS.TomadorServicos.Endereco.BairroSpecified = False
                    NFS.TomadorServicos.Endereco.CEPSpecified = False
                    NFS.TomadorServicos.Endereco.CodigoSIAFSpecified = False
                    NFS.TomadorServicos.Endereco.ComplementoSpecified = False
                    NFS.TomadorServicos.Endereco.EnderecoSpecified = False
                    NFS.TomadorServicos.Endereco.NumeroCidadeSpecified = False
                    NFS.TomadorServicos.Endereco.NumeroSpecified = False
                End If

                '**  Código do serviço
                If Not NFS.CodServicoSpecified OrElse NFS.CodServico.Length < 1 OrElse NFS.CodServico.Length > 4 Then
                    nota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodFisc_nf)
                    nota.MensagemPendenciaAdd("O código do serviço para o município " & Me.NomeMunicipio & " deve ter de 1 a 4 letras.")
                End If

                '**  Código da tributação
                If Not NFS.CodTributacaoMunicipioSpecified OrElse NFS.CodTributacaoMunicipio.Length < 1 OrElse NFS.CodTributacaoMunicipio.Length > 20 Then
                    nota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodTributacaoMunicipio_nfse)
                    nota.MensagemPendenciaAdd("O código de tributação do município " & Me.NomeMunicipio & " deve ter de 1 a 20 letras.")
                End If

                '**  Verificando o código do IBGE do Prestador do Serviço
                If Not NFS.PrestadorServicos.Endereco.CodigoIBGESpecified Then
                    nota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Prestador_CodIBGE_NfEnd)
                End If

                '**  Identificação do Local da prestação do Serviço
                '**  Código IBGE
                If Not NFS.CodigoIBGEServicoSpecified And Not NFS.Extrangeiro Then
                    nota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Servico_CodIBGE_cid)
                ElseIf Not NFS.CodigoIBGEServicoSpecified And NFS.Extrangeiro Then
                    NFS.CodigoIBGEServicoSpecified = True
                    NFS.CodigoIBGEServico = 9999999
                End If

                ' Only notes with problems add their pending block, so the lot passes when neither
                ' the company checks nor any note added a message.
                If nota.QuantidadePendencia > 0 Then
                    MensagensServicos.MensagemPendenciaAdd(nota.MensagemPendencia)
                End If
            Next

            '**  Verificando se possui alguma pendencia para atualizar a variavel principal
            If MensagensServicos.QuantidadePendencia > 0 Then
                VerificarInformacoesEnvioLoteMunicipio = False
            Else
                VerificarInformacoesEnvioLoteMunicipio = True
            End If
        End Function
        ''' <summary>
        ''' Lot situation requires the same data as lot consultation: company document, registration
        ''' and protocol.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesSituacaoLoteMunicipio() As Boolean
            '**  Verificando a empresa a ser consultada
            If TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If
            '**  Inscrição Municipal da empresa a ser consultada
            If TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            '**  Número do protocolo do lote enviado
            If TalledexServicos(0).Consultas.ProtocoloSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumProtocoloRec_nflr)
            End If

            '**  Verificando se possui alguma pendencia para atualizar a variavel principal
            If MensagensServicos.QuantidadePendencia > 0 Then
                VerificarInformacoesSituacaoLoteMunicipio = False
            Else
                VerificarInformacoesSituacaoLoteMunicipio = True
            End If
        End Function
#End Region

        ''' <summary>
        ''' Regime options offered for this layout, each text starting with its number.
        ''' </summary>
        Public Overrides Function RegimeTributacao() As String()
            Dim RegimeApuracoes As String() = {"1 - Microempresa municipal",
                                               "2 - Estimativa",
                                               "3 - Sociedade de profissionais",
                                               "4 - Cooperativa",
                                               "5 - Microempresario individual (MEI)",
                                               "6 - Microempresario e Empresa de pequeno porte (ME EPP)"}
            Return RegimeApuracoes
        End Function

        ''' <summary>
        ''' Options 1 to 7 match the range VerificarInformacoesEnvioLoteMunicipio accepts; the
        ''' chosen number is sent as ExigibilidadeISS.
        ''' </summary>
        Public Overrides Function NaturezaOperacao() As String()
            Dim NaturezasOperacoes As String() = {"1 - Exigivel",
                                                  "2 - Nao incidencia",
                                                  "3 - Isencao",
                                                  "4 - Exportacao",
                                                  "5 - Imunidade",
                                                  "6 - Exigibilidade suspensa por decisao judicial",
                                                  "7 - Exigibilidade suspensa por processo administrativo"}

            Return NaturezasOperacoes
        End Function

        Public Overrides Function MunicipioPossuiSistemaHomologacao() As Boolean
            Return True
        End Function

        Public Overrides Function MunicipioConsultaLoteComStatusNaoProcessado() As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Removes the namespace prefixes ns1: to ns15: from a serialized reply by plain text
        ''' replacement, e.g. &lt;ns2:Numero&gt; becomes &lt;Numero&gt;. Replacing ns1: leaves ns11:
        ''' alone because the colon must follow directly. Matching text inside element values is
        ''' replaced too, and prefixes from ns16 upward are kept.
        ''' </summary>
        Private Function AdaptacaoArquivoRetorno(Arquivo As String) As String
            Try
                For i As Integer = 1 To 15
                    Arquivo = Arquivo.Replace("ns" & i & ":", "")
                Next

                Return Arquivo
            Catch ex As Exception
                Throw
            End Try
        End Function
    End Class

End Namespace
