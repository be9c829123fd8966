' Exposes Web API endpoints that record, alter, exclude and query service acompanhamentos linked
' to an orçamento, a contrato or the planejamento (PL) of an obra. Most endpoints build an
' AcompanhamentoServico from the request and call one of its methods. When aprovaContrato is set,
' the orçamento and PL endpoints instead fill a GravarAcompanhamentoContratoRequest and hand it to
' AcompContratosController.AcompanharContrato. The private helpers validate contract data,
' structures and material quantities before anything is written. Writes run inside the thread's
' TransactionMgr, and the lote endpoints commit only when every item in the batch succeeds.
Imports System.Net
Imports System.Net.Http
Imports System.Web
Imports System.Web.Http
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.AcompContrato
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Obras.AcompanhamentosServicos.Classes
Imports UAUApi.Models.AcompanhamentosServicos

Namespace AcompanhamentosServicos
    ''' <summary>
    ''' Every route below is appended to this prefix, so each action is reached at
    ''' api/v{version}/AcompanhamentosServicos/&lt;Route&gt;, with the API version taken from the
    ''' URL segment.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/AcompanhamentosServicos")>
    Public Class AcompanhamentosServicosController
        Inherits ApiController


#Region "Métodos auxiliares"

        Private Enum EnumOrigemChamada
            EnumWebService
            EnumOutros
        End Enum


        Private Enum EnumTipoAcompanhamento
            EnumOrcamento
            EnumContrato
            EnumPlanejamento
        End Enum

        ''' <summary>
        ''' Checks that the orçamento, the planilha item and the contract structure named in an
        ''' AcompanharContratoRequest exist before AcompanharContrato builds the record. It returns
        ''' at the first failed check with AcompValido False and a message, and returns AcompValido
        ''' True when every check passes. Rethrowing in the Catch leaves all database errors to the
        ''' caller.
        ''' </summary>
        Private Function ValidarExistenciaDadosParaAcompExecContrato(request As AcompanharContratoRequest) As ValidadeAcompanhamento
            Dim gerenciadorOrcamento As New GerOrcamento()
            ' Starts as valid with an empty message. The final line relies on MensValidacao still
            ' being empty when no check has failed.
            Dim validade As New ValidadeAcompanhamento(True, String.Empty, Nothing)
            Dim estruturas As List(Of EstruturaContratoInfo)
            Dim gerenciadorContratos As New GerContratos()
            Try
                ' An orçamento of 0 means the request is not tied to a budget, so the two budget
                ' lookups are skipped entirely.
                If request.orcamento <> 0 Then
                    ' CShort converts the orçamento number to a Short. A value above 32767 raises
                    ' OverflowException, which reaches the caller through the rethrow.
                    If gerenciadorOrcamento.ConsultarOrcamentoPorChave(CShort(request.orcamento), request.empresa, request.obra).RowCount = 0 Then
                        validade.AcompValido = False
                        validade.MensValidacao = String.Format("O orçamento {0} não existe para a empresa e obra informados.", request.orcamento)
                        Return validade
                    End If
                    ' The planilha lookup runs only when an item is given, so an orçamento with no
                    ' item is accepted once the orçamento itself exists.
                    If Not String.IsNullOrEmpty(request.item) AndAlso gerenciadorOrcamento.ConsultarPlanilha(CInt(request.empresa), request.obra, request.orcamento, request.servico, request.item).RecordCount = 0 Then
                        validade.AcompValido = False
                        validade.MensValidacao = String.Format("O orçamento {0} não possui o serviço e item informados.", request.orcamento)
                        Return validade
                    End If
                End If
                ' If the contract has structure rows for this serviço, the request must carry both
                ' sequencia and codigoEstrutura. Otherwise it is rejected before the structure
                ' lookup below.
                If gerenciadorContratos.ConsultarEstruturaContrato(CInt(request.empresa), request.contratoVinculado, request.servico).RowCount <> 0 And (String.IsNullOrEmpty(request.sequencia) OrElse String.IsNullOrEmpty(request.codigoEstrutura)) Then
                    validade.AcompValido = False
                    validade.MensValidacao = "O serviço do contrato é controlado por estrutura, portanto o acompanhamento deve ser feito informando a sequência e código da estrutura."
                    Return validade
                End If
                ' Runs the structure checks only when at least one of the two structure fields is
                ' filled. Supplying just one of them is rejected by the next line.
                If Not String.IsNullOrEmpty(request.sequencia) OrElse Not String.IsNullOrEmpty(request.codigoEstrutura) Then
                    ' Valid only when both fields are filled. For example, sequencia "1" with an
                    ' empty codigoEstrutura gives False and returns the parameter message.
                    validade.AcompValido = Not String.IsNullOrEmpty(request.sequencia) AndAlso Not String.IsNullOrEmpty(request.codigoEstrutura)
                    If Not validade.AcompValido Then
                        validade.MensValidacao = "Verifique a informação correta dos parâmetros: sequencia e codigoEstrutura."
                        Return validade
                    End If
                    ' Loads the structure rows for this contract and ordem, which is the contract
                    ' item number. The sequencia and código pair must match one of these rows.
                    estruturas = gerenciadorContratos.ConsultarEstruturaContratoPorItemCont(CInt(request.empresa), request.contratoVinculado, request.ordem).GetToList(Of EstruturaContratoInfo)()
                    ' FindIndex returns -1 when no row has both the given sequencia and the given
                    ' código. The message then lists the sequencia, the código and the item, each
                    ' on its own line.
                    If estruturas.FindIndex(Function(x) x.Sequencia_est = request.sequencia AndAlso x.CodItem_est = request.codigoEstrutura) = -1 Then
                        validade.AcompValido = False
                        validade.MensValidacao = String.Format("Não existe estrutura de contrato para os dados informados.{0}" & vbCrLf & "                                                    Código da sequência de estrutura informada: {1}{2}" & vbCrLf & "                                                    Código da estrutura informada: {3}{4}" & vbCrLf & "                                                    Código do item inforamdo: {5}", Environment.NewLine, request.sequencia, Environment.NewLine, request.codigoEstrutura, Environment.NewLine, request.ordem)
                        Return validade
                    End If
                    If estruturas.FindIndex(Function(x) x.CodItem_est = request.codigoEstrutura) = -1 Then
                        validade.AcompValido = False
                        validade.MensValidacao = String.Format("O código de estrutura {0} não existe para a sequência informada.", request.codigoEstrutura)
                        Return validade
                    End If
                End If
                ' Reached only after every check passed, so MensValidacao is still empty and
                ' AcompValido ends up True.
                validade.AcompValido = validade.MensValidacao.Trim() = ""
                Return validade
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Turns the aplicacaoMaterial list into a dictionary from itemMaterial to applied
        ''' quantity, which AcompanhamentoServico and ValidarVinculoEntreItens take as input. Errors
        ''' are collected as messages rather than thrown, and Sucesso is True only when no message
        ''' was added. For example, entries (5, 2.0), (7, 0) and (5, 1.0) with quantidade 10 give
        ''' {5: 2.0, 7: 10}, the duplicate header, "Item de material repetido: 5" and Sucesso False.
        ''' </summary>
        Private Function RetornarAplicacaoMaterial(aplicacaoMaterial As List(Of QtdAplicadaPorMaterial), quantidade As Double, ByRef aplicacaoMaterialDic As Dictionary(Of Integer, Double)) As ResultadoExecucao
            Dim resultado As New ResultadoExecucao()
            Try
                ' The ByRef dictionary is replaced with a new instance on every call. Lote loops
                ' that reuse one variable therefore hand each service its own dictionary rather
                ' than one that grows across services.
                aplicacaoMaterialDic = New Dictionary(Of Integer, Double)()
                If aplicacaoMaterial IsNot Nothing Then
                    For Each material As QtdAplicadaPorMaterial In aplicacaoMaterial
                        ' Entries with no itemMaterial, or with an item of 0 or less, are not
                        ' added. They only add the message asking for the linked material item and
                        ' its quantity.
                        If Not IsNothing(material.itemMaterial) AndAlso material.itemMaterial > 0 Then
                            ' A repeated itemMaterial keeps the quantity from its first
                            ' occurrence. Each repeat adds its own line, but the explanatory
                            ' header is added only once.
                            If aplicacaoMaterialDic.ContainsKey(material.itemMaterial) Then
                                If Not resultado.Mensagem.Contains("Há itens de material informado mais de uma vez") Then
                                    resultado.AddMensagem("Há itens de material informado mais de uma vez. Para acompanhar item de serviço com vínculo de material, deve ser informado o item de material apenas uma vez.")
                                End If
                                resultado.AddMensagem(String.Format("Item de material repetido: {0}", material.itemMaterial))
                                resultado.AddMensagem(" ")
                            ElseIf Not IsNothing(material.QtdeAplicada) AndAlso material.QtdeAplicada <> 0 Then
                                aplicacaoMaterialDic.Add(material.itemMaterial, material.QtdeAplicada)
                            Else
                                ' When the material has no applied quantity, or it is 0, the whole
                                ' quantity of the service acompanhamento is applied to that
                                ' material instead.
                                aplicacaoMaterialDic.Add(material.itemMaterial, MetodosGerais.Dbl(quantidade))
                            End If
                        Else
                            resultado.AddMensagem("Para acompanhar item de serviço com vínculo de material, deve ser informado o item de material vinculado e a quantidade aplicada.")
                        End If
                    Next
                Else
                    ' A missing list is treated as an error. An empty list adds nothing, so it
                    ' returns Sucesso True with an empty dictionary.
                    resultado.AddMensagem("Para acompanhar item de serviço com vínculo de material, deve ser informado o item de material vinculado e a quantidade aplicada.")
                End If
                ' Success is decided only by whether any message was collected above.
                resultado.Sucesso = resultado.Mensagem.Length = 0
                Return resultado
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Runs every pre-check for AcompanharServicoContratoEmLote in a fixed order and returns at
        ''' the first group that fails. It also writes qtdDoItemNoContrato and qtdJaAcompanhada into
        ''' each ListaServicos of the request. The lote loop passes those values to the
        ''' AcompanhamentoServico constructor, so this method must run before that loop. Sucesso
        ''' becomes True only on the last line.
        ''' </summary>
        Public Function ValidacoesAcompanhamentoServicoContratoEmLote(request As AcompanharServicoContratoEmLoteRequest) As ResultadoExecucao
            Dim resultado As New ResultadoExecucao()
            Dim gerenciadorUsuarios As New GerUsuarios()
            Dim gerenciadorContratos As New GerContratos()
            Dim gerenciadorTipologia As New GerTipologiaProducao()
            Dim acompServico As New AcompanhamentoServico()
            Try
                Dim itensTipologia As List(Of ItensContratoInfo)
                Dim estruturas As List(Of EstruturaContratoInfo)
                ' An unknown usuario_logado stops the batch with Sucesso still False.
                If gerenciadorUsuarios.ConsultarUsuarioPorChave(request.usuario_logado).RowCount = 0 Then
                    resultado.Mensagem = "Usuário não cadastrado."
                    Return resultado
                End If
                ' BloquearLancamentosEmContratosComPrazosVencidos reports Sucesso True when the
                ' contract is blocked because its deadlines have passed. That result is turned
                ' into a failure, and its message is kept as the reason.
                resultado = gerenciadorContratos.BloquearLancamentosEmContratosComPrazosVencidos(CShort(request.empresa), request.contrato_servico)
                If resultado.Sucesso Then
                    resultado.Sucesso = False
                    Return resultado
                End If
                Dim validadeContrato As New ValidadeContrato(True, String.Empty)
                Dim contratoInfo As ContratosInfo = gerenciadorContratos.ConsultarContratoPorChave(CShort(request.empresa), request.contrato_servico).GetInfoData()
                ' The first contract check runs without a date. The two later calls repeat it with
                ' the earliest and latest request dates. The same contratoInfo is reused for all
                ' three calls and for the decimal places used further down.
                validadeContrato = gerenciadorContratos.ContratoValidoParaAlteracaoDeItensOuAcompanhamentos(GerContratos.TipoAlteracao.Acompanhamento, Talledex.UAU.Comp.Enumeradores.AcaoRegistro.Inclusao, True, True, False, "", CShort(request.empresa), request.contrato_servico, contratoInfo, 0, "", "")
                If Not validadeContrato.ContratoValido Then
                    resultado.Mensagem = validadeContrato.MensValidacao
                    Return resultado
                End If
                ' Collects the services whose data_inicio or data_fim cannot be parsed with
                ' Date.TryParse. Empty or Nothing strings also fail to parse and are rejected
                ' here.
                Dim servicosDatasInvalidas As List(Of ListaServicos) = request.servicos.Where(Function(s As ListaServicos)
                                                                                                    Dim dataInicial As Date
                                                                                                    Dim dataFinal As Date
                                                                                                    Return Not Date.TryParse(s.data_inicio, dataInicial) OrElse Not Date.TryParse(s.data_fim, dataFinal)
                                                                                                End Function).ToList()
                Dim dataMinima As Date
                Dim dataMaxima As Date
                Dim servicosQtdeInvalida As List(Of ListaServicos)
                Dim qtdeItens As UAUADODB.Recordset
                Dim qtdeAcompanhada As UAUADODB.Recordset
                Dim qtdItemContrato As Double
                Dim qtdJaAcompanhada As Double
                ' Any unparseable date stops the batch before the date-based contract checks. This
                ' guarantees that the Date.Parse calls below cannot fail.
                If servicosDatasInvalidas.Count > 0 Then
                    resultado.Mensagem = "Os serviços abaixo estão com datas iniciais ou finais inválidas."
                    For Each servico As ListaServicos In servicosDatasInvalidas
                        resultado.Mensagem = String.Format("    Item: {0}", servico.item_contrato)
                        resultado.Mensagem = String.Format("    Servico: {0}", servico.servico)
                        resultado.Mensagem = String.Format("    Data inicial: {0}", servico.data_inicio)
                        resultado.Mensagem = String.Format("    Data final: {0}", servico.data_fim)
                        resultado.Mensagem = " "
                    Next
                    Return resultado
                End If
                ' Takes the earliest data_inicio among the services. If request.servicos is empty,
                ' Min on an empty sequence throws InvalidOperationException, which the Catch
                ' rethrows.
                dataMinima = request.servicos.Select(Function(s) s.data_inicio).Where(Function(data) Not String.IsNullOrWhiteSpace(data)).Distinct().Select(Function(data) Date.Parse(data)).Min()
                ' Revalidates the contract for inclusion at the earliest date. The date is passed
                ' as text in the current culture's format through CStr.
                validadeContrato = gerenciadorContratos.ContratoValidoParaAlteracaoDeItensOuAcompanhamentos(GerContratos.TipoAlteracao.Acompanhamento, Talledex.UAU.Comp.Enumeradores.AcaoRegistro.Inclusao, False, False, True, CStr(dataMinima), CShort(request.empresa), request.contrato_servico, contratoInfo, 0, "", "")
                If Not validadeContrato.ContratoValido Then
                    resultado.Mensagem = validadeContrato.MensValidacao
                    Return resultado
                End If
                dataMaxima = request.servicos.Select(Function(s) s.data_inicio).Where(Function(data) Not String.IsNullOrWhiteSpace(data)).Distinct().Select(Function(data) Date.Parse(data)).Max()
                validadeContrato = gerenciadorContratos.ContratoValidoParaAlteracaoDeItensOuAcompanhamentos(GerContratos.TipoAlteracao.Acompanhamento, Talledex.UAU.Comp.Enumeradores.AcaoRegistro.Inclusao, False, False, True, CStr(dataMaxima), CShort(request.empresa), request.contrato_servico, contratoInfo, 0, "", "")
                If Not validadeContrato.ContratoValido Then
                    resultado.Mensagem = validadeContrato.MensValidacao
                    Return resultado
                End If
                ' Every quantity must be strictly positive. Zero and negative values are listed
                ' per item and serviço.
                servicosQtdeInvalida = request.servicos.Where(Function(s) s.quantidade <= 0).ToList()
                If servicosQtdeInvalida.Count > 0 Then
                    resultado.Mensagem = "A quantidade acompanhada deve ser maior do que zero(0). Segue os serviços:"
                    For Each servico As ListaServicos In servicosQtdeInvalida
                        resultado.Mensagem = String.Format("    Item: {0}", servico.item_contrato)
                        resultado.Mensagem = String.Format("    Servico: {0}", servico.servico)
                        resultado.Mensagem = " "
                    Next
                    Return resultado
                End If
                ' Contract items linked to a tipologia de produção cannot be recorded through this
                ' batch. Any requested service matching one of them by item and serviço stops the
                ' batch.
                itensTipologia = gerenciadorTipologia.RetornaItensDeContratoVinculadosATipologia(CShort(request.empresa), request.contrato_servico).GetToList(Of ItensContratoInfo)()
                If itensTipologia.Count > 0 Then
                    Dim servicosTipologia As List(Of ListaServicos) = request.servicos.Where(Function(s) itensTipologia.Any(Function(itemCont) s.item_contrato = itemCont.Item_itens AndAlso s.servico = itemCont.Serv_itens)).ToList()
                    If servicosTipologia.Count > 0 Then
                        resultado.Mensagem = "Os serviços abaixo são controlados por tipologia de produção."
                        For Each servico As ListaServicos In servicosTipologia
                            resultado.Mensagem = String.Format("    Item: {0}", servico.item_contrato)
                            resultado.Mensagem = String.Format("    Servico: {0}", servico.servico)
                            resultado.Mensagem = " "
                        Next
                        Return resultado
                    End If
                End If
                ' An empty serviço argument loads the structure rows for the contract. Only
                ' services whose item and serviço appear among those rows go through the structure
                ' rules below.
                estruturas = gerenciadorContratos.ConsultarEstruturaContrato(request.empresa, request.contrato_servico, "").GetToList(Of EstruturaContratoInfo)()
                If estruturas.Count > 0 Then
                    Dim servicosEstrutura As List(Of ListaServicos) = request.servicos.Where(Function(s) estruturas.Any(Function(est) s.item_contrato = est.Item_est AndAlso s.servico = est.Serv_est)).ToList()
                    For Each servico As ListaServicos In servicosEstrutura
                        ' Services controlled by structure need a real sequencia and
                        ' cod_estrutura, and "0" counts as missing just like an empty value.
                        If servico.sequencia = "0" OrElse String.IsNullOrEmpty(servico.sequencia) OrElse servico.cod_estrutura = "0" OrElse String.IsNullOrEmpty(servico.cod_estrutura) Then
                            resultado.Mensagem = "O servico " & servico.servico & " é controlado por estruturas e deve ser acompanhado nas estruturas. Verifique a informação da sequência e código da estrutura."
                        ElseIf estruturas.FindIndex(Function(x) x.Sequencia_est = servico.sequencia AndAlso x.CodItem_est = servico.cod_estrutura) = -1 Then
                            resultado.Mensagem = "Não existe estrutura no contrato para a sequência e código de estrutura informados, verifique."
                        ElseIf estruturas.Where(Function(x) x.Sequencia_est = servico.sequencia AndAlso x.CodItem_est = servico.cod_estrutura).First().Tipo_est = 0 Then
                            resultado.Mensagem = "O acompanhamento de estrutura é somente a nível de item, Verifique."
                        End If
                    Next
                    ' Messages from every structure-controlled service are gathered first. They
                    ' are then replaced by one text that starts with the "Não foi possível
                    ' concluir" header.
                    If Not String.IsNullOrEmpty(resultado.Mensagem) Then
                        Dim mensagemEstrutura As String = "Não foi possível concluir o acompanhamento. Foram detectadas as seguintes ocorrências " & vbCrLf & vbCrLf & resultado.Mensagem
                        resultado.LimparMensagem()
                        resultado.Mensagem = mensagemEstrutura
                        Return resultado
                    End If
                End If
                Dim gerenciadorAcomp As New GerAcompExecContrato()
                ' Two recordsets are loaded once for the whole contract, and each service narrows
                ' them with Filter. This avoids one query per service.
                qtdeItens = gerenciadorContratos.ObterQtdeItemContratoPorEmpresaContrato(CShort(request.empresa), request.contrato_servico)
                qtdeAcompanhada = gerenciadorAcomp.ObterQtdeAcompanhadaPorContrato(CShort(request.empresa), request.contrato_servico, contratoInfo.CasaDecQtde_Cont)
                For Each servico As ListaServicos In request.servicos
                    ' Single quotes in serviço are doubled so that they stay literal inside the
                    ' ADO filter string. The line breaks and tabs only add whitespace between the
                    ' filter conditions.
                    qtdeItens.Filter = String.Format("Empresa_itens = {0} " & vbCrLf & New String(ControlChars.Tab, 8) & "       AND Contrato_itens = {1}" & vbCrLf & New String(ControlChars.Tab, 8) & "       AND Serv_itens = '{2}'", request.empresa, request.contrato_servico, Replace(servico.servico, "'", "''"))
                    ' The acompanhado filter also matches the item. When both cod_estrutura and
                    ' sequencia are present, it also matches the structure, so only that
                    ' structure's acompanhamentos are summed.
                    qtdeAcompanhada.Filter = String.Format("Empresa_aec = {0} " & vbCrLf & New String(ControlChars.Tab, 10) & "  AND Contrato_aec = {1}" & vbCrLf & New String(ControlChars.Tab, 10) & "  AND Serv_aec = '{2}'" & vbCrLf & New String(ControlChars.Tab, 10) & "  AND Item_aec = {3}" & vbCrLf & New String(ControlChars.Tab, 10) & "  {4}", request.empresa, request.contrato_servico, Replace(servico.servico, "'", "''"), servico.item_contrato, If(Not String.IsNullOrEmpty(servico.cod_estrutura) AndAlso Not String.IsNullOrEmpty(servico.sequencia), String.Format("AND CodItem_aec = '{0}' AND Sequencia_aec = '{1}'", Replace(servico.cod_estrutura, "'", "''"), Replace(servico.sequencia, "'", "''")), ""))
                    ' With no matching row, the contract quantity is taken as 0. Appending ""
                    ' turns a null field into text before MetodosGerais.Dbl reads it.
                    qtdItemContrato = If(qtdeItens.RecordCount > 0, MetodosGerais.Dbl(qtdeItens.Fields("TotalItem").Value & ""), 0)
                    qtdJaAcompanhada = If(qtdeAcompanhada.RecordCount > 0, MetodosGerais.Dbl(qtdeAcompanhada.Fields("Qtde_aec").Value & ""), 0)
                    ' Stored on the request object so that AcompanharServicoContratoEmLote can
                    ' pass both totals to the AcompanhamentoServico constructor.
                    servico.qtdDoItemNoContrato = qtdItemContrato
                    servico.qtdJaAcompanhada = qtdJaAcompanhada
                    ' Both sides are rounded to the contract's quantity decimals before comparing.
                    ' For example, with 2 decimals, an item total of 100, 60.004 already
                    ' acompanhada and 40 requested give 100.00, which is not greater than 100.00
                    ' and is accepted. A request of 40.01 gives 100.01 and is rejected.
                    If MetodosGerais.Round(servico.quantidade + qtdJaAcompanhada, contratoInfo.CasaDecQtde_Cont, MidpointRounding.AwayFromZero) > MetodosGerais.Round(qtdItemContrato, contratoInfo.CasaDecQtde_Cont, MidpointRounding.AwayFromZero) Then
                        resultado.Mensagem = "A quantidade a acompanhar excede o saldo a acompanhar do item do contrato."
                        resultado.Mensagem = String.Format("Item: {0}", servico.item_contrato)
                        resultado.Mensagem = String.Format("Serviço: {0}", servico.servico)
                        resultado.Mensagem = String.Format("Qtde. acompanhada: {0}", MetodosGerais.Round(qtdJaAcompanhada, contratoInfo.CasaDecQtde_Cont, MidpointRounding.AwayFromZero))
                        resultado.Mensagem = String.Format("Saldo a acompanhar: {0}", MetodosGerais.Round(qtdItemContrato - qtdJaAcompanhada, contratoInfo.CasaDecQtde_Cont, MidpointRounding.AwayFromZero))
                        resultado.Mensagem = String.Format("Qtde. informada: {0}", MetodosGerais.Round(servico.quantidade, contratoInfo.CasaDecQtde_Cont, MidpointRounding.AwayFromZero))
                        resultado.Mensagem = " "
                    End If
                Next
                ' Balance messages from all services are wrapped in one header, just as the
                ' structure messages were, so the caller gets every violation at once.
                If Not String.IsNullOrEmpty(resultado.Mensagem) Then
                    Dim mensagemSaldo As String = "Não foi possível concluir o acompanhamento. Foram detectadas as seguintes ocorrências " & vbCrLf & vbCrLf & resultado.Mensagem
                    resultado.LimparMensagem()
                    resultado.Mensagem = mensagemSaldo
                    Return resultado
                End If
                resultado.Sucesso = True
                Return resultado
            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region


#Region "Métodos de acompanhamento de serviços de orçamento"

        ''' <summary>
        ''' Records an orçamento service acompanhamento. With aprovaContrato set, it is recorded
        ''' instead as a contract acompanhamento through AcompContratosController. No transaction is
        ''' opened here, and the ResultadoExecucao is returned through OkResultadoExecusao whether
        ''' or not it succeeded.
        ''' </summary>
        <Route("AcompanharServicoOrcado")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Acompanhamento de serviços de orçamento.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function AcompanharServicoOrcado(request As AcompanharServicoOrcadoRequest) As IHttpActionResult
            Dim resultado As New ResultadoExecucao()
            Try
                Dim gravarRequest As New UAUApi.Models.AcompContratos.GravarAcompanhamentoContratoRequest()
                ' Uses the orçamento constructor, which takes the periodo and quantity and has 0
                ' in the key position that the by-key exclusion fills with numAcomp. It is used
                ' only in the branch where aprovaContrato is False.
                Dim acompServico As New AcompanhamentoServico(request.empresa, request.obra, request.orcamento, request.servico, request.item, request.periodo, request.quantidade, request.usuario_logado, request.sequencia, 0, request.codExternoIntegracao)
                Dim acompContratosController As New UAUApi.AcompContratos.AcompContratosController()
                If request.aprovaContrato Then
                    ' CDate parses the mes string and throws on text it cannot read. The outer
                    ' Catch turns that into a server error.
                    gravarRequest.mes_pl = CDate(request.mes)
                    gravarRequest.empresa_ativa = CShort(request.empresa)
                    gravarRequest.obra = request.obra
                    gravarRequest.indice = 0
                    gravarRequest.usuario_logado = request.usuario_logado
                    gravarRequest.acomp_exec_contrato = New UAUApi.Models.AcompContratos.Acompanhamento()
                    gravarRequest.acomp_exec_contrato.QtdeAcomp_aec = request.quantidade
                    gravarRequest.acomp_exec_contrato.TipoTotalizacao_aec = 1
                    gravarRequest.acomp_exec_contrato.DescrServico_aec = request.descricaoServico
                    gravarRequest.acomp_exec_contrato.StatusVincPl_aec = 1
                    gravarRequest.acomp_exec_contrato.ItemVinculadoPlan_aec = request.item
                    gravarRequest.acomp_exec_contrato.SeqVincPlan_aec = request.sequencia
                    gravarRequest.acomp_exec_contrato.QtdeFaltaAcomp_aec = 0
                    gravarRequest.acomp_exec_contrato.ProdVincPlan_aec = request.produto
                    gravarRequest.acomp_exec_contrato.ContratoVincPlan_aec = request.contrato
                    gravarRequest.acomp_exec_contrato.Empresa_aec = CShort(request.empresa)
                    gravarRequest.acomp_exec_contrato.Contrato_aec = request.contratoVinculado
                    gravarRequest.acomp_exec_contrato.Cod_aec = 0
                    ' The contract item is fixed at 1 and the percentage at 100 on this path. The
                    ' request's own item goes to ItemVinculadoPlan_aec as the linked planejamento
                    ' item.
                    gravarRequest.acomp_exec_contrato.Item_aec = 1S
                    gravarRequest.acomp_exec_contrato.Serv_aec = request.servico
                    gravarRequest.acomp_exec_contrato.Sequencia_aec = request.sequencia
                    gravarRequest.acomp_exec_contrato.CodItem_aec = ""
                    gravarRequest.acomp_exec_contrato.Porc_aec = CByte(100)
                    ' Start and end are both set to the current date and time, not to the
                    ' request's periodo.
                    gravarRequest.acomp_exec_contrato.DtInicio_aec = DateTime.Now
                    gravarRequest.acomp_exec_contrato.DtFim_aec = DateTime.Now
                    gravarRequest.acomp_exec_contrato.Etapa_aec = request.etapa
                    gravarRequest.acomp_exec_contrato.Obs_aec = request.observacao
                    gravarRequest.acomp_exec_contrato.Usuario_aec = request.usuario_logado
                    resultado = acompContratosController.AcompanharContrato(gravarRequest)
                Else
                    resultado = acompServico.AcompanharServicos(Talledex.UAU.Obras.Enumeradores.EnumTipoAcompanhamento.EnumOrcamento, Nothing, True)
                End If
                Return ResponseHandler.OkResultadoExecusao(resultado, resultado.Mensagem)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Records one contract service acompanhamento after checking inclusion rights on OBACCONT
        ''' and OBACSERV for the authenticated user. On success, the response message is the new
        ''' acompanhamento code. Any failure rolls back the transaction.
        ''' </summary>
        <Route("AcompanharServicoContrato")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Acompanhamento de serviços de contrato.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function AcompanharServicoContrato(request As AcompanharServicoContratoRequest) As IHttpActionResult
            Dim resultado As New ResultadoExecucao()
            Dim resultadoMaterial As ResultadoExecucao
            Dim aplicacaoMaterialDic As New Dictionary(Of Integer, Double)()
            Dim transacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
            Try
                ' The material dictionary is built before the constructor needs it. Its
                ' ResultadoExecucao is not checked here and is handed to AcompanharServicos
                ' instead.
                resultadoMaterial = RetornarAplicacaoMaterial(request.aplicacaoMaterial, request.quantidade, aplicacaoMaterialDic)
                ' Nothing in cod_estrutura or sequencia becomes "". The user is always the
                ' authenticated user in upper case, not a field of the request. The acompanhamento
                ' code passed is 0.
                Dim acompServico As New AcompanhamentoServico(request.empresa, request.obra, request.contrato_servico, request.item_contrato, request.servico, request.data_inicio, request.data_fim, request.mes_pl, request.quantidade, request.porcentagem_acomp, request.observacoes, request.etapa, If(request.cod_estrutura, ""), If(request.sequencia, ""), AutenticadorHandler.UsuarioAutenticado().ToUpper(), 0, request.orcamento, request.itemOrcamento, 0, aplicacaoMaterialDic, False, 0, 0)
                ' Permission failures return NaoAutorizado before any transaction is opened.
                resultado = acompServico.ValidarPermissao("OBACCONT", EnumPermissaoUAU.Inclusao, AutenticadorHandler.UsuarioAutenticado().ToUpper())
                If Not resultado.Sucesso Then
                    Return ResponseHandler.NaoAutorizado(resultado.Mensagem, "")
                End If
                resultado = acompServico.ValidarPermissao("OBACSERV", EnumPermissaoUAU.Inclusao, AutenticadorHandler.UsuarioAutenticado().ToUpper())
                If Not resultado.Sucesso Then
                    Return ResponseHandler.NaoAutorizado(resultado.Mensagem, "")
                End If
                transacao = TransactionMgr.ThreadTransactionMgr()
                transacao.BeginTransaction()
                ' Runs inside the transaction started just above, with the contract acompanhamento
                ' type and the material check result.
                resultado = acompServico.AcompanharServicos(Talledex.UAU.Obras.Enumeradores.EnumTipoAcompanhamento.EnumContrato, resultadoMaterial, True)
                If Not resultado.Sucesso Then
                    transacao.RollbackTransaction()
                    Return ResponseHandler.BadRequest(resultado.Mensagem, "")
                End If
                ' CodigoAcompanhamento is read after AcompanharServicos has run and replaces the
                ' message, so the client receives only the code.
                resultado.Mensagem = CStr(acompServico.CodigoAcompanhamento)
                transacao.CommitTransaction()
                Return ResponseHandler.OkResultadoExecusao(resultado, resultado.Mensagem)
            Catch ex As Exception
                ' Also covers exceptions thrown by the material helper or the permission checks,
                ' which happen before BeginTransaction.
                transacao.RollbackTransaction()
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Changes an existing contract service acompanhamento identified by cod_acomp, using
        ''' alteration rights on OBACCONT and OBACSERV. The same AcompanharServicos call as for
        ''' inclusion is used, and the non-zero code passed to the constructor marks the record
        ''' being changed.
        ''' </summary>
        <Route("AlterarAcompanhamentoServicoContrato")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Alterar um acompanhamento de Serviços de contrato.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function AlterarAcompanhamentoServicoContrato(request As AcompanharServicoContratoRequest) As IHttpActionResult
            Dim resultado As ResultadoExecucao
            Dim resultadoMaterial As ResultadoExecucao
            Dim aplicacaoMaterialDic As New Dictionary(Of Integer, Double)()
            Dim transacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
            Try
                resultadoMaterial = RetornarAplicacaoMaterial(request.aplicacaoMaterial, request.quantidade, aplicacaoMaterialDic)
                ' CInt converts cod_acomp for the constructor. Text that cannot be converted
                ' throws and is answered as a server error.
                Dim acompServico As New AcompanhamentoServico(request.empresa, request.obra, request.contrato_servico, request.item_contrato, request.servico, request.data_inicio, request.data_fim, request.mes_pl, request.quantidade, request.porcentagem_acomp, request.observacoes, request.etapa, request.cod_estrutura, request.sequencia, AutenticadorHandler.UsuarioAutenticado().ToUpper(), 0, request.orcamento, request.itemOrcamento, CInt(request.cod_acomp), aplicacaoMaterialDic, False, 0, 0)
                resultado = acompServico.ValidarPermissao("OBACCONT", EnumPermissaoUAU.Alteracao, AutenticadorHandler.UsuarioAutenticado().ToUpper())
                If Not resultado.Sucesso Then
                    Return ResponseHandler.NaoAutorizado(resultado.Mensagem, "")
                End If
                resultado = acompServico.ValidarPermissao("OBACSERV", EnumPermissaoUAU.Alteracao, AutenticadorHandler.UsuarioAutenticado().ToUpper())
                If Not resultado.Sucesso Then
                    Return ResponseHandler.NaoAutorizado(resultado.Mensagem, "")
                End If
                transacao.BeginTransaction()
                ' The transaction is committed or rolled back according to Sucesso. In both cases
                ' the result goes to OkResultadoExecusao.
                resultado = acompServico.AcompanharServicos(Talledex.UAU.Obras.Enumeradores.EnumTipoAcompanhamento.EnumContrato, resultadoMaterial, True)
                If resultado.Sucesso Then
                    transacao.CommitTransaction()
                Else
                    transacao.RollbackTransaction()
                End If
                Return ResponseHandler.OkResultadoExecusao(resultado, resultado.Mensagem)
            Catch ex As Exception
                transacao.RollbackTransaction()
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Excludes one contract service acompanhamento identified by codAec, after checking
        ''' exclusion rights on OBACCONT and OBACSERV.
        ''' </summary>
        <Route("ExcluirAcompanhamentoServicoDeContrato")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Exclusão de acompanhamento de serviço de contrato", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function ExcluirAcompanhamentoServicoDeContrato(request As ExcluirAcompanhamentoServicoDeContratoRequest) As IHttpActionResult
            Dim resultado As ResultadoExecucao
            Dim transacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
            Try
                ' This constructor receives an empty obra, no decimal settings and Date.MinValue
                ' as the PL month. The lote exclusion fills those three values from the contract
                ' instead.
                Dim acompServico As New AcompanhamentoServico(request.empresa, request.contrato_servico, request.item_contrato, request.servico, request.quantidade, request.sequencia, request.codigo_estrutura, AutenticadorHandler.UsuarioAutenticado().ToUpper(), request.codAec, "", Nothing, Nothing, DateTime.MinValue)
                resultado = acompServico.ValidarPermissao("OBACCONT", EnumPermissaoUAU.Exclusao, AutenticadorHandler.UsuarioAutenticado().ToUpper())
                If Not resultado.Sucesso Then
                    Return ResponseHandler.NaoAutorizado(resultado.Mensagem, "")
                End If
                resultado = acompServico.ValidarPermissao("OBACSERV", EnumPermissaoUAU.Exclusao, AutenticadorHandler.UsuarioAutenticado().ToUpper())
                If Not resultado.Sucesso Then
                    Return ResponseHandler.NaoAutorizado(resultado.Mensagem, "")
                End If
                transacao.BeginTransaction()
                resultado = acompServico.ExcluirAcompanhamentoServico(Talledex.UAU.Obras.Enumeradores.EnumTipoAcompanhamento.EnumContrato, True)
                If resultado.Sucesso Then
                    transacao.CommitTransaction()
                Else
                    transacao.RollbackTransaction()
                End If
                Return ResponseHandler.OkResultadoExecusao(resultado, resultado.Mensagem)
            Catch ex As Exception
                transacao.RollbackTransaction()
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Returns, as DataTable JSON, the contract service acompanhamentos of one empresa,
        ''' contrato and serviço. Errors become a server error response.
        ''' </summary>
        <Route("ConsultarAcompanhamentoContratoServicoPorContratoEServico")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Método com finalidade de retornar registros de acompanhamento de contrato de serviço por empresa, contrato e um determinado serviço.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function ConsultarAcompanhamentoContratoServicoPorContratoEServico(req As ConsultarAcompExecContratoPorContratoEServicoRequest) As IHttpActionResult
            Try
                Return Utilitarios.RetornaDataTableJson(New AcompanhamentoServico().ConsultarAcompanhamentoContratoServicoPorContratoEServico(req.Empresa, req.Contrato, req.Servico))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Same query as above but filtered only by empresa and serviço, so it spans every contract
        ''' of that empresa.
        ''' </summary>
        <Route("ConsultarAcompanhamentoContratoServicoPorServico")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function ConsultarAcompanhamentoContratoServicoPorServico(req As ConsultarAcompExecContratoPorServicoRequest) As IHttpActionResult
            Try
                Return Utilitarios.RetornaDataTableJson(New AcompanhamentoServico().ConsultarAcompanhamentoContratoServicoPorServico(req.Empresa, req.Servico))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Records a PL (planejamento) service acompanhamento, or a contract acompanhamento when
        ''' aprovaContrato is set. On success the response body is CampoValidado, and on failure it
        ''' is BadRequest with the message.
        ''' </summary>
        <Route("AcompanharServicoPL")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function AcompanharServicoPL(request As AcompanharServicoPLRequest) As IHttpActionResult
            Dim resultado As New ResultadoExecucao()
            Try
                Dim acompServico As New AcompanhamentoServico()
                Dim gravarRequest As New UAUApi.Models.AcompContratos.GravarAcompanhamentoContratoRequest()
                Dim acompContratosController As New UAUApi.AcompContratos.AcompContratosController()
                ' The contract-approval request is filled the same way as in
                ' AcompanharServicoOrcado, using the PL request's usuario and qtde fields.
                If request.aprovaContrato Then
                    gravarRequest.mes_pl = CDate(request.mes)
                    gravarRequest.empresa_ativa = CShort(request.empresa)
                    gravarRequest.obra = request.obra
                    gravarRequest.indice = 0
                    gravarRequest.usuario_logado = request.usuario
                    gravarRequest.acomp_exec_contrato = New UAUApi.Models.AcompContratos.Acompanhamento()
                    gravarRequest.acomp_exec_contrato.QtdeAcomp_aec = request.qtde
                    gravarRequest.acomp_exec_contrato.TipoTotalizacao_aec = 1
                    gravarRequest.acomp_exec_contrato.DescrServico_aec = request.descricaoServico
                    gravarRequest.acomp_exec_contrato.StatusVincPl_aec = 1
                    gravarRequest.acomp_exec_contrato.ItemVinculadoPlan_aec = request.item
                    gravarRequest.acomp_exec_contrato.SeqVincPlan_aec = request.sequencia
                    gravarRequest.acomp_exec_contrato.QtdeFaltaAcomp_aec = 0
                    gravarRequest.acomp_exec_contrato.ProdVincPlan_aec = request.produto
                    gravarRequest.acomp_exec_contrato.ContratoVincPlan_aec = request.contrato
                    gravarRequest.acomp_exec_contrato.Empresa_aec = CShort(request.empresa)
                    gravarRequest.acomp_exec_contrato.Contrato_aec = request.contratoVinculado
                    gravarRequest.acomp_exec_contrato.Cod_aec = 0
                    gravarRequest.acomp_exec_contrato.Item_aec = 1S
                    gravarRequest.acomp_exec_contrato.Serv_aec = request.servico
                    gravarRequest.acomp_exec_contrato.Sequencia_aec = request.sequencia
                    gravarRequest.acomp_exec_contrato.CodItem_aec = ""
                    gravarRequest.acomp_exec_contrato.Porc_aec = CByte(100)
                    gravarRequest.acomp_exec_contrato.DtInicio_aec = DateTime.Now
                    gravarRequest.acomp_exec_contrato.DtFim_aec = DateTime.Now
                    gravarRequest.acomp_exec_contrato.Etapa_aec = request.etapa
                    gravarRequest.acomp_exec_contrato.Obs_aec = request.observacao
                    gravarRequest.acomp_exec_contrato.Usuario_aec = request.usuario
                    resultado = acompContratosController.AcompanharContrato(gravarRequest)
                Else
                    ' A missing sequencia is sent as "". The final False argument is passed as it
                    ' stands to GerarAcompanhamentoServicoPL.
                    resultado = acompServico.GerarAcompanhamentoServicoPL(request.empresa, request.obra, request.produto, request.contrato, request.item, request.servico, request.mes, request.usuario, request.qtde, CStr(IIf(request.sequencia Is Nothing, "", request.sequencia)), request.codExternoIntegracao, False)
                End If
                If Not resultado.Sucesso Then
                    Return ResponseHandler.BadRequest(resultado.Mensagem, "")
                End If
                ' Only CampoValidado is returned on success, not the whole ResultadoExecucao.
                Return Ok(resultado.CampoValidado)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Excludes a PL service acompanhamento. The message is returned with Ok whatever the value
        ''' of Sucesso, so callers must read the text to detect a failure.
        ''' </summary>
        <Route("ExcluirAcompanhamentoServicoPL")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Exclusão de acompanhamento de Serviços do planejamento da obra.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function ExcluirAcompanhamentoServicoPL(request As ExcluirAcompanhamentoServicoPLRequest) As IHttpActionResult
            Dim resultado As New ResultadoExecucao()
            Try
                resultado = New AcompanhamentoServico().ExcluirAcompanhamentoServicoPL(request.empresa, request.obra, request.produto, request.contrato, request.item, request.servico, request.mes, request.usuario, request.qtde, request.sequencia, request.codExternoIntegracao)
                Return Ok(resultado.Mensagem)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Excludes an orçamento service acompanhamento located by obra, orçamento, serviço, item,
        ''' periodo and quantity. An empty user string is given to the constructor.
        ''' </summary>
        <Route("ExcluirAcompanhamentoServicoOrcado")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Exclusão de acompanhamento de serviço de orçamento", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function ExcluirAcompanhamentoServicoOrcado(request As ExcluirAcompanhamentoServicoOrcadoRequest) As IHttpActionResult
            Dim resultado As New ResultadoExecucao()
            Try
                resultado = New AcompanhamentoServico(request.empresa, request.obra, request.orcamento, request.servico, request.item, request.periodo, request.quantidade, "", request.sequencia, 0, request.codExternoIntegracao).ExcluirAcompanhamentoServico(Talledex.UAU.Obras.Enumeradores.EnumTipoAcompanhamento.EnumOrcamento, True)
                Return ResponseHandler.OkResultadoExecusao(resultado, resultado.Mensagem)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Excludes an orçamento acompanhamento by its number. numAcomp takes the key position that
        ''' the other orçamento endpoints fill with 0, and the quantity is passed as 0.
        ''' </summary>
        <Route("ExcluirAcompanhamentoServicoOrcadoPorChave")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Exclusão de acompanhamento de serviço de orçamento por chave", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function ExcluirAcompanhamentoServicoOrcadoPorChave(request As ExcluirAcompanhamentoServicoOrcadoRequest) As IHttpActionResult
            Dim resultado As New ResultadoExecucao()
            Try
                resultado = New AcompanhamentoServico(request.empresa, request.obra, request.orcamento, request.servico, request.item, request.periodo, 0, "", request.sequencia, request.numAcomp, request.codExternoIntegracao).ExcluirAcompanhamentoServicoPorChave()
                Return ResponseHandler.OkResultadoExecusao(resultado, resultado.Mensagem)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Records one contract execution acompanhamento directly through GerAcompExecContrato
        ''' rather than through AcompanhamentoServico. The existence checks run first, then the
        ''' Acompanhamento record is built, and then permission, blocked-deadline and item checks
        ''' follow. Saving and the later material link check share one transaction that is committed
        ''' only when both succeed. The response is Ok with the AcompanharContratoResponse, or
        ''' BadRequest with its message.
        ''' </summary>
        <Route("AcompanharContrato")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Acompanhamento de contratos da obra.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function AcompanharContrato(request As AcompanharContratoRequest) As IHttpActionResult
            Dim transacao As TransactionMgr = Nothing
            Dim acompExec As New Acompanhamento()
            Dim casasDecimaisContrato As CasaDecimal
            Dim casasDecimaisConfig As CasaDecimal
            Dim gerenciadorPermissoes As New GerPermissoes()
            Dim validadePermissao As New Talledex.UAU.Comp.Seguranca.ValidadePermissao()
            Dim validade As New ValidadeAcompanhamento()
            Dim gerenciadorConfig As New GerConfiguracoesUAU()
            Dim gerenciadorContratos As New GerContratos()
            Dim listaAcompanhamentos As New Acompanhamentos()
            Dim resposta As New AcompanharContratoResponse()
            Dim resultadoMaterial As ResultadoExecucao
            Dim possuiVinculo As Boolean
            Dim boletim As New BoletimMedicao()
            Dim aplicacaoMaterialDic As New Dictionary(Of Integer, Double)()
            Try
                ' Returns BadRequest at the first missing orçamento, planilha item or structure
                ' before any object is built.
                validade = ValidarExistenciaDadosParaAcompExecContrato(request)
                If Not validade.AcompValido Then
                    Return BadRequest(validade.MensValidacao)
                End If
                acompExec.QtdeAcomp_aec = request.qtde
                acompExec.TipoTotalizacao_aec = 1
                acompExec.DescrServico_aec = request.descricaoServico
                ' A contrato of 0 links the acompanhamento to the orçamento item and month.
                ' Otherwise it is linked to the planejamento item, product and contract.
                If request.contrato = 0 Then
                    acompExec.itemOrcamento = request.item
                    acompExec.mesVinculoOrcAcompanhamento = request.mes
                    acompExec.numeroOrcamento = request.orcamento
                    ' An ordem of 0 means contract item 1. Any other value must fit in a Short,
                    ' because CShort throws above 32767.
                    If request.ordem = 0 Then
                        acompExec.Item_aec = 1
                    Else
                        acompExec.Item_aec = CShort(request.ordem)
                    End If
                Else
                    acompExec.StatusVincPl_aec = 1
                    acompExec.ItemVinculadoPlan_aec = request.item
                    acompExec.ProdVincPlan_aec = request.produto
                    acompExec.ContratoVincPlan_aec = request.contrato
                    If request.ordem = 0 Then
                        acompExec.Item_aec = 1
                    Else
                        acompExec.Item_aec = CShort(request.ordem)
                    End If
                End If
                acompExec.SeqVincPlan_aec = request.sequencia
                acompExec.QtdeFaltaAcomp_aec = 0
                acompExec.Empresa_aec = CShort(request.empresa)
                acompExec.Contrato_aec = request.contratoVinculado
                acompExec.Cod_aec = 0
                acompExec.Serv_aec = request.servico
                ' A missing sequencia is stored as "0", while SeqVincPlan_aec above keeps the raw
                ' value, which may be Nothing.
                acompExec.Sequencia_aec = If(request.sequencia Is Nothing, "0", request.sequencia)
                acompExec.CodItem_aec = request.codigoEstrutura
                acompExec.Porc_aec = 100
                ' Missing dates default to today. Formatting with "d" and parsing back with CDate
                ' drops the time part, giving midnight of the current day.
                If IsNothing(request.dataInicio) Then
                    acompExec.DtInicio_aec = CDate(DateTime.Now.ToString("d"))
                Else
                    acompExec.DtInicio_aec = request.dataInicio.Value
                End If
                If IsNothing(request.dataFim) Then
                    acompExec.DtFim_aec = CDate(DateTime.Now.Date.ToString("d"))
                Else
                    acompExec.DtFim_aec = request.dataFim.Value
                End If
                acompExec.Etapa_aec = request.etapa
                acompExec.Obs_aec = request.observacao
                ' The stored user is taken from the request body in upper case. The permission
                ' check below uses the authenticated user instead.
                acompExec.Usuario_aec = request.usuario.ToUpper()
                ' The manager methods work on an Acompanhamentos list, so this single record is
                ' wrapped in it and read back as ListaAcomp(0).
                listaAcompanhamentos.AdicionarAcompanhamento(acompExec)
                ' The Using block disposes the manager when the block ends, including on the early
                ' Return paths below.
                Using gerenciadorAcomp As New GerAcompExecContrato()
                    ' Cod_aec was set to 0 above, so this asks for inclusion rights on OBACCONT.
                    ' The alteration branch applies only to records with a positive code.
                    If Not gerenciadorPermissoes.UsuarioPossuiPermissao(AutenticadorHandler.UsuarioAutenticado().ToUpper(), "OBACCONT", If(listaAcompanhamentos.ListaAcomp(0).Cod_aec > 0, EnumPermissaoUAU.Alteracao, EnumPermissaoUAU.Inclusao)).TemPermissao Then
                        Return BadRequest(validade.MensValidacao)
                    End If
                    ' Sucesso True from this call means the contract's deadlines have passed, so
                    ' the acompanhamento is refused.
                    If gerenciadorContratos.BloquearLancamentosEmContratosComPrazosVencidos(CShort(request.empresa), listaAcompanhamentos.ListaAcomp(0).Contrato_aec).Sucesso Then
                        Return BadRequest("Acompanhamento de execução do contrato não pode ser realizado, pois prazo do contrato está vencido.")
                    End If
                    ' The item must exist in the contract for this serviço. The message lists
                    ' empresa, contrato, item and serviço on separate lines.
                    If gerenciadorContratos.ConsultarItensContratoPorChaveServico(acompExec.Empresa_aec, acompExec.Contrato_aec, acompExec.Item_aec, acompExec.Serv_aec).RowCount <= 0 Then
                        resposta.Mensagem = "Não foi encontrado o item do contrato, verifique:" & vbCrLf & "Empresa: " & CStr(CInt(acompExec.Empresa_aec)) & vbCrLf & "Contrato: " & CStr(acompExec.Contrato_aec) & vbCrLf & "Item do contrato: " & CStr(CInt(acompExec.Item_aec)) & vbCrLf & "Código do serviço: " & acompExec.Serv_aec
                        Return BadRequest(resposta.Mensagem)
                    End If
                    ' Quantity decimals from the contract and from the general UAU configuration
                    ' are both handed to the save method.
                    casasDecimaisContrato = gerenciadorContratos.ObterCasasDecimaisDoContrato(GerContratos.TipoConfigCasasDecimais.Quantidade, CShort(request.empresa), acompExec.Contrato_aec)
                    casasDecimaisConfig = gerenciadorConfig.ObterConfiguracaoDeCasasDecimais()
                    Try
                        ' The transaction is opened only after every read-only check has passed.
                        transacao = TransactionMgr.ThreadTransactionMgr()
                        transacao.BeginTransaction()
                        ' The link check runs before saving and fills boletim. That same boletim
                        ' is passed to ValidarVinculoEntreItens after the save.
                        possuiVinculo = gerenciadorAcomp.iniciarValidacaoVinculoEntreItens(listaAcompanhamentos.ListaAcomp(0), boletim)
                        ' Saves the list for the given obra and month. On success the returned
                        ' validade carries the new CodAec that goes into resposta.Valor.
                        validade = gerenciadorAcomp.GravarListaDeAcompanhamentoDeExecucaoDeContrato(listaAcompanhamentos, casasDecimaisContrato, casasDecimaisConfig, request.obra, request.mes, False, CShort(request.empresa), request.usuario.ToUpper(), New AcompanhamentosServicosUnidades(), Nothing, True, True)
                        If validade.AcompValido Then
                            If possuiVinculo Then
                                ' The material dictionary is built only when a link between items
                                ' exists, with request.qtde as the default quantity for materials
                                ' that have no quantity of their own.
                                resultadoMaterial = RetornarAplicacaoMaterial(request.aplicacaoMaterial, request.qtde, aplicacaoMaterialDic)
                                If Not resultadoMaterial.Sucesso Then
                                    transacao.RollbackTransaction()
                                    resposta.Mensagem = resultadoMaterial.Mensagem
                                    resposta.Sucesso = resultadoMaterial.Sucesso
                                Else
                                    ' Checks the saved acompanhamento against the applied
                                    ' materials. A failure rolls back the record that was just
                                    ' saved.
                                    resultadoMaterial = gerenciadorAcomp.ValidarVinculoEntreItens(listaAcompanhamentos.ListaAcomp(0), aplicacaoMaterialDic, boletim)
                                    If Not resultadoMaterial.Sucesso Then
                                        transacao.RollbackTransaction()
                                        resposta.Mensagem = resultadoMaterial.Mensagem
                                        resposta.Sucesso = resultadoMaterial.Sucesso
                                    Else
                                        transacao.CommitTransaction()
                                        resposta.Mensagem = validade.MensValidacao
                                        resposta.Sucesso = validade.AcompValido
                                        resposta.Valor = CStr(validade.CodAec)
                                    End If
                                End If
                            Else
                                transacao.CommitTransaction()
                                resposta.Mensagem = validade.MensValidacao
                                resposta.Sucesso = validade.AcompValido
                                resposta.Valor = CStr(validade.CodAec)
                            End If
                        Else
                            ' A failed save also fills Valor, taken from whatever CodAec the
                            ' validade carries.
                            transacao.RollbackTransaction()
                            resposta.Mensagem = validade.MensValidacao
                            resposta.Sucesso = validade.AcompValido
                            resposta.Valor = CStr(validade.CodAec)
                        End If
                    Catch ex As Exception
                        transacao.RollbackTransaction()
                    End Try
                End Using
                ' Success is read only from resposta, which keeps Sucesso False when no branch
                ' above set it.
                If resposta.Sucesso Then
                    Return Ok(resposta)
                End If
                Return BadRequest(If(resposta.Mensagem, ""))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Records many orçamento acompanhamentos in one transaction. Each item goes to
        ''' AcompContratosController when its aprovaContrato is set, and otherwise to
        ''' AcompanharServicos. Every item is attempted so that all failures are reported together,
        ''' and one failure rolls back the whole batch.
        ''' </summary>
        <Route("AcompanharServicoOrcadoEmLote")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Acompanhamento de serviços de orçamento.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function AcompanharServicoOrcadoEmLote(request As AcompanharServicoOrcadoEmLoteRequest) As IHttpActionResult
            Dim transacao As TransactionMgr = Nothing
            Dim resultado As ResultadoExecucao
            Dim resultadoLote As New ResultadoExecucao()
            Try
                ' One thread transaction wraps every item. The contract-approval calls made inside
                ' the loop run while it is open.
                transacao = TransactionMgr.ThreadTransactionMgr()
                transacao.BeginTransaction()
                resultadoLote.Sucesso = True
                ' The header is added in advance and only matters if an item fails. On success it
                ' is cleared before the response is built.
                resultadoLote.AddMensagem("Não foi possível realizar o acompanhamento dos serviços informados. Segue os motivos:")
                For Each servicoOrcado As ListaServicosOrcados In request.servicos
                    ' The contract-approval request uses the batch's empresa, obra and
                    ' usuario_logado and the item's own fields, with the same fixed values as the
                    ' single endpoint.
                    If servicoOrcado.aprovaContrato Then
                        Dim gravarRequest As New UAUApi.Models.AcompContratos.GravarAcompanhamentoContratoRequest()
                        Dim acompContratosController As New UAUApi.AcompContratos.AcompContratosController()
                        gravarRequest.mes_pl = CDate(servicoOrcado.mes)
                        gravarRequest.empresa_ativa = CShort(request.empresa)
                        gravarRequest.obra = request.obra
                        gravarRequest.indice = 0
                        gravarRequest.usuario_logado = request.usuario_logado
                        gravarRequest.acomp_exec_contrato = New UAUApi.Models.AcompContratos.Acompanhamento()
                        gravarRequest.acomp_exec_contrato.QtdeAcomp_aec = servicoOrcado.quantidade
                        gravarRequest.acomp_exec_contrato.TipoTotalizacao_aec = 1
                        gravarRequest.acomp_exec_contrato.DescrServico_aec = servicoOrcado.descricaoServico
                        gravarRequest.acomp_exec_contrato.StatusVincPl_aec = 1
                        gravarRequest.acomp_exec_contrato.ItemVinculadoPlan_aec = servicoOrcado.item
                        gravarRequest.acomp_exec_contrato.SeqVincPlan_aec = servicoOrcado.sequencia
                        gravarRequest.acomp_exec_contrato.QtdeFaltaAcomp_aec = 0
                        gravarRequest.acomp_exec_contrato.ProdVincPlan_aec = servicoOrcado.produto
                        gravarRequest.acomp_exec_contrato.ContratoVincPlan_aec = servicoOrcado.contrato
                        gravarRequest.acomp_exec_contrato.Empresa_aec = CShort(request.empresa)
                        gravarRequest.acomp_exec_contrato.Contrato_aec = servicoOrcado.contratoVinculado
                        gravarRequest.acomp_exec_contrato.Cod_aec = 0
                        gravarRequest.acomp_exec_contrato.Item_aec = 1S
                        gravarRequest.acomp_exec_contrato.Serv_aec = servicoOrcado.servico
                        gravarRequest.acomp_exec_contrato.Sequencia_aec = servicoOrcado.sequencia
                        gravarRequest.acomp_exec_contrato.CodItem_aec = ""
                        gravarRequest.acomp_exec_contrato.Porc_aec = CByte(100)
                        gravarRequest.acomp_exec_contrato.DtInicio_aec = DateTime.Now
                        gravarRequest.acomp_exec_contrato.DtFim_aec = DateTime.Now
                        gravarRequest.acomp_exec_contrato.Etapa_aec = servicoOrcado.etapa
                        gravarRequest.acomp_exec_contrato.Obs_aec = servicoOrcado.observacao
                        gravarRequest.acomp_exec_contrato.Usuario_aec = request.usuario_logado
                        resultado = acompContratosController.AcompanharContrato(gravarRequest)
                    Else
                        ' A new AcompanhamentoServico is built for each item, using the orçamento
                        ' of the request and the item's serviço, item, periodo and quantity.
                        resultado = New AcompanhamentoServico(request.empresa, request.obra, request.orcamento, servicoOrcado.servico, servicoOrcado.item, servicoOrcado.periodo, servicoOrcado.quantidade, request.usuario_logado, servicoOrcado.sequencia, 0, servicoOrcado.codExternoIntegracao).AcompanharServicos(Talledex.UAU.Obras.Enumeradores.EnumTipoAcompanhamento.EnumOrcamento, Nothing, True)
                    End If
                    ' Each failure adds a blank line, then the item and serviço, then its own
                    ' message. Período is shown only for orçamento items, because
                    ' contract-approval items send no periodo.
                    If Not resultado.Sucesso Then
                        resultadoLote.AddMensagem(" ")
                        resultadoLote.AddMensagem(String.Format("Item: {0}", servicoOrcado.item))
                        resultadoLote.AddMensagem(String.Format("Serviço: {0}", servicoOrcado.servico))
                        If Not servicoOrcado.aprovaContrato Then
                            resultadoLote.AddMensagem(String.Format("Período: {0}", servicoOrcado.periodo))
                        End If
                        resultadoLote.Sucesso = False
                        resultadoLote.AddMensagem(resultado.Mensagem)
                    End If
                Next
                If Not resultadoLote.Sucesso Then
                    transacao.RollbackTransaction()
                    Return ResponseHandler.BadRequest(resultadoLote.Mensagem, "")
                End If
                transacao.CommitTransaction()
                ' Clearing the message means a successful batch returns an empty text.
                resultadoLote.LimparMensagem()
                Return ResponseHandler.OkResultadoExecusao(resultadoLote, resultadoLote.Mensagem)
            Catch ex As Exception
                transacao.RollbackTransaction()
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Records many contract service acompanhamentos in one transaction. Inclusion rights on
        ''' OBACCONT and OBACSERV and approval rights on OBACCONT are required.
        ''' ValidacoesAcompanhamentoServicoContratoEmLote runs first and fills the quantity totals
        ''' that each item's constructor needs. On success the message is the comma-separated list
        ''' of the new acompanhamento codes.
        ''' </summary>
        <Route("AcompanharServicoContratoEmLote")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Acompanhamento de serviços de contrato.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function AcompanharServicoContratoEmLote(request As AcompanharServicoContratoEmLoteRequest) As IHttpActionResult
            Dim acompServico As New AcompanhamentoServico()
            Dim resultado As ResultadoExecucao
            Dim resultadoLote As New ResultadoExecucao()
            Dim codigosAcompanhamento As New List(Of Integer)()
            Dim resultadoMaterial As ResultadoExecucao
            Dim aplicacaoMaterialDic As New Dictionary(Of Integer, Double)()
            Dim transacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
            Try
                resultado = acompServico.ValidarPermissao("OBACCONT", EnumPermissaoUAU.Inclusao, AutenticadorHandler.UsuarioAutenticado().ToUpper())
                If Not resultado.Sucesso Then
                    Return ResponseHandler.NaoAutorizado(resultado.Mensagem, "")
                End If
                resultado = acompServico.ValidarPermissao("OBACSERV", EnumPermissaoUAU.Inclusao, AutenticadorHandler.UsuarioAutenticado().ToUpper())
                If Not resultado.Sucesso Then
                    Return ResponseHandler.NaoAutorizado(resultado.Mensagem, "")
                End If
                ' Unlike the single-item endpoint, the batch also requires Autorizacao_Aprovacao
                ' rights on OBACCONT.
                resultado = acompServico.ValidarPermissao("OBACCONT", EnumPermissaoUAU.Autorizacao_Aprovacao, AutenticadorHandler.UsuarioAutenticado().ToUpper())
                If Not resultado.Sucesso Then
                    Return ResponseHandler.NaoAutorizado(resultado.Mensagem, "")
                End If
                transacao = TransactionMgr.ThreadTransactionMgr()
                transacao.BeginTransaction()
                ' The validations run inside the transaction, and their failure is answered with
                ' NaoAutorizado rather than BadRequest.
                resultado = ValidacoesAcompanhamentoServicoContratoEmLote(request)
                If Not resultado.Sucesso Then
                    transacao.RollbackTransaction()
                    Return ResponseHandler.NaoAutorizado(resultado.Mensagem, "")
                End If
                resultadoLote.Sucesso = True
                resultadoLote.AddMensagem("Não foi possível realizar o acompanhamento dos serviços informados. Segue os motivos:")
                ' Every item is attempted even after a failure, so the response lists all rejected
                ' items at once.
                For Each servico As ListaServicos In request.servicos
                    ' The shared variable receives a new dictionary on each pass, so one item's
                    ' materials never carry over to the next.
                    resultadoMaterial = RetornarAplicacaoMaterial(servico.aplicacaoMaterial, servico.quantidade, aplicacaoMaterialDic)
                    ' The quantity totals written by the validation step are passed to the
                    ' constructor, together with True in the position where the single endpoint
                    ' passes False.
                    acompServico = New AcompanhamentoServico(request.empresa, request.obra, request.contrato_servico, servico.item_contrato, servico.servico, servico.data_inicio, servico.data_fim, servico.mes_pl, servico.quantidade, servico.porcentagem_acomp, servico.observacoes, servico.etapa, If(servico.cod_estrutura, ""), If(servico.sequencia, ""), AutenticadorHandler.UsuarioAutenticado().ToUpper(), 0, servico.orcamento, servico.itemOrcamento, 0, aplicacaoMaterialDic, True, servico.qtdDoItemNoContrato, servico.qtdJaAcompanhada)
                    ' The last argument is False here, while the single endpoint passes True.
                    resultado = acompServico.AcompanharServicos(Talledex.UAU.Obras.Enumeradores.EnumTipoAcompanhamento.EnumContrato, resultadoMaterial, False)
                    If Not resultado.Sucesso Then
                        resultadoLote.AddMensagem(resultado.Mensagem)
                        resultadoLote.Sucesso = False
                    Else
                        ' Codes are collected in request order. For example, three successful
                        ' items could give the message "101,102,103".
                        codigosAcompanhamento.Add(acompServico.CodigoAcompanhamento)
                    End If
                Next
                If Not resultadoLote.Sucesso Then
                    transacao.RollbackTransaction()
                    Return ResponseHandler.BadRequest(resultadoLote.Mensagem, "")
                End If
                transacao.CommitTransaction()
                Return ResponseHandler.OkResultadoExecusao(resultadoLote, String.Join(Of Integer)(",", codigosAcompanhamento.ToArray()))
            Catch ex As Exception
                transacao.RollbackTransaction()
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Excludes many contract service acompanhamentos in one transaction, after checking
        ''' exclusion rights on OBACCONT and OBACSERV. Obra, decimal places and the PL month are
        ''' looked up once for the contract and passed to each item's constructor, and any failure
        ''' rolls back the whole batch.
        ''' </summary>
        <Route("ExcluirAcompanhamentoServicoDeContratoEmLote")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Exclusão de acompanhamento de serviço de contrato", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function ExcluirAcompanhamentoServicoDeContratoEmLote(request As ExcluirAcompanhamentoServicoDeContratoEmLoteRequest) As IHttpActionResult
            Dim resultado As ResultadoExecucao
            Dim resultadoLote As New ResultadoExecucao()
            Dim acompServico As New AcompanhamentoServico()
            Dim gerenciadorContratos As New GerContratos()
            Dim contrato As Contratos
            Dim gerenciadorAcomp As New GerAcompExecContrato()
            Dim acompanhamentosPl As List(Of AcExeContPlInfo)
            Dim acompanhamentoPl As AcExeContPlInfo
            ' Stays "" when the contract is not found.
            Dim obra As String = ""
            ' Date.MinValue is what the constructor receives when no PL entry with a month has
            ' been matched.
            Dim mesPl As Date = Date.MinValue
            Dim transacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
            Try
                resultado = acompServico.ValidarPermissao("OBACCONT", EnumPermissaoUAU.Exclusao, AutenticadorHandler.UsuarioAutenticado().ToUpper())
                If Not resultado.Sucesso Then
                    Return ResponseHandler.NaoAutorizado(resultado.Mensagem, "")
                End If
                resultado = acompServico.ValidarPermissao("OBACSERV", EnumPermissaoUAU.Exclusao, AutenticadorHandler.UsuarioAutenticado().ToUpper())
                If Not resultado.Sucesso Then
                    Return ResponseHandler.NaoAutorizado(resultado.Mensagem, "")
                End If
                resultadoLote.Sucesso = True
                transacao.BeginTransaction()
                ' The obra is read from the contract's Obra_cont field.
                contrato = gerenciadorContratos.ConsultarContratoPorChave(CShort(request.empresa), request.contrato_servico)
                If contrato.RowCount > 0 Then
                    obra = CStr(contrato.DefaultView.Fields("Obra_cont").Value)
                End If
                ' Quantity and value decimals are read once for the whole batch, because every
                ' avanço belongs to the same contract.
                Dim casasDecimaisQuantidade As CasaDecimal = gerenciadorContratos.ObterCasasDecimaisDoContrato(GerContratos.TipoConfigCasasDecimais.Quantidade, CShort(request.empresa), request.contrato_servico)
                Dim casasDecimaisValor As CasaDecimal = gerenciadorContratos.ObterCasasDecimaisDoContrato(GerContratos.TipoConfigCasasDecimais.Valor, CShort(request.empresa), request.contrato_servico)
                ' Loads all PL links of the contract once. Each avanço is matched in memory by
                ' codAec and serviço, with no query per item.
                acompanhamentosPl = gerenciadorAcomp.ConsultarAcExeContPlPorContrato(request.empresa, request.contrato_servico).GetToList(Of AcExeContPlInfo)()
                For Each avancoExcluir As Avanco In request.avancos
                    acompanhamentoPl = acompanhamentosPl.Where(Function(x) x.CodAec_AcPl = avancoExcluir.codAec AndAlso x.Servico_AcPl = avancoExcluir.servico).Select(Function(x) x).FirstOrDefault()
                    ' The month is taken only when a match exists and its PlMes_AcPl column is not
                    ' null.
                    If Not IsNothing(acompanhamentoPl) AndAlso Not acompanhamentoPl.IsColumnNull("PlMes_AcPl") Then
                        mesPl = acompanhamentoPl.PlMes_AcPl
                    End If
                    acompServico = New AcompanhamentoServico(request.empresa, request.contrato_servico, avancoExcluir.item_contrato, avancoExcluir.servico, avancoExcluir.quantidade, avancoExcluir.sequencia, avancoExcluir.codigo_estrutura, AutenticadorHandler.UsuarioAutenticado().ToUpper(), avancoExcluir.codAec, obra, casasDecimaisQuantidade, casasDecimaisValor, mesPl)
                    ' False is passed in the position where the single exclusion endpoint passes
                    ' True.
                    resultado = acompServico.ExcluirAcompanhamentoServico(Talledex.UAU.Obras.Enumeradores.EnumTipoAcompanhamento.EnumContrato, False)
                    If Not resultado.Sucesso Then
                        resultadoLote.AddMensagem(resultado.Mensagem)
                        resultadoLote.Sucesso = False
                    End If
                Next
                If Not resultadoLote.Sucesso Then
                    transacao.RollbackTransaction()
                    Return ResponseHandler.BadRequest(resultadoLote.Mensagem, "")
                End If
                transacao.CommitTransaction()
                ' A successful batch returns an empty message.
                Return ResponseHandler.OkResultadoExecusao(resultadoLote, "")
            Catch ex As Exception
                transacao.RollbackTransaction()
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Excludes many orçamento acompanhamentos in one transaction, locating each by serviço,
        ''' item, periodo, quantity and sequencia under the request's obra and orçamento. Failures
        ''' are collected for every item, and one failure rolls back the whole batch.
        ''' </summary>
        <Route("ExcluirAcompanhamentoServicoOrcadoEmLote")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Exclusão de acompanhamento de serviço de orçamento", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function ExcluirAcompanhamentoServicoOrcadoEmLote(request As ExcluirAcompanhamentoServicoOrcadoEmLoteRequest) As IHttpActionResult
            Dim resultado As ResultadoExecucao
            Dim resultadoLote As New ResultadoExecucao()
            Dim transacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
            Try
                resultadoLote.Sucesso = True
                ' The header is set before the loop, and item messages are appended after it
                ' through AddMensagem.
                resultadoLote.Mensagem = "Não foi possível realizar a ação de excluir os acompanhamentos dos serviços informados. Segue os motivos:"
                transacao.BeginTransaction()
                For Each servicoExcluir As ServicosOrcadoParaExcluir In request.avancos
                    ' Each exclusion passes True as its final argument, the same value as the
                    ' single orçamento exclusion endpoint.
                    resultado = New AcompanhamentoServico(request.empresa, request.obra, request.orcamento, servicoExcluir.servico, servicoExcluir.item, servicoExcluir.periodo, servicoExcluir.quantidade, "", servicoExcluir.sequencia, 0, servicoExcluir.codExternoIntegracao).ExcluirAcompanhamentoServico(Talledex.UAU.Obras.Enumeradores.EnumTipoAcompanhamento.EnumOrcamento, True)
                    If Not resultado.Sucesso Then
                        resultadoLote.AddMensagem(resultado.Mensagem)
                        resultadoLote.Sucesso = False
                    End If
                Next
                If Not resultadoLote.Sucesso Then
                    transacao.RollbackTransaction()
                    Return ResponseHandler.BadRequest(resultadoLote.Mensagem, "")
                End If
                transacao.CommitTransaction()
                ' On success the collected header is cleared, so the response message is empty.
                resultadoLote.LimparMensagem()
                Return ResponseHandler.OkResultadoExecusao(resultadoLote, "")
            Catch ex As Exception
                transacao.RollbackTransaction()
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

#End Region
    End Class

End Namespace
