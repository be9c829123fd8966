' Exposes the contract-measurement (medição) operations as Web API actions. Each action builds a
' new GerMedicao, GerMedicaoCOM, GerContratos or MedicaoContrato, passes it fields from the
' request, and turns the result into an HTTP response. DataSet results are serialized through
' Utilitarios.RetornaDataSetJson. ResultadoExecucao objects go through
' ResponseHandler.OkResultadoExecusao, and plain values go to Ok. No object is kept between calls,
' so state held inside a MedicaoContrato, such as its advance list or its totals, lasts for one
' request only. Every action body except the setup in GravarItemMedicao sits in a Try that maps
' any exception to ResponseHandler.ServerError.
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Repositorio
Imports Newtonsoft.Json
Imports UAUApi.Filters
Imports UAUApi.Models.Medicao

Namespace Medicao
    Partial Public Class MedicaoController
        Inherits ApiController

#Region "ConsultarFornecedoresMedicao"
        ''' <summary>
        ''' Consulta fornecedores de uma medição
        ''' </summary>
        ''' <param name="request">ConsultarFornecedoresMedicaoRequest</param>
        ''' <returns>IHttpActionResult</returns>
        ''' <response code="200">Bom Request</response>
        ''' <response code="500">Erro de Servidor</response>
        <Route("ConsultarFornecedoresMedicao")>
        Public Function ConsultarFornecedoresMedicao(request As ConsultarFornecedoresMedicaoRequest) As IHttpActionResult
            ' Everything from reading the request fields onward is inside the Try. An exception
            ' from the business object, or from reading a field of a request that arrived as
            ' Nothing, becomes a ServerError result instead of propagating.
            Try

                ' The type is fully qualified to Talledex.UAU.Comp, although both
                ' Talledex.UAU.Comp and Talledex.UAU.Obras are imported. The other actions in this
                ' file use the short name GerMedicao.
                Dim objGerMedicao As New Talledex.UAU.Comp.GerMedicao
                ' GetDataSet turns the query result into a DataSet so that RetornaDataSetJson can
                ' serialize it. The same pattern is used by the advance and discount queries
                ' below.
                Dim ds As DataSet = objGerMedicao.ConsultarFornecedoresMedicao(request.empresa, request.contrato, request.codigo_medicao).GetDataSet

                Return Utilitarios.RetornaDataSetJson(ds)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
#End Region

#Region "ConsultarMedicoesGeradasPorStatus"
        ''' <summary>
        ''' Consulta medições geradas no portal.
        ''' </summary>
        ''' <param name="request">ConsultarMedicoesGeradasPorStatusRequest</param>
        ''' <returns>IHttpActionResult</returns>
        ''' <response code="200">Bom Request</response>
        ''' <response code="500">Erro de Servidor</response>
        <Route("ConsultarMedicoesGeradasPorStatus")>
        Public Function ConsultarMedicoesGeradasPorStatus(request As ConsultarMedicoesGeradasPorStatusRequest) As IHttpActionResult
            Try
                ' The object is created for this call only and is not reused by any other action.
                Dim objGerMedicao As New GerMedicao
                ' This query is consumed through its DefaultView as a UAUADODB.Recordset instead
                ' of through GetDataSet. That is why a separate conversion step follows.
                Dim rst As UAUADODB.Recordset = objGerMedicao.ConsultarMedicoesGeradasPorStatus(request.status_med, request.login_usu).DefaultView
                ' MetodosGerais.RetornaDataSet converts the recordset into a DataSet, with "Obras"
                ' as its second argument, before it is serialized like the other query results.
                Dim ds As DataSet = MetodosGerais.RetornaDataSet(rst, "Obras")

                Return Utilitarios.RetornaDataSetJson(ds)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
#End Region

