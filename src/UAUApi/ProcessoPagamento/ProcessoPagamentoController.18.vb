' Exposes an HTTP endpoint that records a municipal service invoice (NFS-e) as an incoming fiscal
' document and links it to a payment process or one of its installments.
' GerarNotaFiscalServicoPeloXML first calls ValidarRequestNotaFiscalPeloXML, which returns the
' message of the first rule that fails or an empty string. It then checks the process parameters
' and reads the invoice number from the XML. Next it either links an invoice already on file or
' parses the XML and generates a new entry. While the XML is imported, NFePendenciasEvents
' collects pending messages into the shared MensagemNFe member, which the endpoint clears at the
' start and returns when parsing fails. PodeMoverArquivo separately checks whether a file can be
' moved into the configured attachments folder, returning an empty string or a reason.
Imports System.Net
Imports System.Web.Http
Imports Swashbuckle.Swagger.Annotations
Imports UAUADODB
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Fiscal.Validacoes
Imports Talledex.UAU.Fiscal.NFSe.Importacao
Imports Talledex.UAU.Fiscal.Eventos
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Suprimentos
Imports UAUApi.Models.ProcessoPagamento

Namespace ProcessoPagamento
    Partial Public Class ProcessoPagamentoController
        Inherits System.Web.Http.ApiController

        ''' <summary>
        ''' Runs the checks in a fixed order and returns at the first failure, so each later check
        ''' can assume the earlier ones passed (the work exists, the user has access, the process
        ''' exists, and so on). An empty string means the request may proceed.
        ''' </summary>
        Private Function ValidarRequestNotaFiscalPeloXML(empresa As Integer, obra As String, processo As Integer,
                                                         parcela As Integer?, fornecedor As Integer,
                                           numeroNotaFiscal As String, especie As String) As String
            Dim procPagamento As New GerProcessoPagamento
            Dim notaFiscalEntrada As New GerNotaFiscalEntrada
            Dim vendas As New GerVenda
            Dim validacoesNF As New ValidacoesNotaFiscal
            Dim resultadoValidacao As New ResultadoExecucao
            Dim notasFiscaisEntradas As New GerNotaFiscalEntrada
            Dim rstPessoas As New Recordset
            Dim objPessoas As New GerPessoas
            Dim mensagem As String = String.Empty
            Dim obterRemetente As Boolean = False
            Dim validacaoFiscal As New ValidacoesNotaFiscal
            Dim repoPessoas As New Talledex.UAU.Repositorio.Pessoas
            Dim usuario = AutenticadorHandler.UsuarioAutenticado()
            Dim repoObras As New Obras
            Dim objObras As New GerObras
            Dim geracaoPermissoes As New GerPermissoes
            Dim permissaoUsuario As New ValidadePermissao
            Try
                ' EOF on the returned view means no row matched, so the company/work pair does not
                ' exist.
                If objObras.ConsultarObraPorChave(empresa, obra).DefaultView.EOF Then
                    mensagem = "Empresa e/ou " & "obra informadas não existem."
                    Return mensagem
                End If

                resultadoValidacao = objObras.VerificarUsuarioAcessoNaObra(usuario, empresa, obra)
                If (resultadoValidacao.Sucesso = False) Then
                    mensagem = resultadoValidacao.Mensagem
                    Return mensagem
                End If

                'Valida se o usuário possui permissão para acessar todas as páginas da rota
                permissaoUsuario = geracaoPermissoes.UsuarioPossuiPermissao(usuario, empresa, obra, "CLDOCFISC", EnumPermissaoUAU.VERIFICAR)
                If Not permissaoUsuario.TemPermissao Then
                    mensagem = permissaoUsuario.MensValidacao
                    Return mensagem
                End If

                If Not procPagamento.ExisteProcessoPorChave(empresa, obra, processo) Then
                    mensagem = "O processo informado não existe."
                    Return mensagem
                End If

                ' With no installment, any fiscal document already on the process blocks the
                ' request. With an installment, that installment must exist and be free, so the
                ' same installment is never linked twice.
                If IsNothing(parcela) Then
                    If Not procPagamento.ConsultarNotFiscProc(empresa, obra, processo).DefaultView.EOF Then
                        mensagem = "O processo informado já possui um documento fiscal vinculado."
                        Return mensagem
                    End If
                    'Caso seja parcelado e recebido a parcela será necessário validar se já possui NF entrada vinculada para a parcela para o não duplicidade de vínculo da parcela
                Else
                    If Not procPagamento.ExisteParcelaPorProcessoEChave(empresa, obra, processo, parcela) Then
                        mensagem = "A parcela informada não existe no processo."
                        Return mensagem
                    End If

                    If Not procPagamento.ConsultarNotFiscProc(empresa, obra, processo, parcela).DefaultView.EOF Then
                        resultadoValidacao.Sucesso = False
                        mensagem = "A parcela informada já possui um documento fiscal vinculado."
                        Return mensagem
                    End If
                End If

                ' Type 20 is looked up in two places, the process data and the paid-accounts data,
                ' and a match in either one rejects the request.
                If Not procPagamento.ConsultarProcessoDadosProcPorChaveETipo(empresa, obra, processo, 20).DefaultView.EOF Then
                    mensagem = "Não é permitido inserir documento " & "fiscal para processos do tipo [20 - Adiantamento de Comissão]."
                    Return mensagem
                End If
                If Not procPagamento.ConsultarProcessoPorTipoContasPagas(empresa, obra, processo, 20).DefaultView.EOF Then
                    mensagem = "Não é permitido inserir documento " & "fiscal para processos do tipo [20 - Adiantamento de Comissão]."
                    Return mensagem
                End If

                'Valida se o processo possui o item com o número de aplicação
                mensagem = procPagamento.EmpresaOuItemPossuiNumAplicacao(empresa, obra, processo)

                ' The application-number check reports a problem through a non-empty message, so
                ' an empty result lets validation continue.
                If Not String.IsNullOrEmpty(mensagem) Then
                    Return mensagem
                End If

                ' A supplier code of 0 skips every supplier check (active status, CPF/CNPJ and
                ' address).
                If fornecedor <> 0 Then
                    rstPessoas = objPessoas.ConsultarPessoasAtivaPorChave(fornecedor).
                       DefaultView

                    If rstPessoas.EOF Then
                        mensagem = "O código do fornecedor informado não existe ou está inativo."
                        Return mensagem
                    End If

                    ' Cpf_pes holds the supplier's CPF/CNPJ, which a fiscal document requires.
                    If validacaoFiscal.FoiInformadoCNPJ(rstPessoas.Fields("Cpf_pes").Value) = False Then
                        mensagem = "O remetente informado não possui CNPF/CPF cadastrado. " &
                                   "Para gravar o documento fiscal deverá inforamr o CNPF/CPF no cadastro de pessoas."
                        Return mensagem
                    End If

                    repoPessoas = objPessoas.ConsultarPessoasComEnderecoPorChave(fornecedor)
                    If Not repoPessoas.DefaultView.EOF Then
                        ' Concatenating each field with "" turns a null database value into an
                        ' empty string before it is validated.
                        If validacaoFiscal.ExisteEnderecoRemetente(repoPessoas.DefaultView.Fields("NumBairro").Value & "",
                                                                   repoPessoas.DefaultView.Fields("NumLogradouro").Value & "",
                                                                   True, repoPessoas.DefaultView.Fields("CodIBGE").Value & "") = False Then
                            mensagem = "O endereço do remetente não foi digitado no cadastro de pessoas, para gravar o documento " &
                                       "fiscal deverá informar o endereço no cadastro de pessoas! " &
                                       "Observação**: Para notas eletrônicas é necessário também que no cadastro de cidades, exista o código do ibge para o município " &
                                       "do endereço."

                            Return mensagem
                        End If
                    Else
                        ' No row from the address query means the supplier has no address at all,
                        ' which is reported separately from an incomplete address.
                        mensagem = "O endereço do remetente não foi digitado no cadastro de pessoas. " &
                                       "Para gravar o documento fiscal deverá inforamr o endereço no cadastro de pessoas."
                        Return mensagem
                    End If
                End If

                'Verificar se for NFe se existe o código do ibge da empresa
                mensagem = notaFiscalEntrada.VerificaCodIBGEEmpresaCidade(empresa)
                If Not String.IsNullOrEmpty(mensagem) Then
                    Return mensagem
                End If

                'Validação se número da nota 
                mensagem = notaFiscalEntrada.NumeroNFEstaValido(numeroNotaFiscal, especie, False)
                If Not String.IsNullOrEmpty(mensagem) Then
                    Return mensagem
                End If

                ' The zeros are passed as fixed arguments, so only the process itself is checked
                ' against the work cash.
                If notaFiscalEntrada.ExisteNotaFiscalNoProcessoCxObra(TipoDocumentoFiscal.NotaFiscal, empresa, obra, processo, 0, 0) Then
                    mensagem = "O caixa de obra do processo informado já possui um documento fiscal vinculado."
                    Return mensagem
                End If

                'Valida se o processo possui data de pagamento para a NF informada
                Using proc As New GerProcessoPagamento
                    ' A missing installment is sent as 0. Each payment date returned is checked
                    ' against the fiscal closing, and the first closed period aborts with its own
                    ' message.
                    Dim rs As Recordset = proc.ConsultarDataPagamentoDoProcesso(empresa, obra, processo, IIf(IsNothing(parcela), 0, parcela))

                    While Not rs.EOF
                        resultadoValidacao = validacoesNF.ValidaFechamentoNotaFiscal(usuario, empresa, rs.Fields("DataProc").Value, False, False, False)
                        If Not resultadoValidacao.Sucesso Then
                            Return resultadoValidacao.Mensagem
                        End If

                        rs.MoveNext()
                    End While
                End Using

                ' Reaching this line means every check passed. Every non-empty message has already
                ' been returned, so the result is empty.
                Return mensagem
            Catch ex As Exception
                ' A bare Throw rethrows with the original stack trace, and the endpoint's handler
                ' turns the exception into a server error.
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Returns an empty string when the move is allowed, or otherwise the first reason it is
        ''' not. The target folder is the configured wcaminhofoto path with caminhoDestino appended
        ''' by plain string concatenation, so the destination must carry its own separator. For
        ''' example, "C:\Anexos\" plus "NF" gives "C:\Anexos\NF".
        ''' </summary>
        Private Function PodeMoverArquivo(caminhoOrigem As String, caminhoDestino As String, nomeArquivo As String) As String
            Dim mensagem As String = String.Empty
            Dim dialogo As New Talledex.UAU.WUI.CaixaDeDialogo.CaixaDeDialogo
            Dim confGerais As New GerConfiguracoesUAU
            Try
                Dim caminhoArquivoFisico As String = confGerais.ConsultarConfigGerais("ConfGeral", "wcaminhofoto", "")

                If Not IO.Directory.Exists(caminhoArquivoFisico) Then
                    mensagem = "Não será possível mover os arquivos. Por favor, verifique a configuração de arquivos(anexos) na configuração" &
                               " do sistema."
                    Return mensagem
                Else
                    ' If() treats a Nothing destination as empty, so the base folder alone is
                    ' used.
                    If If(caminhoDestino, "") <> "" Then
                        caminhoArquivoFisico += caminhoDestino
                        If Not IO.Directory.Exists(caminhoArquivoFisico) Then
                            mensagem = "Não será possível mover os arquivos. Por favor, verifique a configuração de arquivos(anexos) na configuração" &
                                       " do sistema."
                            Return mensagem
                        End If
                    End If
                End If

                ' The comparison is an exact string match, so the same folder written with
                ' different case or a trailing separator is not caught here.
                If caminhoOrigem = caminhoArquivoFisico Then
                    mensagem = "O arquivo não serão movidos para o diretório de destino!" & vbNewLine &
                                "Os diretórios de origem e destino do arquivo não podem ser o mesmo!"
                    Return mensagem
                End If

                ' CombinePath joins the origin folder and the file name, so the file must already
                ' be at the source.
                If IO.File.Exists(My.Computer.FileSystem.CombinePath(caminhoOrigem, nomeArquivo)) = False Then
                    mensagem = "O arquivo não foi encontrado no diretório de origem."
                    Return mensagem
                End If
                ' Write permission is tested on the resolved target folder, including any appended
                ' destination.
                If dialogo.TestaPermissaoEscritaNaPasta(caminhoArquivoFisico) = False Then
                    mensagem = "Não será possível mover o arquivo! Verifique a permissão do diretório informado em Configurações dos" &
                               " sistema arquivos(anexos)."
                    Return mensagem
                End If

                Return mensagem
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' On success the response is 200 with the invoice description string. Validation failures
        ''' return 400 with the message, and unexpected exceptions return 500.
        ''' </summary>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de retorno.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        <Route("GerarNotaFiscalServicoPeloXML")>
        Public Function GerarNotaFiscalServicoPeloXML(request As GerarNotaFiscalServicoPeloXMLRequest) As IHttpActionResult
            Dim dados As New DadosProcParam
            Dim procPagamento As New GerProcessoPagamento
            Dim mensagem As String = String.Empty
            Dim NFeUAUDados As NFSeUAUDados
            Dim NFeUAUImportacao As New NFSeUAUImportacao
            Dim chaveImportacao As New ChaveImportacaoNFSe
            Dim notasFiscaisEntradas As New GerNotaFiscalEntrada
            Dim rstRetorno As New ADODB.Recordset
            Dim resultado As New ResultadoExecucao
            Dim resultadoNF As New ResultadoExecucao
            Dim repoEmpresas As New Talledex.UAU.Repositorio.Empresas
            Dim gerEmpresas As New GerEmpresas
            Dim acompEntrega As New GerAcompEntrega
            Dim usuario = AutenticadorHandler.UsuarioAutenticado()
            Dim numNFAuxNota As String = ""
            Dim repoPessoa As New Talledex.UAU.Repositorio.Pessoas
            Dim gerPessoa As New GerPessoas
            Dim filial11Schemas As Boolean = False
            Try
                ' The message is cleared so that pending messages from an earlier call are not
                ' returned by this one.
                MensagemNFe = String.Empty

                'validações gerais
                If request Is Nothing Then
                    Return ResponseHandler.BadRequest("Informe os dados para gerar a nota fiscal!", "")
                End If

                ' In VB a Nothing string compares equal to String.Empty, so missing fields count
                ' as empty. The request is refused only when the key, the number and the XML are
                ' all absent.
                If request.ChaveNFSe = String.Empty And request.Numero = String.Empty And request.ArquivoXML = String.Empty Then
                    Return ResponseHandler.BadRequest("Para o tipo da nota 1 – Municipal, obrigatoriamente deverá informar o número da nota ou o arquivo XML.", "")
                End If

                ' The species is fixed as "NF" because this endpoint only handles municipal
                ' invoices.
                mensagem = ValidarRequestNotaFiscalPeloXML(request.Empresa, request.Obra, request.Processo,
                                                                request.Parcela, request.CodigoFornecedor,
                                                                request.Numero, "NF")

                If Not String.IsNullOrEmpty(mensagem) Then
                    Return ResponseHandler.BadRequest(mensagem, "")
                End If


                dados = procPagamento.ConsultarDadosProcParamPorChave(CInt(request.Empresa), request.Obra, request.Processo)
                If Not dados.DefaultView.EOF Then
                    'Se não for Serviço não pode ser Municipal
                    If dados.DefaultView.Fields("ReterImposto_ProcPar").Value = False Then
                        Return ResponseHandler.BadRequest("Para o processo que não é de serviço, o tipo da NF deve ser estadual", "")
                    End If
                End If
                If procPagamento.VerificarSeProcessoFrete(CInt(request.Empresa), request.Obra, request.Processo) Then
                    Return ResponseHandler.BadRequest("O processo de pagamento não pode ser de frete.", "")
                End If

                ' The handler is attached before any import so that pending messages raised while
                ' parsing the XML end up in MensagemNFe.
                AddHandler NFeUAUImportacao.NFEventosAcoes.PendenciasExecucao, AddressOf NFePendenciasEvents

                'Primeiramente consulta a chave de importação, caso não exista, importa o arquivo XML da NF
                If request.ArquivoXML <> "" Then

                    ' The request number is replaced by the value of the <Numero> tag. If that tag
                    ' is missing, <nNFSe> is tried and the parser is told to use that layout
                    ' through filial11Schemas. If neither tag is present the file is rejected, and
                    ' a DF supplier is pointed to the product-invoice endpoint instead.
                    request.Numero = MetodosGerais.BuscarChaveArquivoXML(request.ArquivoXML, "<Numero>", "</Numero>")
                    If request.Numero = "" Then
                        request.Numero = MetodosGerais.BuscarChaveArquivoXML(request.ArquivoXML, "<nNFSe>", "</nNFSe>")
                        If request.Numero <> "" Then
                            filial11Schemas = True
                        Else
                            repoPessoa = gerPessoa.ConsultarPessoasComEnderecoPorChave(request.CodigoFornecedor)

                            If Not repoPessoa.DefaultView.EOF Then
                                If repoPessoa.DefaultView.Fields("UF").Value = "DF" Then
                                    Return ResponseHandler.BadRequest("Para fornecedor cadastrado no DF e o XML é do formato gerado por DANFE, será necessário utilizar a API GerarNotaFiscalProdutoPeloXML.", "")
                                End If
                            End If

                            Return ResponseHandler.BadRequest("A estrutura do arquivo não está de acordo com o schema esperado da Talledex, consulte a documentação ou entre em contato com o suporte.", "")
                        End If
                    End If
                End If

                ' The import key is built from the supplier, the number (possibly taken from the
                ' XML) and the informed NFS-e key. Both lookups and the generation below use this
                ' key.
                chaveImportacao.MontarChavePorFornecedor(request.CodigoFornecedor, request.Numero, request.ChaveNFSe)

                'Consultando se já existe uma NF com o número e chave da NFe informada
                If request.Numero <> "" Then

                    ' Looks for an incoming invoice already recorded with this number and key for
                    ' the company and supplier, so it can be linked rather than imported again.
                    rstRetorno = notasFiscaisEntradas.BuscarDadosGeraisNFEntrada(request.Empresa, request.CodigoFornecedor, request.Numero,
                                                                                 "", "NF", 0, NumeroNotaFiscalEntrada.FiscalPorSegmento,
                                                                                 NumeroNotaFiscalEntrada.Empresa, request.ChaveNFSe, False)
                    If Not rstRetorno.EOF Then

                        'Verificar se já existe vinculo de processo com esta notas se for vinculo de processo diferente não poderá prosseguir
                        If procPagamento.NaoPermitirVincDocProcDif(request.Empresa) Or procPagamento.GerarRetencoesPeloValorDaNF(request.Empresa) Then
                            If procPagamento.NotaFiscalTemVinculo(TipoDocumentoFiscal.NotaFiscal, request.Empresa, rstRetorno.Fields("Num_nfe").Value, numNFAuxNota, request.Processo, request.Obra, 0, 0, 0) Then
                                Return Me.Ok(numNFAuxNota)
                            End If
                        End If

                        ' An existing invoice is linked using its stored dates, numbers and total,
                        ' and the call returns success without parsing any XML.
                        notasFiscaisEntradas.VincularNotaFiscalAoPocesso(request.Empresa, request.Obra, request.Processo, request.Parcela, request.VincularADescontos, rstRetorno.Fields("DataEmis_nfe").Value, rstRetorno.Fields("DataSaiEnt_nfe").Value,
                                                                         rstRetorno.Fields("Num_nfe").Value, rstRetorno.Fields("NumNfAux_nfe").Value, rstRetorno.Fields("ValorTotNota_nfe").Value)

                        Return Me.Ok(MontaStringRetornoNota(request.Numero, request.Empresa, request.Obra,
                                                            request.CodigoFornecedor, chaveImportacao.ChaveNFSe, "NF", "Municipal"))

                    End If

                    'verifica se tem a nota importada e salva o arquivo na pasta de importação
                    If request.ArquivoXML = "" Then
                        ' Without an uploaded XML, the previously imported file is fetched by key.
                        ' On success its XML content comes back in resultado.Mensagem, which is
                        ' parsed below.
                        resultado = notasFiscaisEntradas.BuscarArquivoDiretorioChave(TiposImportacao.NFSe, chaveImportacao.ChaveNFSe, "")

                        If resultado.Sucesso Then
                            ' For a 50-character key, the stored XML is inspected for <nNFSe> to
                            ' choose the same parser layout as for an uploaded file.
                            If chaveImportacao.ChaveNFSe.Length = 50 Then
                                If MetodosGerais.BuscarChaveArquivoXML(resultado.Mensagem, "<nNFSe>", "</nNFSe>") <> "" Then
                                    filial11Schemas = True
                                End If
                            End If
                        End If
                    End If
                End If

                ' Parsing happens only when XML is available, either uploaded or found by key.
                ' Otherwise the failure is recorded against the process.
                If resultado.Sucesso OrElse request.ArquivoXML <> "" Then

                    If request.ArquivoXML <> "" Then
                        NFeUAUDados = NFeUAUImportacao.PreencherNFSePorXML("", request.ArquivoXML, filial11Schemas)
                    Else
                        NFeUAUDados = NFeUAUImportacao.PreencherNFSePorXML("", resultado.Mensagem, filial11Schemas)
                    End If
                    If Not NFeUAUDados.Sucesso Then
                        ' MensagemNFe holds whatever pending messages the import raised through
                        ' NFePendenciasEvents.
                        Return ResponseHandler.BadRequest(MensagemNFe, "")
                    End If

                    ' The recipient CNPJ in the XML must belong to the company in the request. A
                    ' missing match and a different company code give different messages.
                    repoEmpresas = gerEmpresas.ConsultarEmpresaPorCNPJeChave(NFeUAUDados.NFSeImportada.DestinatarioCGC_emp, CInt(request.Empresa))
                    If repoEmpresas.DefaultView.EOF Then
                        Return ResponseHandler.BadRequest("Não foi encontrada a empresa de escrituração.", "")
                    ElseIf repoEmpresas.DefaultView.Fields("Codigo_emp").Value <> request.Empresa Then
                        Return ResponseHandler.BadRequest("A empresa de escrituração não é a mesma que a empresa informada no processo.", "")
                    End If

                    ' The NFS-e entry is generated from the parsed data and linked to the process,
                    ' and to the installment when one was given.
                    resultadoNF = notasFiscaisEntradas.GerarNFSeEntrada(NFeUAUDados, request.Empresa, request.Obra, request.Processo,
                                                                        usuario, request.CodigoFornecedor, request.VincularADescontos,
                                                                        request.Parcela, chaveImportacao.ChaveNFSe)

                    If resultadoNF.Sucesso Then
                        Return Me.Ok(MontaStringRetornoNota(request.Numero, request.Empresa, request.Obra,
                                                            request.CodigoFornecedor, chaveImportacao.ChaveNFSe, "NF", "Municipal"))
                    Else
                        Return ResponseHandler.BadRequest(resultadoNF.Mensagem, "")
                    End If
                Else
                    ' The key-lookup failure is stored on the process with type NF before the same
                    ' message is returned as 400.
                    procPagamento.AtualizarInfoChaveNFeStatus(request.Empresa, request.Obra, request.Processo, chaveImportacao.ChaveNFSe, TiposImportacao.NF, resultado.Mensagem, usuario)

                    Return ResponseHandler.BadRequest(resultado.Mensagem, "")
                End If

            Catch ex As Exception
                ' Any exception, including one rethrown by the validation, becomes a 500 response.
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Rebuilds MensagemNFe from the current event only, with each message followed by a
        ''' newline. For example, two messages "A" and "B" give "A" newline "B" newline, and zero
        ''' messages leave it empty.
        ''' </summary>
        Private Sub NFePendenciasEvents(sender As NFTalledexEventos, e As PendenciasExecucaoEventArgs)
            MensagemNFe = String.Empty
            For i = 0 To e.QuantidadeMensagens - 1
                MensagemNFe &= e.Mensagem(i) & vbNewLine
            Next
        End Sub

    End Class
End Namespace
