' Issues and cancels service invoices (NFS-e) through a JSON REST client, sending one synchronous
' request per RPS instead of a batch. EnviarLoteRpsEnvio loads the lot, applies credentials, maps
' each RPS with MapearRpsParaXTROnline, sends it through the shared client, keeps JSON copies of
' each request and response, and records the result for each note and then for the lot.
' CancelarRpsEnvio finds the note, sends a cancellation and records the outcome against it. Both
' applies credentials with AplicarCredenciais before using the client. Lot, period and status
' queries only report a pendency and return False, and the XML-oriented hooks return empty or
' neutral values.
Imports System.Threading
Imports Newtonsoft.Json
Imports Talledex.UAU.Fiscal.Fiscal.NFSe
Imports Talledex.UAU.Fiscal.NFSe.Estrutura
Imports Talledex.UAU.Fiscal.NFSe.Talledex
Imports Talledex.UAU.Fiscal.NFSe.Interfaces
Imports Talledex.UAU.Fiscal.NFSe.Modelos.XTROnline.Client
Imports Talledex.UAU.Fiscal.NFSe.Modelos.XTROnline.Models
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Talledex.UAU.Fiscal.Utilitarios.NFUtilitarios

Namespace NFSe.Modelos.XTROnline

    Partial Public MustInherit Class XTROnlineBase
        Inherits TalledexServicosNFSeVersao1
        Implements IWebServerNFSe

        ''' <summary>
        ''' A single client is created in the constructor and reused by every call on this instance.
        ''' AplicarCredenciais stores the user id and token on it, which is why sending and
        ''' cancelling both call that method first.
        ''' </summary>
        Private ReadOnly _clientService As XTROnlineClientService
        ''' <summary>
        ''' Holds the responses that had a non-null Status from the latest EnviarLoteRpsEnvio run.
        ''' It is cleared at the start of each run and read after the loop to decide whether the lot
        ''' counts as processed.
        ''' </summary>
        Private _respostasEnvio As New List(Of XTROnlineResponse)

        ''' <summary>
        ''' Stores the homologation flag returned by EmHomologacao and builds the client against
        ''' urlBase; UrlWebService later asks that client for its address.
        ''' </summary>
        Public Sub New(EmHomologacao As Boolean, urlBase As String)
            EmHomologacaoValue = EmHomologacao
            _clientService = New XTROnlineClientService(urlBase)
        End Sub

        ''' <summary>
        ''' True because authentication uses LoginServico and SenhaServico, which AplicarCredenciais
        ''' checks and passes to the client.
        ''' </summary>
        Public Overrides ReadOnly Property MunicipioUsaLoginSenhaServico As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Define as credenciais para autenticação na API XTR Online.
        ''' LoginServico = userid numérico
        ''' SenhaServico = token da API XTROnline
        ''' </summary>
        Private Function AplicarCredenciais() As Boolean
            Dim useridNumerico As Integer = 0
            ' LoginServico must parse as an Integer. "1234" passes, while "abc", an empty value or
            ' a number beyond Integer range fails with a pendency, and the client is not touched.
            If Not Integer.TryParse(LoginServico, useridNumerico) Then
                EventosNFSe.onPendenciasExecucao("O campo 'Usuário' deve conter o userid numérico fornecido pela XTROnline.")
                Return False
            End If
            ' Only emptiness is checked for the token; its content is passed on as is.
            If String.IsNullOrWhiteSpace(SenhaServico) Then
                EventosNFSe.onPendenciasExecucao("O campo 'Senha' deve conter o token fornecido pela XTROnline.")
                Return False
            End If
            ' Reached only when both checks pass, so a failed check returns before this call.
            _clientService.DefinirCredenciais(useridNumerico, SenhaServico)
            Return True
        End Function

        ''' <summary>
        ''' Returns True without doing any work; the actual sending happens in EnviarLoteRpsEnvio.
        ''' </summary>
        Public Function EnviarLoteRps() As Boolean Implements IWebServerNFSe.EnviarLoteRps
            Return True
        End Function

        ''' <summary>
        ''' Lot status is not queried because each RPS result arrives in its own send response. The
        ''' method reports a pendency and returns False.
        ''' </summary>
        Public Function SituacaoLoteRps() As Boolean Implements IWebServerNFSe.SituacaoLoteRps
            EventosNFSe.onPendenciasExecucao("O município " & NomeMunicipio & " utiliza API síncrona. A situação é retornada no momento do envio.")
            Return False
        End Function

        Public Function ConsultarLoteRps() As Boolean Implements IWebServerNFSe.ConsultarLoteRps
            EventosNFSe.onPendenciasExecucao("O município " & NomeMunicipio & " não possui consulta de lote. Utilize a consulta por RPS.")
            Return False
        End Function

        ''' <summary>
        ''' Reports a pendency naming the municipality and returns False without making a request.
        ''' </summary>
        Public Function ConsultarRps() As Boolean Implements IWebServerNFSe.ConsultarRps
            EventosNFSe.onPendenciasExecucao("Serviço de consulta RPS em desenvolvimento para o município " & NomeMunicipio & ".")
            Return False
        End Function

        Public Function ConsultarPeriodo() As Boolean Implements IWebServerNFSe.ConsultarPeriodo
            EventosNFSe.onPendenciasExecucao("O município " & NomeMunicipio & " não possui consulta por período via WebService.")
            Return False
        End Function

        ''' <summary>
        ''' Returns True without doing any work; the cancellation itself is done by
        ''' CancelarRpsEnvio.
        ''' </summary>
        Public Function CancelarRps() As Boolean Implements IWebServerNFSe.CancelarRps
            Return True
        End Function

        ''' <summary>
        ''' Delegates to the client that was built from the constructor's urlBase.
        ''' </summary>
        Public ReadOnly Property UrlWebService As String Implements IWebServerNFSe.UrlWebService
            Get
                Return _clientService.RetornaURLServico()
            End Get
        End Property

        Public ReadOnly Property EmHomologacao As Boolean Implements IWebServerNFSe.EmHomologacao
            Get
                Return EmHomologacaoValue
            End Get
        End Property

        ''' <summary>
        ''' False, consistent with CertificadoObrigatorio; authentication goes through
        ''' AplicarCredenciais.
        ''' </summary>
        Public ReadOnly Property ServicoWebServiceUtilizaCertificado As Boolean Implements IWebServerNFSe.ServicoWebServiceUtilizaCertificado
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Enviando lote RPS para nota fiscal - XTROnline
        ''' Faz o envio síncrono RPS a RPS (uma por request)
        ''' </summary>
        Public Overrides Function EnviarLoteRpsEnvio(Num_nflt As Integer) As Boolean

            ' Objetos
            Dim GeraNotaFiscal As New GerNotaFiscal
            ' Loads the lot for Num_nflt. LoteRps may be Nothing, and the checks below treat that
            ' the same as an empty lot.
            Dim servicoLoteRps = New ServicoLoteRps(Num_nflt, False)
            Dim loteRps = servicoLoteRps.LoteRps
            Dim _TextoRespostaXTR = ""
            ' Lot number used in the messages: the lot's own NumeroLote when it is specified,
            ' otherwise Num_nflt. Example: with Num_nflt 15 and NumeroLote 3 specified this gives
            ' 3; without NumeroLote it gives 15.
            Dim Nflt As Integer = If(loteRps IsNot Nothing AndAlso loteRps.NumeroLoteSpecified, loteRps.NumeroLote, Num_nflt)

            ' Credentials are applied before MensagensServicos is created, so a credentials
            ' failure returns False and writes no lot message.
            Try

                ' Aplicar credenciais via API
                If Not AplicarCredenciais() Then
                    Return False
                End If

                ' Variaveis do sistema
                MensagensServicos = New MensagensNFSe(Fiscal.NFSe.ServicosNFSe.CriarLoteRPS, NomeMunicipio, EmpresaEscr_nf, Num_nflt, Nflt)

                ' Limpar lista de respostas
                _respostasEnvio.Clear()

                ' Verificar se existem RPS para enviar
                If loteRps Is Nothing OrElse loteRps.QuantidadeRPS < 1 Then
                    ' QuantidadeRPS and ListaRps are checked separately. Both must show at least
                    ' one RPS before any request is sent, and each failure is stored as a pendency
                    ' and also raised as an event.
                    MensagensServicos.MensagemPendenciaAdd("Não foi localizado nenhuma RPS para o lote informado. Lote: " & Num_nflt)
                    EventosNFSe.onPendenciasExecucao("Não foi localizado nenhuma RPS para o lote informado. Lote: " & Num_nflt)
                    Return False
                End If

                If loteRps.ListaRps Is Nothing OrElse loteRps.ListaRps.Count = 0 Then
                    MensagensServicos.MensagemPendenciaAdd("A lista de RPS está vazia. Lote: " & Num_nflt)
                    EventosNFSe.onPendenciasExecucao("A lista de RPS está vazia. Lote: " & Num_nflt)
                    Return False
                End If

                ' QuantidadeRPS is passed as the total on this event and on every progress event
                ' inside the loop.
                EventosNFSe.onExecutarAcao($"Preparando envio de {loteRps.QuantidadeRPS} RPS(s) para o município {NomeMunicipio}...", loteRps.QuantidadeRPS)

                ' Enviar cada RPS individualmente
                Dim contador As Integer = 0
                ' RPS are sent in list order, each in its own synchronous request. A null or
                ' failed response only adds messages and the loop continues. An exception ends the
                ' whole send in the Catch.
                For Each rps In loteRps.ListaRps
                    ' contador is 1 for the first RPS, so the two-second pause runs only before
                    ' the second and later requests. For example, three RPS wait about four
                    ' seconds in total.
                    contador += 1
                    EventosNFSe.onExecutarAcao($"Enviando RPS {contador} de {loteRps.QuantidadeRPS}...", loteRps.QuantidadeRPS)

                    ' Pausa de 2000ms entre requisições
                    If contador > 1 Then Thread.Sleep(2000)

                    ' Mapear RPS para modelo XTR Online
                    Dim xtroNota = MapearRpsParaXTROnline(rps)

                    ' Enviar nota
                    Dim resposta As XTROnlineResponse = _clientService.EnviarNota(xtroNota)

                    ' Salvar arquivo JSON de envio/retorno
                    Dim jsonSettings = New Newtonsoft.Json.JsonSerializerSettings With {
                        .Formatting = Newtonsoft.Json.Formatting.Indented,
                        .NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
                    }
                    ' Request and response are appended as a pair, one entry per RPS in each list,
                    ' so entry n of both lists belongs to the same RPS. The request goes through
                    ' ParaSalvarArquivo before it is serialized, and null values are omitted.
                    ArquivoXMLDadosEnvio.Add(Newtonsoft.Json.JsonConvert.SerializeObject(xtroNota.ParaSalvarArquivo(), jsonSettings))
                    ' A null response is written as the literal "null" so that the two lists stay
                    ' aligned.
                    ArquivoXMLDadosRetorno.Add(If(resposta IsNot Nothing, Newtonsoft.Json.JsonConvert.SerializeObject(resposta, jsonSettings), "null"))

                    ' Processar resposta da API
                    If resposta Is Nothing Then

                        ' Resposta inválida ou erro de comunicação

                        Dim msgErro As String = $"Erro RPS {rps.NumeroRPS}: Resposta nula da API"
                        _TextoRespostaXTR &= msgErro & vbNewLine
                        ' Null responses and responses without a Status are only recorded as
                        ' pendencies. They never reach _respostasEnvio, so they cannot make the
                        ' lot count as processed.
                        MensagensServicos.MensagemPendenciaAdd(msgErro)
                    ElseIf resposta.Status Is Nothing Then

                        ' Resposta sem status definido

                        Dim msgErro As String = $"Erro RPS {rps.NumeroRPS}: Status nulo na resposta da API"
                        _TextoRespostaXTR &= msgErro & vbNewLine
                        MensagensServicos.MensagemPendenciaAdd(msgErro)
                    Else
                        ' Adicionar resposta ao log
                        _respostasEnvio.Add(resposta)

                        ' Verificar se foi sucesso
                        If resposta.Sucesso Then

                            ' Sucesso - Nota emitida com sucesso

                            GeraNotaFiscal.AlterarNotasFiscais(rps.Empresa, rps.CodigoControle, resposta.Nr_nota.ToString(), -1, "", "-1")

                            ' The note has just been updated with the returned Nr_nota through
                            ' AlterarNotasFiscais. This text pairs the RPS with the new number and
                            ' its verification code.
                            Dim msgSucesso As String = $"RPS {rps.NumeroRPS} -> NFSe {resposta.Nr_nota} (Verificação: {resposta.Verificacao})"

                            ' Adicionar também como observação para ficar no histórico
                            _TextoRespostaXTR &= msgSucesso & vbNewLine

                            ' Salvar dados da nota fiscal no Comunicador para ser exibido na listagem de erros
                            Dim MensagensRetornoNota As New MensagensNFSe(rps.Empresa, rps.CodigoControle, rps.NumeroRPS)
                            ' Per-note messages are kept in their own object. They are saved
                            ' against this note, prefixed with the lot header from
                            ' MensagemObservacaoSomenteCabecario.
                            MensagensRetornoNota.MensagemObservacaoAdd("Novo número da NFS-e gerado para a RPS/DPS: " & resposta.Nr_nota.ToString)
                            MensagensRetornoNota.MensagemObservacaoAdd("Código de Verificação: " & resposta.Verificacao)
                            '	Gravar as informações retornadas pela prefeitura na tabela NotasFiscais (No campo RetornoPrefNF) e na tabela NotasFiscaisLog (No campo Mensagem)
                            GeraNotaFiscal.GravarMensagemRetornoPrefeitura(rps.Empresa, rps.CodigoControle, MensagensServicos.MensagemObservacaoSomenteCabecario & vbNewLine & MensagensRetornoNota.MensagemObservacao, Usuario)

                            ' Appending the note's observation here means the lot log written
                            ' after the loop includes the outcome of every successful note.
                            MensagensServicos.MensagemObservacaoAdd(MensagensRetornoNota.MensagemObservacao)
                        Else
                            ' Erro na API - Nota não foi emitida

                            Dim msgErro As String = resposta.MensagemTraduzida
                            ' The failure text combines the response Codigo with
                            ' MensagemTraduzida. The same text goes to the lot pendencies and,
                            ' prefixed with "Erro:", to the return message saved for the note.
                            Dim msgDetalhada As String = $"Erro RPS {rps.NumeroRPS}: [{resposta.Codigo}] {msgErro}"
                            _TextoRespostaXTR &= msgDetalhada & vbNewLine
                            MensagensServicos.MensagemPendenciaAdd(msgDetalhada)

                            ' Salvar dados da nota fiscal no Comunicador para ser exibido na listagem de erros
                            Dim MensagensRetornoNota As New MensagensNFSe(rps.Empresa, rps.CodigoControle, rps.NumeroRPS)
                            MensagensRetornoNota.MensagemObservacaoAdd($"Erro: [{resposta.Codigo}] {msgErro}")
                            GeraNotaFiscal.GravarMensagemRetornoPrefeitura(rps.Empresa, rps.CodigoControle, MensagensServicos.MensagemObservacaoSomenteCabecario & vbNewLine & MensagensRetornoNota.MensagemObservacao, Usuario)
                            MensagensServicos.MensagemObservacaoAdd(MensagensRetornoNota.MensagemObservacao)
                        End If
                    End If
                Next

                ' Verificar se pelo menos uma nota foi enviada com sucesso
                If _respostasEnvio.Any(Function(r) r.Sucesso) Then

                    ' Atualizar a situação do LOTE NFSE emitida com sucesso
                    GeraNotaFiscal.AlterarNotaFiscalLoteRPSRet(Num_nflt, 4, "", 0)
                    ' Reached when at least one response had Sucesso. A lot of three RPS with one
                    ' success and two failures is still set to situation 4 and is then checked by
                    ' VerificarAtualizarSituacaoLoteAprovado.
                    MensagensServicos.MensagemObservacaoAdd("Status do lote: Lote processado com sucesso")
                    MensagensServicos.MensagemObservacaoAdd("Situação do lote: 4 - Processado com sucesso")

                    ' Incluir mensagem na tabela Log com SoftwareHouse
                    GeraNotaFiscal.GravarMensagemRetornoPrefeitura(Num_nflt, MensagensServicos.MensagemObservacao, Date.Now)

                    ' Atualizar situação do lote para 'Aprovado'
                    GeraNotaFiscal.VerificarAtualizarSituacaoLoteAprovado(Num_nflt)
                Else
                    ' Erro ao enviar lote (válido para todos os status diferente de 'Aprovado' - Situação 4)
                    MensagensServicos.MensagemObservacaoAdd("Status do lote: Erro de validação na prefeitura")
                    ' This branch makes no call that changes the lot situation; only the log
                    ' message, which states situation 90, is written.
                    MensagensServicos.MensagemObservacaoAdd("Situação do lote: 90 - Não enviado (erro de validação)")

                    ' Incluir mensagem na tabela Log com SoftwareHouse
                    GeraNotaFiscal.GravarMensagemRetornoPrefeitura(Num_nflt, MensagensServicos.MensagemObservacao, Date.Now)
                End If

                ' Adicionar informações sobre as pendências ocorridas durante processo
                If MensagensServicos.QuantidadePendencia > 0 Then
                    ' All pendencies gathered during the loop are raised together in a single
                    ' event.
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                End If

                ' True means the loop finished without an exception, not that any note was issued.
                ' Failures for individual RPS are reported through the pendencies above.
                Return True

            Catch ex As Exception
                ' An exception from mapping, the client, serialization or the database ends the
                ' whole lot. RPS handled earlier keep what was already written for them, and the
                ' error is logged against the lot.
                MensagensServicos.MensagemPendenciaAdd("Erro ao enviar lote: " & ex.Message)
                MensagensServicos.MensagemObservacaoAdd("Erro: " & ex.Message)

                ' Incluir mensagem na tabela Log com SoftwareHouse
                GeraNotaFiscal.GravarMensagemRetornoPrefeitura(Num_nflt, MensagensServicos.MensagemObservacao, Date.Now)

                ' Adicionar informações sobre as pendências ocorridas durante processo
                EventosNFSe.onPendenciasExecucao("Erro ao enviar lote: " & ex.Message)

                Return False
            End Try
        End Function

        ''' <summary>
        ''' Mapeia uma RPS do sistema para o modelo XTR Online
        ''' </summary>
        Protected Overridable Function MapearRpsParaXTROnline(rps As Talledex.NotaFiscal) As XTROnlineModel
            ' Overridable, so a derived class can change the mapping. Model fields not assigned
            ' here keep whatever value the model has after construction.
            Dim modelo As New XTROnlineModel()

            ' Número da RPS
            modelo.Nrrps = ParaInteiro(rps.NumeroRPS)

            ' Número da nota substituta (0 quando não houver substituição)
            modelo.Nrnotasub = If(rps.NotaFiscalSubstitutaSpecified AndAlso rps.NotaFiscalSubstituta.NumeroNFSeSpecified, ParaInteiro(rps.NotaFiscalSubstituta.NumeroNFSe), 0)

            ' Data
            modelo.Ano = rps.DataEmissao.Year
            ' Ano and Mes come from the same DataEmissao that is also sent whole as Data_emissao,
            ' so the three values agree.
            modelo.Mes = rps.DataEmissao.Month
            modelo.Data_emissao = rps.DataEmissao

            ' Valores
            modelo.Valor_nota = CDec(rps.Valores.TotalServicos)
            ' Each value is converted with CDec. Valor_materiais is taken from ValorDeducoes, and
            ' Valor_desci is always sent as zero.
            modelo.Valor_base = CDec(rps.Valores.BaseCalculo)
            modelo.Valor_desc = CDec(rps.Valores.DescontoIncondicionado)
            modelo.Valor_desci = 0 ' Não mapeado

            ' Impostos
            modelo.Aliquota_iss = CDec(rps.Valores.ValorAliquotaISS)
            ' Tax amounts are copied one to one from Valores; ValorAliquotaISS is sent as given,
            ' without rescaling.
            modelo.Valor_iss = CDec(rps.Valores.ValorIss)
            modelo.Valor_outros = CDec(rps.Valores.OutrasRetencoes)
            modelo.Valor_inss = CDec(rps.Valores.ValorInss)
            modelo.Valor_ir = CDec(rps.Valores.ValorIr)
            modelo.Valor_pis = CDec(rps.Valores.ValorPis)
            modelo.Valor_cofins = CDec(rps.Valores.ValorCofins)
            modelo.Valor_csll = CDec(rps.Valores.ValorCsll)
            modelo.Valor_materiais = CDec(rps.Valores.ValorDeducoes)

            ' Códigos
            If rps.CodServicoSpecified Then
                ' Dots and commas are removed before ParaInteiro, so a code such as "14.01"
                ' becomes "1401". When CodServico is not specified, Cod_issqn is left unassigned.
                modelo.Cod_issqn = ParaInteiro(rps.CodServico.Replace(".", "").Replace(",", ""))
            End If
            ' CNAE falls back to an empty string and Modalidade to 0 when they are not specified;
            ' NaturezaOperacao is converted with CInt.
            modelo.Cod_cnae = If(rps.CNAESpecified, rps.CNAE, "")

            ' Modalidade da RPS/DPS: 0 quando a natureza da operação não for informada
            modelo.Modalidade = If(rps.NaturezaOperacaoSpecified, CInt(rps.NaturezaOperacao), 0)
            ' Null-conditional access yields an empty string when the provider or its address is
            ' Nothing.
            modelo.Local = If(rps.PrestadorServicos?.Endereco?.NomeCidade, "") ' Cidade do prestador

            ' Tomador - Dados Principais
            If rps.TomadorServicos IsNot Nothing Then
                ' The same tomador fields are assigned in all three branches (tomador with an
                ' address, tomador without one, no tomador), using "" for missing text and "0" as
                ' the default Tnumero.
                modelo.Nome_tomador = If(rps.TomadorServicos.Nome, "")
                modelo.Tinscricao = If(rps.TomadorServicos.InscrMunic, "")
                ' CNPJ/CPF, phone and CEP pass through SomenteNumeros; the other text fields are
                ' sent as stored.
                modelo.Tcnpjcpf = SomenteNumeros(If(rps.TomadorServicos.CNPJCPF, ""))
                modelo.Temail = If(rps.TomadorServicos.Email, "")
                modelo.Tfone = SomenteNumeros(If(rps.TomadorServicos.Telefone, ""))

                ' Endereço do tomador
                If rps.TomadorServicos.Endereco IsNot Nothing Then
                    ' Tlogradouro is filled from the address member xy.
                    modelo.Tlogradouro = If(rps.TomadorServicos.Endereco.xy, "")
                    modelo.Tnumero = If(rps.TomadorServicos.Endereco.Numero, "0")
                    modelo.Tbairro = If(rps.TomadorServicos.Endereco.Bairro, "")
                    modelo.Tcidade = If(rps.TomadorServicos.Endereco.NomeCidade, "")
                    modelo.Tuf = If(rps.TomadorServicos.Endereco.UF, "")
                    modelo.Tcep = SomenteNumeros(If(rps.TomadorServicos.Endereco.CEP, ""))
                    modelo.Tcomplemento = If(rps.TomadorServicos.Endereco.Complemento, "")
                Else
                    ' Uses the same defaults as the no-tomador branch, including "0" for Tnumero.
                    modelo.Tlogradouro = ""
                    modelo.Tnumero = "0"
                    modelo.Tbairro = ""
                    modelo.Tcidade = ""
                    modelo.Tuf = ""
                    modelo.Tcep = ""
                    modelo.Tcomplemento = ""
                End If
            Else
                ' Sem tomador
                modelo.Nome_tomador = ""
                modelo.Tinscricao = ""
                modelo.Tcnpjcpf = ""
                modelo.Temail = ""
                modelo.Tfone = ""
                modelo.Tlogradouro = ""
                modelo.Tnumero = "0"
                modelo.Tbairro = ""
                modelo.Tcidade = ""
                modelo.Tuf = ""
                modelo.Tcep = ""
                modelo.Tcomplemento = ""
            End If

            ' Codigo da obra
            modelo.Codigo_obra = If(rps.CEIObra, "")

            ' Numero da ART
            modelo.Nr_art = If(rps.CodigoART, "")

            ' Observações
            modelo.Obs = If(rps.DescricaoNota, "")

            ' Itens do serviço
            modelo.Itens = New List(Of XTROnlineItem)()
            ' Items are numbered from 1 in list order. With no items, the model still carries the
            ' empty list created above rather than Nothing.
            If rps.ItensRps IsNot Nothing AndAlso rps.ItensRps.Count > 0 Then
                Dim idx As Integer = 0
                For Each item In rps.ItensRps
                    idx += 1
                    ' Tributavel is True only when CalculaImposto equals 1; a value of 0 or
                    ' anything else sends False.
                    Dim xtroItem As New XTROnlineItem With {
                        .Item = idx,
                        .Descricao = If(item.DescricaoItem, ""),
                        .Valor_total = item.ValorTotal,
                        .Tributavel = (item.CalculaImposto = 1)
                    }
                    modelo.Itens.Add(xtroItem)
                Next
            End If

            Return modelo
        End Function

        ''' <summary>
        ''' Enviar o cancelamento para o municipio contábil, ou seja, na prefeitura do municipio contábil
        ''' </summary>
        Public Overrides Function CancelarRpsEnvio(Empresa_nf As Integer, Num_nf As Integer, Motivo As String) As Boolean
            Dim GeraNotaFiscal As New GerNotaFiscal
            Try
                ' Aplicar credenciais via API
                If Not AplicarCredenciais() Then Return False

                ' TotalExecucoes is passed as the total on each progress event of the
                ' cancellation.
                TotalExecucoes = 11

                ' Descrição do motivo
                If String.IsNullOrWhiteSpace(Motivo) Then
                    ' A blank motive stops before any lookup or request. This call has not set
                    ' MensagensServicos yet, so only the event carries the message.
                    EventosNFSe.onPendenciasExecucao("O motivo do cancelamento é obrigatório.")
                    Return False
                End If

                ' Traduzir o código do motivo de cancelamento
                Dim motivoDescricao = Motivo
                ' The trimmed codes "1" and "2" become fixed descriptions. Any other text, for
                ' example "Duplicidade", is sent unchanged.
                Select Case Motivo.Trim()
                    Case "1"
                        motivoDescricao = "Erro na emissão da NFSe"
                    Case "2"
                        motivoDescricao = "Serviço não concluído"
                End Select
                ' Filtrar nota
                EventosNFSe.onExecutarAcao("Buscando as informações da NFSe para executar o cancelamento com o município " & NomeMunicipio, TotalExecucoes)
                ' Looks up the note by company and control number. RpsSpecified False means no
                ' note was found, and the method returns before creating MensagensServicos.
                Dim servicoRps = New ServicoRPS(Empresa_nf, Num_nf)
                If Not servicoRps.ConsultasRps.RpsSpecified Then
                    EventosNFSe.onPendenciasExecucao("Não foi localizada a NFSe da empresa " & Empresa_nf & " com o número de controle " & Num_nf)
                    Return False
                End If

                ' Iniciar variáveis do sistema. Obs. Deve ser executado somente quando é localizado as notas.
                MensagensServicos = New MensagensNFSe(Fiscal.NFSe.ServicosNFSe.CancelarRPS, NomeMunicipio, EmpresaEscr_nf, Empresa_nf, Num_nf, servicoRps.ConsultasRps.Rps.NumeroNFSe)

                ' Número da NFSe a cancelar
                Dim NumeroNFSe = ParaInteiro(servicoRps.ConsultasRps.Rps.NumeroNFSe)
                Dim NumeroNotaRPS = ParaInteiro(servicoRps.ConsultasRps.Rps.NumeroRPS)

                ' Salvar dados para enviar
                EventosNFSe.onExecutarAcao("Enviando solicitação de cancelamento da NFSe " & NumeroNFSe & " para o município " & NomeMunicipio, TotalExecucoes)

                Dim jsonSettings = New Newtonsoft.Json.JsonSerializerSettings With {
                    .Formatting = Newtonsoft.Json.Formatting.Indented,
                    .NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
                }
                ' The saved copy of the request writes "****" in place of the user id and token.
                ' Its id 0, number and motive are the same values passed to CancelarNota below.
                Dim dadosParaSalvar = New With {
                    .userid = "****",
                    .token = "****",
                    .id = 0,
                    .nr_nota = NumeroNFSe,
                    .motivo_canc = motivoDescricao
                }
                ArquivoXMLDadosEnvio.Add(Newtonsoft.Json.JsonConvert.SerializeObject(dadosParaSalvar, jsonSettings))

                ' Cancelar NFSe via API REST
                Dim resposta = _clientService.CancelarNota(0, NumeroNFSe, motivoDescricao)

                ' Salvar arquivo JSON de retorno do XTROnline na pasta de logs
                ArquivoXMLDadosRetorno.Add(If(resposta IsNot Nothing, Newtonsoft.Json.JsonConvert.SerializeObject(resposta, jsonSettings), "null"))

                ' A null response or a missing Status counts as failure; the response has already
                ' been saved above.
                If resposta Is Nothing OrElse resposta.Status Is Nothing Then
                    MensagensServicos.MensagemPendenciaAdd("Erro ao cancelar NFS-e: Resposta nula da API.")
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

                ' Atualizando as informações de pedido de cancelamento
                EventosNFSe.onExecutarAcao("Atualizando as informações de retorno do cancelamento. Aguarde...", TotalExecucoes)

                ' On success the note is updated through AlterarNotasFiscais, and the observation
                ' is saved against the note, including the verification code when one is returned.
                ' This is the only path that returns True.
                If resposta.Sucesso Then
                    ' Sucesso - NFSe cancelada
                    GeraNotaFiscal.AlterarNotasFiscais(Empresa_nf, Num_nf, "", 1, "", "-1")
                    MensagensServicos.MensagemObservacaoAdd("Situação do pedido cancelamento: NFSe cancelada com sucesso.")
                    MensagensServicos.MensagemObservacaoAdd($"NFSe {NumeroNFSe} cancelada com sucesso.")
                    If Not String.IsNullOrWhiteSpace(resposta.Verificacao) Then
                        MensagensServicos.MensagemObservacaoAdd($"Código de verificação: {resposta.Verificacao}")
                    End If
                    GeraNotaFiscal.GravarMensagemRetornoPrefeitura(Empresa_nf, Num_nf, MensagensServicos.MensagemObservacao, Usuario)
                    Return True
                Else
                    ' Erro na API
                    Dim msgErro = resposta.MensagemTraduzida
                    ' The failure is saved against the note as an observation and also raised as a
                    ' pendency with the same text.
                    MensagensServicos.MensagemObservacaoAdd($"Erro ao cancelar NFSe: [{resposta.Codigo}] {msgErro}")
                    GeraNotaFiscal.GravarMensagemRetornoPrefeitura(Empresa_nf, Num_nf, MensagensServicos.MensagemObservacao, Usuario)
                    MensagensServicos.MensagemPendenciaAdd($"Erro ao cancelar NFSe: [{resposta.Codigo}] {msgErro}")
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

            Catch ex As Exception
                ' Iniciar variáveis do sistema. Obs. Deve ser executado somente quando é localizado as notas.
                MensagensServicos = New MensagensNFSe(Fiscal.NFSe.ServicosNFSe.CancelarRPS, NomeMunicipio, EmpresaEscr_nf, Empresa_nf, Num_nf, "")
                ' The Catch rebuilds MensagensServicos with an empty NFS-e number because the
                ' error may occur before the note was found. Messages added earlier in this call
                ' are replaced.
                MensagensServicos.MensagemPendenciaAdd("Não foi possível executar o serviço de cancelamento da NFSe.")
                MensagensServicos.MensagemPendenciaAdd("Mensagem que o sistema retornou foi:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Gives the same answer as ConsultarLoteRps: a pendency naming the municipality and False,
        ''' with no request made.
        ''' </summary>
        Public Overrides Function ConsultarLoteRpsEnvio(Num_nflt As Integer) As Boolean
            EventosNFSe.onPendenciasExecucao("O município " & NomeMunicipio & " não possui consulta de lote. Utilize a consulta por RPS.")
            Return False
        End Function

        ''' <summary>
        ''' Returns True with nothing to process, because each response is already handled inside
        ''' EnviarLoteRpsEnvio.
        ''' </summary>
        Public Overrides Function EnviarLoteRpsRetorno() As Boolean
            Return True
        End Function

        Public Overrides Function ConsultarPeriodoEnvio(DataInicio As Date, DataFinal As Date) As Boolean
            EventosNFSe.onPendenciasExecucao("O município " & NomeMunicipio & " não possui consulta por período via WebService.")
            Return False
        End Function

        Public Overrides Function SituacaoLoteRpsEnvio(Num_nflt As Integer) As Boolean
            EventosNFSe.onPendenciasExecucao("O município " & NomeMunicipio & " utiliza API síncrona. A situação é retornada no momento do envio.")
            Return False
        End Function

        Public Overrides Function ConsultarRpsEnvio(Empresa_nf As Integer, Num_nf As Integer) As Boolean
            EventosNFSe.onPendenciasExecucao("O município " & NomeMunicipio & " não possui serviço de consulta RPS.")
            Return False
        End Function

        ''' <summary>
        ''' Returns True with nothing to process, because the cancellation response is already
        ''' handled inside CancelarRpsEnvio.
        ''' </summary>
        Public Overrides Function CancelarRpsRetorno() As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Returns no schema files, since the requests are JSON objects.
        ''' </summary>
        Protected Overrides Function ArquivoSchemaMunicipio(QualServico As ServicosNFSe) As String()
            Return {}
        End Function

        Protected Overrides ReadOnly Property ArquivoXSLTMunicipio As String
            Get
                ' API Rest não possui esta propriedade
                Return ""
            End Get
        End Property

        Protected Overrides Function AssinarArquivoEnvio(QualServico As ServicosNFSe) As Boolean
            ' JSON, não precisamos assinar
            Return True
        End Function

        Public Overrides Function CertificadoObrigatorio(QualServico As ServicosNFSe) As Boolean
            ' XTROnline não utiliza certificado
            Return False
        End Function

        ''' <summary>
        ''' Returns NomeSiteVerificarNFSe for every recordset and link type; neither argument is
        ''' read.
        ''' </summary>
        Public Overrides Function MontarLinkAcessoNFSe(RecordSet As UAUADODB.Recordset, Optional TipoLink As ModoGerarLinkNFSe = ModoGerarLinkNFSe.Email) As String
            Return NomeSiteVerificarNFSe
        End Function

        Public Overrides Function LegislacaoRpsMunicipio() As String
            Return ""
        End Function

        Public Overrides Function MunicipioPossuiServicoEmail() As Boolean
            Return False
        End Function

        Protected Overrides Function NameSpaceMunicipio(QualServico As ServicosNFSe) As String()
            ' Em JSON
            Return {}
        End Function

        ''' <summary>
        ''' Matches the JSON strings stored in ArquivoXMLDadosEnvio and ArquivoXMLDadosRetorno.
        ''' </summary>
        Public Overrides ReadOnly Property ExtensaoArquivoSalvar As String
            Get
                Return ".json"
            End Get
        End Property

        Protected Overrides Function VerificarInformacoesCancelarRpsMunicipio() As Boolean
            ' XTROnline não exige informações adicionais fora do padrão nacional para cancelamento
            Return True
        End Function

        Protected Overrides Function VerificarInformacoesConsultaLoteMunicipio() As Boolean
            ' XTROnline não exige informações adicionais fora do padrão nacional para consulta de lote
            Return True
        End Function

        Protected Overrides Function VerificarInformacoesConsultaPeriodoMunicipio() As Boolean
            ' XTROnline não exige informações adicionais fora do padrão nacional para consulta período
            Return True
        End Function

        Protected Overrides Function VerificarInformacoesConsultaRpsMunicipio() As Boolean
            ' XTROnline não exige informações adicionais fora do padrão nacional para consulta de RPS
            Return True
        End Function

        Protected Overrides Function VerificarInformacoesEnvioLoteMunicipio() As Boolean
            ' Validar as informações obrigatórias de cada RPS do lote
            If TalledexServicos Is Nothing OrElse TalledexServicos.Count = 0 Then Return True
            ' Only the first entry of TalledexServicos is validated. When there is nothing to
            ' validate, the method returns True.
            If TalledexServicos.Item(0).EnviarLoteRPS Is Nothing OrElse TalledexServicos.Item(0).EnviarLoteRPS.ListaRps Is Nothing Then Return True

            Dim MensagensValidacaoNota As MensagensNFSe
            ' Each RPS gets its own message object, so each note's pendencies are grouped before
            ' they are added to MensagensServicos.
            For Each Rps In TalledexServicos.Item(0).EnviarLoteRPS.ListaRps

                ' Mensagens com erros da RPS
                MensagensValidacaoNota = New MensagensNFSe(Rps.Empresa, Rps.CodigoControle, Rps.NumeroRPS)

                ' Validações
                If Not Rps.CodServicoSpecified Then MensagensValidacaoNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodFisc_nf)
                ' A total or ISS rate that is missing or exactly zero adds a pendency, as does an
                ' RPS without items or without a tomador CNPJ/CPF.
                If Not Rps.Valores.TotalServicosSpecified OrElse Rps.Valores.TotalServicos = 0.0 Then MensagensValidacaoNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.ValTotServ_nfts)
                If Rps.ItensRps Is Nothing OrElse Rps.ItensRps.Count = 0 Then MensagensValidacaoNota.MensagemPendenciaAdd("A RPS/DPS não possui itens de serviço. É obrigatório informar ao menos um item.")
                If Rps.TomadorServicos Is Nothing OrElse String.IsNullOrEmpty(Rps.TomadorServicos.CNPJCPF) Then MensagensValidacaoNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Tomador_CNPJ_NfEnd)
                If Not Rps.Valores.ValorAliquotaISSSpecified OrElse Rps.Valores.ValorAliquotaISS = 0.0 Then MensagensValidacaoNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PorcISS_nfts)

                ' Verificar se esta nota contém erros
                If MensagensValidacaoNota.QuantidadePendencia > 0 Then
                    MensagensServicos.MensagemPendenciaAdd(MensagensValidacaoNota.MensagemPendencia)
                End If
            Next

            ' Counts every pendency in MensagensServicos, so any pendency already present before
            ' this check also makes it return False.
            Return MensagensServicos.QuantidadePendencia = 0
        End Function

        Protected Overrides Function VerificarInformacoesSituacaoLoteMunicipio() As Boolean
            Return True
        End Function

        Public Overrides Function MunicipioPossuiSistemaHomologacao() As Boolean
            Return True
        End Function

        Public Overrides Function MunicipioConsultaLoteComStatusNaoProcessado() As Boolean
            Return False
        End Function

    End Class

End Namespace