#Region "ValidarGravarMedicao"
        ''' <summary>
        ''' Valida a itens para serem adicionados na medição.
        ''' </summary>
        ''' <param name="request">ValidarGravarMedicaoRequest</param>
        ''' <returns>IHttpActionResult</returns>
        ''' <response code="200">Bom Request</response>
        ''' <response code="500">Erro de Servidor</response>
        <Route("ValidarGravarMedicao")>
        Public Function ValidarGravarMedicao(request As ValidarGravarMedicaoRequest) As IHttpActionResult
            Try
                ' Validation runs entirely inside GerMedicao; this action only assembles the
                ' arguments.
                Dim objGerMedicao As New GerMedicao
                Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
                Dim objListaItensMedicaoInfo As New List(Of ItensMedicaoInfo)

                ' The raw request items are converted into ItensMedicaoInfo objects by
                ' GerarListaItensMedicao. GravarItemMedicao uses the same conversion, so both
                ' actions accept items in the same shape.
                objListaItensMedicaoInfo = GerarListaItensMedicao(request.itens_medicao)

                ' The user comes from AutenticadorHandler.UsuarioAutenticado, not from the request
                ' body. The requested action, enum_acao, is forwarded unchanged together with the
                ' keys of the measurement and its supplier.
                resultado = objGerMedicao.ValidarGravarMedicao(request.empresa, request.obra, request.contrato,
                                                                   request.codigo_medicao, request.codigo_fornecedor_medicao, AutenticadorHandler.UsuarioAutenticado,
                                                                   objListaItensMedicaoInfo, request.enum_acao)

                ' The ResultadoExecucao from GerMedicao is handed to OkResultadoExecusao as is.
                ' This action adds no checks of its own on top of GerMedicao's result.
                Return ResponseHandler.OkResultadoExecusao(resultado)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
#End Region

#Region "VerificarSeUltimaMedicaoContrato"
        '''<summary>Retorna True ou False de acordo com a pesquisa se o contrato possui medições relacionadas</summary>
        ''' <param name="request">VerificarSeUltimaMedicaoContratoRequest</param>
        ''' <returns>IHttpActionResult</returns>
        ''' <response code="200">Bom Request</response>
        ''' <response code="500">Erro de Servidor</response>
        <Route("VerificarSeUltimaMedicaoContrato")>
        Public Function VerificarSeUltimaMedicaoContrato(request As VerificarSeUltimaMedicaoContratoRequest) As IHttpActionResult
            Try
                Dim objGerMedicao As New GerMedicao
                ' The value GerMedicao returns is passed straight to Ok, with no conversion in
                ' this action.
                Return Ok(objGerMedicao.VerificarSeUltimaMedicaoContrato(request.empresa, request.contrato))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
#End Region

#Region "MedicaoPossuiAprovacoes"
        ''' <summary>Retorna True ou False de acordo com a pesquisa se a medição possui aprovação cadastrada</summary>
        ''' <param name="request">MedicaoPossuiAprovacoesRequest</param>
        ''' <returns>IHttpActionResult</returns>
        ''' <response code="200">Bom Request</response>
        ''' <response code="500">Erro de Servidor</response>
        <Route("MedicaoPossuiAprovacoes")>
        Public Function MedicaoPossuiAprovacoes(request As MedicaoPossuiAprovacoesRequest) As IHttpActionResult
            Try
                Dim objGerMedicao As New GerMedicao
                ' This request uses the codigo_ field names, unlike the empresa/contrato names of
                ' the actions above. A client must send the names each request model declares.
                Return Ok(objGerMedicao.MedicaoPossuiAprovacoes(request.codigo_empresa, request.codigo_contrato, request.codigo_medicao))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
#End Region

#Region "RetornarMaiorMedicaoAbertaPorContrato"
        ''' <summary>Retorna o ultima medição aberta por contrato</summary>
        ''' <param name="request">RetornarMaiorMedicaoAbertaPorContratoRequest</param>
        ''' <returns>IHttpActionResult</returns>
        ''' <response code="200">Bom Request</response>
        ''' <response code="500">Erro de Servidor</response>
        <Route("RetornarMaiorMedicaoAbertaPorContrato")>
        Public Function RetornarMaiorMedicaoAbertaPorContrato(request As RetornarMaiorMedicaoAbertaPorContratoRequest) As IHttpActionResult
            Try
                Dim objGerMedicao As New GerMedicao
                ' GerMedicao's answer for the contract is returned as is through Ok.
                Return Ok(objGerMedicao.RetornarMaiorMedicaoAbertaPorContrato(request.codigo_empresa, request.codigo_contrato))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
