' These routines support closing a month for a construction site (an obra). They check for
' inconsistencies, correct derived rows, and start the automatic closing run. Read checks build
' SQL text with String.Format and load it through SqlClientEntity.LoadSqlRecordset. Writes are
' queued on a ComandosSQLNoQuery and submitted in one ExecutarComandos call.
' ValidarItemProcSemItemProcSiNoMesAplicaomaterial turns the rows from
' ConsultarItemProcSemItemProcSiNoMesAplicaomaterial into a failure message.
' FechamentoAutomaticoProUAU relies on _identificadoresVolta and usuario, which other parts of the
' partial class hold. It fills the site lists before calling FecharMesAutomatico, which consumes
' them.
Imports System.Data.SqlClient
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers.Common
Imports Talledex.UAU.Obras.Interfaces
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Build
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Dal.Interfaces.GeracaoInsumoProc
Imports Talledex.UAU.Fiscal.Entities
Imports Talledex.UAU.Fiscal.Entities._Maos_de_obra
Imports Talledex.UAU.Fiscal.Services.Interfaces
Imports Talledex.UAU.Fiscal.Services.Interfaces._Maos_de_obra
Imports Talledex.UAU.Injector
Imports Talledex.UAU.Obras.Interfaces.Services
Imports Talledex.UAU.Repositorio.Extensoes
Imports Talledex.UAU.Reports.Engine
Imports Talledex.UAU.Reports.Services
Imports Talledex.UAU.TeldeLin.ConnectorAPI.Formularios
Imports Talledex.UAU.TeldeLin.ConnectorAPI.Telas
Imports Newtonsoft.Json
Imports UAU.Dal.Interfaces

Partial Public Class GerFechamentoMes

#Region "Parâmetros"
    'parametro do metodo FechamentoAutomaticoProUAU
#End Region

    ' usuario stands once, over _usuario, in GerFechamentoMes.vb.
#If False Then
    Public Property usuario As String
#End If

