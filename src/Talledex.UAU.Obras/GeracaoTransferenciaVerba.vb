' Applies month-closing distributions to planning tables. Service records with Tipo_sf = 0 are
' added into PlanServ, records with any other Tipo_sf into EstruturaPlan, and insumo verba records
' into CompIns. Each public method collects SQL strings in one ComandosSQLNoQuery and runs them
' once after its loop. It then has a single ProjecaoSI regenerate SI for every key it queued, and
' returns that result directly when it fails. The private helpers turn query results into
' dictionaries with pipe-joined keys, so the loops look rows up in memory; the lookup keys must be
' formatted exactly like the dictionary keys.
Imports Talledex.UAU.Comp
''' <summary>
''' ComClass exposes the public methods to COM clients, which pass arrays and an ADO-style
''' Recordset.
''' </summary>
<ComClass()>
Public Class GeracaoTransferenciaVerba
    ''' <summary>
    ''' Adds each Tipo_sf = 0 record's quantity to the matching PlanServ row, or inserts a row when
    ''' none exists. Existing rows come from one batched query, not one query per record. Once the
    ''' commands have run, SI is regenerated for every record. The planning change history is
    ''' written only when SI generation succeeds. A Nothing array becomes an empty list, so the loop
    ''' does nothing.
    ''' </summary>
    Public Function GravarDistribuicaoServico(ByRef listaServicoArray() As Repositorio.ServicoFechadoInfo) As Comp.ResultadoExecucao
        Try
            Dim resultadoExecucao As New Comp.ResultadoExecucao
            Dim repGerFechamentoMes As New GerFechamentoMes
            Dim gerPlan As New GerPlanejamento
            Dim totalGeral As New GerPlanTotal
            Dim rsPlan As New Repositorio.PlanServ
            Dim repComandoSQL As New ComandosSQLNoQuery
            Dim gerenciadorSI As New ProjecaoSI
            Dim listaServico As New List(Of Repositorio.ServicoFechadoInfo)
            Dim repInsumoMes As New Repositorio.InsumoMes
            Dim dt As String = ""
            Dim Qtde As Double = 0
            Dim chaveTotalPlanServ As String
            Dim _planServDictionary As New Dictionary(Of String, Object)

            resultadoExecucao.Sucesso = False

            'verificando se a lista veio vazias
            If listaServicoArray IsNot Nothing Then listaServico = listaServicoArray.ToList()

            ' Query key: six fields, an empty seventh slot (the doubled pipe), then the month as
            ' dd/MM/yyyy. Keys are comma-joined and Distinct drops repeats, e.g.
            ' "1|OB|2|3|IT|SV||<day/month/year>".
            chaveTotalPlanServ = String.Format("{0}", String.Join(",", listaServico.Where(Function(X) X.Tipo_sf = 0).Select(Function(x) String.Format("{0}|{1}|{2}|{3}|{4}|{5}||{6:dd/MM/yyyy}", x.Empresa_sf, x.Obra_sf, x.Prod_sf, x.Contrato_sf, x.Item_sf, x.Comp_sf, x.MesPl_sf)).Distinct))
            rsPlan = gerPlan.ConsultarPlanServPorChaves(chaveTotalPlanServ)

            While Not rsPlan.DefaultView.EOF
                ' Dictionary key for one PlanServ row, with the month as MM/yyyy. It must match
                ' the key built from each record below; if two rows share a key, the first one
                ' read is kept.
                chaveTotalPlanServ = String.Format("{0}|{1}|{2}|{3}|{4}|{5}|{6:MM/yyyy}", rsPlan.Empresa_pls, rsPlan.Obra_pls, rsPlan.Prod_pls, rsPlan.Contrato_pls, rsPlan.Item_pls, rsPlan.Serv_pls, rsPlan.Mes_pls)
                If Not _planServDictionary.ContainsKey(chaveTotalPlanServ) Then
                    _planServDictionary.Add(chaveTotalPlanServ, rsPlan.GetInfoData())
                End If
                rsPlan.MoveNext()
            End While

            ' Only service records (Tipo_sf = 0) are handled here; other types go through
            ' GravarDistribuicaoEstrutura.
            For Each registro In listaServico.Where(Function(X) X.Tipo_sf = 0)

                Qtde = 0
                ' Built with the same seven-field MM/yyyy layout as the dictionary keys above, so
                ' a record finds the row for its month.
                chaveTotalPlanServ = String.Format("{0}|{1}|{2}|{3}|{4}|{5}|{6:MM/yyyy}", registro.Empresa_sf, registro.Obra_sf, registro.Prod_sf, registro.Contrato_sf, registro.Item_sf, registro.Comp_sf, registro.MesPl_sf)


                If _planServDictionary.ContainsKey(chaveTotalPlanServ) Then
                    ' Rebuilds a one-row PlanServ from the cached data, so its field properties
                    ' read that row.
                    rsPlan = New Repositorio.PlanServ()
                    rsPlan.AddNew(_planServDictionary.Item(chaveTotalPlanServ))
                    ' New quantity is the distributed amount plus the planned amount already
                    ' stored, e.g. 4 + 10 = 14.
                    Qtde = CDec(registro.Qtde_sf) + CDec(rsPlan.Qdade_pls)
                    ' Existing rows pass True with empty period strings; the insert branch below
                    ' passes False with the period bounds instead.
                    repComandoSQL.AdicionarComando(repGerFechamentoMes.MontarInsertUpdatePlanServ(rsPlan.Empresa_pls, rsPlan.Obra_pls, rsPlan.Prod_pls, rsPlan.Contrato_pls, rsPlan.Item_pls, rsPlan.Serv_pls, rsPlan.Mes_pls, Qtde, "", "", True))
                    ' When the stored quantity was zero, every CompIns coefficient for that
                    ' service, item and month is also set to 0. Text values have single quotes
                    ' doubled so they stay inside the SQL literals.
                    If CDec(rsPlan.Qdade_pls) = 0 Then
                        repComandoSQL.AdicionarComando(String.Format("UPDATE compins SET coef_cins = 0
                                               WHERE Empresa_cins = {0}
                                                  AND Obra_cins =  '{1}'
                                                  AND Prod_cins = {2}
                                                  AND Contrato_cins = {3}
                                                  AND Comp_cins = '{4}'
                                                  AND Item_cins = '{5}'
                                                  AND Mes_cins = {6}", rsPlan.Empresa_pls, Replace(rsPlan.Obra_pls, "'", "''"), rsPlan.Prod_pls, rsPlan.Contrato_pls, Replace(rsPlan.Serv_pls, "'", "''"), Replace(rsPlan.Item_pls, "'", "''"), Comp.MetodosGerais.FormatarDataBD(rsPlan.Mes_pls, False)))
                    End If
                Else
                    ' Last day of the planning month: add one month, then subtract one day. For a
                    ' month starting on day 1 of a 30-day month this gives day 30. The result is
                    ' kept as a String.
                    dt = DateAdd("d", -1, DateAdd("m", 1, registro.MesPl_sf))
                    ' No PlanServ row exists, so the record's own quantity is written and the
                    ' period runs from MesPl_sf to dt.
                    repComandoSQL.AdicionarComando(repGerFechamentoMes.MontarInsertUpdatePlanServ(registro.Empresa_sf, registro.Obra_sf, registro.Prod_sf, registro.Contrato_sf, registro.Item_sf, registro.Comp_sf, registro.MesPl_sf, registro.Qtde_sf, registro.MesPl_sf, dt, False))
                End If

                ' These properties are overwritten on each pass, so after the loop they hold the
                ' last record's values; listaSIGerar keeps one entry per record.
                gerenciadorSI.empresa = registro.Empresa_sf
                gerenciadorSI.obra = registro.Obra_sf
                gerenciadorSI.servico = registro.Comp_sf
                gerenciadorSI.item = registro.Item_sf
                gerenciadorSI.mes = registro.MesPl_sf
                gerenciadorSI.contrato = registro.Contrato_sf
                gerenciadorSI.produto = registro.Prod_sf
                gerenciadorSI.listaSIGerar.Add(New Repositorio.SiPendInfo(registro.Empresa_sf, registro.Obra_sf, "", registro.Comp_sf, registro.Item_sf, 0, 0, registro.MesPl_sf, registro.Contrato_sf, registro.Prod_sf, 0, 0, 0, 0))

                ' Queues this change for the history written after SI generation.
                gerPlan.AddListaPLAlterado(registro.Empresa_sf, registro.Obra_sf, registro.Prod_sf, registro.Contrato_sf, registro.Item_sf, registro.Comp_sf, "", registro.MesPl_sf, registro.Qtde_sf, 1)

            Next

            ' Nothing is written until this point; all queued PlanServ commands run here together.
            repComandoSQL.ExecutarComandos("PlanServ", True, Nothing)
            ' The Sucesso = False set earlier is replaced by this result.
            resultadoExecucao = gerenciadorSI.GerarSILista("ROOT", "R$")
            If Not resultadoExecucao.Sucesso Then Return resultadoExecucao
            ' Runs only after SI generation succeeded, so a failed generation leaves no history.
            gerPlan.GravarHistoricoAlteracaoSIPorLista(22, 0)
            resultadoExecucao.Sucesso = True

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Adds each record with non-zero Tipo_sf into EstruturaPlan, keyed also by Sequencia_sf, and
    ''' regenerates SI. Unlike the other two methods, it looks rows up with one query per record and
    ''' writes no change history. The login is passed on to the command builder.
    ''' </summary>
    Public Function GravarDistribuicaoEstrutura(ByRef listaServicoArray() As Repositorio.ServicoFechadoInfo, usuarioLogin As String) As Comp.ResultadoExecucao
        Try
            Dim resultadoExecucao As New Comp.ResultadoExecucao
            Dim repComandoSQL As New ComandosSQLNoQuery
            Dim gerenciadorSI As New ProjecaoSI
            Dim totalGeral As New GerPlanTotal
            Dim rsEstruturaPlan As New Repositorio.EstruturaPlan
            Dim listaServico As New List(Of Repositorio.ServicoFechadoInfo)
            Dim QtdeTotal As Double = 0
            Dim StringComando As String = ""
            Dim houveEstrutura As Boolean = False

            Dim repGerFechamentoMes As New GerFechamentoMes

            resultadoExecucao.Sucesso = False

            'verificando se a lista veio vazias
            If listaServicoArray IsNot Nothing Then listaServico = listaServicoArray.ToList()

            For Each registro In listaServico.Where(Function(x) x.Tipo_sf <> 0)
                ' A separate lookup per record; with duplicate keys in the list, every duplicate
                ' reads the same stored row, because the commands only run after the loop.
                rsEstruturaPlan = totalGeral.ConsultarEstruturaPlanPorChave(registro.Empresa_sf, registro.Obra_sf, registro.Prod_sf, registro.Contrato_sf, registro.Item_sf, registro.Comp_sf, registro.MesPl_sf, registro.Sequencia_sf)
                If rsEstruturaPlan.RowCount > 0 Then
                    ' Existing rows accumulate, e.g. distributed 5 on top of stored 3 gives 8.
                    ' houveEstrutura tells the builder whether a row was found.
                    QtdeTotal = registro.Qtde_sf + rsEstruturaPlan.Qtde_ep
                    houveEstrutura = True
                Else
                    QtdeTotal = registro.Qtde_sf
                    houveEstrutura = False
                End If

                StringComando = repGerFechamentoMes.MontarInsertUpdateEstruturaPlan(registro.Empresa_sf, registro.Obra_sf, registro.Prod_sf, registro.Contrato_sf, registro.Item_sf, registro.Comp_sf, registro.MesPl_sf, registro.Sequencia_sf, QtdeTotal, usuarioLogin, houveEstrutura)
                repComandoSQL.AdicionarComando(StringComando)
                gerenciadorSI.empresa = registro.Empresa_sf
                gerenciadorSI.obra = registro.Obra_sf
                gerenciadorSI.servico = registro.Comp_sf
                gerenciadorSI.item = registro.Item_sf
                gerenciadorSI.mes = registro.MesPl_sf
                gerenciadorSI.contrato = registro.Contrato_sf
                gerenciadorSI.produto = registro.Prod_sf
                gerenciadorSI.listaSIGerar.Add(New Repositorio.SiPendInfo(registro.Empresa_sf, registro.Obra_sf, "", registro.Comp_sf, registro.Item_sf, 0, 0, registro.MesPl_sf, registro.Contrato_sf, registro.Prod_sf, 0, 0, 0, 0))
            Next

            ' All EstruturaPlan commands run together after the loop, then SI is regenerated for
            ' every queued record.
            repComandoSQL.ExecutarComandos("EstruturaPlan", True, Nothing)
            resultadoExecucao = gerenciadorSI.GerarSILista("ROOT", "R$")
            If Not resultadoExecucao.Sucesso Then Return resultadoExecucao
            resultadoExecucao.Sucesso = True

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Writes a CompIns value for each insumo verba record. The value mixes the service quantity
    ''' already planned, taken from rsServicoAnterior, with the verba value distributed now.
    ''' Quantities come from rsServicoAnterior plus this call's Tipo_sf = 0 service records.
    ''' Coefficient and price come from the CompIns dictionary, and a productivity factor comes from
    ''' PlanTotal. Insumos missing from InsumoMes are created on the way. rsServicoAnterior must
    ''' have the PlanServ columns used in its filter and Qdade_pls; its Filter is cleared before
    ''' each pass ends.
    ''' </summary>
    Public Function GravarDistribuicaoInsumoVerba(ByRef listaServicoArray() As Repositorio.ServicoFechadoInfo, ByRef listaInsVerbaArray() As Repositorio.InsumoFechadoInfo, rsServicoAnterior As UAUADODB.Recordset, usuarioLogin As String) As Comp.ResultadoExecucao
        Try
            Dim resultadoCompIns As Comp.Planejamento.Compins
            Dim resultadoExecucao As New Comp.ResultadoExecucao
            Dim repGerFechamentoMes As New GerFechamentoMes
            Dim repComandoSQL As New ComandosSQLNoQuery
            Dim gerenciadorSI As New ProjecaoSI
            Dim listaServico As List(Of Repositorio.ServicoFechadoInfo) = New List(Of Repositorio.ServicoFechadoInfo)
            Dim listaInsumoServico As New List(Of Repositorio.InsumoFechadoInfo)
            Dim gerPlan As New Comp.GerPlanejamento
            Dim repCompIns As New Repositorio.CompIns
            Dim repinsumoMes As New Repositorio.InsumoMes
            Dim dt As String = ""
            ''---------------------
            'variaveis relacionadas a qtde, coeficiente e preco
            Dim ProdEq As Double = 1
            Dim Preco As Double = 0
            Dim PrecoDespesaSemVerba As Double = 0
            Dim DespesaTotal As Double = 0
            Dim HouvePlanejamento As Boolean = False
            Dim QtdeTotalServico As Double = 0.0
            ''---------------------
            'Divisores dos calculos
            Dim DivisorCoe As Double = 0.0
            Dim DivisorQtdeServico As Double = 0.0
            ''--------------------
            'Dicionarios com info
            Dim chavetemp As String
            Dim compinsDictionary As New Dictionary(Of String, Object)
            Dim planTotalDictionary As New Dictionary(Of String, Double)
            Dim insumoDictionary As New Dictionary(Of String, Object)
            Dim repPlanTotal As New Repositorio.PlanTotal
            Dim repInsumos As New Repositorio.Insumos

            'verificando se a lista veio vazias
            If listaServicoArray IsNot Nothing Then listaServico = listaServicoArray.ToList()
            ' A Nothing insumo array leaves the list empty, so no CompIns work is done.
            If listaInsVerbaArray IsNot Nothing Then listaInsumoServico = listaInsVerbaArray.ToList()

            resultadoExecucao.Sucesso = False

            'Montando chave
            chavetemp = String.Join(",", listaInsumoServico.Select(Function(x) String.Format("{0}|{1}|{2}|{3}|{4}|{5}|{6}|{7:dd/MM/yyyy}", x.Empresa_if, x.Obra_if, x.Prod_if, x.Contrato_if, x.Item_if, x.Comp_if, x.Ins_if, x.MesPl_if)).Distinct)
            repCompIns = gerPlan.ConsultarCompInsPorChavePlanejamento(chavetemp, True, True, True, True)
            compinsDictionary = MontarDicionarioCompins(repCompIns)
            ' Insumo query key: empresa, obra and insumo code only.
            chavetemp = String.Join(",", listaInsumoServico.Select(Function(x) String.Format("{0}|{1}|{2}", x.Empresa_if, x.Obra_if, x.Ins_if)).Distinct)
            repInsumos = gerPlan.ConsultarInsumosPorChaves(chavetemp)
            insumoDictionary = MontarDicionarioInsumos(repInsumos)
            ' PlanTotal keys are joined with ";" rather than ",", and end with two empty slots.
            chavetemp = String.Join(";", listaInsumoServico.Select(Function(x) String.Format("{0}|{1}|{2}|{3}|{4}|{5}||", x.Empresa_if, x.Obra_if, x.Prod_if, x.Contrato_if, x.Item_if, x.Comp_if)).Distinct)
            repPlanTotal = gerPlan.ConsultarPlanTotalPorChaves(chavetemp)
            planTotalDictionary = MontarDicionarioPlanTotal(repPlanTotal)

            'inicio de carregar insumoMês depois insumos geral depois insumos
            If listaInsumoServico.Count <> 0 Then
                Dim listaInsDistinct As List(Of String)
                listaInsDistinct = listaInsumoServico.Select(Function(x) String.Format("{0}", x.Ins_if)).Distinct.ToList
                ' The InsumoMes and insumo caches are loaded for the first record's empresa and
                ' obra, with the codes of every record's insumos.
                gerPlan.CarregarInsumoMesPorListaInsumos(listaInsumoServico.First.Empresa_if, listaInsumoServico.First.Obra_if, listaInsDistinct)
                gerPlan.CarregarInsumosGeralPorListaInsumos(listaInsDistinct)
                gerPlan.CarregarInsumosPorListaInsumos(listaInsumoServico.First.Empresa_if, listaInsumoServico.First.Obra_if, listaInsDistinct)
                'fim de carregar insumoMês, insumos Geral, insumos
            End If

            'Chamando gerador de string de programação
            For Each InsServico In listaInsumoServico

                DivisorQtdeServico = 0
                DespesaTotal = 0
                chavetemp = ""
                ' Narrows rsServicoAnterior to the service row for this insumo's month, with text
                ' values quote-escaped and the month as dd/MM/yyyy.
                rsServicoAnterior.Filter = String.Format("Empresa_pls = {0} AND Obra_pls = '{1}'
                                              AND Prod_pls = {2} AND Contrato_pls = {3} 
                                              AND Item_pls = '{4}' AND Serv_pls = '{5}' 
                                              AND Mes_pls = '{6}'",
                                              InsServico.Empresa_if, Replace(InsServico.Obra_if, "'", "''"), InsServico.Prod_if, InsServico.Contrato_if, Replace(InsServico.Item_if, "'", "''"), Replace(InsServico.Comp_if, "'", "''"), Format(InsServico.MesPl_if, "dd/MM/yyyy"))

                'Pegando Quantidade
                If rsServicoAnterior.RecordCount > 0 Then
                    ' Only the first filtered row's quantity is read; with no match the quantity
                    ' is 0.
                    QtdeTotalServico = Comp.MetodosGerais.Dbl(rsServicoAnterior.Fields("Qdade_pls").Value & "")
                Else
                    QtdeTotalServico = 0
                End If

                ' Clearing the filter restores the full recordset for the next pass and for the
                ' caller.
                rsServicoAnterior.Filter = ""

                ' The divisor starts from the quantity already planned and adds this month's
                ' distributed service quantity, e.g. 100 + 20 = 120.
                DivisorQtdeServico = QtdeTotalServico

                'Somando quantidade do serviço distribuído no mês
                Dim servicoMes = (From lst In listaServico Where lst.Empresa_sf = InsServico.Empresa_if And lst.Obra_sf = InsServico.Obra_if And lst.Prod_sf = InsServico.Prod_if And lst.Contrato_sf = InsServico.Contrato_if And lst.Item_sf = InsServico.Item_if And lst.Comp_sf = InsServico.Comp_if And lst.MesPl_sf = InsServico.MesPl_if And lst.Tipo_sf = 0 Select lst).ToList()
                ' Only the first matching service record counts if several match.
                If servicoMes.Count > 0 Then
                    DivisorQtdeServico += servicoMes(0).Qtde_sf
                End If

                'Calculando Qtde Insumo Verba
                ProdEq = 1
                ' ProdEq stays 1 unless the insumo qualifies below and a PlanTotal row exists for
                ' its service.
                chavetemp = String.Format("{0}|{1}|{2}", InsServico.Empresa_if, InsServico.Obra_if, InsServico.Ins_if)

                If insumoDictionary.ContainsKey(chavetemp) Then
                    Dim insinfo = insumoDictionary.Item(chavetemp)
                    ' VB And binds tighter than Or: this reads as (Tipo 1 with Encargo 0) or Tipo
                    ' 2. The dictionary holds anonymous objects as Object, so these members are
                    ' resolved late-bound.
                    If insinfo.Tipo_ins = 1 And insinfo.Encargo_ins = 0 Or insinfo.Tipo_ins = 2 Then
                        chavetemp = String.Format("{0}|{1}|{2}|{3}|{4}|{5}", InsServico.Empresa_if, InsServico.Obra_if, InsServico.Prod_if, InsServico.Contrato_if, InsServico.Item_if, InsServico.Comp_if)
                        If planTotalDictionary.ContainsKey(chavetemp) Then
                            ProdEq = planTotalDictionary.Item(chavetemp)
                        End If
                    End If
                End If

                'Buscando CompIns do Item
                chavetemp = String.Format("{0}|{1}|{2}|{3}|{4}|{5}|{6}|{7:MM/yyyy}", InsServico.Empresa_if, InsServico.Obra_if, InsServico.Prod_if, InsServico.Contrato_if, InsServico.Item_if, InsServico.Comp_if, InsServico.Ins_if, InsServico.MesPl_if)

                ' Planned insumo: the stored coefficient and price feed the calculation, and
                ' HouvePlanejamento tells the builder a row exists.
                If compinsDictionary.ContainsKey(chavetemp) Then
                    Dim aux = compinsDictionary.Item(chavetemp)
                    DivisorCoe = aux.Coeficiente
                    PrecoDespesaSemVerba = aux.Preco
                    HouvePlanejamento = True
                Else
                    'Novo Insumo
                    DivisorCoe = 0
                    PrecoDespesaSemVerba = 0  'Sistema nao espera verba pois pegara verba liquida
                    HouvePlanejamento = False
                    ' New insumo with no InsumoMes entry for this empresa, obra, code and month,
                    ' where text is compared case-insensitively. It is created with price 0.
                    ' Adding the result to ListaInsumoMes stops later records for the same insumo
                    ' and month from creating it again.
                    If gerPlan.ListaInsumoMes.Where(Function(x) x.Empresa_insm = InsServico.Empresa_if And x.Obra_insm.ToLower = InsServico.Obra_if.ToLower And x.CodIns_insm.ToLower = InsServico.Ins_if.ToLower And x.Mes_insm = InsServico.MesPl_if).ToList.Count = 0 Then
                        resultadoCompIns = New Comp.Planejamento.Compins
                        resultadoCompIns = gerPlan.CriarInsumoNoServicoPL(New Comp.Planejamento With {.Empresa = InsServico.Empresa_if, .Obra = InsServico.Obra_if, .Produto = InsServico.Prod_if, .Contrato = InsServico.Contrato_if, .Item = InsServico.Item_if, .Servico = InsServico.Comp_if, .Insumo = InsServico.Ins_if, .Mes = InsServico.MesPl_if, .Preco = PrecoDespesaSemVerba}, usuarioLogin)
                        If Not resultadoCompIns.InsumoMes Is Nothing Then
                            repinsumoMes.AddNew(resultadoCompIns.InsumoMes)
                            gerPlan.ListaInsumoMes.Add(resultadoCompIns.InsumoMes)
                        End If
                        ' The discount insert string comes back with the creation result and is
                        ' queued with the other commands.
                        repComandoSQL.AdicionarComando(resultadoCompIns.StringInsertDescontosInsumo)
                    End If
                End If

                'Verificar Sequencia do Calculo
                Dim DivAuxServico As Double = IIf(DivisorQtdeServico = 0, 1, DivisorQtdeServico)
                ' Zero divisors are replaced by 1 in these copies so the divisions below cannot
                ' divide by zero; the zero originals still feed the first term.
                Dim DivAuxCoe As Double = IIf(DivisorCoe = 0, 1, DivisorCoe)
                'Dividindo Calculo
                DespesaTotal = (((QtdeTotalServico * DivisorCoe * PrecoDespesaSemVerba) / ProdEq) + InsServico.Valor_if)
                ' Example: quantity 100, coefficient 2, price 5, ProdEq 1, Valor_if 300 gives
                ' 100·2·5/1 + 300 = 1300, then 1300/120·1/2 ≈ 5.42. For a new insumo the
                ' coefficient is 0, so the result is Valor_if divided by the service divisor,
                ' times ProdEq, e.g. 300/20 = 15.
                DespesaTotal = ((DespesaTotal / DivAuxServico) * ProdEq) / DivAuxCoe

                'Calculando Variaveis
                DivisorCoe = IIf(DivisorCoe = 0, 1, DivisorCoe) 'CoefFechamentoItemTotal

                'Montando String de programação de item
                dt = repGerFechamentoMes.MontarInsertUpdateCompIns(InsServico.Empresa_if, InsServico.Obra_if, InsServico.Item_if, InsServico.Prod_if, InsServico.Contrato_if, InsServico.Comp_if, InsServico.Ins_if, InsServico.MesPl_if, DivisorCoe, DivisorCoe, DespesaTotal, HouvePlanejamento, "", False)
                ' By now a zero coefficient has become 1, so new insumos are written with
                ' coefficient 1 in both coefficient arguments. dt is reused to hold the SQL text.
                repComandoSQL.AdicionarComando(dt)

                'Gerando ligação com o SI
                gerenciadorSI.empresa = InsServico.Empresa_if
                gerenciadorSI.obra = InsServico.Obra_if
                ' Only this method sets the insumo, since its SI entries are per insumo.
                gerenciadorSI.insumo = InsServico.Ins_if
                gerenciadorSI.servico = InsServico.Comp_if
                gerenciadorSI.item = InsServico.Item_if
                gerenciadorSI.mes = InsServico.MesPl_if
                gerenciadorSI.contrato = InsServico.Contrato_if
                gerenciadorSI.produto = InsServico.Prod_if
                gerenciadorSI.listaSIGerar.Add(New Repositorio.SiPendInfo(InsServico.Empresa_if, InsServico.Obra_if, InsServico.Ins_if, InsServico.Comp_if, InsServico.Item_if, 0, 0, InsServico.MesPl_if, InsServico.Contrato_if, InsServico.Prod_if, 0, 0, 0, 0))

                'Gravar Historico
                gerPlan.AddListaPLAlterado(InsServico.Empresa_if, InsServico.Obra_if, InsServico.Prod_if, InsServico.Contrato_if, InsServico.Item_if, InsServico.Comp_if, InsServico.Ins_if, InsServico.MesPl_if, DespesaTotal, Comp.EnumTipoAlteracaoPlanejamento.InsumoVerba)

            Next

            'Save de altercao PL caso tenha sido preciso
            If repinsumoMes.RowCount > 0 Then repinsumoMes.Save(False)

            ' New InsumoMes rows are saved just before this, ahead of the queued CompIns and
            ' discount commands.
            repComandoSQL.ExecutarComandos("CompIns", True, Nothing)
            'GerenciadorSI Lista
            resultadoExecucao = gerenciadorSI.GerarSILista("ROOT", "R$")
            ' On failure the SI result is returned and no history is written.
            If Not resultadoExecucao.Sucesso Then Return resultadoExecucao
            ' Writes the history queued per insumo in the loop.
            gerPlan.GravarHistoricoAlteracaoSIPorLista(20, 0)
            resultadoExecucao.Sucesso = True

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Walks the CompIns result to EOF. The first row for each key wins. The value is an anonymous
    ''' object with Coeficiente and Preco, stored as Object and read late-bound by the caller.
    ''' </summary>
    Private Function MontarDicionarioCompins(repComPins As Repositorio.CompIns) As Dictionary(Of String, Object)
        Dim _compInsConsultado As New Dictionary(Of String, Object)
        Dim _chave As String
        Try
            While Not repComPins.DefaultView.EOF
                ' The month is formatted MM/yyyy so it matches the key the caller builds for each
                ' insumo.
                _chave = String.Format("{0}|{1}|{2}|{3}|{4}|{5}|{6}|{7:MM/yyyy}", repComPins.Empresa_cins, repComPins.Obra_cins, repComPins.Prod_cins, repComPins.Contrato_cins, repComPins.Item_cins, repComPins.Comp_cins, repComPins.Ins_cins, repComPins.Mes_cins)
                If Not _compInsConsultado.ContainsKey(_chave) Then
                    _compInsConsultado.Add(_chave, New With {.Coeficiente = repComPins.Coef_cins, .Preco = repComPins.Preco_cins})
                End If
                repComPins.MoveNext()
            End While
            Return _compInsConsultado
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Maps each service's six-field key, with no month, to its ProdEq_plt value; the first row
    ''' read for a key is kept.
    ''' </summary>
    Private Function MontarDicionarioPlanTotal(rsPlanTotal As Repositorio.PlanTotal) As Dictionary(Of String, Double)
        Dim _planTotalConsultado As New Dictionary(Of String, Double)
        Dim _chaves As String

        Try
            While Not rsPlanTotal.DefaultView.EOF
                ' This layout must match the six-field lookup key built in
                ' GravarDistribuicaoInsumoVerba.
                _chaves = String.Format("{0}|{1}|{2}|{3}|{4}|{5}", rsPlanTotal.Empresa_plt, rsPlanTotal.Obra_plt, rsPlanTotal.Prod_plt, rsPlanTotal.Contrato_plt, rsPlanTotal.Item_plt, rsPlanTotal.Serv_plt)
                If Not _planTotalConsultado.ContainsKey(_chaves) Then
                    _planTotalConsultado.Add(_chaves, rsPlanTotal.ProdEq_plt)
                End If
                rsPlanTotal.MoveNext()
            End While
            Return _planTotalConsultado
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Maps empresa|obra|insumo code to an anonymous object with Tipo_ins and Encargo_ins; the
    ''' caller uses them to decide whether ProdEq applies.
    ''' </summary>
    Private Function MontarDicionarioInsumos(repInsumos As Repositorio.Insumos) As Dictionary(Of String, Object)
        Dim _InsumosConsultado As New Dictionary(Of String, Object)
        Dim _chave As String
        Try
            While Not repInsumos.DefaultView.EOF
                _chave = String.Format("{0}|{1}|{2}", repInsumos.Empresa_ins, repInsumos.Obra_ins, repInsumos.Cod_ins)
                If Not _InsumosConsultado.ContainsKey(_chave) Then
                    ' The first row for a key wins; later duplicates are skipped rather than
                    ' raising from Dictionary.Add.
                    _InsumosConsultado.Add(_chave, New With {.Tipo_ins = repInsumos.Tipo_ins, .Encargo_ins = repInsumos.Encargo_ins})
                End If
                repInsumos.MoveNext()
            End While
            Return _InsumosConsultado
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
