' Exposes Web API endpoints for payment processes. Two of them link a state product invoice (NF-e)
' or a transport document (CT-e) to a process installment. The rest serve mobile listings and
' counts of processes and DVQ approvals. Both document endpoints follow the same path: validate
' the request, take the access key from the XML when one is sent, and look the key up among
' registered entry invoices. If the key is found, they link the stored invoice and stop; otherwise
' they take the XML from the request or from a directory search by key and import it.
Imports ADODB
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports UAUApi.Extensoes
Imports Talledex.UAU.Repositorio
Imports UAUApi.Models.Geral.Comum
Imports Talledex.UAU.ChavePix.AppServices
Imports System.Net
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Talledex.UAU.Geral.AppService
Imports Talledex.UAU.Geral.AppService.Support
Imports UAUApi.Models.Suprimentos.EnderecoEntrega
Imports UAU.Interfaces.Infra
Imports Talledex.UAU.Obras.AppService.Enderecos
Imports Talledex.UAU.Suprimentos.AppService.Controles
Imports UAUApi.Models.Suprimentos.QuantidadeAdicional.Response
Imports Talledex.UAU.Fornecedores.AppService
Imports UAUApi.Models.Geral
Imports UAUApi.Models.Obras.OrcamentoMedicao
Imports Talledex.UAU.Obras.AppService.OrcamentoMedicao
Imports UAUApi.ProcessoPagamento
Imports UAUApi.Models.ProcessoPagamento
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Models
Imports Talledex.UAU.Suprimentos
Imports System.Web.UI.WebControls
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports UAUApi.Descontos
Imports UAU.DocumentosDigitais.Enumeradores
Imports Dradevio.Utils
Imports Talledex.UAU.Fiscal

Namespace ProcessoPagamento
Partial Public Class ProcessoPagamentoController
    Inherits System.Web.Http.ApiController
<SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de retorno.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    <Integracao()>
    <Route("GerarNotaFiscalProdutoPeloXML")>
    Function GerarNotaFiscalProdutoPeloXML(request As GerarNotaFiscalProdutoPeloXMLRequest) As System.Web.Http.IHttpActionResult
        ' Filled only once the XML has been obtained. Its DefaultView supplies the
        ' ReterImposto_ProcPar flag, which decides whether the document type found in the XML fits
        ' this process.
        Dim dadosGeraisProcessoPagamento As New DadosProcParam

        Dim compGerProcessoPagto As New GerProcessoPagamento

        Dim mensagemErroValidacao As String = String.Empty

        Dim compGerNotaFiscalEntrada As New GerNotaFiscalEntrada

        Dim rscDadosNFe As Recordset = New Recordset

        ' The fresh value is never what decides the import check. Every path that reaches that
        ' check has either run the directory search, which replaces this value, or carries XML in
        ' the request.
        Dim resultadoExecucao = New Talledex.UAU.Comp.ResultadoExecucao

        Dim compGerAcompEntrega = New Talledex.UAU.Suprimentos.GerAcompEntrega
        Dim usuarioLogado = AutenticadorHandler.UsuarioAutenticado()

        Dim resultadoInserirListaItens = New Talledex.UAU.Comp.ResultadoExecucao()

        Dim xml As String

        ' Receives the link description from NotaFiscalTemVinculo. When a conflicting link exists,
        ' this text is returned to the caller as a 200 response, not as an error.
        Dim verificarVinculo As String = ""

        Try

            If request Is Nothing Then
                Return ResponseHandler.BadRequest("Informe os dados para gerar a nota fiscal!", "")
            End If

            ' In VB a Nothing string compares equal to "", so a missing field counts as empty. The
            ' request must carry at least the key or the XML.
            If request.ChaveNFe = "" And request.ArquivoXML = "" Then
                Return ResponseHandler.BadRequest("Para o tipo da nota 0 – Estadual, obrigatoriamente deverá informar a chave de acesso ou o arquivo XML.", "")
            End If

            ' Shared validation, called with number 0, an empty series and species "NF". Any
            ' non-empty message is returned as a 400 before any data is read or written.
            mensagemErroValidacao = ValidarRequestNotaFiscalPeloXML(request.Empresa, request.Obra, request.Processo, request.Parcela, 0, "", "NF")

            If Not String.IsNullOrEmpty(mensagemErroValidacao) Then
                Return ResponseHandler.BadRequest(mensagemErroValidacao, "")
            End If

            ' Product invoices are refused for a freight process; the CT-e endpoint enforces the
            ' opposite rule.
            If compGerProcessoPagto.VerificarSeProcessoFrete(request.Empresa, request.Obra, request.Processo) Then
                Return ResponseHandler.BadRequest("O processo de pagamento não pode ser de frete.", "")
            End If

            ' When XML is sent, the content of its chNFe element replaces any key given in the
            ' request. From here on, the lookup, the import and the failure record all use that
            ' one key.
            If request.ArquivoXML <> "" Then
                request.ChaveNFe = MetodosGerais.BuscarChaveArquivoXML(request.ArquivoXML, "<chNFe>", "</chNFe>")
            End If


            If request.ChaveNFe <> "" Then

                ' Looks up an already registered entry invoice by access key. A non-empty
                ' recordset means the document exists and only needs linking, so nothing is
                ' imported.
                rscDadosNFe = compGerNotaFiscalEntrada.BuscarDadosGeraisNFEntrada(request.Empresa, Nothing, "", "", "NF", Nothing, 1, 0, request.ChaveNFe, False)

                If Not rscDadosNFe.EOF Then

                    'caso não seja permitido o vinculo de duas NF-e com o mesmo numero documento e obra, sai do processo de vinculo
                    If compGerProcessoPagto.NaoPermitirVincDocProcDif(request.Empresa) Then
                        ' Checked only when the company forbids linking the same document to
                        ' different processes. If a link is found, the call ends here with the
                        ' text left in verificarVinculo, and nothing is linked.
                        If compGerProcessoPagto.NotaFiscalTemVinculo(3, request.Empresa, rscDadosNFe.Fields("Num_nfe").Value, verificarVinculo,
                                                                     request.Processo, request.Obra, 0, 0, 0) Then

                            Return Ok(verificarVinculo)
                        End If

                    End If


                    ' Links the stored invoice to the requested installment using its stored
                    ' emission date, entry date, number, auxiliary number and total. On this path
                    ' the request XML, even if sent, is not read.
                    compGerNotaFiscalEntrada.VincularNotaFiscalAoPocesso(request.Empresa, request.Obra, request.Processo, request.Parcela,
                                                    request.VincularADescontos, rscDadosNFe.Fields("DataEmis_nfe").Value,
                                                    rscDadosNFe.Fields("DataSaiEnt_nfe").Value, rscDadosNFe.Fields("Num_nfe").Value,
                                                    rscDadosNFe.Fields("NumNfAux_nfe").Value,
                                                    rscDadosNFe.Fields("ValorTotNota_nfe").Value)


                    ' Number and supplier are passed as 0, so the summary always reads "Documento
                    ' fiscal:0" and "Fornecedor:0". Only company, obra and key vary.
                    Return Ok(MontaStringRetornoNota(0, request.Empresa, request.Obra, 0, request.ChaveNFe, "NF", "Estadual"))

                Else
                    ' Without XML in the request, the XML is searched for by key in the import
                    ' directory. On success, the search result's Mensagem holds the XML text used
                    ' below.
                    If request.ArquivoXML = "" Then
                        resultadoExecucao = compGerNotaFiscalEntrada.BuscarArquivoDiretorioChave(TiposImportacao.NFe, request.ChaveNFe, "")
                    End If
                End If


            End If

            ' Reached when the key was not registered or was empty. The import uses the request
            ' XML if one was sent, otherwise the successful directory search result.
            If resultadoExecucao.Sucesso OrElse request.ArquivoXML <> "" Then

                If request.ArquivoXML <> "" Then
                    xml = request.ArquivoXML
                Else
                    xml = resultadoExecucao.Mensagem
                End If

                dadosGeraisProcessoPagamento = compGerProcessoPagto.ConsultarDadosProcParamPorChave(request.Empresa, request.Obra, request.Processo)

                ' An ISSQN element marks a service (municipal) document, and the process's
                ' ReterImposto_ProcPar flag must agree. ISSQN present with the flag False is
                ' rejected, and ISSQN absent with the flag True is rejected. When no process
                ' parameters are found, both checks pass.
                If MetodosGerais.BuscarChaveArquivoXML(xml, "<ISSQN>", "</ISSQN>") <> "" Then
                    If Not dadosGeraisProcessoPagamento.DefaultView.EOF AndAlso dadosGeraisProcessoPagamento.DefaultView.Fields("ReterImposto_ProcPar").Value = False Then
                        Return ResponseHandler.BadRequest("Para o processo que não é de serviço, o tipo da NF deve ser estadual", "")
                    End If
                Else
                    If Not dadosGeraisProcessoPagamento.DefaultView.EOF AndAlso dadosGeraisProcessoPagamento.DefaultView.Fields("ReterImposto_ProcPar").Value = True Then
                        Return ResponseHandler.BadRequest("Para o processo de serviço, o tipo da NF deve ser municipal", "")
                    End If
                End If

                ' Imports the XML items into the process installment as NF-e. Any failure text
                ' from the import is returned verbatim as a 400.
                resultadoInserirListaItens = compGerAcompEntrega.InserirNFXML(xml, request.Empresa, request.Obra, request.Processo, usuarioLogado, request.ChaveNFe, TiposImportacao.NFe, request.Parcela)

                If resultadoInserirListaItens.Sucesso Then
                    Return Ok(MontaStringRetornoNota(0, request.Empresa, request.Obra, 0, request.ChaveNFe, "NF", "Estadual"))
                Else
                    Return ResponseHandler.BadRequest(resultadoInserirListaItens.Mensagem, "")
                End If
            Else
                ' Records the failed search against the process and key, with status 1 and the
                ' search's message. The same message is then returned to the caller.
                compGerProcessoPagto.AtualizarInfoChaveNFeStatus(request.Empresa, request.Obra, request.Processo, request.ChaveNFe, 1, resultadoExecucao.Mensagem, usuarioLogado)
                Return ResponseHandler.BadRequest(resultadoExecucao.Mensagem, "")
            End If

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function


    ''' <summary>
    ''' Transport-document version of the NF-e endpoint. The key/XML flow is the same, with these
    ''' differences: the process must be a freight process, the key comes from the chCTe element,
    ''' lookups and import use species "CT" and TiposImportacao.CTe, and no ISSQN check is made.
    ''' </summary>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de retorno.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    <Integracao()>
    <Route("GerarNotaFiscalTransportePeloXML")>
    Function GerarNotaFiscalTransportePeloXML(request As GerarNotaFiscalTransportePeloXMLRequest) As System.Web.Http.IHttpActionResult
        Dim compGerProcessoPagto As New GerProcessoPagamento

        Dim mensagemErroValidacao As String = String.Empty

        Dim compGerNotaFiscalEntrada As New GerNotaFiscalEntrada

        Dim rscDadosCTe As Recordset = New Recordset

        Dim resultadoExecucao = New Talledex.UAU.Comp.ResultadoExecucao

        Dim compGerAcompEntrega = New Talledex.UAU.Suprimentos.GerAcompEntrega
        Dim usuarioLogado = AutenticadorHandler.UsuarioAutenticado()

        Dim resultadoExecInserirCTe = New Talledex.UAU.Comp.ResultadoExecucao()

        Dim xml As String

        Dim verificarVinculo As String = ""

        Try

            If request Is Nothing Then
                Return ResponseHandler.BadRequest("Informe os dados para gerar o documento fiscal!", "")
            End If

            If request.ChaveCTe = "" And request.ArquivoXML = "" Then
                Return ResponseHandler.BadRequest("Para o tipo da nota 0 – Estadual, obrigatoriamente deverá informar a chave de acesso ou o arquivo XML.", "")
            End If

            mensagemErroValidacao = ValidarRequestNotaFiscalPeloXML(request.Empresa, request.Obra, request.Processo, request.Parcela, 0, "", "CT")

            If Not String.IsNullOrEmpty(mensagemErroValidacao) Then
                Return ResponseHandler.BadRequest(mensagemErroValidacao, "")
            End If

            ' Inverse of the product rule: a CT-e is accepted only for a freight process.
            If Not compGerProcessoPagto.VerificarSeProcessoFrete(request.Empresa, request.Obra, request.Processo) Then
                Return ResponseHandler.BadRequest("Para notas do tipo 0 – Estadual e espécie CT, o processo de pagamento deverá ser de frete.", "")
            End If

            If request.ArquivoXML <> "" Then
                request.ChaveCTe = MetodosGerais.BuscarChaveArquivoXML(request.ArquivoXML, "<chCTe>", "</chCTe>")
            End If

            If request.ChaveCTe <> "" Then
                ' Same lookup as for NF-e, but with species "CT" and 0 as the third argument
                ' instead of an empty string.
                rscDadosCTe = compGerNotaFiscalEntrada.BuscarDadosGeraisNFEntrada(request.Empresa, Nothing, 0, "", "CT", Nothing, 1, 0, request.ChaveCTe, False)

                If Not rscDadosCTe.EOF Then

                    'caso não seja permitido o vinculo de duas NF-e com o mesmo numero documento e obra, sai do processo de vinculo
                    If compGerProcessoPagto.NaoPermitirVincDocProcDif(request.Empresa) Then
                        ' As with NF-e, an existing conflicting link returns its description with
                        ' status 200 and stops before linking.
                        If compGerProcessoPagto.NotaFiscalTemVinculo(3, request.Empresa, rscDadosCTe.Fields("Num_nfe").Value, verificarVinculo, request.Processo, request.Obra, 0, 0, 0) Then

                            Return Ok(verificarVinculo)
                        End If

                    End If

                    compGerNotaFiscalEntrada.VincularNotaFiscalAoPocesso(request.Empresa, request.Obra, request.Processo, request.Parcela,
                                                    request.VincularADescontos, rscDadosCTe.Fields("DataEmis_nfe").Value,
                                                    rscDadosCTe.Fields("DataSaiEnt_nfe").Value, rscDadosCTe.Fields("Num_nfe").Value,
                                                    rscDadosCTe.Fields("NumNfAux_nfe").Value,
                                                    rscDadosCTe.Fields("ValorTotNota_nfe").Value)



                    Return Ok(MontaStringRetornoNota(0, request.Empresa, request.Obra, 0, request.ChaveCTe, "CT", "Estadual"))

                Else
                    If request.ArquivoXML = "" Then
                        resultadoExecucao = compGerNotaFiscalEntrada.BuscarArquivoDiretorioChave(TiposImportacao.CTe, request.ChaveCTe, "")
                    End If
                End If

            End If

            ' Unlike the NF-e path, the process's tax-retention flag is not compared with the XML
            ' before the import.
            If resultadoExecucao.Sucesso OrElse request.ArquivoXML <> "" Then

                If request.ArquivoXML <> "" Then
                    xml = request.ArquivoXML
                Else
                    xml = resultadoExecucao.Mensagem
                End If


                resultadoExecInserirCTe = compGerAcompEntrega.InserirNFXML(xml, request.Empresa, request.Obra, request.Processo, usuarioLogado, request.ChaveCTe, TiposImportacao.CTe, request.Parcela)

                If resultadoExecInserirCTe.Sucesso Then
                    Return Ok(MontaStringRetornoNota(0, request.Empresa, request.Obra, 0, request.ChaveCTe, "CT", "Estadual"))
                Else
                    Return ResponseHandler.BadRequest(resultadoExecInserirCTe.Mensagem, "")
                End If
            Else
                ' The failed search is recorded through the same status method used for NF-e,
                ' keyed by the CT-e access key.
                compGerProcessoPagto.AtualizarInfoChaveNFeStatus(request.Empresa, request.Obra, request.Processo, request.ChaveCTe, 1, resultadoExecucao.Mensagem, usuarioLogado)
                Return ResponseHandler.BadRequest(resultadoExecucao.Mensagem, "")
            End If

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Builds a one-line summary of labelled fields separated by four spaces. Example: numero "0",
    ''' empresa 1, obra "A01", fornecedor 0, especie "CT", tipo "Estadual" gives "Documento fiscal:0
    ''' Empresa:1    Obra:A01    Fornecedor:0    Chave NF-e:" followed by the key, then "
    ''' Espécie:CT    Tipo NF:Estadual". The label "Chave NF-e" is used for CT-e keys too.
    ''' </summary>
    Private Function MontaStringRetornoNota(ByVal numero As String, ByVal empresa As Integer, ByVal obra As String, ByVal codigoFornecedor As Integer, ByVal chaveNfe As String, ByVal especie As String, ByVal tipo As String) As String
        Try
            Return "Documento fiscal:" & numero & "    " &
                   "Empresa:" & empresa & "    " &
                   "Obra:" & obra & "    " &
                   "Fornecedor:" & codigoFornecedor & "    " &
                   "Chave NF-e:" & chaveNfe & "    " &
                   "Espécie:" & especie & "    " &
                   "Tipo NF:" & tipo & ""

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Counts pending-approval processes, grouped by the integration layer, for a mobile user.
    ''' Filters: period, bank and account, bank list, status and process number.
    ''' </summary>
    <Route("ContarProcessosAgrupados")>
    Function ContarProcessosAgrupados(request As ContaProcessoEmissaoPagamentoResumidoRequest) As System.Web.Http.IHttpActionResult
        Try
            Dim integration As New Talledex.UAU.Comp.IntegracaoMobileAPI.ProcessoPagamento.ProcessoPagamentoIntegration
            Dim dtoProcesso As List(Of Talledex.UAU.Comp.IntegracaoMobileAPI.ProcessoPagamento.DTOs.ContarProcessosAgrupadosDTO)
            Dim componenteGerLogUsoSistema As New GerLogUsoSistema
            Dim listaDeBancos As New List(Of Integer)
            ' ListaBanco is optional; when absent, an empty code list is passed. Only the codigo
            ' of each entry is forwarded.
            If request.ListaBanco IsNot Nothing Then
                For Each registro As Models.ProcessoPagamento.Bancos In request.ListaBanco
                    listaDeBancos.Add(registro.codigo)
                Next
            End If

            dtoProcesso = integration.ContarProcessosAgrupados(request.login_usuario, request.inicial, request.final, request.banco, request.conta, listaDeBancos, request.status, request.requestMobile, request.numero_processo)
            ' Usage is logged only after the count succeeds, so a failed query writes no log
            ' entry.
            componenteGerLogUsoSistema.InserirLogUsoMobile(request.login_usuario, "ContarProcessosAgrupados", "Listar pagamentos pendentes de aprovação")

            Return Ok(dtoProcesso)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("RetornarDVQAgrupadoPorEmpresaObra")>
    Function RetornarDVQAgrupadoPorEmpresaObra(request As DVQPorEmpresaEObraRequest) As System.Web.Http.IHttpActionResult
        Try
            Dim integracao As New Talledex.UAU.Comp.IntegracaoMobileAPI.ProcessoPagamento.ProcessoPagamentoIntegration
            Dim componenteGerLogUsoSistema As New GerLogUsoSistema
            ' Paged DVQ listing (Page, PageSize) grouped by company and obra. Filters: process
            ' number, supplier, invoice, DVQ status and period. A usage log entry is written after
            ' it, as for the grouped count.
            Dim dto = integracao.RetornarDVQAgrupadoPorEmpresaObra(request.login_usuario, request.empresa_obras, request.Page, request.PageSize, request.numeroproc, request.fornecedor, request.notafiscal, request.StatusDVQ, request.inicial, request.final)
            componenteGerLogUsoSistema.InserirLogUsoMobile(request.login_usuario, "RetornarDVQAgrupadoPorEmpresaObra", "Lista de DVQ's pendentes de aprovação")
            Return Ok(dto)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("ContarDVQ")>
    Function ContarDVQ(request As DVQQuantidadeProcessoRequest) As System.Web.Http.IHttpActionResult
        Try
            Dim integracao As New Talledex.UAU.Comp.IntegracaoMobileAPI.ProcessoPagamento.ProcessoPagamentoIntegration

            ' Counts DVQ items for the login only. Unlike the listing, no usage log is written.
            Dim dto = integracao.ContarDVQ(request.login_usuario)

            Return Ok(dto)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("RetornarDVQ")>
    Function RetornarDVQ(request As DVQPorProcessoRequest) As System.Web.Http.IHttpActionResult
        Try
            Dim integracao As New Talledex.UAU.Comp.IntegracaoMobileAPI.ProcessoPagamento.ProcessoPagamentoIntegration

            Dim dto = integracao.RetornarDVQ(request.login_usuario, request.cod_empresa, request.cod_obra, request.numero_processo)

            Return Ok(dto)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("RetornaItensProcesso")>
    Function RetornaItensProcesso(request As ConsultarItensProcessosPagamentoRequest) As System.Web.Http.IHttpActionResult
        Try
            Dim integration As New Talledex.UAU.Comp.IntegracaoMobileAPI.ProcessoPagamento.ProcessoPagamentoIntegration

            Dim dtoProcesso As List(Of Talledex.UAU.Comp.IntegracaoMobileAPI.ProcessoPagamento.DTOs.ItensProcessoDTO)


            ' Returns the items of one process; the contract code is passed along with company,
            ' obra and process number.
            dtoProcesso = integration.GetItensProcesso(request.codigo_empresa, request.codigo_obra, request.numero_processo, request.codigo_contrato)

            Return Ok(dtoProcesso)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("RetornarAprovacaoDVQPorUsuario")>
    Function RetornarAprovacaoDVQPorUsuario(request As DVQPorParcelaRequest) As System.Web.Http.IHttpActionResult
        Try
            Dim integracao As New Talledex.UAU.Comp.IntegracaoMobileAPI.ProcessoPagamento.ProcessoPagamentoIntegration

            Dim dto = integracao.RetornarAprovacaoDVQPorUsuario(request.login_usuario, request.cod_empresa, request.cod_obra, request.numero_processo, request.numero_parcela)

            Return Ok(dto)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Uses the same request type as the grouped count, but only the login reaches the integration
    ''' layer.
    ''' </summary>
    <Route("ContarProcessos")>
    Function ContarProcessos(request As ContaProcessoEmissaoPagamentoResumidoRequest) As System.Web.Http.IHttpActionResult
        Try
            Dim integration As New Talledex.UAU.Comp.IntegracaoMobileAPI.ProcessoPagamento.ProcessoPagamentoIntegration
            Dim dtoProcesso As List(Of Talledex.UAU.Comp.IntegracaoMobileAPI.ProcessoPagamento.DTOs.ContarProcessosDTO)


            dtoProcesso = integration.ContarProcessos(request.login_usuario)

            Return Ok(dtoProcesso)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("RetornarProcessos")>
    Function RetornarProcessos(request As ConsultarProcessoEmissaoPagamentoResumidoPorEmpresaObraRequest) As System.Web.Http.IHttpActionResult
        Try
            Dim integration As New Talledex.UAU.Comp.IntegracaoMobileAPI.ProcessoPagamento.ProcessoPagamentoIntegration
            Dim listaDeBancos As New List(Of Integer)
            Dim dtoProcesso As New List(Of Talledex.UAU.Comp.IntegracaoMobileAPI.ProcessoPagamento.DTOs.ConsultarProcessosDTO)
            Dim dadosAprovacao As New Talledex.UAU.Comp.DtoDadosAprovacaoEmissaoPagamentos
            Dim gerAprovacao As New Talledex.UAU.Comp.GerAprovacao
            Dim retornoExec As New Talledex.UAU.Comp.ResultadoExecucao
            If request.ListaBanco IsNot Nothing Then
                For Each registro As Models.ProcessoPagamento.Bancos In request.ListaBanco
                    listaDeBancos.Add(registro.codigo)
                Next
            End If

            ' The limit and where_clausule values from the request go straight to the integration
            ' layer, together with the bank code list built above.
            dtoProcesso = integration.ConsultarProcessos(request.login_usuario, request.limit, request.where_clausule, request.empresa, request.obra, request.inicial, request.final, request.banco, request.conta, listaDeBancos, request.status, request.requestMobile, request.numero_processo)

            ' For each returned installment, checks whether the request's company and obra have an
            ' approval structure for that installment's value. Without one, AprovandoForaSequencia
            ' is set to False.
            For Each dto In dtoProcesso
                If gerAprovacao.PossuiEstruturaDeAprovacao(request.empresa, request.obra, EnTipoAprovacaoDepto.EmissaoPagamentos, dto.ValorParc_Proc) Then
                    ' The same dadosAprovacao instance is refilled on every pass. Any property not
                    ' assigned in this block keeps whatever the previous item left in it.
                    dadosAprovacao.TipoDoProcesso = EnTipoAprovacao.EmissaoPagamentos
                    dadosAprovacao.EstruturaAprovacao = EnTipoAprovacaoDepto.EmissaoPagamentos
                    dadosAprovacao.Acao = EnAcao.Aprovacao
                    dadosAprovacao.NumeroProcesso = dto.Num_Proc
                    dadosAprovacao.NumeroParcela = dto.NumParc_Proc
                    dadosAprovacao.CodigoDaEmpresa = dto.Empresa_proc
                    dadosAprovacao.UsuarioLogado = request.login_usuario
                    dadosAprovacao.ValorParcela = dto.ValorParc_Proc
                    dadosAprovacao.ValorSolicitado = dto.ValorParc_Proc
                    dadosAprovacao.codigoObra = dto.Obra_Proc
                    dadosAprovacao.CodigoDepartamento = request.departamento
                    dadosAprovacao.CodigoCargo = request.cargo
                    dadosAprovacao.CodigoDaObra = dto.Obra_Proc
                    ' A new GerAprovacao performs each validation, replacing the instance that
                    ' checked for a structure.
                    gerAprovacao = New Talledex.UAU.Comp.GerAprovacao
                    retornoExec = gerAprovacao.ValidarEstruturaDeAprovacao(dadosAprovacao, 0)
                    ' The flag becomes True only when validation fails and reports out-of-sequence
                    ' approval. Otherwise it keeps the value the integration layer returned.
                    If retornoExec.Sucesso = False AndAlso dadosAprovacao.IsAprovForaSequencia Then
                        dto.AprovandoForaSequencia = True
                    End If
                Else
                    dto.AprovandoForaSequencia = False
                End If
            Next


            Return Ok(dtoProcesso)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

End Class
End Namespace
