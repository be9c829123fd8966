' Inserts a service into a construction job's planning and updates the dates and quantity of an
' existing planned service. It also has helpers that read cost-calculation rows and map recordset
' fields to planning objects. On insert, ValidarInsercaoPlanTotalPlanejamento runs first: it
' checks the user, the permission, the composition and its inputs, and stores the composition in
' infoComposicoes. MontarInfoPlanTotal then reads that field to fill the new row, so the two must
' run in that order on the same instance. The planned total, the first month's service row and the
' input rows are written inside the thread's TransactionMgr transaction, which is rolled back on
' any exception before the exception is rethrown. Validation problems are not thrown; they come
' back as a ResultadoExecucao message.
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.CalculoParcelas
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Obras.Eventos
Imports Talledex.UAU.Comp
Imports System.Data
Imports UAUADODB

<ComClass()>
Partial Public Class GerPlanejamentoObra

    ' Inclusões
    Private infoComposicoes As ComposicoesInfo
    ''' <summary>
    ''' Filled by ValidarInsercaoPlanTotalPlanejamento with the composition's inputs and replaced on
    ''' each call, like infoComposicoes above, which the same validation sets and
    ''' MontarInfoPlanTotal later reads.
    ''' </summary>
    Private ListaInsumos As List(Of InsumoComposicao)

    ' Objetos temporários

    Public Const sqlData As String = "'"

    Private _usuario As String

    ''' <summary>
    ''' Read by the insertion validation, where an empty or Nothing value stops the insert with a
    ''' message. AtualizarServicoPlanejamento ignores it and uses
    ''' UAUInfra.ContextoSeguranca.UsuarioUAU for its permission checks instead.
    ''' </summary>
    Public Property Usuario As String
        Get
            Return _usuario
        End Get
        Set(value As String)
            _usuario = value
        End Set
    End Property

    Public Sub New(usuario As String)
        Me.Usuario = usuario
    End Sub

    ''' <summary>
    ''' Each instance gets its own ObrasEventos, created when the object is constructed.
    ''' </summary>
    Public ReadOnly Property EventosAcoesValue As New ObrasEventos()

    ''' <summary>
    ''' Leaves Usuario as Nothing, so InserirPlanTotal returns the "user not informed" message until
    ''' Usuario is assigned.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Maps the origin code of a price change to a display label whose leading number equals the
    ''' key. Codes 8 and 9 have no entry, and reading a missing key through the indexer throws
    ''' KeyNotFoundException.
    ''' </summary>
    Private Shared ReadOnly DescricaoOrigemAltprecoIns As IReadOnlyDictionary(Of Integer, String) =
      New Dictionary(Of Integer, String) From
            {
              {0, "0 - Composições Planejadas"},
              {1, "1 - Planej. Serv. / Estruturas"},
              {2, "2 - Planej. Serv / RePlanejamento"},
              {3, "3 - Gantt."},
              {4, "4 - Manutenção Serviço"},
              {5, "5 - Cadastro de Insumos"},
              {6, "6 - Importação do Planejamento"},
              {7, "7 - Insumos da Obra"},
              {10, "10 - Processo folha pagamento"},
              {11, "11 - Fechamento de compra"},
              {12, "12 - Assistente de pagamento"},
              {13, "13 - Vinculo folha."},
              {14, "14 - Exportação para planejamento"},
              {15, "15 - Almoxarifado Central"},
              {16, "16 - Contrato de materiais e serviços"},
              {17, "17 - API"},
              {18, "18 - Sincronização do orçamento com o planejamento"},
              {19, "19 - Reajuste de preço"},
              {20, "20 - Transf. saldo - Fechamento de mês"},
              {21, "21 - Transf. planejamento proc. com estoque não aplicado ou não acompanhado - Fechamento de mês"},
              {22, "22 - Distrib. serviço não acompanhado - Fechamento de mês"},
              {23, "23 - Geração da composição real - Fechamento de mês"},
              {24, "24 - Geração da composição real - Transf. de custo em massa"},
              {25, "25 - Geração da composição real - Inativação do insumo"},
              {26, "26 - Zerar insumos folha sem aprovação - Fechamento de mês"},
              {27, "27 - Automático - Ajuste valores Acréscimo ou Frete"},
              {28, "28 - Assistente de faturamento direto"},
              {29, "29 - Acréscimo proc. pagamento"}
            }

#Region "Inserção do serviço no planejamento"

    ''' <summary>
    ''' Returns a ResultadoExecucao whose Sucesso is recomputed at the end from the message alone.
    ''' Validation and row-building failures come back as messages with nothing written. Database
    ''' failures after BeginTransaction roll back and are rethrown.
    ''' </summary>
    Public Function InserirPlanTotal(empresa As Short, obra As String, item As String, servico As String, produto As Integer, contrato As Integer,
                                     tipoDeCusto As Char, Optional ByVal codigoExterno As String = "") As ResultadoExecucao
        Dim Resultado As ResultadoExecucao
        Dim _geraPlanejamento As New GerPlanejamento()
        ' The manager is bound to the current thread; BeginTransaction is only called after
        ' validation and row building succeed, so the early-exit paths open no transaction.
        Dim transacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Dim listaPlanejamento As New List(Of UAU.Comp.Planejamento)
        Dim _gerPlanTotal As New GerPlanTotal
        Dim planTotalInfoReq As PlanTotalInfo
        Dim validaInsumo As New ValidacoesInsumo()
        Dim comandos As New ComandosSQLNoQuery
        Dim listaCompInsInfoReq As New List(Of CompInsInfo)
        Dim geraPlanejamento As New GerPlanejamento

        Try

            ' Besides returning the verdict, this call loads infoComposicoes and ListaInsumos,
            ' which MontarInfoPlanTotal depends on.
            Resultado = ValidarInsercaoPlanTotalPlanejamento(empresa, obra, servico)

            If Resultado.Sucesso() Then

                ' Resultado is passed ByRef and replaced by a new instance. It comes back either
                ' with Sucesso true and no message, or with an "obra not found" or "service
                ' already exists" message while Nothing is returned.
                planTotalInfoReq = MontarInfoPlanTotal(empresa, obra, item, servico, produto, contrato, tipoDeCusto, codigoExterno, Resultado)

                If Not IsNothing(planTotalInfoReq) Then

                    Dim _gerPlan = New GerPlanejamento()
                    Dim geraComposicao As New GerComposicoes()

                    transacao.BeginTransaction()

                    _gerPlanTotal.InserirPlanTotal(planTotalInfoReq)

                    ' The month row runs from DataIni_plt, which MontarInfoPlanTotal sets to day 1
                    ' of the job's start month, to the last day of that month. That end is found
                    ' by taking day 1, adding a month and subtracting a day: day 1 of a 30-day
                    ' month becomes day 1 of the next month, then day 30.
                    Dim planServInfoReq As PlanServInfo =
                        MontarInfoPlanServ(planTotalInfoReq.Empresa_plt, planTotalInfoReq.Obra_plt, planTotalInfoReq.Item_plt, planTotalInfoReq.Serv_plt,
                                           planTotalInfoReq.Prod_plt, planTotalInfoReq.Contrato_plt,
                                           planTotalInfoReq.DataIni_plt, (New DateTime(planTotalInfoReq.DataIni_plt.Year, planTotalInfoReq.DataIni_plt.Month, 1)).AddMonths(1).AddDays(-1))

                    _gerPlan.InserirPlanServ(planServInfoReq)

                    ' Reads the composition's inputs, including rows from auxiliary compositions,
                    ' and turns each row into a Planejamento with its key and month. Mes keeps the
                    ' text form and MesDate the CDate conversion. Qtde and Preco are not filled
                    ' here, so the calls below pass the Planejamento defaults.
                    listaPlanejamento =
                        geraComposicao.ConsultarCompInsGeralPorComposicaoIncluindoComposicaoAuxiliar(servico).GetDataSet().Tables(0).AsEnumerable().Select(Function(dr) New Planejamento() With
                                {
                                    .Empresa = dr.Field(Of Integer)("Empresa_cins"),
                                    .Obra = dr.Field(Of String)("obra_cins"),
                                    .Produto = dr.Field(Of Integer)("Prod_cins"),
                                    .Contrato = dr.Field(Of Integer)("Contrato_cins"),
                                    .Item = dr.Field(Of String)("Item_cins"),
                                    .Servico = dr.Field(Of String)("Comp_cins"),
                                    .InsumoPL = dr.Field(Of String)("Ins_cins"),
                                    .Mes = CStr(dr("Mes_cins")),
                                    .MesDate = CDate(dr("Mes_cins"))
                                }).ToList()

                    ' Each input is created inside the still-open transaction under the current
                    ' Usuario, so a failure on any one rolls back the plan total and month row as
                    ' well.
                    For Each pl As Planejamento In listaPlanejamento

                        _geraPlanejamento.CriarInsumoNoServicoPL(pl, Usuario, pl.Qtde, pl.Preco, False)

                    Next

                    If (listaPlanejamento.Count <> 0) Then

                        ' listaCompInsInfoReq is empty before this call, so any entries it holds
                        ' afterwards were added by ValidarParametrosInsumos.
                        Call validaInsumo.ValidarParametrosInsumos(listaPlanejamento, True, listaCompInsInfoReq)

                        If (listaCompInsInfoReq.Count <> 0) Then
                            ' Each returned CompIns row gets its coefficient and its three prices
                            ' set to zero, and one UPDATE is queued per row; all of them run
                            ' together below.
                            For Each CompInsInfo As CompInsInfo In listaCompInsInfoReq
                                CompInsInfo.Coef_cins = 0
                                CompInsInfo.Preco_cins = 0
                                CompInsInfo.PrecoRealizado_Cins = 0
                                CompInsInfo.PrecoSaldo_Cins = 0
                                comandos.AdicionarComando(geraPlanejamento.MontarUpdateCompins(CompInsInfo))
                            Next
                            ' The batch runs before CommitTransaction, so the zeroing is committed
                            ' or rolled back together with the inserts.
                            comandos.ExecutarComandos("CompIns", True, Nothing)
                        End If

                    End If

                    transacao.CommitTransaction()
                End If
            End If

            ' An empty or blank message means success. This covers a full insert, and a failed
            ' validation keeps its non-empty message and reports failure.
            Resultado.Sucesso = (Resultado.Mensagem.Trim = "")

            Return Resultado
        Catch ex As Exception
            transacao.RollbackTransaction()
            Throw
        End Try

    End Function