#Region "Métodos"

    ''' <summary>
    ''' Each returned row adds a five-line block to the message: company, site, process, input and
    ''' application month, plus a blank line. Any row at all makes the result fail. An empty
    ''' recordset leaves Sucesso True and Mensagem untouched, so callers can test Sucesso alone.
    ''' </summary>
    Public Function ValidarItemProcSemItemProcSiNoMesAplicaomaterial(empresa As Short, obra As String, mes As Date) As Comp.ResultadoExecucao
        Try

            Dim resultado = New Comp.ResultadoExecucao()
            Dim rsInsumoSemVinc As UAUADODB.Recordset = New UAUADODB.Recordset
            Dim txtInsumosEstoque As String = ""
            ' Success is the default. It only changes below, once at least one unlinked item has
            ' been listed.
            resultado.Sucesso = True
            rsInsumoSemVinc = ConsultarItemProcSemItemProcSiNoMesAplicaomaterial(empresa, obra, mes)

            While Not rsInsumoSemVinc.EOF
                txtInsumosEstoque &= String.Format("Empresa  : {0} - {1} {2}", rsInsumoSemVinc.Fields("Empresa_sai").Value, rsInsumoSemVinc.Fields("Desc_emp").Value, Environment.NewLine)
                txtInsumosEstoque &= String.Format("Obra     : {0} - {1} {2}", rsInsumoSemVinc.Fields("Obra_sai").Value, rsInsumoSemVinc.Fields("descr_obr").Value, Environment.NewLine)
                txtInsumosEstoque &= String.Format("Processo :  {0} {1}", rsInsumoSemVinc.Fields("NumProc_sai").Value, Environment.NewLine)
                txtInsumosEstoque &= String.Format("Insumo   :  {0} - {1} {2}", rsInsumoSemVinc.Fields("Ins_sai").Value, rsInsumoSemVinc.Fields("Descr_ins").Value, Environment.NewLine)
                ' CDate throws if MesPl_ireq is Null, so a row without a planning month aborts the
                ' whole validation instead of being skipped.
                txtInsumosEstoque &= String.Format("Mês aplicação : {0} {1}{2}", CDate(rsInsumoSemVinc.Fields("MesPl_ireq").Value).ToString("MM/yyyy"), Environment.NewLine, Environment.NewLine)
                rsInsumoSemVinc.MoveNext()
            End While

            ' Non-empty text is used as the signal that the query returned at least one row. No
            ' separate counter is kept.
            If txtInsumosEstoque <> "" Then
                resultado.Sucesso = False
                resultado.Mensagem = "O fechamento não será realizado, pois foram identificados itens de processos de pagamento com " &
                                     "aplicação de materiais no mês em fechamento, porém sem os devidos vínculos de planejamento correspondentes a esse período." & vbCrLf & vbCrLf &
                                     txtInsumosEstoque
            End If

            Return resultado

        Catch ex As Exception

            ' A bare Throw rethrows the same exception with its original stack trace. The
            ' Try/Catch blocks in this class add no handling of their own.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns one row per company, process, site, input and planning month for which stock exits
    ''' carry a positive requisition value in that month. It keeps only rows with no matching
    ''' ItemProcSI planning value for the same process, input and month.
    ''' ValidarItemProcSemItemProcSiNoMesAplicaomaterial reports these rows as blocking the closing.
    ''' </summary>
    Public Function ConsultarItemProcSemItemProcSiNoMesAplicaomaterial(empresa As Short, obra As String, mesAplicacao As Date) As UAUADODB.Recordset
        Try

            Dim _Ent = New DAL.SqlClientEntity()

            Dim sql = New StringBuilder()
            ' The inner Saida table joins Festoque to Saida on company, site, process and input.
            ' For each exit, CROSS APPLY sums Qtde_ireq * ValPreco_ireq over requisition items
            ' whose NumEst_ireq equals the exit number, filtered on the listed status and quantity
            ' conditions. Because it is a CROSS APPLY, exits with no qualifying requisition items
            ' disappear. The results are then regrouped per process, input and MesPl_ireq.
            sql.Append(String.Format("Select Saida.*, " & _
                         " Descr_ins, Desc_emp, descr_obr " & _
                         " FROM(SELECT Empresa_sai, NumProc_sai, Obra_sai, Ins_sai, SUM(TotalSaida) AS TotalSaida,  MesPl_ireq " & _
                         "                                  FROM Festoque " & _
                         "                                INNER JOIN Saida " & _
                         "                                ON Empresa_sai = Empresa_est " & _
                         "                                AND Obra_sai = Obra_Est " & _
                         "                                AND NumProc_sai = NumProc_Est " & _
                         "                                AND Ins_sai = Ins_Est " & _
                         "                                CROSS APPLY(SELECT  MesPl_ireq, SUM(Qtde_ireq * ValPreco_ireq) TotalSaida  FROM ItensRequisicoes " & _
                         "                                WHERE Empresa_sai = Empresa_ireq " & _
                         "                                AND NumProc_sai = NumProc_ireq " & _
                         "                                AND Ins_sai = Ins_ireq " & _
                         "                                AND NumEst_ireq = NumSai_sai " & _
                         "                                AND Status_Est = 0 " & _
                         "                                AND status_ireq = 0 " & _
                         "                                AND Qtde_Est >= 0.01 " & _
                         "                                GROUP BY MesPl_ireq, empresa_ireq) AS ItensRequisicoes " & _
                         "                                GROUP BY Empresa_sai, NumProc_sai, Obra_sai, Ins_sai, MesPl_ireq " & _
                         "                                ) Saida " & _
                         "                                LEFT JOIN InsumosGeral " & _
                         "                                ON Cod_ins = Saida.Ins_sai " & _
                         "                                INNER JOIN Empresas " & _
                         "                                ON Saida.Empresa_sai = Codigo_emp " & _
                         "				INNER JOIN Obras " & _
                         "				ON Saida.Empresa_sai = Empresa_obr " & _
                         "				AND Saida.Obra_sai = cod_obr " & _
                         "                                OUTER APPLY(SELECT SUM(Qtde_itsi * Preco_itsi) TotalSi " & _
                         "                                              FROM ItemProcSI " & _
                         "			WHERE Empresa_itsi = Saida.Empresa_sai " & _
                         "			  AND Obra_itsi = Saida.Obra_sai " & _
                         "				AND NumProc_itsi = Saida.NumProc_sai " & _
                         "				AND InsumoProc_itsi = Saida.Ins_sai " & _
                         "				AND PLMes_itsi = Saida.MesPl_ireq) TabSi " & _
                         "                               WHERE Saida.Empresa_sai = {0} " & _
                         "                                 AND Saida.Obra_sai = '{1}' " & _
                         "                                 AND Saida.MesPl_ireq = {2} " & _
                         "                                 AND ROUND(TotalSaida,2) > 0 AND ISNULL(TabSi.TotalSi,0) = 0", empresa, Replace(obra, "'", "''"), Comp.MetodosGerais.FormatarDataBD(mesAplicacao, False)))


            Return _Ent.LoadSqlRecordset(sql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the advance rows of one contract process whose computed advance total differs from
    ''' the AdContSI total by more than 0.01. The caller receives every AdiantamentoContrato column
    ''' plus TotalAdiant, TotalAdSis, ValorProc and DiffTotal.
    ''' </summary>
    Public Function ConsultarAdContSiDiferenteAdiantamentos(empresa As Integer, obra As String, contrato As Integer, processo As Integer) As UAUADODB.Recordset
        Try

            Dim _Ent = New DAL.SqlClientEntity()

            Dim sql = New StringBuilder()
            ' TabProcs gives each process's value as the sum of parcels (value plus additions
            ' minus discounts, only for the listed parcel statuses) plus paid amounts from
            ' ContasPagas. The two sources are joined with UNION ALL and summed per process. The
            ' own advance is Valor_adcont percent of that value. Example: a decimal Valor_adcont
            ' of 10 on ValorProc 1500 gives 150.00.
            sql.Append(String.Format("SELECT *  
                           FROM (  
                            SELECT *, TotalAdiant - (TotalAdSis) AS DiffTotal  
                              FROM (  
                                 SELECT AdiantamentoContrato.*, CAST((COALESCE(Valor_adcont,0) / 100) * COALESCE(ValorProc,0) AS NUMERIC(18,2)) +  
                                       CAST(COALESCE((SELECT SUM((COALESCE(Valor_adcont,0) / 100) * COALESCE(ValorProc,0)) AS TotalAdiant  
                                            FROM AdiantamentoContrato AdInt  
                                              INNER JOIN (  
                                                SELECT Empresa, Obra, Processo, Data, Contrato, SUM(COALESCE(ValorProc,0)) AS ValorProc   
                                                  FROM (  
                                                   SELECT Dados_proc.Empresa_proc AS Empresa, Dados_proc.Obra_proc AS Obra, Dados_proc.Num_proc AS Processo, Dados_proc.Data_proc AS Data, COALESCE(Dados_proc.Contrato_Proc,0) AS Contrato, SUM(COALESCE(Parc_proc.ValorParc_Proc,0) + COALESCE(Parc_proc.AcrescParc_Proc,0) - COALESCE((Parc_proc.descParc_Proc),0)) AS ValorProc  
                                                     FROM Dados_proc  
                                                       INNER JOIN Parc_proc  
                                                         ON Dados_proc.Empresa_Proc = Parc_proc.Empresa_proc  
                                                         AND Dados_proc.Obra_proc = Parc_proc.Obra_proc  
                                                         AND Dados_proc.Num_proc = Parc_proc.Num_proc  
                                                     WHERE parc_proc.Statusparc_proc IN (0,1,3)  
                                                     GROUP BY Dados_proc.Empresa_proc, Dados_proc.Obra_proc, Dados_proc.Num_proc, Dados_proc.Contrato_proc, Dados_proc.Data_proc  
                                                   UNION ALL  
                                                   SELECT Empresa_pag AS Empresa, ObraProc_pag AS Obra, NumProc_pag AS Processo, DataProc_pag AS Data, COALESCE(Contrato_Pag,0) AS Contrato, SUM(COALESCE(ValorProc_Pag,0)) AS ValorProc  
                                                     FROM ContasPagas  
                                                     GROUP BY Empresa_pag, ObraProc_pag, NumProc_pag, Contrato_pag, DataProc_pag  
                                                   )TabIntProc  
                                                   GROUP BY Empresa, Obra, Processo, Data, Contrato  
                                                ) TabProcs  
                                              ON TabProcs.Empresa = AdInt.Empresa_adcont  
                                              AND TabProcs.Obra = AdInt.Obra_adcont  
                                              AND TabProcs.Processo = AdInt.NumProc_adcont  
                                             INNER JOIN (SELECT Empresa_PrVinc, Obra_PrVinc, NumProcVinc_PrVinc, NumProc_PrVinc   
                                                            FROM ProcVinc   
                                                            GROUP BY Empresa_PrVinc, Obra_PrVinc, NumProcVinc_PrVinc, NumProc_PrVinc) TabProcVinc  
                                                ON TabProcVinc.Empresa_PrVinc = TabProcs.Empresa  
                                                AND TabProcVinc.Obra_PrVinc = TabProcs.Obra  
                                                AND TabProcVinc.NumProcVinc_PrVinc = TabProcs.Processo  
                                          WHERE AdInt.Empresa_Adcont = AdiantamentoContrato.Empresa_Adcont  
                                             AND AdInt.Obra_Adcont = AdiantamentoContrato.Obra_AdCont  
                                             AND TabProcVinc.NumProc_PrVinc = AdiantamentoContrato.NumProc_AdCont  
                                             AND AdInt.Contrato_AdCont = AdiantamentoContrato.Contrato_AdCont  
                                          GROUP BY Empresa_AdCont, Obra_AdCont, Contrato_AdCont, TabProcVinc.NumProc_PrVinc),0) AS NUMERIC(18,2)) AS TotalAdiant,  
                                       COALESCE(Preco_AdSI,0) As TotalAdSis, COALESCE(ValorProc, 0) ValorProc 
                                      FROM AdiantamentoContrato  
                                        INNER JOIN (  
                                          SELECT Empresa, Obra, Processo, Data, Contrato, SUM(COALESCE(ValorProc,0)) AS ValorProc   
                                            FROM (  
                                             SELECT Dados_proc.Empresa_proc AS Empresa, Dados_proc.Obra_proc AS Obra, Dados_proc.Num_proc AS Processo, Dados_proc.Data_proc AS Data, COALESCE(Dados_proc.Contrato_Proc,0) AS Contrato, SUM(COALESCE(Parc_proc.ValorParc_Proc,0) + COALESCE(Parc_proc.AcrescParc_Proc,0) - COALESCE((Parc_proc.descParc_Proc),0)) AS ValorProc  
                                               FROM Dados_proc  
                                                 INNER JOIN Parc_proc  
                                                   ON Dados_proc.Empresa_Proc = Parc_proc.Empresa_proc  
                                                   AND Dados_proc.Obra_proc = Parc_proc.Obra_proc  
                                                   AND Dados_proc.Num_proc = Parc_proc.Num_proc  
                                               WHERE parc_proc.Statusparc_proc IN (0,1,3)  
                                               GROUP BY Dados_proc.Empresa_proc, Dados_proc.Obra_proc, Dados_proc.Num_proc, Dados_proc.Contrato_proc, Dados_proc.Data_proc  
                                             UNION ALL  
                                             SELECT Empresa_pag AS Empresa, ObraProc_pag AS Obra, NumProc_pag AS Processo, DataProc_pag AS Data, COALESCE(Contrato_Pag,0) AS Contrato, SUM(COALESCE(ValorProc_Pag,0)) AS ValorProc  
                                               FROM ContasPagas  
                                               GROUP BY Empresa_pag, ObraProc_pag, NumProc_pag, Contrato_pag, DataProc_pag  
                                             )TabIntProc  
                                             GROUP BY Empresa, Obra, Processo, Data, Contrato  
                                            ) TabProcs  
                                        ON TabProcs.Empresa = Empresa_adcont  
                                        AND TabProcs.Obra = Obra_adcont  
                                        AND TabProcs.Processo = NumProc_adcont  
                                        AND NOT EXISTS (SELECT *  
                                                      FROM ProcVinc  
                                                      WHERE Empresa_PrVinc = TabProcs.Empresa  
                                                         AND Obra_PrVinc = TabProcs.Obra  
                                                         AND NumProcVinc_PrVinc = TabProcs.Processo)  
                                      LEFT JOIN (  
                                             SELECT Empresa_adsi, Obra_adsi, NumProc_adsi, NumContrato_adsi, CAST(SUM(COALESCE(Preco_AdSi,0))  AS NUMERIC(18,2)) AS Preco_AdSI  
                                                 FROM AdContSI  
                                                   INNER JOIN ContratoPL  
                                                      ON Empresa_AdSi = Empresa_ContPl  
                                                      AND Obra_AdSi = Obra_ContPl  
                                                      AND Item_AdSi = Item_ContPl  
                                                      AND Prod_AdSi = Produto_ContPl  
                                                      AND Contrato_AdSi = Contrato_ContPl  
                                                      AND Comp_AdSi = Serv_ContPl  
                                                      AND InsumoPL_AdSi = Ins_ContPl  
                                                      AND NumContrato_AdSi = CodCont_ContPl  
                                             GROUP BY Empresa_adsi, Obra_adsi, NumProc_adsi, NumContrato_adsi  
                                             ) TabAdSis  
                                        ON TabAdSis.Empresa_adsi = Empresa_adcont  
                                        AND TabAdSis.NumContrato_adsi = Contrato_adcont  
                                        AND TabAdSis.Obra_adsi = Obra_adcont  
                                        AND TabAdSis.NumProc_adsi = NumProc_adcont  
                                      INNER JOIN Contratos           
                                         ON AdiantamentoContrato.Empresa_AdCont = Contratos.Empresa_cont 
                                         AND AdiantamentoContrato.Contrato_AdCont = Contratos.Cod_cont 
                                 WHERE Contratos.DtInicio_cont >= '08/28/2006' AND (NOT (Contratos.DtFim_cont < '01/01/2008' AND Contratos.Situacao_cont <> 0))
                                    AND Empresa_Adcont = {0}
                                    AND Obra_Adcont = '{1}'
                                    AND Contrato_Adcont = {2}
                                    AND NumProc_Adcont = {3}
                            ) Tabela 
                            WHERE ABS(CAST(COALESCE(TotalAdiant, 0) AS NUMERIC(18, 2)) - CAST(COALESCE(TotalAdSIs, 0) AS NUMERIC(18, 2))) > 0.01 
                           ) TabelaGeral
                           ORDER BY Empresa_Adcont, Contrato_Adcont, Obra_Adcont,Num_AdCont ", empresa, Replace(obra, "'", "''"), contrato, processo))


            Return _Ent.LoadSqlRecordset(sql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For months that have a Volta row for this company and site, this clears service quantities
    ''' that no longer have any input composition with a nonzero coefficient. The first statement
    ''' sets positive PlanServ quantities to zero. The second deletes the matching positive
    ''' AcServico rows.
    ''' </summary>
    Private Sub ZerarQtdServMesFechadoSemCompins(empresa As Short, obra As String)
        Dim _ComandosNoQuery As New ComandosSQLNoQuery
        Try

            ' CompIns is matched on company, site, item, product, contract and month. Any single
            ' CompIns row with coef_cins <> 0 keeps the planned service untouched. Rows whose
            ' quantity is already 0 are filtered out by qdade_pls > 0.
            _ComandosNoQuery.AdicionarComando(
                String.Format("UPDATE PlanServ
                                          SET qdade_pls = 0
                                          FROM PlanServ
                                          INNER JOIN Volta
                                              ON Volta.Empresa_vo = PlanServ.Empresa_pls
                                              AND Volta.Obra_vo = PlanServ.Obra_pls
                                              AND Volta.Mes_vo = PlanServ.Mes_pls
                                          WHERE PlanServ.Empresa_pls = {0}
                                            AND PlanServ.Obra_pls = '{1}'
                                            AND PlanServ.qdade_pls > 0
                                            AND NOT EXISTS (
                                              SELECT 1
                                              FROM CompIns
                                              WHERE CompIns.Empresa_cins = PlanServ.Empresa_pls
                                                AND CompIns.Obra_cins = PlanServ.Obra_pls
                                                AND CompIns.Item_cins = PlanServ.Item_pls
                                                AND CompIns.Prod_cins = PlanServ.Prod_pls
                                                AND CompIns.Contrato_cins = PlanServ.Contrato_pls
                                                AND CompIns.Mes_cins = PlanServ.Mes_pls
                                                AND CompIns.coef_cins <> 0
                                            );", empresa, Replace(obra, "'", "''")))

            ' Uses the same Volta join and the same NOT EXISTS test as the UPDATE above. Here the
            ' rows are deleted rather than zeroed, and only when Qtde_acs is positive.
            _ComandosNoQuery.AdicionarComando(
                String.Format("DELETE AcServico
                                       FROM AcServico
                                       INNER JOIN Volta
                                           ON Volta.Empresa_vo = AcServico.Empresa_acs
                                           AND Volta.Obra_vo = AcServico.Obra_acs
                                           AND Volta.Mes_vo = AcServico.Mes_acs
                                       WHERE AcServico.Empresa_acs = {0}
                                         AND AcServico.Obra_acs = '{1}'
                                         AND AcServico.Qtde_acs > 0
                                         AND NOT EXISTS (
                                             SELECT 1
                                             FROM CompIns
                                             WHERE CompIns.Empresa_cins = AcServico.Empresa_acs
                                               AND CompIns.Obra_cins = AcServico.Obra_acs
                                               AND CompIns.Item_cins = AcServico.Item_acs
                                               AND CompIns.Prod_cins = AcServico.Prod_acs
                                               AND CompIns.Contrato_cins = AcServico.Contrato_acs
                                               AND CompIns.Mes_cins = AcServico.Mes_acs
                                               AND CompIns.coef_cins <> 0
                                         );", empresa, Replace(obra, "'", "''")))

            ' Both statements are submitted together here under the given description.
            _ComandosNoQuery.ExecutarComandos("Zerar serviço com ComPins zerado", True, Nothing)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Delegates to the matching shared member on ProjecaoSI. AtivarValidacaoValorLimite below
    ''' performs the reverse call, so the two are meant to bracket work that must run without the
    ''' limit check.
    ''' </summary>
    Public Sub DesativarValidacaoValorLimite()
        Try
            Call ProjecaoSI.DesativarValidacaoValorLimite()
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Counterpart of DesativarValidacaoValorLimite; it calls the enabling member on ProjecaoSI.
    ''' </summary>
    Public Sub AtivarValidacaoValorLimite()
        Try
            Call ProjecaoSI.AtivarValidacaoValorLimite()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Reads the automatic-closing rows selected by _identificadoresVolta. A row with a site-group
    ''' code is routed to the group list; any other row is routed to the single-site list. Both
    ''' lists are expanded into site data before FecharMesAutomatico runs. Success is returned
    ''' unconditionally, so callers only learn of failures through exceptions.
    ''' </summary>
    Public Function FechamentoAutomaticoProUAU() As Comp.ResultadoExecucao
        Try
            Dim resultado = New Comp.ResultadoExecucao()
            Dim codigosGrupoObra As New List(Of String)
            Dim codigosObra As New List(Of String)
            Dim vaEnt As New Repositorio.VoltaAutomatico

            vaEnt = Me.ConsultarVoltaAutomatico(_identificadoresVolta)

            While Not vaEnt.DefaultView.EOF

                ' A null or empty group code sends the row down the single-site path. A row
                ' therefore never lands in both lists.
                If (Not String.IsNullOrEmpty(vaEnt.CodGrupoObr_va)) Then
                    codigosGrupoObra.Add(vaEnt.CodGrupoObr_va)
                Else
                    ' The key joins company and site with a pipe. Company 3 and site OB01 give
                    ' "3|OB01", which is the form MontarListaDadosObrasSelecionadas receives.
                    codigosObra.Add(CStr(vaEnt.Empresa_va) & "|" & vaEnt.Obra_va)
                End If

                vaEnt.MoveNext()
            End While


            ' Group expansion also receives usuario, which is held elsewhere in the class. An
            ' empty list skips its builder.
            If codigosGrupoObra.Count > 0 Then
                Me.MontarListaDadosObrasGrupoSelecionados(codigosGrupoObra, usuario)
            End If

            If codigosObra.Count > 0 Then
                Me.MontarListaDadosObrasSelecionadas(codigosObra)
            End If

            'RESPONSÁVEL POR MONTAR O PROCEDIMENTO DE FECHAMENTO
            Me.FecharMesAutomatico()

            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Reprocessa o registro da SiSaida quando no momento da volta do estoque não foi 
    ''' criado o registro da SiSaida
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ReGerarSiSaida(empresa As Integer, obra As String, mes As String)
        ' Each exit returned by ConsultarSaidaComSiSaidaDiferente has its SiSaida rows for the
        ' month deleted. New rows are then built from the application data with the same exit
        ' number. Every DELETE and INSERT is queued and submitted in a single ExecutarComandos
        ' call at the end.
        Try
            Dim rsSaida As UAUADODB.Recordset
            Dim rsAplicacao As New UAUADODB.Recordset
            Dim ComandosSqlNoQuery As New ComandosSQLNoQuery()
            Dim GerSaidaComp As New GerSaida()

            rsSaida = GerSaidaComp.ConsultarSaidaComSiSaidaDiferente(empresa, obra, mes)

            ' The application data is only loaded when at least one exit needs rebuilding.
            ' Otherwise rsAplicacao stays an empty new recordset and the outer loop below never
            ' runs.
            If Not rsSaida.EOF Then
                rsAplicacao = GerSaidaComp.ConsultarAplicacaoPorSI(empresa, obra, mes, -1L)
            End If

            While Not rsSaida.EOF
                ' The mes string is converted with CDate, so text that cannot be parsed as a date
                ' throws here. The DELETE covers all SiSaida rows of this exit in the month. It is
                ' queued before that exit's inserts, so the rebuilt rows are not removed by it.
                ComandosSqlNoQuery.AdicionarComando(String.Format("DELETE FROM SiSaida WHERE Empresa_sisai = {0} AND Obra_sisai = '{1}' AND PlMes_sisai = '{2}' AND NumSai_sisai = {3}", empresa, Replace(obra, "'", "''"), Format(CDate(mes), "MM/dd/yyyy"), rsSaida.Fields("NumSai_sai").Value))

                ' The filter narrows the shared application recordset to rows whose NumSai_saisi
                ' equals the current exit number. An exit with no application rows gets only the
                ' DELETE, so its SiSaida rows are removed and not replaced.
                rsAplicacao.Filter = String.Format("NumSai_saisi = {0}", rsSaida.Fields("NumSai_sai").Value)
                While Not rsAplicacao.EOF
                    ' CInt, CStr and CByte throw on Null fields, so one incomplete application row
                    ' stops the whole rebuild. The month passed is CDate(mes), the same value the
                    ' DELETE above used.
                    ComandosSqlNoQuery.AdicionarComando(GerSaidaComp.MontarInsertSiSaida(empresa,
                                                                                     obra,
                                                                                     CInt(rsAplicacao.Fields("NumSai_saisi").Value),
                                                                                     CInt(rsAplicacao.Fields("NumProc_saisi").Value),
                                                                                     CDate(mes),
                                                                                     CStr(rsAplicacao.Fields("Ins_saisi").Value),
                                                                                     CStr(rsAplicacao.Fields("Item_saisi").Value),
                                                                                     CInt(rsAplicacao.Fields("Prod_saisi").Value),
                                                                                     CInt(rsAplicacao.Fields("Contrato_saisi").Value),
                                                                                     CStr(rsAplicacao.Fields("Comp_saisi").Value),
                                                                                     CStr(rsAplicacao.Fields("InsumoPL_saisi").Value),
                                                                                     Dec(rsAplicacao.Fields("QtdeSaida_saisi").Value),
                                                                                     Dec(rsAplicacao.Fields("QtdeSaida_saisiSemConv").Value),
                                                                                     Dec(rsAplicacao.Fields("VerbaSaida_saisi").Value),
                                                                                     Dec(rsAplicacao.Fields("Preco_saisi").Value),
                                                                                     CByte(rsAplicacao.Fields("G1G2_saisi").Value)))
                    rsAplicacao.MoveNext()
                End While

                rsSaida.MoveNext()
            End While

            ' All queued deletes and inserts for every exit are submitted here in the order they
            ' were added, under the description "SiSaida".
            ComandosSqlNoQuery.ExecutarComandos("SiSaida", True, False)

        Catch ex As Exception
            Throw
        End Try

    End Sub


#End Region

End Class
