' Rebuilds the real composition of one input (insumo) and then regenerates its pending SI through
' ProjecaoSI. When the input's G1G2 flag is 2, the remaining contract balance is also pushed into
' the planning rows. GerarComposicaoRealPorInsumo drives the flow:
' AtualizarValorSiVinculadaEmContratoDeMaterial reads the shared in-memory lists, and
' CalcularValorParaAtualizarSI queues CompIns and PlanServ updates on the shared cmdSQL batch. The
' caller must create that batch before those helpers run and execute it afterwards. Nothing in
' this file calls RetornarMesParaAjusteSIContrato or AtualizarValorSiVinculadaEmPedidosMaterial,
' but they read the same lists.
Imports System.Text

Imports UAU.Repositorio

Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Repositorio
Imports UAU.Reports.Services
Imports Talledex.UAU.Obras.Eventos
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Utilitarios

Partial Public Class GeracaoComposicaoReal


    ''' <summary>
    ''' Returns the contract balance still to be applied to the plan, net of pending SI. It returns
    ''' 0 when no inactive-contract row matches, and it can return zero or a negative net. Update
    ''' commands are queued only when the net is positive. When a PlanServ row has to be created, a
    ''' copy of it is returned through oPlanServInserido, and the month that was used is returned
    ''' through mesPlAtualizaaco.
    ''' </summary>
    Private Function AtualizarValorSiVinculadaEmContratoDeMaterial(infoIns As CompInsInfo, tipoG1G2 As Byte, Optional saldoSiPend As Double = 0,
                                                              Optional ByRef oPlanServInserido As PlanServInfo = Nothing,
                                                              Optional ByRef mesPlAtualizaaco As Date = Nothing) As Double
        Try
            Dim novoValorASerAplicadoNoPlano As Decimal = 0
            Dim infoPS As PlanServInfo
            Dim lpCntrPl As ContratoPlInfo
            Dim planserv As PlanServ

            Dim cpInfo As CopiarObjetoUtil

            infoPS = New PlanServInfo
            lpCntrPl = New ContratoPlInfo

            planserv = New PlanServ

            cpInfo = New CopiarObjetoUtil

            ' The match uses obra, contract, service and product only, not company or item. When
            ' several rows match, the first one in list order wins.
            lpCntrPl = _listaContratosInat.Where(Function(cp) cp.Obra_ContPl = infoIns.Obra_cins AndAlso
                                                                            cp.Contrato_ContPl = infoIns.Contrato_cins AndAlso
                                                                            cp.Serv_ContPl = infoIns.Comp_cins AndAlso
                                                                            cp.Produto_ContPl = infoIns.Prod_cins).ToList.FirstOrDefault
            If IsNothing(lpCntrPl) = False Then

                ' Worked example: linked 1000 minus approved 600 gives 400. With saldoSiPend 150,
                ' the net becomes 250, which is positive, so the plan gets updated.
                novoValorASerAplicadoNoPlano = Dbl(lpCntrPl.ValorVinc_ContPl - lpCntrPl.ValorAprov_ContPl)
                novoValorASerAplicadoNoPlano = Dec(novoValorASerAplicadoNoPlano) - Dec(saldoSiPend)
                If novoValorASerAplicadoNoPlano > 0 Then


                    ' Prefers the earliest planned month for this service and product, so the
                    ' balance lands in the first month of the plan.
                    infoPS = _listaServicos.Where(Function(ps) ps.Obra_pls = infoIns.Obra_cins AndAlso
                                            ps.Contrato_pls = infoIns.Contrato_cins AndAlso
                                            ps.Serv_pls = infoIns.Comp_cins AndAlso
                                            ps.Prod_pls = infoIns.Prod_cins).Select(Function(lt) lt) _
                                            .OrderBy(Function(lt) lt.Mes_pls) _
                                            .ToList().FirstOrDefault

                    ' Repeats the same filter, but takes the latest month instead.
                    If IsNothing(infoPS) Then
                        infoPS = New PlanServInfo

                        infoPS = _listaServicos.Where(Function(ps) ps.Obra_pls = infoIns.Obra_cins AndAlso
                                            ps.Contrato_pls = infoIns.Contrato_cins AndAlso
                                            ps.Serv_pls = infoIns.Comp_cins AndAlso
                                            ps.Prod_pls = infoIns.Prod_cins).Select(Function(lt) lt) _
                                            .OrderByDescending(Function(lt) lt.Mes_pls) _
                                            .ToList().FirstOrDefault

                    End If

                    ' Reset on every positive-net pass. It is filled with a copy only when a new
                    ' PlanServ row is created below, so the caller can tell whether an insert
                    ' happened.
                    oPlanServInserido = New PlanServInfo
                    If IsNothing(infoPS) Then
                        infoPS = New PlanServInfo
                        infoPS.Empresa_pls = infoIns.Empresa_cins
                        infoPS.Obra_pls = infoIns.Obra_cins
                        infoPS.Item_pls = infoIns.Item_cins
                        ' With no planning row, one is created for the current month, running from
                        ' day 1 to the last day of that month (day 30 in a 30-day month). Quantity
                        ' is 1, so the price division later on leaves the value unchanged.
                        infoPS.Mes_pls = New Date(Now.Year, Now.Month, 1)
                        infoPS.Serv_pls = infoIns.Comp_cins
                        infoPS.Prod_pls = infoIns.Prod_cins
                        infoPS.Contrato_pls = infoIns.Contrato_cins
                        infoPS.Qdade_pls = 1
                        infoPS.Dini_pls = New Date(Now.Year, Now.Month, 1)
                        infoPS.Dfim_pls = New Date(Date.Today.Year, Date.Today.Month, Date.DaysInMonth(Date.Today.Year, Date.Today.Month))
                        infoPS.Anexos_pls = 0

                        ' Saved immediately instead of through cmdSQL, so this row already exists
                        ' when the queued CompIns and PlanServ commands later run against the same
                        ' month.
                        planserv.AddNew(infoPS)
                        planserv.Save(False)

                        oPlanServInserido = cpInfo.CopiarObjeto(infoPS)
                    End If

                    If IsNothing(infoPS) = False Then

                        ' The Decimal net is passed into a Double parameter and becomes the total
                        ' value that gets spread per service unit and per coefficient.
                        CalcularValorParaAtualizarSI(infoIns, infoPS.Qdade_pls, infoPS.Mes_pls, novoValorASerAplicadoNoPlano, tipoG1G2)
                        mesPlAtualizaaco = infoPS.Mes_pls

                    End If

                End If
            End If

            Return novoValorASerAplicadoNoPlano

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Turns a total contract value into a unit price for the CompIns row of the given month. The
    ''' type of update is chosen by whether a positive coefficient already exists. Commands are only
    ''' appended to cmdSQL; they run when the caller executes the batch.
    ''' </summary>
    Public Sub CalcularValorParaAtualizarSI(infoIns As CompInsInfo, qtdeServico As Double, mesPL As Date, ByVal valorContratoSi As Double, tipoG1G2 As Byte)
        Try
            Dim _compInsR As CompIns
            Dim cmdSQL2 As New StringBuilder
            Dim qtdeServicoDec As Decimal
            Dim _CoefPreco As Double

            Dim tpAtlzCompins As TpAtlzCompins

            Dim _GerPlanejamento = New GerPlanejamento

            ' A service quantity of 0 is treated as 1 so the division below cannot be by zero. The
            ' PlanServ row is then set to 1 further down, so the stored quantity matches the
            ' divisor.
            qtdeServicoDec = (If(qtdeServico = 0, 1, qtdeServico))

            _compInsR = _GerPlanejamento.ConsultarCoefPrecoCompIns(infoIns.Empresa_cins, infoIns.Obra_cins, infoIns.Prod_cins,
                                                                    infoIns.Contrato_cins, infoIns.Item_cins, infoIns.Comp_cins, infoIns.Ins_cins, mesPL,
                                                                    DAL.WhereParameter.Operand.Equal, False, False)

            ' There are three cases. An existing row with a positive coefficient keeps that
            ' coefficient and uses IncrementoPreco. An existing row with a coefficient of 0 or
            ' less, or no row at all, uses coefficient 1 with AtualizacaoSimples.
            If _compInsR.RowCount > 0 Then
                If _compInsR.Coef_cins > 0 Then
                    _CoefPreco = _compInsR.Coef_cins
                    tpAtlzCompins = TpAtlzCompins.IncrementoPreco
                Else
                    _CoefPreco = 1
                    tpAtlzCompins = TpAtlzCompins.AtualizacaoSimples
                End If
            Else
                _CoefPreco = 1
                tpAtlzCompins = TpAtlzCompins.AtualizacaoSimples
            End If


            ' Worked example: a value of 250, quantity 2 and coefficient 1.25 give 250 / (2 ×
            ' 1.25) = 100 per unit.
            valorContratoSi = Dbl((valorContratoSi / (qtdeServicoDec * _CoefPreco)))


            cmdSQL.AdicionarComando(MontarQueryUpdateOuInsertCompins(infoIns.Empresa_cins,
                                                                     infoIns.Obra_cins,
                                                                     infoIns.Prod_cins,
                                                                     infoIns.Contrato_cins,
                                                                     infoIns.Item_cins,
                                                                     infoIns.Comp_cins,
                                                                     infoIns.Ins_cins,
                                                                     mesPL,
                                                                     _CoefPreco,
                                                                     valorContratoSi,
                                                                     tipoG1G2,
                                                                     tpAtlzCompins))

            If qtdeServico = 0 Then

                ' Text keys have single quotes doubled so they can be embedded in the literal. The
                ' month is written in MM/dd/yyyy format to match Mes_pls.
                cmdSQL2.Append(String.Format(" UPDATE PlanServ SET	qdade_pls = 1
                                           WHERE Empresa_pls = {0} AND Obra_pls = '{1}' AND Prod_pls = {2} 
                                           AND Contrato_pls = {3} AND Item_pls = '{4}' AND Serv_pls = '{5}' 
                                           AND Mes_pls = '{6}'",
                                           infoIns.Empresa_cins,
                                           Replace(infoIns.Obra_cins, "'", "''"),
                                           infoIns.Prod_cins,
                                           infoIns.Contrato_cins,
                                           Replace(infoIns.Item_cins, "'", "''"),
                                           Replace(infoIns.Comp_cins, "'", "''"),
                                           mesPL.ToString("MM/dd/yyyy")))
                cmdSQL.AdicionarComando(cmdSQL2.ToString)


            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Finds the earliest planning row for the full key, or returns Nothing when nothing matches.
    ''' Unlike the lookup in AtualizarValorSiVinculadaEmContratoDeMaterial, this one also filters on
    ''' company and item. The parameters are declared without types, so the comparisons depend on
    ''' the runtime types of the values passed in.
    ''' </summary>
    Public Function RetornarMesParaAjusteSIContrato(empresa, obra, produto, contrato, item, servico) As PlanServInfo
        Try

            Dim lpPlServ As PlanServInfo

            lpPlServ = _listaServicos.Where(Function(ps) ps.Empresa_pls = empresa AndAlso
                                            ps.Obra_pls = obra AndAlso
                                            ps.Contrato_pls = contrato AndAlso
                                            ps.Item_pls = item AndAlso
                                            ps.Serv_pls = servico AndAlso
                                            ps.Prod_pls = produto).Select(Function(lt) lt) _
                                            .OrderBy(Function(lt) lt.Mes_pls) _
                                            .ToList().FirstOrDefault

            ' Runs the same filter again, ordered by latest month.
            If IsNothing(lpPlServ) Then

                lpPlServ = _listaServicos.Where(Function(ps) ps.Empresa_pls = empresa AndAlso
                                           ps.Obra_pls = obra AndAlso
                                           ps.Contrato_pls = contrato AndAlso
                                           ps.Item_pls = item AndAlso
                                           ps.Serv_pls = servico AndAlso
                                           ps.Prod_pls = produto).Select(Function(lt) lt) _
                                           .OrderByDescending(Function(lt) lt.Mes_pls) _
                                           .ToList().FirstOrDefault

            End If

            Return lpPlServ

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Handles an input linked to a purchase-order SI item. The ordered quantity is spread per
    ''' service unit and queued as an update of the coefficient, not of the price. The CompIns price
    ''' stays at infoIns.Preco_cins.
    ''' </summary>
    Private Sub AtualizarValorSiVinculadaEmPedidosMaterial(infoIns As CompInsInfo, tipoG1G2 As Byte)
        Try

            Dim qtdeSSi As Decimal = 0
            Dim qtderServico As Decimal = 0
            Dim lpItempedSI As ItemPedSIInfo
            Dim lpPlanServ As PlanServInfo
            Dim cmdSQL2 As New StringBuilder

            Dim novoValorASerAplicadoNoPlano As Decimal = 0

            lpItempedSI = New ItemPedSIInfo
            lpPlanServ = New PlanServInfo

            ' The match includes InsVinc_pedsi, so only the order line linked to this exact input
            ' is used. When several lines match, the first one in list order is taken.
            lpItempedSI = _listaPedidos.Where(Function(p) p.Empresa_pedsi = infoIns.Empresa_cins AndAlso
                                              p.Obra_pedsi = infoIns.Obra_cins AndAlso
                                              p.Contrato_pedsi = infoIns.Contrato_cins AndAlso
                                              p.Item_pedsi = infoIns.Item_cins AndAlso
                                              p.Produto_pedsi = infoIns.Prod_cins AndAlso
                                              p.Servico_pedsi = infoIns.Comp_cins AndAlso
                                              p.InsVinc_pedsi = infoIns.Ins_cins).ToList().FirstOrDefault

            If IsNothing(lpItempedSI) = False Then

                qtdeSSi = lpItempedSI.Qtde_pedsi
                lpPlanServ = _listaServicos.Where(Function(ps) ps.Empresa_pls = infoIns.Empresa_cins AndAlso
                                        ps.Obra_pls = infoIns.Obra_cins AndAlso
                                        ps.Contrato_pls = infoIns.Contrato_cins AndAlso
                                        ps.Serv_pls = infoIns.Comp_cins AndAlso
                                        ps.Prod_pls = infoIns.Prod_cins).Select(Function(lt) lt) _
                                        .OrderBy(Function(lt) lt.Mes_pls) _
                                        .ToList().FirstOrDefault

                ' Without a planning row there is no month to attach the coefficient to, so
                ' nothing is queued.
                If IsNothing(lpPlanServ) = False Then

                    qtderServico = If(lpPlanServ.Qdade_pls = 0, 1, lpPlanServ.Qdade_pls)

                    ' Worked example: an ordered quantity of 10 with a service quantity of 4 gives
                    ' a coefficient of 2.5. A service quantity of 0 is treated as 1, so the
                    ' coefficient stays 10.
                    qtdeSSi = Dbl(qtdeSSi / qtderServico)

                    cmdSQL.AdicionarComando(MontarQueryUpdateOuInsertCompins(infoIns.Empresa_cins,
                                                                     infoIns.Obra_cins,
                                                                     infoIns.Prod_cins,
                                                                     infoIns.Contrato_cins,
                                                                     infoIns.Item_cins,
                                                                     infoIns.Comp_cins,
                                                                     infoIns.Ins_cins,
                                                                     lpPlanServ.Mes_pls,
                                                                     qtdeSSi,
                                                                     infoIns.Preco_cins,
                                                                     tipoG1G2,
                                                                     TpAtlzCompins.IncrementoCoeficiente))

                    ' Keeps PlanServ consistent with the divisor of 1 that was used above.
                    If lpPlanServ.Qdade_pls = 0 Then

                        cmdSQL2.Append(String.Format(" UPDATE PlanServ SET	qdade_pls = 1
                                           WHERE Empresa_pls = {0} AND Obra_pls = '{1}' AND Prod_pls = {2} 
                                           AND Contrato_pls = {3} AND Item_pls = '{4}' AND Serv_pls = '{5}' 
                                           AND Mes_pls = '{6}'",
                                           infoIns.Empresa_cins,
                                           Replace(infoIns.Obra_cins, "'", "''"),
                                           infoIns.Prod_cins,
                                           infoIns.Contrato_cins,
                                           Replace(infoIns.Item_cins, "'", "''"),
                                           Replace(infoIns.Comp_cins, "'", "''"),
                                           lpPlanServ.Mes_pls.ToString("MM/dd/yyyy")))
                        cmdSQL.AdicionarComando(cmdSQL2.ToString)

                    End If

                End If

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


''' <summary>
''' Entry point for one input and month. It returns the composition result if that step fails.
''' Otherwise it returns the result of the last SI generation. For G1G2 = 2 it may regenerate the SI
''' a second time after applying the contract balance.
''' </summary>
Function GerarComposicaoRealPorInsumo(empresa As Short, obra As String, produto As Int32, contrato As Int32, item As String,
                                          servico As String, insumo As String, mes As DateTime,
                                          Optional ByVal gerandoMesAberto As Boolean = False) As Comp.ResultadoExecucao
        Dim _planejamento As New Planejamento
        Dim _resultadoExecucao As New Comp.ResultadoExecucao
        Dim _resultadoExecucaoSI As Comp.ResultadoExecucao

        Dim _GerContratos As GerContratos


        Try
            ' Stored on the instance so that other members of this partial class can read it
            ' during generation.
            _GerandoMesAberto = gerandoMesAberto

            'Abre tabelas intermediárias
            _planejamento.IniciarPlanInsumoCompleto(empresa, obra, produto, contrato, item, servico, insumo, mes)

            'Gera Composição Real
            _resultadoExecucao = GerarComposicaoReal(_planejamento)
            ' Returns before any SI work, so the pending SI is left as it was when the composition
            ' fails.
            If Not _resultadoExecucao.Sucesso Then
                Return _resultadoExecucao
            End If

            Dim projecao As ProjecaoSI
            projecao = New ProjecaoSI With {
                .empresa = empresa,
                .obra = obra,
                .produto = produto,
                .contrato = contrato,
                .item = item,
                .servico = servico,
                .insumo = insumo,
                .mes = mes,
                .EventosAcoesValue = _EventosAcoesValue
                }

            ' Pending SI is deleted before it is generated again, so the new projection does not
            ' add to the old entries.
            projecao.ExcluirSIPendente()
            _resultadoExecucaoSI = projecao.GerarSI(UAU.Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, "R$", False, True, False, False)

            ' Requires _listaDadosInsumo to hold at least one element, because First throws on an
            ' empty sequence. Only the first element's flag decides which branch runs.
            If _listaDadosInsumo.First.G1G2 = 2 Then
                ' These fill _listaServicos and _listaContratosInat from the planning data. The
                ' contract-balance helper called below searches those lists.
                MontarListaServicosPraInativacao(_planejamento)

                MontarListaContratos(_planejamento)

                _GerContratos = New GerContratos

                ' Groups by the full CompIns key so that each composition-input row appears once,
                ' keeping the first entry's CompIns and G1G2.
                Dim grupoInsumo = _listaDadosInsumo.GroupBy(Function(x) (x.Compins.Empresa_cins, x.Compins.Obra_cins, x.Compins.Prod_cins, x.Compins.Contrato_cins, x.Compins.Item_cins, x.Compins.Comp_cins, x.Compins.Ins_cins))
                Dim _listaCompinsRealInserido = (From y In grupoInsumo
                                                 Select New DadosInsumo() With
                                                        {.Compins = y.First.Compins,
                                                         .G1G2 = y.First.G1G2}).ToList()

                Dim lSaldosSiPend As List(Of SiPendInfo)
                Dim saldoEmSIPend As Double

                ' Sums the price of the SI entries still pending for this input. The sum is 0 when
                ' the list is empty. It is then subtracted from the contract balance so value
                ' already pending is not applied twice.
                lSaldosSiPend = _GerContratos.ConsultarSiPendPorSI(empresa, obra, contrato, produto, item, servico, insumo).GetToList(Of SiPendInfo)()
                saldoEmSIPend = lSaldosSiPend.Sum(Function(x) x.Preco_si)

                ' A fresh batch has to exist before the helper call, because the helper and
                ' CalcularValorParaAtualizarSI append their commands to cmdSQL.
                cmdSQL = New ComandosSQLNoQuery
                ' Only the first grouped row is adjusted, even if grouping produced several.
                Dim valorParaSiTrst As Double = AtualizarValorSiVinculadaEmContratoDeMaterial(_listaCompinsRealInserido.First.Compins, _listaCompinsRealInserido.First.G1G2, saldoEmSIPend)

                ' Runs every command queued by the helper under the label "Verba em contrato". Any
                ' PlanServ row created inside the helper has already been saved before this point.
                cmdSQL.ExecutarComandos("Verba em contrato", True, Nothing)


                ' SI is regenerated only when a positive balance was actually applied to the plan.
                ' Otherwise the SI result from the first generation stays as the return value.
                If valorParaSiTrst > 0 Then

                    projecao = New ProjecaoSI With {
                      .empresa = empresa,
                      .obra = obra,
                      .produto = produto,
                      .contrato = contrato,
                      .item = item,
                      .servico = servico,
                      .insumo = insumo,
                      .mes = mes,
                      .EventosAcoesValue = _EventosAcoesValue
                      }

                    ' This is the same delete-then-generate pair as before, now run against the
                    ' updated CompIns values.
                    projecao.ExcluirSIPendente()
                    _resultadoExecucaoSI = projecao.GerarSI(UAU.Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, "R$", False, True, False, False)


                End If

            End If

            ' When G1G2 is not 2, this is the result from the first SI generation.
            Return _resultadoExecucaoSI

        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