#End Region

#Region "Alteração do serviço no planejamento"

    ''' <summary>
    ''' Loads the planned service by its full key and overlays the request on it. A Qtde_plt of -1
    ''' keeps the stored quantity, and dates are copied when IsDate accepts them. If a date changes
    ''' and the budget-link check fails, the caller needs alteration permission on OBVINCORCPLAN;
    ''' the link is then removed after a successful update.
    ''' </summary>
    Public Function AtualizarServicoPlanejamento(planTotalInfoReq As PlanTotalInfo) As ResultadoExecucao

        Dim _gerPlanTotal As New GerPlanTotal(UAUInfra.ContextoSeguranca.UsuarioUAU)
        Dim Resultado As New ResultadoExecucao
        Dim planTotalInfoDB As PlanTotalInfo
        Dim _gerPlanejamento As New GerPlanejamento
        Dim _gerPermissoes As New GerPermissoes
        Dim _validadesPermissao As New UAU.Comp.Seguranca.ValidadePermissao
        Dim VerificacaoRemocaoVinculo As Boolean = False
        Dim _GerOrcamento As New GerOrcamento

        Try

            Try

                ' GetInfoData on a key with no row throws, which lands in the inner Catch below
                ' with planTotalInfoDB still unset.
                planTotalInfoDB = _gerPlanTotal.ConsultarPlanTotalPorChave(planTotalInfoReq.Empresa_plt, planTotalInfoReq.Obra_plt, planTotalInfoReq.Item_plt, planTotalInfoReq.Serv_plt, planTotalInfoReq.Prod_plt, planTotalInfoReq.Contrato_plt).GetInfoData()

                If planTotalInfoReq.Qtde_plt <> -1 Then

                    planTotalInfoDB.Qtde_plt = planTotalInfoReq.Qtde_plt

                End If

                ' The plain Or evaluates both comparisons; a difference in either the start date
                ' or the end date counts as a date change.
                If (IsDate(planTotalInfoReq.DataIni_plt) AndAlso planTotalInfoReq.DataIni_plt <> planTotalInfoDB.DataIni_plt) _
                    Or (IsDate(planTotalInfoReq.DataFim_plt) AndAlso planTotalInfoReq.DataFim_plt <> planTotalInfoDB.DataFim_plt) Then 'Então houve mudança de data

                    ' An unsuccessful result here is handled as a service linked to the budget.
                    ' The date change is then allowed only with the extra permission, and that
                    ' permission also triggers link removal.
                    Resultado = _gerPlanejamento.VerificarVinculoPlanComOrcamentoPorServico(planTotalInfoReq.Empresa_plt,
                                               planTotalInfoReq.Obra_plt,
                                               planTotalInfoReq.Prod_plt,
                                               planTotalInfoReq.Contrato_plt,
                                               planTotalInfoReq.Item_plt,
                                               planTotalInfoReq.Serv_plt,
                                               AltPlan.CompCustoServico,
                                               False)

                    If Not Resultado.Sucesso Then
                        If Not _gerPermissoes.UsuarioPossuiPermissao(UAUInfra.ContextoSeguranca.UsuarioUAU,
                                                                 planTotalInfoReq.Empresa_plt, planTotalInfoReq.Obra_plt,
                                                                 "OBVINCORCPLAN", EnumPermissaoUAU.Alteracao _
                                                                ).TemPermissao() Then
                            ' The blank message separates the check's own messages from the
                            ' permission request. The returned result keeps the check's
                            ' unsuccessful status, and nothing has been written yet.
                            Resultado.AddMensagem(" ")
                            Resultado.AddMensagem($"Para prosseguir, solicite sua permissão de alteração para o programa OBVINCORCPLAN e para a seguinte Empresa|Obra: {planTotalInfoReq.Empresa_plt}|{planTotalInfoReq.Obra_plt}.")

                            Return Resultado
                        End If

                        ' Removal is deferred until AtualizarPlanTotal succeeds, so a rejected
                        ' validation or a failed update leaves the link in place.
                        VerificacaoRemocaoVinculo = True

                    End If

                End If

                If IsDate(planTotalInfoReq.DataIni_plt) Then
                    ' DateTime.Parse converts the value through its string form under the current
                    ' culture.
                    planTotalInfoDB.DataIni_plt = DateTime.Parse(planTotalInfoReq.DataIni_plt)
                End If

                If IsDate(planTotalInfoReq.DataFim_plt) Then
                    planTotalInfoDB.DataFim_plt = DateTime.Parse(planTotalInfoReq.DataFim_plt)
                End If

                ' Validation sees the merged row: stored values with the request's quantity and
                ' dates laid over them.
                Resultado = _gerPlanTotal.ValidarAtualizacaoPlanTotalPlanejamento(planTotalInfoDB)

                If Resultado.Sucesso Then

                    Resultado = _gerPlanTotal.AtualizarPlanTotal(planTotalInfoDB)

                    ' Both operands of And are evaluated; the link is removed only when the update
                    ' succeeded and the date-change path set the flag.
                    If Resultado.Sucesso And VerificacaoRemocaoVinculo Then
                        _GerOrcamento.RemoverVinculoPlanejamentoComOrcamentoPorServico(planTotalInfoDB.Empresa_plt, planTotalInfoDB.Obra_plt, planTotalInfoDB.Prod_plt, planTotalInfoDB.Contrato_plt, planTotalInfoDB.Item_plt, planTotalInfoDB.Serv_plt)
                    End If

                End If

            Catch ex As Exception
                ' Only a planned service that was not found ends up as this message; with the
                ' row loaded, the exception is rethrown.
                If planTotalInfoDB IsNot Nothing AndAlso planTotalInfoDB.Obra_plt IsNot Nothing Then Throw
                Resultado.Sucesso = False
                Resultado.Mensagem = "Não existe serviço planejado para os parâmetros informados, verifique."
            End Try

            Return Resultado

        Catch ex As Exception
            ' Anything the inner handler rethrows passes through unchanged.
            Throw
        End Try

    End Function


