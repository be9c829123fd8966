' Web API actions of the sales controller that check and refresh a card payment request, import
' court-cost (custas) instalments, list active reference data for sales, and renegotiate a sale's
' instalments. Each action creates its own manager objects on every call, checks its input first,
' and returns either ResponseHandler.BadRequest/NaoAutorizado with a message or Ok with the
' manager's result. Unexpected exceptions become ResponseHandler.ServerError in every action
' except RenegociarVenda, which rethrows. RenegociarVenda stores the chosen instalments in a
' temporary table through GerVendaCarteira and deletes that table before each of its returns and
' in its catch.
Imports System.Web.Http
Imports Talledex.UAU
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas
Imports Talledex.UAU.Vendas.ObjetosDeNegocio
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Integracao

Namespace Venda
    Partial Public Class VendaController
        Inherits ApiController

        ''' <summary>
        ''' The checks run in a fixed order: request present, card integration URL configured,
        ''' company/obra exists, user may access the obra, user holds the VEPEDIDORECEBIMENTO
        ''' permission, and the order exists with at least one row still at status 0. Only after all
        ''' of these pass is the external status query run and the refreshed order read back.
        ''' </summary>
        <System.Web.Http.Route("AtualizarPedidoDeRecebimento")>
        <Integracao>
        <SwaggerResponse(System.Net.HttpStatusCode.OK, "Requisição realizada com sucesso.",
                GetType(DTOs.Cartao.IntencaoPedido))>
        <SwaggerResponse(System.Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.",
                GetType(ResponseHandler))>
        <SwaggerResponse(System.Net.HttpStatusCode.InternalServerError,
                      "Ocorreu um erro ao processar sua requisição.",
                      GetType(ResponseHandler))>
        Public Function AtualizarPedidoDeRecebimento(request As Models.Venda.PedidoRequest) As System.Web.Http.IHttpActionResult
            Dim gerPedidoCartao As New Gerenciadores.GerPedidoRecebimentoCartao
            Dim pedidosRecebimento As New Repositorio.PedidosRecebimento
            Dim resultadoValidacao As New Comp.ResultadoExecucao
            ' The upper-cased user name is computed once and the same value goes to every access
            ' check and manager call below.
            Dim usuarioAutenticado = UCase(AutenticadorHandler.UsuarioAutenticado())
            Dim gerPermissoes As New Comp.GerPermissoes
            Dim validadePermissao As New Comp.Seguranca.ValidadePermissao
            Dim gerObras As New Comp.GerObras
            Dim gerConfiguracoesUAU As New Comp.GerConfiguracoesUAU
            Dim mensagemRetorno As String = String.Empty
            Dim rsObras As New Repositorio.Obras
            Dim permiteAtualizarStatusPedido As Boolean = False
            Dim intencaoPedido As New DTOs.Cartao.IntencaoPedido

            Try
                If IsNothing(request) Then
                    Return ResponseHandler.BadRequest("Informe os dados do pedido de recebimento!")
                End If

                ' An empty WConfigIntegracaoCartao setting stops the request here, before any of
                ' the request's company, obra or order values are read.
                If gerConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WConfigIntegracaoCartao", "") = "" Then
                    Return ResponseHandler.BadRequest("A URL de integração para recebimentos via cartão de crédito é obrigatória!" &
                                                      vbCrLf & "Por favor, verifique o cadastro da mesma em: Menu Vendas/Shopping - Meios de pagamento com cartão - Config. integração.")
                End If

                'Verifica se a empresa e a obra existem!
                If gerObras.ConsultarObraPorChave(CShort(request.Empresa), request.Obra).EOF Then
                    ' Reached when the lookup returns no rows. An Empresa value outside the Short
                    ' range makes CShort throw instead, so the request ends in the ServerError
                    ' catch.
                    Return ResponseHandler.BadRequest("Empresa e/ou obra informadas não existem.")
                End If

                'Verifica se o usuário possui acesso à obra.
                resultadoValidacao = gerObras.VerificarUsuarioAcessoNaObra(usuarioAutenticado, request.Empresa, request.Obra)
                If Not resultadoValidacao.Sucesso Then
                    Return ResponseHandler.NaoAutorizado(resultadoValidacao.Mensagem)
                End If

                'Verifica a permissão de acesso do usuário ao pedido de recebimento
                validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuarioAutenticado, "VEPEDIDORECEBIMENTO", Comp.EnumPermissaoUAU.Consulta)
                ' The permission is checked at Consulta level, and a denial returns the manager's
                ' own validation message as NaoAutorizado.
                If Not validadePermissao.TemPermissao Then
                    Return ResponseHandler.NaoAutorizado(validadePermissao.MensValidacao)
                End If

                ' One order can return several rows, one per instalment, which is why the result
                ' is scanned as a recordset below.
                pedidosRecebimento = gerPedidoCartao.BuscarPedidoRecebimento(request.Pedido, request.Empresa, request.Obra)

                If pedidosRecebimento.EOF Then
                    Return ResponseHandler.BadRequest("O pedido de recebimento: " & request.Pedido & " não está cadastrado no UAU!")
                Else
                    ' The scan stops at the first row whose Status_pr is 0. With statuses 2, 0, 1
                    ' it stops at the second row. With 2, 1, 1 it reaches EOF and leaves the flag
                    ' False.
                    While Not pedidosRecebimento.EOF
                        If pedidosRecebimento.Status_pr = 0 Then
                            'Verifica se o pedido de recebimeno ja foi processado integralmente ou em parte
                            '0 = Aguardando pagamento
                            permiteAtualizarStatusPedido = True
                            Exit While
                        End If
                        pedidosRecebimento.MoveNext()
                    End While
                End If

                If permiteAtualizarStatusPedido Then
                    'Executa consulta do pedido de recebimento
                    resultadoValidacao = New Comp.ResultadoExecucao
                    ' Rewinds the recordset that the scan above left positioned part-way through.
                    pedidosRecebimento.MoveFirst()
                    ' The status query must succeed before ConsultarPedidoRecebimento is called.
                    ' Any text left in mensagemRetorno after that read turns the response into a
                    ' BadRequest, even though intencaoPedido was filled.
                    resultadoValidacao = gerPedidoCartao.ConsultaStatusPedidoRecebimento(request.Pedido, request.Empresa, request.Obra,
                                                                                         usuarioAutenticado)
                    If resultadoValidacao.Sucesso Then
                        intencaoPedido = gerPedidoCartao.ConsultarPedidoRecebimento(request.Pedido,
                                                                                      request.Empresa,
                                                                                      request.Obra,
                                                                                      usuarioAutenticado,
                                                                                      mensagemRetorno)
                        If String.IsNullOrEmpty(mensagemRetorno) Then
                            Return Ok(intencaoPedido)
                        Else
                            Return ResponseHandler.BadRequest(mensagemRetorno)
                        End If
                    Else
                        Return ResponseHandler.BadRequest("O pedido não foi atualizado!" & vbCrLf & resultadoValidacao.Mensagem)

                    End If
                Else
                    ' Reached only when every row of the order has a Status_pr other than 0.
                    Return ResponseHandler.BadRequest("Todas as parcelas do pedido de nº " & request.Pedido & " estão com status diferente de 0 - Em aberto")
                End If

            Catch ex As Exception
                ' Any exception from the managers or conversions above, including the CShort
                ' conversion, ends here as a server error.
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Groups flat custas instalments into one Venda per distinct (Empresa, Obra, Venda), in
        ''' order of first appearance. For example, rows for sales (1,'A',10), (1,'A',11),
        ''' (1,'A',10) give two Venda objects: 10 with two instalments and 11 with one. An empty
        ''' list gives an empty result.
        ''' </summary>
        Private Function PreencherListaDeParcelasDaVenda(listaDeParcelas As List(Of Models.Venda.CustaRequest)) As List(Of Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Venda)

            Dim TradVenda As New TradutoraVenda
            Dim listaChaveVendas As New List(Of Shopping.ShoppingController.ChaveDaVenda)
            Dim listaDeVendasDePedidos As New List(Of Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Venda)
            Try
                'Preenche lista de chaves diferentes da lista de parcelas
                For Each parcela In listaDeParcelas
                    ' A linear search through the keys gathered so far skips duplicates, so the
                    ' total work grows with the number of instalments times the number of distinct
                    ' sales.
                    If listaChaveVendas.Where(Function(x) x.Empresa = parcela.Empresa And x.Obra = parcela.Obra And x.Venda = parcela.Venda).Count = 0 Then
                        Dim chaveDaVenda As New Shopping.ShoppingController.ChaveDaVenda
                        chaveDaVenda.Empresa = parcela.Empresa
                        chaveDaVenda.Obra = parcela.Obra
                        ' The key keeps the sale number as text, and CInt turns it back into a
                        ' number when the Venda object is built below.
                        chaveDaVenda.Venda = CStr(parcela.Venda)
                        listaChaveVendas.Add(chaveDaVenda)
                        chaveDaVenda = Nothing
                    End If
                Next

                'para cada chave de venda, cria uma venda e adiciona as parcelas a ela:
                For Each ChaveDaVendaNaLista In listaChaveVendas
                    Dim NovaVenda = New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Venda
                    NovaVenda.Empresa = ChaveDaVendaNaLista.Empresa
                    NovaVenda.Obra = ChaveDaVendaNaLista.Obra
                    NovaVenda.Numero = CInt(ChaveDaVendaNaLista.Venda)

                    'Adiciona parcelas à Venda
                    For Each Parc In (From parcelaNaLista In listaDeParcelas Where parcelaNaLista.Empresa = ChaveDaVendaNaLista.Empresa And
                                          parcelaNaLista.Obra = ChaveDaVendaNaLista.Obra And parcelaNaLista.Venda = ChaveDaVendaNaLista.Venda)
                        ' Every instalment that matches the current key is translated by
                        ' TradutoraVenda into a business-object Parcela before it is attached to
                        ' the sale.
                        Dim ParcelaParaAdicionar As New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Parcela
                        ParcelaParaAdicionar = TradVenda.TraduzirParcela(Parc)
                        NovaVenda.Parcelas.Add(ParcelaParaAdicionar)
                        ParcelaParaAdicionar = Nothing
                    Next
                    listaDeVendasDePedidos.Add(NovaVenda)
                    NovaVenda = Nothing
                Next

                'retorna lista de vendas com parcelas
                Return listaDeVendasDePedidos

            Catch ex As Exception
                ' Rethrows with the original stack intact, so the calling action's catch turns the
                ' error into a ServerError.
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Importação da parcela de custa
        ''' </summary>
        ''' <param name="request">ParcelasDeCustaRequest</param>
        ''' <returns>A mensagem de sucesso ou as inconsistências da importação.</returns>
        <System.Web.Http.Route("ImportacaoParcelasDeCustas")>
        <Integracao>
        <SwaggerResponse(System.Net.HttpStatusCode.OK, "Requisição realizada com sucesso.",
                GetType(System.Data.DataSet))>
        <SwaggerResponse(System.Net.HttpStatusCode.BadRequest, "Bad Request",
                GetType(ResponseHandler))>
        <SwaggerResponse(System.Net.HttpStatusCode.InternalServerError,
                      "Ocorreu um erro ao processar sua requisição.",
                      GetType(ResponseHandler))>
        Public Function ImportacaoParcelasDeCustas(request As Models.Venda.ParcelasDeCustaRequest) As System.Web.Http.IHttpActionResult

            ' The user is read before the Try block, so an exception while reading the user is not
            ' caught by this action's ServerError handler.
            Dim usuarioAutenticado = UCase(AutenticadorHandler.UsuarioAutenticado())
            Try
                Dim FalhaNaImportacao As String = "Falha na Importação de Parcelas! Favor corrigir as inconsistências e tentar importar novamente!"
                ' Both the request and its custas list must be non-null. A non-null but empty list
                ' still goes through to the import.
                If Not IsNothing(request) AndAlso Not IsNothing(request.custas) Then
                    Dim ListaDeVendas As New List(Of Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Venda)
                    ListaDeVendas = PreencherListaDeParcelasDaVenda(request.custas)

                    Dim gerVendas As New Gerenciadores.GerVenda
                    ' The import runs with the Custas type and origin "API". Every string it
                    ' returns is an inconsistency, and an empty list means success.
                    Dim listaResultado As List(Of String) = gerVendas.ImportarParcelasVendas(Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.TipoImportacaoParcela.Custas,
                                                                                             ListaDeVendas, usuarioAutenticado, "API")
                    If listaResultado.Count > 0 Then
                        ' All inconsistencies are joined one per line, and the fixed failure
                        ' notice is passed alongside them.
                        Return ResponseHandler.BadRequest(String.Join(Environment.NewLine, listaResultado.ToArray), FalhaNaImportacao)
                    End If
                    Return Ok("Parcelas de custas importadas com sucesso!")
                End If
                Return ResponseHandler.BadRequest("Não foi informada a lista de custas para importação!")
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <System.Web.Http.Route("BuscarParametroCobranca")>
        <Integracao>
        <SwaggerResponse(System.Net.HttpStatusCode.OK, "Requisição realizada com sucesso.",
                GetType(List(Of Talledex.UAU.Vendas.ParametroCobrancaDTO)))>
        <SwaggerResponse(System.Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.",
                GetType(ResponseHandler))>
        <SwaggerResponse(System.Net.HttpStatusCode.InternalServerError,
                      "Ocorreu um erro ao processar sua requisição.",
                      GetType(ResponseHandler))>
        Public Function BuscarParametroCobranca(request As Models.Venda.ParametroCobrancaRequest) As System.Web.Http.IHttpActionResult
            Try
                Dim gerDadosBasicosVendas As New Talledex.UAU.Vendas.GerDadosBasicosVendas
                ' Zero means "no filter", and it is also the value used when the request is null.
                Dim empresa As Short = 0S, banco As Short = 0S

                If Not IsNothing(request) Then
                    empresa = CShort(Comp.MetodosGerais.Dbl(request.empresa))
                    banco = CShort(Comp.MetodosGerais.Dbl(request.banco))
                End If

                ' Empresa takes priority over banco. Empresa 0 with banco 7 lists every active
                ' parameter. Empresa 5 with banco 0 filters by company only. Empresa 5 with banco
                ' 7 filters by both.
                If empresa = 0 Then
                    Return Ok(gerDadosBasicosVendas.ConsultarParametroCobrancaAtivo)
                ElseIf banco = 0 Then
                    Return Ok(gerDadosBasicosVendas.ConsultarParametroCobrancaAtivo(empresa))
                Else
                    Return Ok(gerDadosBasicosVendas.ConsultarParametroCobrancaAtivo(empresa, banco))
                End If
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        <System.Web.Http.Route("BuscarTiposDeParcelas")>
        <Integracao>
        <SwaggerResponse(System.Net.HttpStatusCode.OK, "Requisição realizada com sucesso.",
                GetType(List(Of Talledex.UAU.Vendas.ParcelasDTO)))>
        <SwaggerResponse(System.Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.",
                GetType(ResponseHandler))>
        <SwaggerResponse(System.Net.HttpStatusCode.InternalServerError,
                      "Ocorreu um erro ao processar sua requisição.",
                      GetType(ResponseHandler))>
        Public Function BuscarTiposDeParcelas() As System.Web.Http.IHttpActionResult
            Try
                Dim gerDadosBasicosVendas As New Talledex.UAU.Vendas.GerDadosBasicosVendas
                ' Returns the active instalment types with no filter. Any failure is reported as a
                ' ServerError.
                Return Ok(gerDadosBasicosVendas.ConsultarTiposDeParcelasAtivas)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        <System.Web.Http.Route("BuscarTiposDeCustas")>
        <Integracao>
        <SwaggerResponse(System.Net.HttpStatusCode.OK, "Requisição realizada com sucesso.",
                GetType(List(Of Talledex.UAU.Vendas.CustasTipoDTO)))>
        <SwaggerResponse(System.Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.",
                GetType(ResponseHandler))>
        <SwaggerResponse(System.Net.HttpStatusCode.InternalServerError,
                      "Ocorreu um erro ao processar sua requisição.",
                      GetType(ResponseHandler))>
        Public Function BuscarTiposDeCustas() As System.Web.Http.IHttpActionResult
            Try
                Dim gerDadosBasicosVendas As New Talledex.UAU.Vendas.GerDadosBasicosVendas
                ' Returns the active custas types with no filter, handling errors the same way.
                Return Ok(gerDadosBasicosVendas.ConsultarTipoDeCustasAtivas)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <System.Web.Http.Route("BuscarStatusDeEscritura")>
        <Integracao>
        <SwaggerResponse(System.Net.HttpStatusCode.OK, "Requisição realizada com sucesso.",
                GetType(List(Of Talledex.UAU.Vendas.StatusDeEscrituraDTO)))>
        <SwaggerResponse(System.Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.",
                GetType(ResponseHandler))>
        <SwaggerResponse(System.Net.HttpStatusCode.InternalServerError,
                      "Ocorreu um erro ao processar sua requisição.",
                      GetType(ResponseHandler))>
        Public Function BuscarStatusDeEscritura() As System.Web.Http.IHttpActionResult
            ' The manager is created outside the Try block and its reference is cleared in Finally
            ' after the result has been produced.
            Dim gerDadosBasicosVendas As New Talledex.UAU.Vendas.GerDadosBasicosVendas

            Try
                Return Ok(gerDadosBasicosVendas.ConsultarStatusDeEscrituraAtivos)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            Finally
                gerDadosBasicosVendas = Nothing
            End Try
        End Function

        <System.Web.Http.Route("BuscarStatusCobranca")>
        <Integracao>
        <SwaggerResponse(System.Net.HttpStatusCode.OK, "Requisição realizada com sucesso.",
                GetType(List(Of Talledex.UAU.Vendas.StatusCobrancaDTO)))>
        <SwaggerResponse(System.Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.",
                GetType(ResponseHandler))>
        <SwaggerResponse(System.Net.HttpStatusCode.InternalServerError,
                      "Ocorreu um erro ao processar sua requisição.",
                      GetType(ResponseHandler))>
        Public Function BuscarStatusCobranca() As System.Web.Http.IHttpActionResult
            Try
                Dim gerDadosBasicosVendas As New Talledex.UAU.Vendas.GerDadosBasicosVendas
                ' Returns the active collection statuses with no filter.
                Return Ok(gerDadosBasicosVendas.ConsultarStatusDecobrancaAtivos)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Renegocia uma venda e suas parcelas
        ''' </summary>
        ''' <returns>Renegocia uma venda e suas parcelas</returns>
        ''' <remarks>Usado para integrações</remarks>
        <System.Web.Http.Route("RenegociarVenda")>
        <Integracao>
        <SwaggerResponse(System.Net.HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(System.Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique a mensagem de retorno.",
                         GetType(ResponseHandler))>
        <SwaggerResponse(System.Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.",
                         GetType(ResponseHandler))>
        Public Function RenegociarVenda(request As Models.Venda.RenegociarVenda.RenegociarVendaRequest) As System.Web.Http.IHttpActionResult
            Dim gerVendas As New Gerenciadores.GerVenda
            Dim gerNotaFiscal As New Fiscal.GerNotaFiscal
            Dim gerVendaCarteira As New Talledex.UAU.Vendas.GerVendaCarteira
            Dim usuarioAutenticado As String = UCase(AutenticadorHandler.UsuarioAutenticado())
            Dim handlerDeLog As LoggingHandler = LoggingHandler.LoggingController()
            Dim resultado As New Comp.ResultadoExecucao
            Dim numeroNfOriginal As Double = 0
            Dim numeroNfComparacao As Double = 0
            Dim arrParKey As New List(Of String)
            Dim parcelaComIndexador As Boolean = False

            Try
                ' Opens the shared database connection from connection string 3 only when none
                ' exists yet. The temporary-table calls below depend on that connection.
                If DAL.UAUADODBUtil.IsCnUauNothing() Then
                    DAL.UAUADODBUtil.Cnuau = DAL.UAUADODBUtil.OPENSqlConnection(DAL.UAUADODBUtil.CarregarStringConexao(3))
                End If

                ' Both the new sale and the original instalments come from the same request. The
                ' temporary table must exist before keys are inserted into it.
                Dim vendaRenegociada = ConverterRenegociacaoRequestParaVenda(request, usuarioAutenticado, handlerDeLog.codDesenvolvedor)
                Dim parcelasOriginais = ConverterParcelasOriginaisParaDTO(request)
                gerVendaCarteira.CriaTabTempRenegociacao()

                For i As Integer = 0 To parcelasOriginais.Count - 1
                    ' Each key is a SQL tuple literal with single quotes doubled in the text
                    ' fields. Empresa 1, Obra "AB'C", Venda 10, parcel 2, general parcel 3 and
                    ' type "P" give (1,'AB''C',10,2,3,'P').
                    arrParKey.Add(String.Format("({0},'{1}',{2},{3},{4},'{5}')", parcelasOriginais(i).Empresa,
                                                Replace(parcelasOriginais(i).Obra, "'", "''"), parcelasOriginais(i).Venda, parcelasOriginais(i).NumeroParcela,
                                                parcelasOriginais(i).NumeroParcelaGeral, Replace(parcelasOriginais(i).TipoParcela, "'", "''")))
                    numeroNfComparacao = gerNotaFiscal.BuscarNumNfVinculoNotaVendaParcela(parcelasOriginais(i).Empresa, parcelasOriginais(i).Obra, parcelasOriginais(i).Venda,
                                                                                        parcelasOriginais(i).NumeroParcela, parcelasOriginais(i).NumeroParcelaGeral, parcelasOriginais(i).TipoParcela)

                    ' Instalments with no linked invoice (0) are ignored, and all linked ones must
                    ' share one invoice number. Numbers 0, 120, 120 keep 120. Numbers 120, 0, 130
                    ' are rejected.
                    If numeroNfComparacao > 0 Then
                        If numeroNfOriginal = 0 Then
                            numeroNfOriginal = numeroNfComparacao
                        ElseIf numeroNfOriginal <> numeroNfComparacao Then
                            gerVendaCarteira.DeletarTabTempRenegociacao()
                            Return ResponseHandler.BadRequest("Não foi possível fazer a renegociação pois, exitem notas fiscais diferentes vinculadas as parcelas selecionadas.")
                        End If
                    End If
                Next

                ' Inserts all keys in one call after the loop, so no rows are inserted if the
                ' invoice check fails.
                gerVendaCarteira.InserirTabTempRenegociacao(arrParKey)
                arrParKey = Nothing
                gerNotaFiscal = Nothing

                ' resultado is still a fresh ResultadoExecucao here, and its Mensagem is what is
                ' returned when this check fails.
                If Not gerVendaCarteira.PodeRenegociarParcela(resultado.Mensagem) Then
                    gerVendaCarteira.DeletarTabTempRenegociacao()
                    Return ResponseHandler.BadRequest(resultado.Mensagem)
                End If

                'Valida Pedido de Recebimento (Shopping)
                resultado = gerVendaCarteira.ValidarParcelaRenegociacaoVendaCarteira()
                ' This validation covers payment requests linked to the instalments. Its Mensagem
                ' is also read below when it succeeds.
                If Not resultado.Sucesso Then
                    gerVendaCarteira.DeletarTabTempRenegociacao()
                    Return ResponseHandler.BadRequest(resultado.Mensagem)
                End If

                'Usar o PadraoCobranca da parcela movida
                If Not String.IsNullOrEmpty(resultado.Mensagem) Then
                    ' A non-empty success message is taken as a collection-pattern number and
                    ' applied to every new instalment. CInt throws if the text is not numeric,
                    ' which leads to the catch block.
                    For i As Integer = 0 To vendaRenegociada.Parcelas.Count - 1
                        vendaRenegociada.Parcelas(i).PadraoCobranca = CInt(resultado.Mensagem)
                    Next
                End If

                If numeroNfOriginal > 0 Then
                    'Há vínculo com nota fiscal
                    For i As Integer = 0 To vendaRenegociada.Parcelas.Count - 1
                        ' Every new instalment inherits the single invoice number found on the
                        ' original instalments.
                        vendaRenegociada.Parcelas(i).NumNFVinculada = numeroNfOriginal
                    Next
                End If

                ' The flag only records whether the renegotiated sale has any indexer plan, and it
                ' is passed on to FinalizarRenegociacao.
                If vendaRenegociada.PlanosIndexadores.Any() Then
                    parcelaComIndexador = True
                End If

                ' The validation uses the second business day as the indexer plan's start day. On
                ' failure, the sale's Inconsistencias list is returned one per line.
                Dim renegociadoOk = gerVendas.ValidarDadosDadosVendaRenegociada(vendaRenegociada, parcelasOriginais,
                                                                                Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.DiaVigenciaPlanoDeIndexador.SegundoDiaUtil)
                If Not renegociadoOk Then
                    gerVendaCarteira.DeletarTabTempRenegociacao()
                    Return ResponseHandler.BadRequest(String.Join(vbCrLf, vendaRenegociada.Inconsistencias.ToArray))
                End If

                ' The third optional argument is left at its default, and only the indexer flag is
                ' passed by name.
                resultado = gerVendas.FinalizarRenegociacao(vendaRenegociada, parcelasOriginais, , possuiParcelaComIndexador:=parcelaComIndexador)
                If Not resultado.Sucesso Then
                    gerVendaCarteira.DeletarTabTempRenegociacao()
                    Return ResponseHandler.BadRequest(resultado.Mensagem)
                End If

                ' The temporary table is also deleted on the success path before the finalisation
                ' message is returned.
                gerVendaCarteira.DeletarTabTempRenegociacao()
                Return Ok(resultado.Mensagem)
            Catch ex As Exception
                ' Instead of returning ServerError, the action deletes the temporary table and
                ' throws a new exception whose text holds the request serialised with
                ' Newtonsoft.Json followed by the original message.
                gerVendaCarteira.DeletarTabTempRenegociacao()
                Throw New Exception($"Error. Params: {Newtonsoft.Json.JsonConvert.SerializeObject(request)} --- {ex.Message}")
            End Try

        End Function

    End Class
End Namespace