#End Region

#Region "ConsultarAdiantamentosComSaldoParaMedicao"
        ''' <summary>Consulta adiantamentos de contradto e retorna o saldo atual, há metodo ConsultarAdiantamentosMedicao para consultar os adiantamentos vinculados a medição</summary>
        '''<param name="request">ConsultarAdiantamentosComSaldoParaMedicaoRequest</param>'''
        ''' <returns>IHttpActionResult</returns>
        ''' <response code="200">Bom Request</response>
        ''' <response code="500">Erro de Servidor</response>
        <Route("ConsultarAdiantamentosComSaldoParaMedicao")>
        Public Function ConsultarAdiantamentosComSaldoParaMedicao(request As ConsultarAdiantamentosComSaldoParaMedicaoRequest) As IHttpActionResult
            Try
                Dim objGerMedicao As New GerMedicao
                ' This query returns advances of the contract together with their current balance.
                ' RetornarAdiantamentosMedicao below instead returns the advances already linked
                ' to one measurement, using the same three keys.
                Dim ds As DataSet = objGerMedicao.ConsultarAdiantamentosComSaldoParaMedicao(request.codigo_empresa, request.codigo_contrato, request.codigo_medicao).GetDataSet

                Return Utilitarios.RetornaDataSetJson(ds)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
#End Region