#End Region

#Region "Funcões de Cálculo"

    ''' <summary>
    ''' Builds the month row in memory only: Mes_pls and Dini_pls both take dataInicio, and the
    ''' quantity starts at 0.
    ''' </summary>
    Private Function MontarInfoPlanServ(empresa As Short, obra As String, item As String, servico As String, produto As Integer, contrato As Integer,
                                        dataInicio As DateTime, dataTermino As DateTime) As PlanServInfo

        Try
            Dim planServInfoReq As New PlanServInfo()

            planServInfoReq.Empresa_pls = empresa
            planServInfoReq.Obra_pls = obra
            planServInfoReq.Item_pls = item
            planServInfoReq.Mes_pls = dataInicio
            planServInfoReq.Serv_pls = servico
            planServInfoReq.Prod_pls = produto
            planServInfoReq.Contrato_pls = contrato
            planServInfoReq.Dini_pls = dataInicio
            planServInfoReq.Dfim_pls = dataTermino
            planServInfoReq.Qdade_pls = 0

            Return planServInfoReq
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns Nothing with a message when the obra does not exist or the full key is already
    ''' planned. Otherwise the service code, description, unit, group and equivalent product come
    ''' from infoComposicoes, not from the servico argument, so this must follow
    ''' ValidarInsercaoPlanTotalPlanejamento on the same instance.
    ''' </summary>
    Private Function MontarInfoPlanTotal(empresa As Short, obra As String, item As String, servico As String, produto As Integer, contrato As Integer,
                                         tipoDeCusto As Char, Optional ByVal codigoExterno As String = "", Optional ByRef resultado As ResultadoExecucao = Nothing) As PlanTotalInfo

        Dim _geraComposicao As New GerComposicoes()
        Dim _gerObras As New GerObras()
        Dim planTotalInfoReq As PlanTotalInfo
        Dim _gerObrasInfo As New ObrasInfo
        Dim _gerPlanTotal As New GerPlanTotal

        Try

            resultado = New ResultadoExecucao

            Try
                ' Any exception from the lookup is reported as a missing obra.
                _gerObrasInfo = _gerObras.ConsultarObraPorChave(empresa, obra).GetInfoData()
            Catch ex As Exception
                resultado.Mensagem = "Obra não existente para o código informado."

                Return Nothing
            End Try

            ' Any row for the same company, obra, item, service, product and contract makes the
            ' insert a duplicate.
            If _gerPlanTotal.ConsultarPlanTotalPorChave(empresa, obra, item, servico, produto, contrato).RowCount > 0 Then

                resultado.Mensagem = "O serviço informado já existe para a empresa, obra, produto, contrato e item informados, verifique."

                Return Nothing

            End If

            planTotalInfoReq = New PlanTotalInfo

            planTotalInfoReq.Empresa_plt = empresa            'A empresa do orçamento
            planTotalInfoReq.Obra_plt = obra                  'A obra do orçamento
            planTotalInfoReq.Item_plt = item                  'O número do item
            planTotalInfoReq.Serv_plt = infoComposicoes.Cod_comp           'O serviço escolhido da Composição
            planTotalInfoReq.Prod_plt = produto               'O produto relacionado
            planTotalInfoReq.Contrato_plt = contrato          'O Número do Contrato relacionado
            ' The identifier is the next number for the company and obra pair, read before the
            ' insert.
            planTotalInfoReq.Id_plt = _gerPlanTotal.ConsultarProximoNumeroPlantotal(empresa, obra) 'O Código do Plan Total *
            planTotalInfoReq.Descr_plt = infoComposicoes.Descr_comp      'A descrição do Serviço
            planTotalInfoReq.Unid_plt = infoComposicoes.Unid_comp        'A Unidade de Medida do serviço
            planTotalInfoReq.CodGrupo_plt = infoComposicoes.Categ_comp    'O código do Grupo
            planTotalInfoReq.G1g2_plt = G1G2.MaoDeObra  'G1G2
            ' The start is moved back to day 1 of the job's start month.
            planTotalInfoReq.DataIni_plt = New DateTime(_gerObrasInfo.Dtini_obr.Year, _gerObrasInfo.Dtini_obr.Month, 1) 'Data Inicio *
            ' The end is moved forward to the last day of the job's end month; an end on day 10 of
            ' a 31-day month becomes day 31.
            planTotalInfoReq.DataFim_plt = (New DateTime(_gerObrasInfo.Dtfim_obr.Year, _gerObrasInfo.Dtfim_obr.Month, 1)).AddMonths(1).AddDays(-1) 'A Data de termino *
            planTotalInfoReq.ProdEq_plt = infoComposicoes.Prod_comp      ' O Produto Equivalente
            planTotalInfoReq.Custo_plt = tipoDeCusto          'A primeira coordenação que aprece como seleção do form
            planTotalInfoReq.TipoControle_plt = Planejamento.TipoControle.Habilitado 'Tipo do controle *
            planTotalInfoReq.ValidarCusto_plt = False         'Verificar Custo
            planTotalInfoReq.Qtde_plt = 0 'Quantidade
            planTotalInfoReq.RateioCRD_plt = False

            With planTotalInfoReq
                ' The external code is stored only when it is not blank. Integrado_plt is set only
                ' when the obra's ControlaServExterno_obr is 2 or 3; otherwise it keeps its
                ' default.
                If Not codigoExterno.Trim = "" Then
                    .CodExternoInteg_plt = codigoExterno

                    If {CByte(2), CByte(3)}.Contains(_gerObrasInfo.ControlaServExterno_obr) Then
                        .Integrado_plt = True
                    End If
                End If
            End With

            resultado.Sucesso = True

            Return planTotalInfoReq

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Checks run in a fixed order, and the first failure returns its message with Sucesso left
    ''' unset. The order is: the user is set, the user has inclusion permission on OBPLNOBR, the
    ''' composition exists and is active, no input is inactive, and every input has a unit. As side
    ''' effects, infoComposicoes and ListaInsumos are replaced.
    ''' </summary>
    Private Function ValidarInsercaoPlanTotalPlanejamento(empresa As Short, obra As String, servico As String) As ResultadoExecucao

        Dim resultadoExec As New ResultadoExecucao
        Dim _gerPermissoes As New GerPermissoes
        Dim _validadesPermissao As New UAU.Comp.Seguranca.ValidadePermissao
        Dim _geraComposicao As New GerComposicoes()
        Dim conversorDataSet As New DataSetConverter

        Try

            'Verificação se existe o nome do usuário logado
            If String.IsNullOrEmpty(Usuario) Then
                resultadoExec.Mensagem = "O usuário não foi informado, verifique."
                Return resultadoExec
            End If

            'Verificação se o usúario possui permissão para inserir
            _validadesPermissao = _gerPermissoes.UsuarioPossuiPermissao(Usuario, empresa, obra, "OBPLNOBR", EnumPermissaoUAU.Inclusao)
            ' The permission check's own validation text becomes the returned message.
            If Not _validadesPermissao.TemPermissao Then
                resultadoExec.Mensagem = _validadesPermissao.MensValidacao.ToString
                Return resultadoExec
            End If

            Try
                ' Any exception from the lookup is reported as a service that was not found.
                infoComposicoes = _geraComposicao.ConsultarComposicoesPorChave(servico).GetInfoData()
            Catch ex As Exception
                resultadoExec.Mensagem = "Serviço não encontrado para o código informado, verifique."
                Return resultadoExec
            End Try

            ' An AtInat_comp of 1 rejects the composition with the inactive message.
            If infoComposicoes.AtInat_comp = 1 Then
                resultadoExec.Mensagem = $"A composição {infoComposicoes.Cod_comp.ToUpper()} - {infoComposicoes.Descr_comp.ToUpper()} está inativa no sistema, verifique."
                Return resultadoExec
            End If

            _geraComposicao.ConsultarCompInsGeralPorComposicao(servico)

            ListaInsumos = New List(Of InsumoComposicao)()

            ' Rows of the input query's default view are converted one to one into
            ' InsumoComposicao objects.
            ListaInsumos = conversorDataSet.RecordsetToList(Of InsumoComposicao)(_geraComposicao.ConsultarCompInsGeralPorComposicao(servico).DefaultView())

            ' A single input with AtInat_ins of 1 is enough to reject the whole composition.
            If ListaInsumos.FindAll(Function(x) x.AtInat_ins = 1).Count() <> 0 Then
                resultadoExec.Mensagem = $"A composição {infoComposicoes.Cod_comp.ToUpper()} - {infoComposicoes.Descr_comp.ToUpper()} possui insumos inativos no sistema, verifique."
                Return resultadoExec
            End If

            ' OrElse skips the Trim when the unit is DBNull. After one line break, each offending
            ' input is appended as code - description directly after the previous one.
            If ListaInsumos.FindAll(Function(x) IsDBNull(x.CodUn_UnIns) OrElse x.CodUn_UnIns.Trim() = "").Count() <> 0 Then

                resultadoExec.Mensagem = $"A composição {infoComposicoes.Cod_comp.ToUpper()} - {infoComposicoes.Descr_comp.ToUpper()} possui os seguintes insumos sem a informação da unidade cadastrada no sistema: {Environment.NewLine}"

                For Each item As InsumoComposicao In ListaInsumos.FindAll(Function(x) IsDBNull(x.CodUn_UnIns) OrElse x.CodUn_UnIns.Trim() = "")
                    resultadoExec.Mensagem &= $"{item.Ins_cins} - {item.Descr_ins}"
                Next

                Return resultadoExec
            End If

            ' Sucesso becomes True only here, after every check has passed.
            resultadoExec.Sucesso = True

            Return resultadoExec

        Catch ex As Exception
            Throw
        End Try

    End Function


