' Builds, for a company, a construction work and a month, the list of planned services with their
' planned and tracked quantities, turns it into closing records, and writes the blocking messages
' that stop the month from closing. A PlanServ cursor filled by the query is walked to EOF into
' ServicosFechadosAprov items. A shared dictionary of composition descriptions is filled from the
' services held in ListaServicosSemAcompanhamento and read by both checks when each service line
' is written. Both checks group services by MesVo_sf into one block per month, log each block as a
' critical blocking entry, and return False when any service blocks. The dictionary has to be
' filled before the checks run, or their lines show empty descriptions.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports System.Text
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports Talledex.UAU.Obras.Factory
Imports UAU.CalculoParcelas.Services.Interfaces
Imports System.Collections.Generic

Partial Public Class GerFechamentoMes

#Region "Atributos"

#End Region


#Region "Métodos"

    '''--------------------------------------------------------------------------------------------
    ''' <summary>
    '''     Retornar serviços sem acompanhamento
    ''' </summary>
    ''' <param name="codigoEmpresa">Código da empresa</param>
    ''' <param name="codigoObra">Código da obra</param>
    ''' <returns>PlanServ</returns>
    ''' <remarks>
    ''' Todos os Serviços sem acompanhamento
    ''' </remarks>
    '''--------------------------------------------------------------------------------------------
    Public Function ConsultarServicosSemAcompanhamentoNaObra(ByVal codigoEmpresa As Integer _
                                                           , ByVal codigoObra As String _
                                                           , ByVal mesFechar As DateTime) As PlanServ
        ' Any failure, from building the text to running the query, is rethrown unchanged by the
        ' bare Throw, so the caller sees the original exception and stack.
        Try
            Dim repServicosSemAcompanhamento As New PlanServ
            ' Values are spliced into the T-SQL text by String.Format rather than passed as
            ' parameters. The company goes in as a number, the obra with each single quote doubled
            ' so it stays inside its literal, and the month as MM/dd/yyyy text.
            Dim strSQL As New StringBuilder

            ' The first SELECT gives one row per planned service with quantity above zero in the
            ' month, with an empty Sequencia and Tipo_ept 0. Its tracked quantity is summed from
            ' AcServico and is NULL when the LEFT JOIN finds nothing, and its SiAprov and
            ' temEstrutura counts are reduced to 0 or 1, so 3 rows give 1. The second SELECT gives
            ' each structure item above zero. For Tipo_ept 0, that item's quantity sums the
            ' AcServicoEstrut rows whose sequence starts with its own plus a dot, so 2 gathers 2.1
            ' and 2.1.4 but not 20.1.
            strSQL.Append(String.Format("DECLARE @EmpresaPar SMALLINT;
                                SET @EmpresaPar = {0};
                                DECLARE @ObraPar VARCHAR(5);
                                SET @ObraPar = '{1}';
                                DECLARE @MesPar DATETIME;
                                SET @MesPar = '{2}';
                            SELECT Contrato_pls,
                                   Prod_pls,
                                   Item_pls,
                                   Serv_pls,
                                   ''             AS Sequencia,
                                   Serv_pls       AS Codigo,
                                   Descr_plt      AS Descr,
                                   Unid_plt       AS Unidade,
                                   0              AS Tipo_ept,
                                   SUM(qtde_acs)  AS QtdeAcomp,
                                   Qdade_pls      AS QtdePl,
                                   CASE WHEN Aprovados.SiAprov = 0 THEN Aprovados.SiAprov ELSE 1 END AS SiAprov,
                                   CASE WHEN qtdeEstrutura = 0 THEN qtdeEstrutura ELSE 1 END AS temEstrutura
                            FROM   PlanServ
                                   LEFT JOIN AcServico
                                        ON  PlanServ.contrato_pls = AcServico.contrato_acs
                                        AND PlanServ.Item_pls = AcServico.Item_acs
                                        AND PlanServ.mes_pls = AcServico.mes_acs
                                        AND PlanServ.serv_pls = AcServico.Serv_acs
                                        AND PlanServ.prod_pls = AcServico.Prod_acs
                                        AND PlanServ.Obra_pls = AcServico.Obra_acs
                                        AND PlanServ.Empresa_pls = AcServico.Empresa_acs
                                   INNER JOIN PlanTotal
                                        ON  PlanTotal.Empresa_plt = PlanServ.Empresa_pls
                                        AND PlanTotal.Obra_plt = PlanServ.Obra_pls
                                        AND PlanTotal.Contrato_plt = PlanServ.Contrato_pls
                                        AND PlanTotal.Prod_plt = PlanServ.Prod_pls
                                        AND PlanTotal.Item_plt = PlanServ.Item_pls
                                        AND PlanTotal.Serv_plt = PlanServ.Serv_pls
                                   OUTER APPLY (SELECT COUNT(1) SiAprov FROM ItemProcSI 
                                             WHERE Empresa_itsi = Empresa_pls AND Obra_itsi = Obra_pls AND Prod_itsi = Prod_pls 
                                             AND Contrato_itsi = Contrato_pls AND Comp_itsi = Serv_pls AND PLMes_itsi = Mes_pls) AS Aprovados
                                   OUTER APPLY(SELECT COUNT(1) qtdeEstrutura 
                                                 FROM EstruturaPlanTotal
                                                WHERE Empresa_ept = Empresa_pls
                                                  AND Obra_ept = Obra_pls
                                                  AND Prod_ept = Prod_pls
                                                  AND Contrato_ept = Contrato_pls
                                                  AND Item_ept = Item_pls
                                                  AND Serv_ept = Serv_pls) AS Estrutura
                            WHERE  PlanServ.Empresa_pls = @EmpresaPar
                                   AND PlanServ.Obra_pls = @ObraPar
                                   AND PlanServ.Qdade_pls > 0
                                   AND PlanServ.Mes_pls = @MesPar
                            GROUP BY
                                   Prod_pls,
                                   Contrato_pls,
                                   Serv_pls,
                                   Item_pls,
                                   Descr_plt,
                                   Unid_plt,
                                   Qdade_pls,
                                   Aprovados.SiAprov,
                                   qtdeEstrutura
                            UNION
                            SELECT Contrato_pls,
                                   Prod_pls,
                                   Item_pls,
                                   Serv_pls,
                                   Sequencia_ep  AS Sequencia,
                                   CodItem_ept,
                                   Desc_cger,
                                   ''            AS Unidade,
                                   Tipo_ept,
                                   (
                                       CASE 
                                            WHEN Tipo_ept = 0 THEN (
                                                     SELECT SUM(Qtde_acest) AS Total
                                                     FROM   AcServicoEstrut
                                                     WHERE  AcServicoEstrut.Empresa_acest = EstruturaPlan.Empresa_ep
                                                            AND AcServicoEstrut.Obra_acest = EstruturaPlan.Obra_ep
                                                            AND AcServicoEstrut.Item_acest = EstruturaPlan.Item_ep
                                                            AND AcServicoEstrut.Serv_acest = EstruturaPlan.Serv_ep
                                                            AND AcServicoEstrut.Prod_acest = EstruturaPlan.Prod_ep
                                                            AND AcServicoEstrut.Contrato_acest = EstruturaPlan.Contrato_ep
                                                            AND AcServicoEstrut.Mes_acest = EstruturaPlan.Mes_ep
                                                            AND AcServicoEstrut.Sequencia_acest LIKE EstruturaPlan.Sequencia_ep + '.%'
                                                 )
                                            ELSE SUM(Qtde_acest)
                                       END
                                   )             AS QtdeAcomp,
                                   Qtde_ep       AS QtdePl,
                                   CASE WHEN Aprovados.SiAprov = 0 THEN Aprovados.SiAprov ELSE 1 END AS SiAprov,
                                   0 AS temEstrutura
                            FROM   PlanServ
                                   INNER JOIN EstruturaPlan
                                        ON  PlanServ.contrato_pls = EstruturaPlan.contrato_ep
                                        AND PlanServ.Item_pls = EstruturaPlan.Item_ep
                                        AND PlanServ.mes_pls = EstruturaPlan.mes_ep
                                        AND PlanServ.serv_pls = EstruturaPlan.Serv_ep
                                        AND PlanServ.prod_pls = EstruturaPlan.Prod_ep
                                        AND PlanServ.Obra_pls = EstruturaPlan.Obra_ep
                                        AND PlanServ.Empresa_pls = EstruturaPlan.Empresa_ep
                                   INNER JOIN EstruturaPlanTotal
                                        ON  EstruturaPlanTotal.Empresa_ept = EstruturaPlan.Empresa_ep
                                        AND EstruturaPlanTotal.Obra_ept = EstruturaPlan.Obra_ep
                                        AND EstruturaPlanTotal.Item_ept = EstruturaPlan.Item_ep
                                        AND EstruturaPlanTotal.Serv_ept = EstruturaPlan.Serv_ep
                                        AND EstruturaPlanTotal.Prod_ept = EstruturaPlan.Prod_ep
                                        AND EstruturaPlanTotal.Contrato_ept = EstruturaPlan.Contrato_ep
                                        AND EstruturaPlanTotal.Sequencia_ept = EstruturaPlan.Sequencia_ep
                                   LEFT JOIN AcServicoEstrut
                                        ON  EstruturaPlan.Empresa_ep = AcServicoEstrut.Empresa_acest
                                        AND EstruturaPlan.Obra_ep = AcServicoEstrut.Obra_acest
                                        AND EstruturaPlan.Item_ep = AcServicoEstrut.Item_acest
                                        AND EstruturaPlan.Serv_ep = AcServicoEstrut.Serv_acest
                                        AND EstruturaPlan.Prod_ep = AcServicoEstrut.Prod_acest
                                        AND EstruturaPlan.Contrato_ep = AcServicoEstrut.Contrato_acest
                                        AND EstruturaPlan.Sequencia_ep = AcServicoEstrut.Sequencia_acest
                                        AND EstruturaPlan.Mes_ep = AcServicoEstrut.Mes_acest
                                   INNER JOIN ItensDeEstrutura
                                        ON  EstruturaPlanTotal.CodItem_ept = ItensDeEstrutura.Codigo_cger
                                   OUTER APPLY (SELECT COUNT(1) SiAprov FROM ItemProcSI 
                                             WHERE Empresa_itsi = Empresa_pls AND Obra_itsi = Obra_pls AND Prod_itsi = Prod_pls 
                                             AND Contrato_itsi = Contrato_pls AND Comp_itsi = Serv_pls AND PLMes_itsi = Mes_pls) AS Aprovados
                            WHERE  PlanServ.Empresa_pls = @EmpresaPar
                                   AND PlanServ.Obra_pls = @ObraPar
                                   AND PlanServ.Mes_pls = @MesPar
                                   AND PlanServ.Qdade_pls > 0
                                   AND EstruturaPlan.Qtde_ep > 0
                            GROUP BY
                                   Contrato_pls,
                                   Prod_pls,
                                   Item_pls,
                                   Serv_pls,
                                   CodItem_ept,
                                   Desc_cger,
                                   Sequencia_ep,
                                   Qtde_ep,
                                   Tipo_ept,
                                   Empresa_ep,
                                   Obra_ep,
                                   Item_ep,
                                   Mes_ep,
                                   Serv_ep,
                                   Prod_ep,
                                   Contrato_ep,
                                   Sequencia_ep,
                                   Aprovados.SiAprov
                            ORDER BY
                                   Prod_pls,
                                   Contrato_pls,
                                   Serv_pls,
                                   Item_pls,
                                   Sequencia", codigoEmpresa, Replace(codigoObra, "'", "''"), mesFechar.ToString("MM/dd/yyyy")))

            ' Rows arrive ordered by Prod, Contrato, Serv, Item and Sequencia, so a service's own
            ' row, whose Sequencia is empty, comes before its structure rows.
            repServicosSemAcompanhamento.loadDefaultView(strSQL.ToString())

            ' The repository is returned holding its result rows; a PlanServ like this is what
            ' MontarListaServicosSemAcompanhamento reads row by row.
            Return repServicosSemAcompanhamento
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns each row of the PlanServ cursor, from its current row until EOF, into one
    ''' ServicosFechadosAprov. It leaves the cursor at EOF, so a second call on the same object
    ''' returns an empty list. Company and obra come from the arguments, not from the rows, and
    ''' every item gets mesFechar as MesVo_sf and mesSubsequente as MesPl_sf. ComVisible(False)
    ''' keeps the method hidden from COM clients.
    ''' </summary>
    <ComVisible(False)>
    Public Function MontarListaServicosSemAcompanhamento(ByVal codigoEmpresa As Integer _
                                                       , ByVal codigoObra As String _
                                                       , ByVal mesFechar As DateTime _
                                                       , ByVal mesSubsequente As DateTime _
                                                       , ByVal repServico As PlanServ) As List(Of ServicosFechadosAprov)

        Try
            Dim strcListServico As New List(Of ServicosFechadosAprov)
            Dim serv As New ServicosFechadosAprov

            Do While Not repServico.DefaultView.EOF

                ' A fresh object per row is needed: reusing one instance would add the same
                ' reference each time, and every list entry would end up holding the last row's
                ' values.
                serv = New ServicosFechadosAprov

                serv.Empresa_sf = codigoEmpresa
                serv.Obra_sf = codigoObra
                ' Product, contract, item and composition come from the cursor's current row, so
                ' they must be read before MoveNext advances it.
                serv.Prod_sf = repServico.Prod_pls
                serv.Contrato_sf = repServico.Contrato_pls
                serv.Item_sf = repServico.Item_pls
                serv.Comp_sf = repServico.Serv_pls
                serv.MesPl_sf = mesSubsequente
                serv.MesVo_sf = mesFechar
                ' The quantity is the absolute gap between planned and tracked amounts. Planned 10
                ' with tracked 7 gives 3, and tracked 12 also gives 2, so a shortfall and an
                ' overrun both come out positive. QtdeAcomp, NULL in the query when no tracking
                ' row matched, goes through MetodosGerais.Dbl before CDec, while QtdePl is cast
                ' directly.
                serv.Qtde_sf = Math.Abs(CType(repServico.GetColumn("QtdePl"), Decimal) - CDec(MetodosGerais.Dbl(repServico.GetColumn("QtdeAcomp"))))
                ' The column names match the query's aliases. SiAprov and TemEstrutura come in as
                ' the query's 0 or 1, giving 0/1 and False/True; Sequencia is empty for a
                ' service's own row.
                serv.Tipo_sf = CByte(repServico.GetColumn("Tipo_ept"))
                serv.Sequencia_sf = CStr(repServico.GetColumn("Sequencia"))
                serv.Aprovado = CInt(repServico.GetColumn("SiAprov"))
                serv.TemEstrutura = CBool(repServico.GetColumn("TemEstrutura"))

                strcListServico.Add(serv)
                ' MoveNext is what ends the loop; without it the same row would be added again and
                ' again and EOF would never be reached.
                repServico.MoveNext()

            Loop

            ' Items keep the cursor's row order, and the caller receives the whole list only after
            ' the cursor reaches EOF.
            Return strcListServico

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds _DicDescComposicoes as a map from composition code to description, using one query
    ''' over the distinct Comp_sf values in ListaServicosSemAcompanhamento. Both message builders
    ''' look descriptions up here and print an empty one when a code is missing. Clearing first
    ''' keeps codes from an earlier run out of the map.
    ''' </summary>
    Private Sub MontarDicionarioDescComposicoes()

        Try

            Dim repServicos As New Composicoes
            Dim gerComposicoes As New GerComposicoes

            If _DicDescComposicoes.Count > 0 Then
                _DicDescComposicoes.Clear()
            End If

            ' Distinct drops repeated codes before they are joined with ',' between them, so the
            ' codes A, B, A become the text A','B handed to ConsultarComposicoesPorChaves.
            repServicos = gerComposicoes.ConsultarComposicoesPorChaves(String.Join("','", ListaServicosSemAcompanhamento.Select(Function(x) x.Comp_sf).Distinct))

            Do While Not repServicos.DefaultView.EOF

                ' When the query returns a code more than once, only its first description is
                ' kept; calling Add alone would throw on the repeat.
                If Not _DicDescComposicoes.ContainsKey(repServicos.Cod_comp) Then
                    _DicDescComposicoes.Add(repServicos.Cod_comp, repServicos.Descr_comp)
                End If

                repServicos.MoveNext()

            Loop

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Reports services without tracking as one block per MesVo_sf month. Each block, under the
    ''' template header, goes to _EventosAcoesValue.onExecutarAcao and is logged as a critical
    ''' blocking entry for that month. Every service in the list counts, since nothing is filtered
    ''' here, so the result is True only for an empty list and False otherwise.
    ''' </summary>
    <ComVisible(False)>
    Public Function MontarMensagemServicoSemAcomp(ByVal listServico As List(Of ServicoFechadoInfo), ByVal dadosObra As DadosObraFecharMes) As Boolean

        Try

            Dim strMensagem As String = String.Empty
            Dim strModelo As String = String.Empty
            Dim siAprovado As Boolean = True
            Dim gerComposicoes As New GerComposicoes
            Dim mesAtual As DateTime = Nothing
            Dim contador As Integer = 0

            'Serviço sem acompanhamento
            If listServico.Count = 0 Then  'Não há serviços.
                ' Returning before the template is built matters: the template reads Item(0),
                ' which would throw on an empty list.
                Return siAprovado
            End If

            ' Every block shows the first item's company and obra, whatever later items hold,
            ' followed by DescEmpresa and DescObra as the class holds them.
            strModelo = "Não será possível realizar o fechamento do mês, pois existem serviços sem acompanhamentos na obra." & vbNewLine & _
                        "Empresa : " & listServico.Item(0).Empresa_sf & " - " & DescEmpresa & vbNewLine & _
                        "Obra    : " & listServico.Item(0).Obra_sf & " - " & DescObra & vbNewLine

            ' For months M1, M1, M2 in MesVo_sf order, the third service first flushes the M1
            ' block with two services and then, being the last item, closes the M2 block with one.
            ' A lone service meets the last-item case at once and is logged on its first pass.
            For Each serv In listServico.OrderBy(Function(x) x.MesVo_sf).ToList
                siAprovado = False
                contador = contador + 1

                ' When the month changes and a month was already seen, the text gathered so far
                ' is raised and logged under the previous month before this service is added.
                If mesAtual <> serv.MesVo_sf And mesAtual <> Nothing Then
                    _EventosAcoesValue.onExecutarAcao(strModelo & strMensagem & "Realize os acompanhamentos dos serviços e tente realizar o fechamento do mês novamente.")
                    AddLogFechamentoAutomatico(dadosObra, mesAtual, TipoSeveridade.Critico, strModelo & strMensagem & "Realize os acompanhamentos dos serviços e tente realizar o fechamento do mês novamente.", TipoLog.Bloqueio, False)
                    strMensagem = ""
                End If

                ' A code absent from _DicDescComposicoes leaves the description empty instead of
                ' throwing; each service adds four lines and a blank line to the current block.
                strMensagem = strMensagem & "Serviço : " & serv.Comp_sf & " - " & If(_DicDescComposicoes.ContainsKey(serv.Comp_sf), _DicDescComposicoes(serv.Comp_sf), String.Empty) & vbNewLine & _
                                            "Item PL : " & serv.Item_sf & vbNewLine & _
                                            "Produto : " & serv.Prod_sf & vbNewLine & _
                                            "Contrato: " & serv.Contrato_sf & vbNewLine & vbNewLine

                ' Services are walked in MesVo_sf order. The last service closes the last
                ' block, which is logged under its own month.
                If contador = listServico.Count Then

                    _EventosAcoesValue.onExecutarAcao(strModelo & strMensagem & "Realize os acompanhamentos dos serviços e tente realizar o fechamento do mês novamente.")
                    AddLogFechamentoAutomatico(dadosObra, serv.MesVo_sf, TipoSeveridade.Critico, strModelo & strMensagem & "Realize os acompanhamentos dos serviços e tente realizar o fechamento do mês novamente.", TipoLog.Bloqueio, False)
                    strMensagem = ""
                End If

                ' mesAtual is updated only after the flush checks, so the month-change test always
                ' compares against the previous service's month.
                mesAtual = serv.MesVo_sf


            Next

            Return siAprovado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Blocks the closing for services linked to a production typology. It asks
    ''' GerTipologiaProducao once for all distinct service keys, keeps the returned links in a set,
    ''' and writes a blocking log per month for the matching services only. Unlike the tracking
    ''' check it raises no event through _EventosAcoesValue. True means no service matched, which
    ''' includes an empty list.
    ''' </summary>
    <ComVisible(False)>
    Public Function ValidarServicosComTipologiaDeProducao(ByVal listServico As List(Of ServicoFechadoInfo), ByVal dadosObra As DadosObraFecharMes) As Boolean

        Try

            Dim repServicosTipos As New ServicosTipologiaProducao
            Dim gerTipologiaProducao As New GerTipologiaProducao
            Dim strMensagem As String = String.Empty
            Dim strModelo As String = String.Empty
            Dim gerComposicoes As New GerComposicoes
            Dim siAprovado As Boolean = True
            Dim mesAtual As DateTime = Nothing
            Dim chaveAtual As String = String.Empty
            Dim dicTipologias As New HashSet(Of String)

            If listServico.Count = 0 Then  'Não há serviços.
                Return siAprovado
            End If

            strModelo = "Não será possível realizar o fechamento do mês, pois existem serviços com tipologia de produção na obra." & vbNewLine & _
                        "Empresa : " & listServico.Item(0).Empresa_sf & " - " & DescEmpresa & vbNewLine & _
                        "Obra    : " & listServico.Item(0).Obra_sf & " - " & DescObra & vbNewLine

            If listServico.Count > 0 Then

                ' Each service becomes Empresa|Obra|Prod|Contrato|Item|Comp followed by ||, and
                ' the distinct entries are joined by commas, e.g.
                ' 1|OB1|2|10|01.01|C5||,1|OB1|2|10|01.02|C5||, as the key text for
                ' ConsultarServicosVinculadosPorChave.
                chaveAtual = String.Join(",", listServico.Select(Function(x) String.Format("{0}|{1}|{2}|{3}|{4}|{5}||", x.Empresa_sf, x.Obra_sf, x.Prod_sf, x.Contrato_sf, x.Item_sf, x.Comp_sf)).Distinct)

                repServicosTipos = gerTipologiaProducao.ConsultarServicosVinculadosPorChave(chaveAtual)

                Do While Not repServicosTipos.DefaultView.EOF

                    ' The set holds the six-field key without the trailing ||, the same shape
                    ' built for each service below. HashSet.Add only returns False on a repeat, so
                    ' duplicate links do no harm. Matching is an exact, case-sensitive string
                    ' comparison, so both sides must render every field identically.
                    dicTipologias.Add(String.Format("{0}|{1}|{2}|{3}|{4}|{5}", repServicosTipos.Empresa_stp, _
                                                                               repServicosTipos.Obra_stp, _
                                                                               repServicosTipos.Prod_stp, _
                                                                               repServicosTipos.Contrato_stp, _
                                                                               repServicosTipos.Item_stp, _
                                                                               repServicosTipos.Serv_stp))

                    repServicosTipos.MoveNext()
                Loop

                For Each serv In listServico.OrderBy(Function(x) x.MesVo_sf).ToList
                    chaveAtual = String.Format("{0}|{1}|{2}|{3}|{4}|{5}", serv.Empresa_sf, serv.Obra_sf, serv.Prod_sf, serv.Contrato_sf, serv.Item_sf, serv.Comp_sf)
                    ' Services with no linked typology are skipped entirely: they change neither
                    ' the result nor the month tracking, so mesAtual follows only the matching
                    ' services.
                    If dicTipologias.Contains(chaveAtual) Then

                        siAprovado = False

                        ' A new month first logs the block of the month before, so each block holds
                        ' only its own month's services; the final block is logged after the loop.
                        ' Only the blocking log is written; no event reaches the caller.
                        If mesAtual <> serv.MesVo_sf AndAlso mesAtual <> Date.MinValue Then
                            AddLogFechamentoAutomatico(dadosObra, mesAtual, TipoSeveridade.Critico, strModelo & strMensagem & "Exclua as tipologias de produção vinculadas aos serviços, e tente realizar o fechamento novamente.", TipoLog.Bloqueio, False)
                            strMensagem = ""
                        End If

                        strMensagem = strMensagem & "Serviço : " & serv.Comp_sf & " - " & If(_DicDescComposicoes.ContainsKey(serv.Comp_sf), _DicDescComposicoes(serv.Comp_sf), String.Empty) & vbNewLine & _
                                                    "Item PL : " & serv.Item_sf & vbNewLine & _
                                                    "Produto : " & serv.Prod_sf & vbNewLine & _
                                                    "Contrato: " & serv.Contrato_sf & vbNewLine & vbNewLine

                        mesAtual = serv.MesVo_sf

                    End If

                Next

                ' The block of the last matching service's month, still pending here, is logged
                ' under that month.
                If strMensagem <> "" Then
                    AddLogFechamentoAutomatico(dadosObra, mesAtual, TipoSeveridade.Critico, strModelo & strMensagem & "Exclua as tipologias de produção vinculadas aos serviços, e tente realizar o fechamento novamente.", TipoLog.Bloqueio, False)
                End If

            End If

            ' False as soon as one service matched a link, whatever month it belongs to.
            Return siAprovado

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