#Region "RetornarAdiantamentosMedicao"
        ''' <summary>Retorna os adiantamentos vinculados à medição</summary>
        '''<param name="request">RetornarAdiantamentosMedicaoRequest</param>
        ''' <returns>IHttpActionResult</returns>
        ''' <response code="200">Bom Request</response>
        ''' <response code="500">Erro de Servidor</response>
        <Route("RetornarAdiantamentosMedicao")>
        Public Function RetornarAdiantamentosMedicao(request As RetornarAdiantamentosMedicaoRequest) As IHttpActionResult
            Try
                Dim objGerMedicao As New GerMedicao
                ' The route is named RetornarAdiantamentosMedicao, but the call goes to
                ' GerMedicao.ConsultarAdiantamentosMedicao.
                Dim ds As DataSet = objGerMedicao.ConsultarAdiantamentosMedicao(request.codigo_empresa, request.codigo_contrato, request.codigo_medicao).GetDataSet
                Return Utilitarios.RetornaDataSetJson(ds)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
#End Region

#Region "ConsultarDescontoMedicao"
        ''' <summary>Consulta os descontos  da medição</summary>
        '''<param name="request">ConsultarDescontoMedicaoRequest</param>'''
        ''' <returns>IHttpActionResult</returns>
        ''' <response code="200">Bom Request</response>
        ''' <response code="500">Erro de Servidor</response>
        <Route("ConsultarDescontoMedicao")>
        Public Function ConsultarDescontoMedicao(request As ConsultarDescontoMedicaoRequest) As IHttpActionResult
            Try
                Dim objGerMedicao As New GerMedicao
                ' The route is singular (ConsultarDescontoMedicao), but the GerMedicao method
                ' called is ConsultarDescontosMedicao. The result is serialized like the other
                ' DataSet queries.
                Dim ds As DataSet = objGerMedicao.ConsultarDescontosMedicao(request.codigo_empresa, request.codigo_contrato, request.codigo_medicao).GetDataSet

                Return Utilitarios.RetornaDataSetJson(ds)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

#End Region

#Region "RetornarIdProximoDescMedicao"
        ''' <summary>Gera um ID para novo Desconto na Medição</summary>
        '''<param name="request">RetornarIdProximoDescMedicaoRequest</param>'''
        ''' <returns>IHttpActionResult</returns>
        ''' <response code="200">Bom Request</response>
        ''' <response code="500">Erro de Servidor</response>
        <Route("RetornarIdProximoDescMedicao")>
        Public Function RetornarIdProximoDescMedicao(request As RetornarIdProximoDescMedicaoRequest) As IHttpActionResult
            Try
                Dim objGerMedicao As New GerMedicao
                ' The number is returned to the client as is. InserirDescontoMedicao receives a
                ' discount number separately in num_desc_med, so obtaining and using the number
                ' happen in two separate requests.
                Return Ok(objGerMedicao.RetornarIdProximoDescMedicao(request.codigo_empresa, request.codigo_contrato, request.codigo_medicao))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
#End Region

#Region "InserirDescontoMedicao"
        ''' <summary>Insere um desconoto na medição</summary>
        '''<param name="request">InserirDescontoMedicaoRequest</param>'''
        ''' <returns>IHttpActionResult</returns>
        ''' <response code="200">Bom Request</response>
        ''' <response code="500">Erro de Servidor</response>
        <Route("inserirDescontoMedicao")>
        Public Function InserirDescontoMedicao(request As InserirDescontoMedicaoRequest) As IHttpActionResult
            Try
                Dim objGerMedicao As New GerMedicao
                ' DescMedicaoInfo is filled field by field from the request and then handed whole
                ' to GerMedicao.
                Dim objDescMedicaoInfo As New DescMedicaoInfo
                With objDescMedicaoInfo
                    .Empresa_DescM = request.empresa
                    .Contrato_DescM = request.contrato
                    .CodMed_DescM = request.medicao
                    .NumDescMed_DescM = request.num_desc_med
                    .Tipo_DescM = request.tipo_desc
                    .Obs_DescM = request.obs_desc
                    .Valor_DescM = request.valor_desc
                    .CalcDesc_DescM = request.calc_desc

                    ' The origin measurement is copied only when it is positive. For example,
                    ' cod_med_origem = 0 leaves CodMedOrigem_DescM at DescMedicaoInfo's own
                    ' default, while cod_med_origem = 7 sets it to 7.
                    If request.cod_med_origem > 0 Then
                        .CodMedOrigem_DescM = request.cod_med_origem
                    End If
                End With

                ' Any value returned by inserirDescMedicao is discarded. The client gets an empty
                ' 200 response unless the insert throws, which yields ServerError.
                objGerMedicao.inserirDescMedicao(objDescMedicaoInfo)

                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
#End Region

#Region "DeletarDescontoMedicao"
        ''' <summary>Deleta um desconto da medição</summary>
        '''<param name="request">DeletarDescontoMedicaoRequest</param>'''
        ''' <returns>IHttpActionResult</returns>
        ''' <response code="200">Bom Request</response>
        ''' <response code="500">Erro de Servidor</response>
        <Route("DeletarDescontoMedicao")>
        Public Function DeletarDescontoMedicao(request As DeletarDescontoMedicaoRequest) As IHttpActionResult
            Try
                ' Deletion goes through GerMedicaoCOM from Talledex.UAU.Obras, while the other
                ' discount endpoints use GerMedicao.
                Dim objGerMedicao As New Talledex.UAU.Obras.GerMedicaoCOM
                ' Only the key fields are filled here: empresa, contrato, medição and discount
                ' number. Type, observation, value and calculation stay at their defaults.
                Dim objDescMedicaoInfo As New DescMedicaoInfo
                With objDescMedicaoInfo
                    .Empresa_DescM = request.empresa
                    .Contrato_DescM = request.contrato
                    .CodMed_DescM = request.medicao
                    .NumDescMed_DescM = request.num_desc_med
                End With

                ' As with the insert, success is an empty 200 response; only an exception changes
                ' the response.
                objGerMedicao.ExcluirDescMedicao(objDescMedicaoInfo)

                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
#End Region

#Region "calcularValorAcrescimo"
        ''' <summary>Calcula o valor de acréscimo de uma medição</summary>
        '''<param name="request">calcularValorAcrescimoRequest</param>'''
        ''' <returns>IHttpActionResult</returns>
        ''' <response code="200">Bom Request</response>
        ''' <response code="500">Erro de Servidor</response>
        <Route("calcularValorAcrescimo")>
        Public Function calcularValorAcrescimo(request As calcularValorAcrescimoRequest) As IHttpActionResult
            Try
                ' The price format comes from the request and is passed to the MedicaoContrato
                ' constructor with False. ExcluirAdiantamentoMedicao, by contrast, uses a fixed
                ' format string.
                Dim objMedicaoContrato As New MedicaoContrato(False, request.formato_preco)

                ' The last two arguments are always "" and 0 in this action. Only empresa,
                ' contrato, medição and status vary between calls.
                Return Ok(objMedicaoContrato.CalcularValorAcrescimo(request.empresa, request.contrato, request.medicao, request.status_medicao, "", 0))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
#End Region

#Region "calcularValorDesconto"
        ''' <summary>Calcula o valor de desconto de uma medição</summary>
        '''<param name="request">calcularValorDescontoRequest</param>'''
        ''' <returns>IHttpActionResult</returns>
        ''' <response code="200">Bom Request</response>
        ''' <response code="500">Erro de Servidor</response>
        <Route("calcularValorDesconto")>
        Public Function calcularValorDesconto(request As calcularValorDescontoRequest) As IHttpActionResult
            Try
                ' This builds the object the same way as calcularValorAcrescimo.
                Dim objMedicaoContrato As New MedicaoContrato(False, request.formato_preco)

                ' The call is the same, with the same fixed arguments, as the one in
                ' CalcularDescontosEAcrescimos. Here, however, the method's own return value is
                ' sent back instead of the four totals.
                Return Ok(objMedicaoContrato.CalcularDescontosEAcrescimos(request.empresa, request.contrato, request.medicao, request.status_medicao, "", False, False, 0))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
#End Region

#Region "CalcularDescontosEAcrescimos"
        ''' <summary>Calcula os descontos e acréscimos de uma medição</summary>
        '''<param name="request">CalcularDescontosEAcrescimosRequest</param>'''
        ''' <returns>IHttpActionResult</returns>
        ''' <response code="200">Bom Request</response>
        ''' <response code="500">Erro de Servidor</response>
        <Route("CalcularDescontosEAcrescimos")>
        Public Function CalcularDescontosEAcrescimos(request As CalcularDescontosEAcrescimosRequest) As IHttpActionResult
            Try
                ' The price format is taken from the request, as in the other calculation actions.
                Dim objMedicaoContrato As New MedicaoContrato(False, request.formato_preco)
                Dim objListaRetorno As New List(Of Double)

                ' The return value is ignored. The totals are read afterwards from the object's
                ' properties, so this call must come before the four Add lines.
                objMedicaoContrato.CalcularDescontosEAcrescimos(request.empresa, request.contrato, request.medicao, request.status_medicao, "", False, False, 0)
                ' The list order is fixed and is the only way a client can tell the values apart.
                ' Index 0 is TotalDesconto, 1 is TotalDescontoVinculado, 2 is TotalDescontoNormal
                ' and 3 is TotalAcrescimo. Changing the order breaks clients that read by
                ' position.
                objListaRetorno.Add(objMedicaoContrato.TotalDesconto)
                objListaRetorno.Add(objMedicaoContrato.TotalDescontoVinculado)
                objListaRetorno.Add(objMedicaoContrato.TotalDescontoNormal)
                objListaRetorno.Add(objMedicaoContrato.TotalAcrescimo)

                Return Ok(objListaRetorno)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
#End Region

#Region "ConsultarStatusContratoMedicao"
        ''' <summary>Retorna o status de determinado contrato na medição (Aberto, medição fechada ou contrato encerrado)</summary>
        '''<param name="request">ConsultarStatusContratoMedicaoRequest</param>'''
        ''' <returns>IHttpActionResult</returns>
        ''' <response code="200">Bom Request</response>
        ''' <response code="500">Erro de Servidor</response>
        <Route("ConsultarStatusContratoMedicao")>
        Public Function ConsultarStatusContratoMedicao(request As ConsultarStatusContratoMedicaoRequest) As IHttpActionResult
            Try
                ' This calls the overload of ConsultarStatusContratoMedicao that takes the three
                ' codes, not this action itself, since the argument lists differ.
                ' ExcluirAdiantamentoMedicao appends the same overload's result to its error
                ' message.
                Return Ok(ConsultarStatusContratoMedicao(request.codigo_empresa, request.codigo_contrato, request.codigo_medicao))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
#End Region

#Region "ValidarPemissao"
        ''' <summary>Valida a permissão do usuário de acordo com a obra e serve para executar determinado processo</summary>
        '''<param name="request">ValidarPemissaoRequest</param>'''
        ''' <returns>IHttpActionResult</returns>
        ''' <response code="401">Nao Autorizado</response>
        ''' <response code="200">Bom Request</response>
        ''' <response code="500">Erro de Servidor</response>
        <Route("ValidarPemissao")>
        Public Function ValidarPemissao(request As ValidarPemissaoRequest) As IHttpActionResult
            Try
                ' The ValidarPemissao overload returns an error message. Nothing or an empty
                ' string means the permission is granted.
                Dim mensagemErroValidacao = ValidarPemissao(request.codigo_empresa, request.codigo_obra, request.tipo_perm)

                ' A non-empty message yields a 401 response through NaoAutorizado, carrying that
                ' message. An empty message falls through to an empty 200 response.
                If Not String.IsNullOrEmpty(mensagemErroValidacao) Then
                    Return ResponseHandler.NaoAutorizado(mensagemErroValidacao)
                End If

                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