#End Region


#Region "Distribuição por mês"

    ''' <summary>
    ''' Loads VwCalculoCusto rows for one input of a planned service, restricted to months strictly
    ''' after mes. Text values have their apostrophes doubled before being placed in quotes, so an
    ''' obra O'1 becomes 'O''1'. Nothing becomes an empty string, and mes is written as
    ''' month/day/year.
    ''' </summary>
    Public Function ConsultarVwCalculoCustoPorSI(empresa As Short, obra As String, produto As Integer, contrato As Integer,
                                                 item As String, servico As String, insumo As String, mes As DateTime) As PlanServ
        Dim PlanServQuery As New PlanServ()
        Dim Condicao As String = String.Empty

        Try
            Condicao = String.Format("SELECT * FROM VwCalculoCusto  
	                WHERE Empresa_cins =  {0}
	                AND Obra_cins = '{1}' 
	                AND Item_cins = '{2}' 
	                AND Comp_cins = '{3}' 
	                AND Prod_cins =  {4}
	                AND Contrato_cins =  {5}
	                AND Ins_cins = '{6}' 
	                AND Mes_pls >  '{7}'", empresa, If(obra, String.Empty).Replace("'", "''"), If(item, String.Empty).Replace("'", "''"),
                                     If(servico, String.Empty).Replace("'", "''"), produto, contrato,
                                     If(insumo, String.Empty).Replace("'", "''"), mes.ToString("MM/dd/yyyy"))

            ' loadDefaultView runs the built SELECT and fills PlanServQuery with the result.
            PlanServQuery.loadDefaultView(Condicao)

            Return PlanServQuery
        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Produces one CustoProjetado per view row returned for months after mes, taking the company,
    ''' obra and month from the row's columns.
    ''' </summary>
    Public Function MontarListaCustoProjetado(empresa As Short, obra As String, produto As Integer, contrato As Integer,
                                              item As String, servico As String, insumo As String, mes As DateTime) As List(Of EfetivarAprovacaoPlanejamento.CustoProjetado)

        Dim PlanServQuery2 As New List(Of EfetivarAprovacaoPlanejamento.CustoProjetado)()

        Try
            PlanServQuery2 = ConsultarVwCalculoCustoPorSI(empresa, obra, produto, contrato,
                                                 item, servico, insumo, mes).GetDataSet.Tables(0) _
                                                 .AsEnumerable _
                                                 .Select(Function(SI) New EfetivarAprovacaoPlanejamento.CustoProjetado() With _
                                {
                                .Empresa = CType(SI("Empresa_cins"), Short),
                                .Obra = CType(SI("Obra_cins"), String),
                                .Mes = CType(SI("Mes_pls"), Date),
                                .Valor = CType(If(IsDBNull(SI("Empresa_cins")), 0, SI("Empresa_cins")), Double)
                                }).ToList()

            Return PlanServQuery2
        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Reads the key from the recordset's current field values and forwards it to the overload
    ''' above. Mes_cins is parsed with DateTime.Parse under the current culture, while the other
    ''' values are converted implicitly to the parameter types.
    ''' </summary>
    Public Function MontarListaCustoProjetado(fl As Fields) As List(Of EfetivarAprovacaoPlanejamento.CustoProjetado)

        Dim CustoProjetado As List(Of EfetivarAprovacaoPlanejamento.CustoProjetado)

        Try

            CustoProjetado = MontarListaCustoProjetado(fl("Empresa_cins").Value, fl("obra_cins").Value, fl("Prod_cins").Value, fl("Contrato_cins").Value,
                                                       fl("Item_cins").Value, fl("Comp_cins").Value, fl("Ins_cins").Value, DateTime.Parse(fl("Mes_cins").Value))

            Return CustoProjetado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the same key fields as the row mapping in InserirPlanTotal, but from recordset
    ''' fields. Mes keeps the raw field value, while MesDate parses it under the current culture.
    ''' </summary>
    Public Function MontarObjetoPlanejamento(fl As Fields) As Planejamento

        Dim objPlanejamento As Planejamento

        Try

            objPlanejamento = New Planejamento With {.Empresa = fl("Empresa_cins").Value,
                                                    .Obra = fl("Obra_cins").Value,
                                                    .Produto = fl("Prod_cins").Value,
                                                    .Contrato = fl("Contrato_cins").Value,
                                                    .Item = fl("Item_cins").Value,
                                                    .Servico = fl("Comp_cins").Value,
                                                    .InsumoPL = fl("Ins_cins").Value,
                                                    .Mes = fl("Mes_cins").Value,
                                                    .MesDate = DateTime.Parse(fl("Mes_cins").Value)
                                                    }
            Return objPlanejamento

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
