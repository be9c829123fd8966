' Spreads each payment process's discount and addition totals over the process's SI links, saves
' the new per-link values and regenerates the pending SIs (SiPend) of the affected planning items.
' DistribuirDescontoAcrescimoPorListaDeProcessos walks one group of links per process, hands each
' group to DistribuirDescontoAcrescimoPorListaDeVinculosSIProcesso, collects the planning keys and
' then runs a single ProjecaoSI to generate the SIs and their dates. A second path finds processes
' tied to inactive planning inputs and recalculates their percentages through
' AtualizaPorcentItemProcSi. Per-instance dictionaries keyed by "empresa|obra" or
' "empresa|obra|processo" cache automatic-closing, pay-date appropriation and parent/child totals,
' and MontarCacheDadosProcessos preloads two of them; lookups call ContainsKey on them, so they
' must exist before any lookup.
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp

Partial Public Class GerSiAprov


#Region "Eventos de mudança no status da tela"
#End Region


#Region "Métodos de Distribuição de desconto e acrescimo"
    ''' <summary>
    ''' All SIs are generated under the empresa and obra of the first group, whatever the other
    ''' groups hold. Groups run in list order, and the first failing group's result is returned at
    ''' once. Earlier groups have already executed their updates by then, and no SI is generated.
    ''' </summary>
    Private Function DistribuirDescontoAcrescimoPorListaDeProcessos(listaVinculosSIProcessoPorProcesso As List(Of IGrouping(Of (Empresa As Int16, Obra As String, NumProcesso As Int32, ProcPagtoDefinido As Byte), VinculoSIProcesso)), fechaAutomatico As Boolean) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim projSi As New ProjecaoSI
        ' First throws InvalidOperationException on an empty list, so callers must pass at least
        ' one group.
        projSi.empresa = listaVinculosSIProcessoPorProcesso.First.Key.Empresa
        projSi.obra = listaVinculosSIProcessoPorProcesso.First.Key.Obra
        Dim listaSIGerar As List(Of SiPendInfo) = New List(Of SiPendInfo)
        Try
            For Each vincsiprocesso In listaVinculosSIProcessoPorProcesso
                ' The Boolean becomes the enum through its underlying value, 1 when closing is
                ' automatic and 0 otherwise.
                resultado = DistribuirDescontoAcrescimoPorListaDeVinculosSIProcesso(vincsiprocesso.ToList(), CType(If(fechaAutomatico, 1, 0), FechamentoAutomatico))
                If Not resultado.Sucesso Then Return resultado
                ' One SiPendInfo is added per link with no deduplication, so links sharing a
                ' planning key add that key more than once.
                For Each vincSIprocItem In vincsiprocesso.ToList()
                    listaSIGerar.Add(New SiPendInfo With {
                        .Empresa_si = vincSIprocItem.Empresa_itsi,
                        .Obra_si = vincSIprocItem.Obra_itsi,
                        .Prod_si = vincSIprocItem.Prod_itsi,
                        .Contrato_si = vincSIprocItem.Contrato_itsi,
                        .Item_si = vincSIprocItem.Item_itsi,
                        .Comp_si = vincSIprocItem.Comp_itsi,
                        .Ins_si = vincSIprocItem.InsumoPL_itsi,
                        .PlMes_si = vincSIprocItem.PLMes_itsi
                    })
                Next vincSIprocItem
            Next vincsiprocesso
            projSi.listaSIGerar = listaSIGerar
            _EventosAcoesValue.onExecutarAcao("Gerando as SIs dos processos atualizados.")
            ' Generation uses the class's Usuario and MoedaAtiva, and runs once for the keys of
            ' every group collected above.
            resultado = projSi.GerarSI(Usuario, MoedaAtiva, False, False, False, True)
            If Not resultado.Sucesso Then Return resultado
            ' GerarDatasSI runs only when projSi.stringLista holds non-blank text after GerarSI.
            If projSi.stringLista.Trim() <> "" Then projSi.GerarDatasSI()
            ' Success is forced here, because only failures of GerarSI are reported back.
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Takes the links of one process and passes each link's own discount and addition to the two
    ''' distribution helpers, along with running totals shared by all links of the list. A flag that
    ''' is true only for the last link is passed too. Each processed link is then queued, one UPDATE
    ''' is built per queued entry, and the whole batch runs at once. Last come the distribution
    ''' check and, in some cases, the pending-SI check.
    ''' </summary>
    Private Function DistribuirDescontoAcrescimoPorListaDeVinculosSIProcesso(listaVinculosSIProcesso As List(Of VinculoSIProcesso), obraFechaAutomatico As FechamentoAutomatico) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim projSi As New ProjecaoSI
        Dim descontoDistribuitoVinculoAtual As Double
        Dim descontoDistribuitoVinculoAnterior As Double
        Dim acrescimoDistribuitoVinculoAtual As Double
        Dim acrescimoDistribuitoVinculoAnterior As Double
        ' Counts links from 1, so contador equals Count only on the final link. For 3 links the
        ' flags passed are False, False, True.
        Dim contador As Integer

        Dim listaVinculosParaAtualizar As List(Of ItemProcSIInfo) = New List(Of ItemProcSIInfo)
        ' These totals start at zero once per process and are handed to the helpers for every
        ' link, so the links are not handled independently.
        Dim acumuladoDescontoDistribuitoDosVinculos As Double = 0.00
        Dim acumuladoAcrescimoDistribuitoDosVinculos As Double = 0.00
        Dim empresa As Int16 = listaVinculosSIProcesso.First().Empresa_itsi
        Dim obra As String = listaVinculosSIProcesso.First().Obra_itsi
        ' The process number is joined to the ProcessosVinculados text with no separator added,
        ' and the result is used only by VerificarDistribuicaoAcrescDesc.
        Dim processo As String = listaVinculosSIProcesso.First().NumProc_itsi.ToString() & listaVinculosSIProcesso.First().ProcessosVinculados

        Try
            ' Success is set up front, so a run that skips the pending-SI check returns success.
            resultado.Sucesso = True
            'Se 'Proc pagtos definido' e 'Aprop data pagto' for SIM: Em processos sem Proc Pagto Definido, e que  não ocorre fechamento automático
            If listaVinculosSIProcesso.First().ApropDataPgto_procpar And obraFechaAutomatico = FechamentoAutomatico.fecNao Then
                'Deve-se esvaziar as datas de aprop. de proc pagto para as SI's geradas serem aprop. na data corrente
                'As datas de aprop. ja existentes não serão alteradas
                AtualizarApropDataPagtoDeObraSemApropriacaoAutomatica(empresa, obra, listaVinculosSIProcesso.First().NumProc_itsi)
                ' The in-memory links are cleared as well, so that the updates queued below carry
                ' the same zero value just stored in the process parameters. The test above reads
                ' only the first link.
                listaVinculosSIProcesso.ForEach(Sub(x)
                                                    x.ApropDataPgto_procpar = 0
                                                End Sub)
            End If
            For Each vinculo In listaVinculosSIProcesso
                contador = contador + 1
                descontoDistribuitoVinculoAtual = vinculo.ValorDesconto
                acrescimoDistribuitoVinculoAtual = vinculo.ValorAcrescimo

                DistribuirDescontoItemProcesso(vinculo, 0.0, 0.00,
                                             descontoDistribuitoVinculoAtual, 0.00, acumuladoDescontoDistribuitoDosVinculos,
                                             contador = listaVinculosSIProcesso.Count())
                DistribuirAcrescimoItemProcesso(vinculo, 0.0, 0.00,
                                             acrescimoDistribuitoVinculoAtual, 0.00, acumuladoAcrescimoDistribuitoDosVinculos,
                                             contador = listaVinculosSIProcesso.Count())
                '' a situação abaixo ocorre quando são editados manualmente os itens do processo e se coloca o desconto com sinal positivo ao invés de negativo.
                '' Groupware 11877
                If vinculo.ValDesconto_itsi < 0 Then
                    'Se foi distribuído desconto negativo, calcular o quanto já foi distribuido do desconto positivo e salva-lo. Isso foi feito para tratar groupware 14318.
                    AjusteItemProcSIComDescontoNegativo(listaVinculosParaAtualizar, vinculo)
                End If
                '' a situação abaixo ocorre quando são editados manualmente os itens do processo e se coloca o acrescimo com sinal positivo ao invés de negativo.
                '' Groupware 11877
                If vinculo.ValAcrescimo_itsi < 0 Then
                    'Se foi distribuído acréscimo negativo, calcular o quanto já foi distribuido do acréscimo positivo e salva-lo. Isso foi feito para tratar o groupware 14318.
                    AjusteItemProcSIComAcrescimoNegativo(listaVinculosParaAtualizar, vinculo)
                End If

                ' Every link is queued, whether or not one of the negative-value adjustments ran
                ' for it.
                listaVinculosParaAtualizar.Add(vinculo)
            Next vinculo

            ' The commands are only queued here, and all of them run together in ExecutarComandos.
            For Each itemVincSI In listaVinculosParaAtualizar
                projSi.AdicionarComando(MontarUpdateAtualizacaoDescontoEAcrescimosDosVinculos(itemVincSI))
            Next itemVincSI
            ' The updates run before the adjustment test and before
            ' VerificarDistribuicaoAcrescDesc.
            projSi.ExecutarComandos()

            'Se está sendo realizada a distribuição de acrésciomo, verificar se é preciso fazer o ajuste de SI pendente
            Dim vasiValorDeAjuste As Double = _valorDeAjusteSis.Sum(Function(x) x.Valor)
            ' True only when the adjustment values sum above zero, the obra closes automatically
            ' and at least one link has status Aberto. For adjustments of 10 and -4 the sum is 6,
            ' so the status test decides.
            Dim ocorreuFechamentoComDistribuicaoAcresc As Boolean
            If vasiValorDeAjuste > 0 AndAlso obraFechaAutomatico = FechamentoAutomatico.fecSim Then
                ocorreuFechamentoComDistribuicaoAcresc = (listaVinculosSIProcesso.FindIndex(Function(x) x.Status_vo = VinculoSIProcessoStatus.Aberto) <> -1)
            Else
                ocorreuFechamentoComDistribuicaoAcresc = False
            End If

            ' Runs for every process, whether or not the pending-SI check follows.
            VerificarDistribuicaoAcrescDesc(empresa, obra, processo)
            If ocorreuFechamentoComDistribuicaoAcresc Then
                ' Both branches return the result of VerificarValorSiPend, so a failure there
                ' reaches the caller unchanged.
                resultado = VerificarValorSiPend(empresa, obra, listaVinculosSIProcesso.First().NumProc_itsi, "")
                If resultado.Sucesso Then
                    Return resultado
                Else
                    Return resultado
                End If
            End If
            Return resultado
        Catch ex As Exception
            resultado.Sucesso = False
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the process parameter row by empresa, obra and process number, sets
    ''' ApropDataPgto_procpar to 0 and writes the whole row back. Only that flag is changed on the
    ''' loaded row.
    ''' </summary>
    Private Sub AtualizarApropDataPagtoDeObraSemApropriacaoAutomatica(empresa As Short, obra As String, processo As Int32)
        Dim gerpagt As New Comp.GerProcessoPagamento
        Try
            Dim aux = gerpagt.ConsultarDadosProcParamPorChave(empresa, obra, processo).GetInfoData()
            aux.ApropDataPgto_procpar = 0
            gerpagt.AlterarDadosProcParam(aux)
        Catch ex As Exception
            Throw

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Loads the process's ItemProcSI rows and generates SIs one planning key at a time, each with
    ''' a fresh ProjecaoSI. It uses the security-context user and the currency "R$". It stops at the
    ''' first failure. A process with no rows returns success without generating anything.
    ''' </summary>
    Public Function GerarSIsPorProcesso(empresa As Short, obra As String, processo As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim gerItemProcSi As New Comp.GerItemProcSI
        Dim projSi As ProjecaoSI
        Try
            Dim listaItemProcSi As List(Of Repositorio.ItemProcSIInfo) = gerItemProcSi.ConsultarItemProcSiPorProcesso(empresa, obra, processo, False).GetToList(Of Repositorio.ItemProcSIInfo)()
            For Each itemProcSi In listaItemProcSi
                projSi = New ProjecaoSI With {
                    .empresa = itemProcSi.Empresa_itsi,
                    .obra = itemProcSi.Obra_itsi,
                    .produto = itemProcSi.Prod_itsi,
                    .contrato = itemProcSi.Contrato_itsi,
                    .item = itemProcSi.Item_itsi,
                    .servico = itemProcSi.Comp_itsi,
                    .mes = itemProcSi.PLMes_itsi,
                    .insumo = itemProcSi.InsumoPL_itsi
                }
                resultado = projSi.GerarSI(ContextoSeguranca.UsuarioUAU, "R$", False, True, False, False)
                If Not resultado.Sucesso Then Return resultado
            Next itemProcSi
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ' InfoProcessoPaiEFilhos stands once, as the class in GerSiAprov.12.vb.
#If False Then
    ''' <summary>
    ''' Esta estrutura será responsável por fazer a ligação entre os processos aninhados (pai, filhos, filhos de filhos, e etc).
    ''' </summary>
    Private Structure InfoProcessoPaiEFilhos
        Dim Empresa As Short
        Dim Obra As String
        Dim NumProcesso As Integer
        Dim NumProcessos As String
        Dim TotalDesconto As Double
        Dim TotalAcrescimo As Double
    End Structure
#End If

    ''' <summary>
    ''' Returns the total pending SI for one planning key (empresa, obra, contrato, produto, item,
    ''' composição, insumo) from the given month onward. Inputs with G1G2_ins = 1 add quantity only,
    ''' and all others add quantity times price. For example, quantity 3 at price 2 adds 6, or just
    ''' 3 when G1G2_ins is 1.
    ''' </summary>
    Public Function RetornarValorSIPendPraAntecipacao(rsFields As UAUADODB.Fields) As Double
        Dim sipe As SiPend = New SiPend
        Try
            ' Quotes in text values are doubled before formatting, and the month is rewritten as
            ' MM/dd/yyyy after DateTime.Parse with the current culture.
            Dim sSql As String = String.Format("SELECT
		                                SUM(CASE
			                                WHEN ins.G1G2_ins = 1 THEN sp.Qdade_si
			                                ELSE sp.Qdade_si * sp.Preco_si
		                                END) total_si_nos_meses
	                                FROM SiPend AS sp
	                                INNER JOIN insumos ins
		                                ON ins.Empresa_ins = sp.Empresa_si
		                                AND ins.Obra_ins = sp.Obra_si
		                                AND ins.Cod_ins = sp.Ins_si
	                                WHERE sp.Empresa_si = {0}
	                                AND sp.Obra_si = '{1}'
	                                AND sp.Contrato_si = {2}
	                                AND sp.Prod_si = {3}
	                                AND sp.Item_si = '{4}'
	                                AND sp.Comp_si = '{5}'
	                                AND sp.Ins_si = '{6}'
	                                AND sp.PlMes_si >= '{7}'", {rsFields("Empresa_si").Value,
                                                               Replace(Convert.ToString(rsFields("Obra_si").Value), "'", "''"),
                                                               rsFields("Contrato_si").Value,
                                                               rsFields("Prod_si").Value,
                                                               Replace(Convert.ToString(rsFields("Item_si").Value), "'", "''"),
                                                               Replace(Convert.ToString(rsFields("Comp_si").Value), "'", "''"),
                                                               Replace(Convert.ToString(rsFields("Ins_si").Value), "'", "''"),
                                                               DateTime.Parse(CType(rsFields("PlMes_si").Value, String)).ToString("MM/dd/yyyy")})
            sipe.loadDefaultView(sSql)
            Return MetodosGerais.Dbl(sipe.GetColumn("total_si_nos_meses"))

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Passar os parametros    
    ''' </summary>
    ''' <param name="executarPorLista">Indica se irá executar as As gerações de SI por meio de um lista ou parametros</param>
    Public Sub AtualizaPorcentItemProcSiInsumosPlInativos(empresa As Integer, obra As String, executarPorLista As Boolean, _listaSIGerar As List(Of SiPendInfo), servico As String, itemPL As String, contrato As Integer, produto As Integer, insumo As String, moedaAtiva As String)
        Dim chave As String = String.Empty
        Dim chaveSemInsumo As String = String.Empty
        Dim insumoPlNaChave As Boolean
        Try
            ' In list mode, each item with an input adds
            ' "empresa|obra|prod|contrato|item|comp|ins," to chave, and each item without one adds
            ' the same key minus the input to chaveSemInsumo. Otherwise chave stays empty, and the
            ' query filters by the single-value parameters instead.
            If (executarPorLista) Then
                For Each item In _listaSIGerar
                    ' Verificar se a chave do insumo do planejamento irá possuir o insumo.
                    If Not String.IsNullOrEmpty(item.Ins_si) Then
                        ' empresa and obra come from the parameters, not from the item, so every
                        ' key in the list uses the same company and site.
                        chave += $"{empresa}|{obra}|{item.Prod_si}|{item.Contrato_si}|{item.Item_si}|{item.Comp_si}|{item.Ins_si},"
                        ' Items with an input are queried matching on input; items without one
                        ' are queried separately.
                        insumoPlNaChave = True
                    Else
                        chaveSemInsumo += $"{empresa}|{obra}|{item.Prod_si}|{item.Contrato_si}|{item.Item_si}|{item.Comp_si},"
                    End If
                Next
                ' When no item had an input, the input-less keys become the main key and the
                ' second query is skipped.
                If chave = String.Empty Then
                    chave = chaveSemInsumo
                    chaveSemInsumo = String.Empty
                End If
                ' Drops the trailing comma. An empty list leaves chave empty, and Remove then gets
                ' -1 and throws.
                chave = chave.Remove(chave.Length - 1, 1)
            End If
            ' insumoPlNaChave is true only if some item had an input, so the first query matches
            ' on input only in that case.
            Dim rs As UAUADODB.Recordset = ConsultarProcComAcrescimoDescPorInsumoPlInativos(empresa, obra, chave, insumoPlNaChave, servico, itemPL, contrato, produto, insumo)
            While Not rs.EOF
                ' Each distinct process found is recalculated with fixed flags and
                ' FechamentoAutomatico.fecSim. A process returned by both queries is recalculated
                ' twice.
                AtualizaPorcentItemProcSi(rs.Fields("Empresa_itsi").Value, rs.Fields("Obra_itsi").Value, rs.Fields("NumProc_itsi").Value, moedaAtiva, ContextoSeguranca.UsuarioUAU, False, False, True, 0, FechamentoAutomatico.fecSim, True, False)
                rs.MoveNext()
            End While
            If chaveSemInsumo <> String.Empty Then
                ' Second pass for the input-less keys, matched without the input column.
                rs = ConsultarProcComAcrescimoDescPorInsumoPlInativos(empresa, obra, chaveSemInsumo.Remove(chaveSemInsumo.Length - 1, 1), False, servico, itemPL, contrato, produto, insumo)
                While Not rs.EOF
                    AtualizaPorcentItemProcSi(rs.Fields("Empresa_itsi").Value, rs.Fields("Obra_itsi").Value, rs.Fields("NumProc_itsi").Value, moedaAtiva, ContextoSeguranca.UsuarioUAU, False, False, True, 0, FechamentoAutomatico.fecSim, True, False)
                    rs.MoveNext()
                End While
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds the query for the distinct processes (empresa, obra, number) whose items point to an
    ''' inactive planning input (AtInat_pi = 1). Such a process also needs an addition (Tipo_acd 0)
    ''' while the item addition is zero, or a normal discount (Tipo_acd 1, Modo_acd 0) while the
    ''' item discount is zero. The outer filter keeps an item only if the process total times
    ''' Porc_itsi reaches 0.01. A discount of 50 with Porc 0.0001 gives 0.005 and is dropped, while
    ''' Porc 0.01 gives 0.5 and is kept.
    ''' </summary>
    Private Function ConsultarProcComAcrescimoDescPorInsumoPlInativos(ByVal empresa As Integer, obra As String, chaveInsumosPL As String, insumoPlNaChave As Boolean, servico As String, item As String, contrato As Integer, produto As Integer, insumo As String) As UAUADODB.Recordset
        Dim rs As UAUADODB.Recordset = New UAUADODB.RecordsetClass
        Dim sql As SqlClientEntity = New SqlClientEntity
        Dim sSql As StringBuilder = New StringBuilder()
        Try
            sSql.Append("  SELECT DISTINCT Empresa_itsi, Obra_itsi, NumProc_itsi
                            FROM (SELECT ItemProcSI.*, acresc.Valor_acd valor_acresc, desconto.Valor_acd valor_desc
                                    FROM ItemProcSI 
                              INNER JOIN AcrescDesc_Proc
                                      ON Empresa_acd = Empresa_itsi
                                     AND Obra_acd = Obra_itsi
                                     AND NumProc_acd = NumProc_itsi
                              OUTER APPLY(SELECT SUM(acres.Valor_acd)  Valor_acd
		                                    FROM AcrescDesc_Proc acres 
		                                   WHERE acres.Empresa_acd = AcrescDesc_Proc.Empresa_acd
		                                     AND acres.Obra_acd = AcrescDesc_Proc.Obra_acd
		                                     AND acres.NumProc_acd = AcrescDesc_Proc.NumProc_acd
		                                      AND acres.Tipo_acd = 0) acresc 
	                          OUTER APPLY(SELECT SUM(acres.Valor_acd)  Valor_acd
		                                    FROM AcrescDesc_Proc acres 
		                                   WHERE acres.Empresa_acd = AcrescDesc_Proc.Empresa_acd
		                                     AND acres.Obra_acd = AcrescDesc_Proc.Obra_acd
		                                     AND acres.NumProc_acd = AcrescDesc_Proc.NumProc_acd
		                                     AND acres.Tipo_acd = 1 and acres.Modo_acd = 0) desconto
                                    INNER JOIN PlanInsumo
                                    ON Empresa_pi = Empresa_itsi
                                    AND Obra_pi = Obra_itsi
                                    AND Prod_pi = Prod_itsi
                                    AND Contrato_pi = Contrato_itsi
                                    AND Serv_pi = Comp_itsi
                                    AND Item_pi = Item_itsi 
                                    AND CodIns_pi = InsumoPL_itsi ")
            ' With a key list, the rows are matched against fn_ListaChaveInsumoPlanejamento split
            ' on commas, and the single-value parameters are ignored.
            If Not String.IsNullOrEmpty(chaveInsumosPL) Then
                sSql.AppendLine(" ")
                sSql.Append($"INNER JOIN DBO.fn_ListaChaveInsumoPlanejamento('{Replace(chaveInsumosPL, "'", "''")}', ',') pl ")
                sSql.Append("ON pl.Empresa = Empresa_itsi ")
                sSql.Append(" AND pl.Obra = Obra_itsi ")
                sSql.Append(" AND pl.Produto = Prod_itsi ")
                sSql.Append(" AND pl.Contrato = Contrato_itsi ")
                sSql.Append(" AND pl.Item = Item_itsi ")
                sSql.Append(" AND pl.Servico = Comp_itsi ")
                ' verifica se o insumo seŕa considerado na pesquisa.
                If insumoPlNaChave Then
                    ' The input column joins only when the keys were built with inputs, since
                    ' input-less keys have no Insumo to compare.
                    sSql.Append(" AND pl.Insumo = InsumoPL_itsi ")
                End If
                sSql.AppendLine(" WHERE AtInat_pi = 1
                                   AND ((Tipo_acd = 0 /*acrescimo*/AND ValAcrescimo_itsi = 0)
		                            OR (Tipo_acd = 1 and Modo_acd = 0 /*desc normal*/ AND ValDesconto_itsi = 0)) ")
            Else
                ' Without a key list, empresa and obra always filter, while a zero produto or
                ' contrato and an empty item, servico or insumo add no condition.
                sSql.AppendLine($"WHERE Empresa_itsi = {empresa}
                                   AND Obra_itsi = '{Replace(obra, "'", "''")}'")
                If produto <> 0 Then
                    sSql.AppendLine($" AND Prod_itsi = {produto} ")
                End If
                If contrato <> 0 Then
                    sSql.AppendLine($" AND Contrato_itsi = {contrato} ")
                End If
                If Not String.IsNullOrEmpty(item) Then
                    sSql.AppendLine($" AND Item_itsi = '{Replace(item, "'", "''")}' ")
                End If

                If Not String.IsNullOrEmpty(servico) Then
                    sSql.AppendLine($" AND Comp_itsi = '{Replace(servico, "'", "''")}' ")
                End If
                If Not String.IsNullOrEmpty(insumo) Then
                    sSql.AppendLine($" AND InsumoPL_itsi = '{Replace(insumo, "'", "''")}' ")
                End If
                sSql.AppendLine(" AND AtInat_pi = 1
                                 AND ((Tipo_acd = 0 /*acrescimo*/AND ValAcrescimo_itsi = 0)
		                          OR (Tipo_acd = 1 and Modo_acd = 0 /*desc normal*/ AND ValDesconto_itsi = 0)) ")
            End If
            ' Closes the derived table named si and applies the 0.01 minimum on both the discount
            ' and the addition totals.
            sSql.Append(") si
                    WHERE ((si.ValDesconto_itsi = 0 and si.valor_desc * si.Porc_itsi >= 0.01) OR
                           (si.ValAcrescimo_itsi = 0 AND si.valor_acresc * si.Porc_itsi >= 0.01))")

            rs = sql.LoadSqlRecordset(sSql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
        Return rs
    End Function

    ''' <summary>
    ''' Cache of the automatic-closing flag, keyed "empresa|obra" and filled by
    ''' VerificarFechamentoAutomatico.
    ''' </summary>
    Public Property DicEmpObrFechamentoAuto As Dictionary(Of String, Boolean)
        Get
            Return _DicEmpObrFechamentoAuto
        End Get
        Set(value As Dictionary(Of String, Boolean))
            _DicEmpObrFechamentoAuto = value
        End Set
    End Property


    ''' <summary>
    ''' Cache of the pay-date appropriation flag, keyed "empresa|obra|processo" and filled one key
    ''' at a time or by bulk preload.
    ''' </summary>
    Public Property DicApropDataPgProcesso As Dictionary(Of String, Boolean)
        Get
            Return _DicApropDataPgProcesso
        End Get
        Set(value As Dictionary(Of String, Boolean))
            _DicApropDataPgProcesso = value
        End Set
    End Property

    ''' <summary>
    ''' Parent/child totals keyed "Empresa|Obra|Numero", filled by
    ''' PreencherDicProcPaiEFilhosPorChave.
    ''' </summary>
    Private Property DicProcPaiEFilhos As Dictionary(Of String, InfoProcessoPaiEFilhos)
        Get
            Return _DicProcPaiEFilhos
        End Get
        Set(value As Dictionary(Of String, InfoProcessoPaiEFilhos))
            _DicProcPaiEFilhos = value
        End Set
    End Property

    ''' <summary>
    ''' Variável Dicionário usada para armazenar os itens de processo já carregados nas regras de negócio de cada processo.
    ''' </summary>
    ''' <value>Uma chave composta por Empresa, obra e número do processo.</value>
    Private Property DicItemProcSI As Dictionary(Of String, ItemProcSI)
        Get
            Return _DicItemProcSI
        End Get
        Set(value As Dictionary(Of String, ItemProcSI))
            _DicItemProcSI = value
        End Set
    End Property

    ''' <summary>
    ''' Looks in the cache first. On a miss it asks GerObras once and stores the answer, so later
    ''' calls for the same empresa and obra skip the database.
    ''' </summary>
    Private Function VerificarFechamentoAutomatico(codEmpresa As Short, codObra As String) As Boolean
        Try
            Dim chaveEmpObr As String = $"{codEmpresa}|{codObra}"
            Dim fechaAuto As Boolean
            If DicEmpObrFechamentoAuto.ContainsKey(chaveEmpObr) Then
                fechaAuto = DicEmpObrFechamentoAuto.Item(chaveEmpObr)
            Else
                fechaAuto = (New Comp.GerObras).VerificarFechamentoAutomatico(codEmpresa, codObra)
                DicEmpObrFechamentoAuto.Add(chaveEmpObr, fechaAuto)
            End If
            Return fechaAuto
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same cache-then-load pattern as the closing flag, but it reads and writes the backing field
    ''' directly rather than through the property.
    ''' </summary>
    Public Function VerificarApropDataPagto(codEmpresa As Short, codObra As String, numProcesso As Int32) As Boolean
        Try
            Dim chave As String = $"{codEmpresa}|{codObra}|{numProcesso}"
            Dim datapagtoIsApropriado As Boolean
            If _DicApropDataPgProcesso.ContainsKey(chave) Then
                datapagtoIsApropriado = _DicApropDataPgProcesso.Item(chave)
            Else
                datapagtoIsApropriado = (New Comp.GerProcessoPagamento).VerificarApropDataPagto(codEmpresa, codObra, numProcesso)
                _DicApropDataPgProcesso.Add(chave, datapagtoIsApropriado)
            End If
            Return datapagtoIsApropriado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the parameter rows for a whole key string in one query. Keys already cached are kept,
    ''' so the first value stored for a key wins.
    ''' </summary>
    Public Sub PreencherDicApropDataPgProcessoPorChave(strchaveProcesso As String)
        Dim gerproc As New Comp.GerProcessoPagamento
        Dim datapagtoIsApropriado As Repositorio.DadosProcParam
        Dim chave As String
        Try
            datapagtoIsApropriado = gerproc.ConsultarDadosProcParamPorChaveProcessos(strchaveProcesso)
            While Not datapagtoIsApropriado.DefaultView.EOF
                chave = $"{datapagtoIsApropriado.Empresa_ProcPar}|{datapagtoIsApropriado.Obra_ProcPar}|{datapagtoIsApropriado.NumProc_ProcPar}"
                If Not _DicApropDataPgProcesso.ContainsKey(chave) Then
                    _DicApropDataPgProcesso.Add(chave, datapagtoIsApropriado.ApropDataPgto_procpar)
                End If
                datapagtoIsApropriado.MoveNext()
            End While
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub PreencherDicProcPaiEFilhosPorChave(strchaveProcesso As String)
        Dim gerproc As New Comp.GerProcessoPagamento
        Dim dadosProcessoPaiFilho As Repositorio.AcrescDesc_Proc
        Dim chave As String
        Try
            ' The second argument is 0, and each row supplies the Empresa, Obra, Numero, Processos
            ' and the two total columns.
            Dim tmp = ConsultarInfoProcComAcrescimoEDescontoPorChave(strchaveProcesso, 0)
            While Not tmp.DefaultView.EOF
                chave = $"{tmp.GetColumn("Empresa")}|{tmp.GetColumn("Obra")}|{tmp.GetColumn("Numero")}"
                ' Existing entries are never overwritten, so repeated preloads only add processes
                ' not seen before.
                If Not _DicProcPaiEFilhos.ContainsKey(chave) Then
                    _DicProcPaiEFilhos.Add(chave,
                                           New InfoProcessoPaiEFilhos With {
                                            .Empresa = CType(tmp.GetColumn("Empresa"), Short),
                                            .Obra = CType(tmp.GetColumn("Obra"), String),
                                            .NumProcesso = CType(tmp.GetColumn("Numero"), Integer),
                                            .NumProcessos = CType(tmp.GetColumn("Processos"), String),
                                            .TotalAcrescimo = CType(tmp.GetColumn("ValorAcrescimo"), Double),
                                            .TotalDesconto = CType(tmp.GetColumn("ValorDesconto"), Double)
                                            })
                End If
                tmp.MoveNext()
            End While
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' A blank or whitespace key skips both preloads, and both caches stay as they were.
    ''' </summary>
    Public Sub MontarCacheDadosProcessos(chaveProcessos As String)
        Try
            If Not String.IsNullOrWhiteSpace(chaveProcessos) Then
                PreencherDicApropDataPgProcessoPorChave(chaveProcessos)
                PreencherDicProcPaiEFilhosPorChave(chaveProcessos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


End Class