#End Region

#Region "EfetivaExclusaoItensMedicao"
        ''' <summary>Efetua a exclusão de itens efetivamente na medição</summary>
        '''<param name="request">EfetivaExclusaoItensMedicaoRequest</param>'''
        ''' <returns>IHttpActionResult</returns>
        ''' <response code="401">Nao Autorizado</response>
        ''' <response code="200">Bom Request</response>
        ''' <response code="500">Erro de Servidor</response>
        <Route("EfetivaExclusaoItensMedicao")>
        Public Function EfetivaExclusaoItensMedicao(request As EfetivaExclusaoItensMedicaoRequest) As IHttpActionResult
            Try
                Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
                ' The same MedicaoContrato both converts request.data and performs the deletion,
                ' so the price format given at construction applies to both steps.
                Dim objMedicaoContrato As New MedicaoContrato(False, request.formato_preco)

                ' GerarListaInfoItensMedicao converts the raw data into item objects first. Only
                ' then does EfetivaExclusaoItensMedicao act on that list and return the
                ' ResultadoExecucao sent back to the client.
                Return ResponseHandler.OkResultadoExecusao(objMedicaoContrato.EfetivaExclusaoItensMedicao(objMedicaoContrato.GerarListaInfoItensMedicao(request.data)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
#End Region

#Region "AtualizarAcompDosItensDaMedicao"
        ''' <summary>Atualiza acompanhamento dos itens da medição</summary>
        '''<param name="request">AtualizarAcompItensMedicaoRequest</param>'''
        ''' <returns>IHttpActionResult</returns>
        ''' <response code="401">Nao Autorizado</response>
        ''' <response code="200">Bom Request</response>
        ''' <response code="500">Erro de Servidor</response>
        <Route("AtualizarAcompDosItensDaMedicao")>
        Public Function AtualizarAcompDosItensDaMedicao(request As AtualizarAcompItensMedicaoRequest) As IHttpActionResult
            Try
                Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
                ' This action follows the same pattern as EfetivaExclusaoItensMedicao, but
                ' converts with GerarListaInfoAcompItensMedicao.
                Dim objMedicaoContrato As New MedicaoContrato(False, request.formato_preco)

                ' The tracking data is converted, applied and returned through OkResultadoExecusao
                ' in a single expression.
                Return ResponseHandler.OkResultadoExecusao(objMedicaoContrato.AtualizarAcompDosItensDaMedicao(objMedicaoContrato.GerarListaInfoAcompItensMedicao(request.data)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
#End Region

#Region "VerificarSeContrato"
        ''' <summary>
        ''' Verifica se o contrato é o contrato atual</summary>
        '''<param name="request">VerificarSeContratoAtualRequest</param>'''
        ''' <returns>IHttpActionResult</returns>
        ''' <response code="401">Nao Autorizado</response>
        ''' <response code="200">Bom Request</response>
        ''' <response code="500">Erro de Servidor</response>
        <Route("VerificarSeContratoAtual")>
        Public Function VerificarSeContratoAtual(request As VerificarSeContratoAtualRequest) As IHttpActionResult
            Try
                Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
                ' The contract is loaded by its key (empresa, contrato) to read its
                ' ContratoAtual_cont flag.
                Dim objGerContratos As New GerContratos

                ' Both branches return 200 through OkResultadoExecusao. The client tells them
                ' apart only by Sucesso: 1 when the contract is flagged as current, and whatever a
                ' new ResultadoExecucao holds otherwise.
                If objGerContratos.ConsultarContratoPorChave(request.empresa, request.contrato).ContratoAtual_cont Then
                    resultado.Sucesso = 1
                    Return ResponseHandler.OkResultadoExecusao(resultado)
                End If

                Return ResponseHandler.OkResultadoExecusao(resultado)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
#End Region

#Region "GravarItemMedicao"
        '''<param name="request">GravarItemMedicaoRequest</param>'''
        ''' <returns>IHttpActionResult</returns>
        ''' <response code="401">Nao Autorizado</response>
        ''' <response code="200">Bom Request</response>
        ''' <response code="500">Erro de Servidor</response>
        <Route("GravarItemMedicao")>
        Public Function GravarItemMedicao(request As GravarItemMedicaoRequest) As IHttpActionResult
            Dim listaItemMedicao As New List(Of ItensMedicaoInfo)
            ' This request model names its format field format_preco, while the other request
            ' models use formato_preco.
            Dim objMedicaoContrato As New MedicaoContrato(False, request.format_preco)
            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao

            Try
                ' The same item conversion as ValidarGravarMedicao, applied to dados_itens_med.
                listaItemMedicao = GerarListaItensMedicao(request.dados_itens_med)

                ' The items are saved under the authenticated user from AutenticadorHandler. The
                ' ResultadoExecucao returned by GravarItensMedicao goes to the client unchanged.
                Return ResponseHandler.OkResultadoExecusao(objMedicaoContrato.GravarItensMedicao(request.empresa, request.obra, request.contrato, request.medicao, listaItemMedicao, AutenticadorHandler.UsuarioAutenticado))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
#End Region

#Region "ExcluirAdiantamentoMedicao"

        ''' <summary> Exlcui adiantamento somente da medicao, ou seja, desvincula o adiantamento da medicao, e não o exlcui do sistema.</summary>
        '''<param name="request">ExcluirAdiantamentoMedicaoRequest</param>'''
        ''' <returns>IHttpActionResult</returns>
        ''' <response code="401">Nao Autorizado</response>
        ''' <response code="200">Bom Request</response>
        ''' <response code="500">Erro de Servidor</response>
        <Route("ExcluirAdiantamentoMedicao")>
        Public Function ExcluirAdiantamentoMedicao(request As ExcluirAdiantamentoMedicaoRequest) As IHttpActionResult
            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
            ' Every reply from this action, success or validation failure, is a 200 whose body is
            ' this string. It starts empty, and an empty body is what a client receives on
            ' success.
            Dim mensagemErroValidacao = ""
            Try


                ' This action uses a fixed price format instead of taking one from the request.
                Dim medicaoContrato As New MedicaoContrato(False, "###,###,###,###,##0.00")
                Dim gerContrato As New GerContratos

                ' Permission type 1 is checked for the obra. CInt converts the company and
                ' measurement codes; if a code cannot be converted, CInt throws and the catch
                ' returns ServerError.
                mensagemErroValidacao = ValidarPemissao(CInt(request.codigo_empresa), request.codigo_obra, 1)
                ' The contract/measurement status message is appended to the permission message.
                ' For example, permission "" plus status "X" gives "X", and both non-empty give
                ' the two texts joined.
                mensagemErroValidacao += ConsultarStatusContratoMedicao(CInt(request.codigo_empresa), request.codigo_contrato, CInt(request.codigo_medicao))

                ' Any non-empty combined message stops the action before any advance is touched.
                ' Unlike the ValidarPemissao action, the message is returned as a 200 body, not as
                ' a 401.
                If (mensagemErroValidacao <> "") Then
                    Return Me.Ok(Of String)(mensagemErroValidacao)
                End If

                ' The advance list inside medicaoContrato is cleared so that it holds only the
                ' entries added below for this request.
                medicaoContrato.LimparListaDeAdiantamentos()

                ' Without a target type, Newtonsoft returns a JToken, for example a JArray for a
                ' JSON array. Count and the key lookups below are then resolved late-bound on that
                ' token.
                Dim dados_adiantamentos = JsonConvert.DeserializeObject(request.dados_adiantamentosmedicaojson)

                ' A JSON null gives Nothing, and an empty array gives Count 0. In both cases no
                ' advance is added, and ExcluirAdiantamentoMedicao still runs on the cleared list.
                If dados_adiantamentos IsNot Nothing AndAlso dados_adiantamentos.Count > 0 Then
                    ' The contract's link type decides the shape of each element. With type 2,
                    ' every element must carry the detailed service, plan, item and link keys read
                    ' below; with any other type, only num_AdCont is read.
                    If gerContrato.ConsultarTipoVinculoContrato(CInt(request.codigo_empresa), request.codigo_contrato) = 2 Then
                        For Each adiantamentosSelecionados In dados_adiantamentos
                            ' Each element's keys are read by exact name, and numeric ones are
                            ' converted with CInt. A missing or non-numeric value surfaces as an
                            ' exception, which is answered with ServerError.
                            medicaoContrato.AdicionarAdiantamento(request.codigo_empresa, request.codigo_obra, request.codigo_contrato, CInt(request.codigo_medicao),
                                                                  adiantamentosSelecionados("serv_itens"), CInt(adiantamentosSelecionados("prod_AdSiMed")), CInt(adiantamentosSelecionados("contratoPl_AdSiMed")),
                                                                  adiantamentosSelecionados("itemPl_AdSiMed"), CInt(adiantamentosSelecionados("itensCont_Item")),
                                                                  adiantamentosSelecionados("comp_AdSiMed"), adiantamentosSelecionados("insumoPl_AdSiMed"), CInt(adiantamentosSelecionados("numAdContSi_AdSiMed")), CInt(adiantamentosSelecionados("numAdiantVinc_AdSiMed")), adiantamentosSelecionados("vinculado"), "")
                        Next
                    Else
                        For Each adiantamentosSelecionados In dados_adiantamentos
                            ' For contracts of any link type other than 2, an advance is
                            ' identified only by empresa, contrato, medição and its num_AdCont.
                            medicaoContrato.AdicionarAdiantamento(request.codigo_empresa, request.codigo_contrato, CInt(request.codigo_medicao), CInt(adiantamentosSelecionados("num_AdCont")))
                        Next
                    End If
                End If

                ' The exclusion acts on the list built above. Each advance is unlinked from the
                ' measurement, not removed from the system.
                resultado = medicaoContrato.ExcluirAdiantamentoMedicao

                ' A failed result without a message gets a generic message before its text is
                ' returned, so a client never gets an empty body for a failure.
                If Not resultado.Sucesso Then
                    If resultado.Mensagem = "" Then
                        resultado.AddMensagem("Houve um erro ao tentar excluir o adiantamento da medição. Tente novamente e caso persista, entre em contato com o suporte.")
                    End If

                    mensagemErroValidacao = resultado.Mensagem.ToString()

                    Return Me.Ok(Of String)(mensagemErroValidacao)
                End If

                ' This line is reached only on success. mensagemErroValidacao is still "" because
                ' the earlier check returned on any non-empty value, so the body is an empty
                ' string.
                Return Me.Ok(Of String)(mensagemErroValidacao)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

#End Region
    End Class
End Namespace
