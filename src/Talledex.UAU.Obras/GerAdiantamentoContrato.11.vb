Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers.Sistema
Imports UAUADODB


Partial Public Class GerAdiantamentoContrato

    ''' <summary>
    ''' Reprocessa os vínculos de faturamento direto do processo em
    ''' todas as medições e itens de contrato.
    ''' </summary>
    ''' <param name="empresa">Código da empresa.</param>
    ''' <param name="obra">Código da obra.</param>
    ''' <param name="numProcPai">Número do processo de adiantamento pai.</param>
    ''' <returns>ResultadoExecucao</returns>
    Public Function ReprocessarVinculosFatDiretoMedicao(ByVal empresa As Int16,
                                                        ByVal obra As String,
                                                        ByVal numProcPai As Int32) As ResultadoExecucao

        Dim resultadoExecucao As New ResultadoExecucao
        Dim gerSiAprov As New GerSiAprov
        Dim processos As String
        Dim recAdSem As New Recordset
        Dim recAdComp As New Recordset
        Dim dal As New SqlClientEntity
        Dim saldoAdSem As Double = 0
        Dim vinculoAdSem As Double = 0
        Dim adSemTemp As Boolean = False
        Dim vincAdSemTemp As Boolean = False
        Dim sqlConsulta As String
        Dim saldo As Double = 0

        Try

            ' Set first so the early return above the loop reports success.
            resultadoExecucao.Sucesso = True

            'Cria uma consulta para controlar quais tabelas temporárias foram populadas
            'e só processa vínculos se as tabelas temporárias não estiverem vazias,
            'a query irá retornar o valor 0 caso as tabelas temporárias não existam
            Try
                ' The OBJECT_ID test makes the query return 0 instead of failing when the
                ' local temporary table does not exist in this session. Any row count of 1 or
                ' more marks the per-item path.
                sqlConsulta = "SELECT CASE WHEN OBJECT_ID('TempDB..#AdContSiMedTemp') IS NOT NULL THEN (SELECT COUNT(*) FROM #AdContSiMedTemp) ELSE 0 END AS TotalRegistros"
                recAdSem = dal.LoadSqlRecordset(sqlConsulta, Nothing, CommandTypeEnum.adCmdText)
                If Not recAdSem.EOF Then adSemTemp = (Dbl(recAdSem.Fields("TotalRegistros").Value) >= 1)
            Catch ex As Exception
                ' A failed check counts as "no data", so the method falls back to the
                ' per-measurement table instead of aborting.
                adSemTemp = False
            End Try

            Try
                'Verifica se adControle foi populada apenas se adSemTemp não tiver
                'os dados e se for o caso, consulta adControle
                If Not adSemTemp Then
                    ' Checked only when #AdContSiMedTemp is empty. If both tables hold rows,
                    ' only the per-item table is processed and validated.
                    sqlConsulta = "SELECT CASE WHEN OBJECT_ID('TempDB..#VincAdiantMedicaoTemp') IS NOT NULL THEN  (SELECT COUNT(*) FROM #VincAdiantMedicaoTemp) ELSE 0 END AS TotalRegistros"
                    recAdSem = dal.LoadSqlRecordset(sqlConsulta, Nothing, CommandTypeEnum.adCmdText)
                    If Not recAdSem.EOF Then vincAdSemTemp = (Dbl(recAdSem.Fields("TotalRegistros").Value) >= 1)
                End If
            Catch ex As Exception
                vincAdSemTemp = False
            End Try

            'Se todas as tabelas não estiverem populadas, não é para tentar processar vínculos
            If Not (adSemTemp) And Not (vincAdSemTemp) Then
                ' Nothing to relink. This returns the Sucesso = True set above, with no
                ' linking and no validation.
                Return resultadoExecucao
            End If

            ' _EventosAcoesValue must be assigned before this call; if it is Nothing, this
            ' line raises NullReferenceException.
            _EventosAcoesValue.onExecutarAcao(String.Format("Reprocessando os vínculos de faturamento direto do processo {0} nas medições.", numProcPai))

            'Monta uma lista com os números dos processos PAI e FILHOS, para carregar os saldos dos adiantamentos 
            'de todos os processos envolvidos.
            processos = String.Join(",", gerSiAprov.BuscarProcessoPaiEFilhos(empresa, obra, numProcPai).Split(","c))

            'ao apropriar adiantamento, o valor final é distribuído em dois momentos:
            '1  -  para incidir nas medições e itens de contrato
            '2  -  para incidir nos adiantamentos
            '
            'A soma do valor distribuído em 1 deve ser a mesma soma do valor distribuído em 2, ou seja,
            'o valor distribuído nas medições deve ser o mesmo que o adiantamento

            If adSemTemp Then
                'consulta as alterações no processo realizadas em adSem
                'esses registros devem ter seu valor somado e vinculado, 
                'seguindo a mesma lógica utilizada em GerAdiantamentoContrato.AlterarProcessoAdSem
                recAdSem = dal.LoadSqlRecordset(MontarConsultaAdContSiMedTemp(empresa, obra, numProcPai), Nothing, CommandTypeEnum.adCmdText)

                'Carrega o saldo dos adiantamentos de contrato por item de contrato
                recAdComp = ConsultarSaldoAdiantContratoItensContratoPorChave(empresa, obra, processos)

            Else
                'consulta as alterações no processo realizadas em adComp e adcontrole
                'esses registros devem ter seu valor somado e vinculado, 
                'seguindo a mesma lógica utilizada em GerAdiantamentoContrato.AlterarProcessoAdComp
                'ei.Objetivo - 137752 e 137755
                recAdSem = dal.LoadSqlRecordset(MontarConsultaVincAdiantMedicaoTemp(empresa, numProcPai), Nothing, CommandTypeEnum.adCmdText)

                'Carrega o saldo dos adiantamentos de contrato por processo
                recAdComp = ConsultarSaldoAdiantContratoPorProcesso(empresa, obra, processos)
            End If

            ' One declaration, but a new instance is created for every link, so no field
            ' carries over between inserts.
            Dim vincAdiantMed As VincAdiantMedicaoInfo

            ' One row per company, contract, measurement and item. TotalVinculado is the sum
            ' of the temporary rows for that key.
            While Not recAdSem.EOF

                'Valor a vincular para o adiantamento
                vinculoAdSem = Dbl(recAdSem.Fields("TotalVinculado").Value)

                'Filtra o recordset de saldo para o contrato e item de contrato do registro processado
                recAdComp.Filter = String.Format("Contrato = {0} AND ItemContrato = {1}", recAdSem.Fields("Contrato").Value, recAdSem.Fields("ItemContrato").Value)

                ' The filter leaves only balance rows with the same contract and contract
                ' item. In the per-measurement path both queries return ItemContrato as 0, so
                ' the match is by contract alone. Rows come in NumProc descending order, so
                ' higher process numbers are used first. Example: 1000 to link against
                ' balances of 600 and 700 links 600 to the first row and 400 to the second.
                While Not recAdComp.EOF

                    'Valor disponível
                    If vinculoAdSem <= 0 Then
                        Exit While
                    End If
                    saldo = Dbl(recAdComp.Fields("Saldo").Value)

                    ' Reset on every pass so an amount worked out for the previous balance row
                    ' is never linked again.
                    saldoAdSem = 0

                    'Caso não haja mais saldo, passa para o próximo
                    If saldo <= 0 Then
                        ' Skips a balance row that has nothing left. If it was the last row,
                        ' the inner loop ends and whatever is left in vinculoAdSem is not
                        ' linked anywhere for this key.
                        recAdComp.MoveNext()
                        If recAdComp.EOF Then
                            Exit While
                        End If
                        Continue While
                    End If

                    'zera o saldo temporário a apropriar
                    If saldo >= vinculoAdSem Then
                        'Apropria todo o valor
                        saldoAdSem = vinculoAdSem
                    Else
                        'Apropria o máximo possível
                        saldoAdSem = saldo
                    End If

                    'Se houver valor a apropriar, vincula o valor do adiantamento 
                    If saldoAdSem > 0 Then

                        ' The per-item path links through AdicionarAdiantamentoMedicao with
                        ' the process number and proportional distribution. The other path
                        ' writes one measurement-level row keyed by the advance number
                        ' instead.
                        If adSemTemp Then
                            'Vincula o valor do adiantamento na medição: Valor_AdSiMed --> ValorTemp_AdSiMed
                            'ei.Objetivo - 137752 e 137755
                            resultadoExecucao = AdicionarAdiantamentoMedicao(CShort(recAdSem.Fields("Empresa").Value), CInt(recAdSem.Fields("Contrato").Value), CInt(recAdSem.Fields("Medicao").Value), CInt(recAdComp.Fields("NumProc").Value), saldoAdSem, DistribuicaoAdiantamento.Proporcional, UAUInfra.ContextoSeguranca.UsuarioUAU, "###,###,##.00", True, CInt(recAdSem.Fields("ItemContrato").Value), "")
                        Else
                            'Vincula o valor do adiantamento no total da medição: Valor_AdMed --> ValorTemp_AdMed
                            'ei.Objetivo - 137752 e 137755
                            vincAdiantMed = New VincAdiantMedicaoInfo
                            vincAdiantMed.Empresa_AdMed = CShort(recAdSem.Fields("Empresa").Value)
                            vincAdiantMed.Contrato_AdMed = CInt(recAdSem.Fields("Contrato").Value)
                            vincAdiantMed.CodMed_AdMed = CInt(recAdSem.Fields("Medicao").Value)
                            ' Uses the advance number from the balance row, not the process
                            ' number, because VincAdiantMedicao rows are keyed per advance.
                            vincAdiantMed.NumAdiant_AdMed = CInt(recAdComp.Fields("NumAdiantamento").Value)
                            vincAdiantMed.Valor_AdMed = saldoAdSem
                            resultadoExecucao = InserirAlterarVincAdiantMedicao(vincAdiantMed)
                        End If

                        'Se não teve sucesso vincular o valor do adiantamento, 
                        'sai imediatamente e retorna erro
                        If Not resultadoExecucao.Sucesso Then
                            ' Returns on the first failed link. Links written in earlier
                            ' passes of this loop are not undone by this method.
                            Return resultadoExecucao
                        End If

                        'Desconta do valor a vincular
                        vinculoAdSem = vinculoAdSem - saldoAdSem

                        'teve sucesso vincular o valor do adiantamento
                        If vinculoAdSem <= 0 Then
                            ' The key is fully linked, so the remaining balance rows stay
                            ' untouched and the outer loop moves on.
                            Exit While
                        End If
                    End If

                    'Próximo item de contrato de saldo do adiantamento
                    recAdComp.MoveNext()
                End While

                'Próximo
                recAdSem.MoveNext()
            End While

            'Valida o vínculo de faturamento direto do processo
            resultadoExecucao = ValidarVinculoFatDiretoAtualxTemp(empresa, obra, adSemTemp, numProcPai)

        Catch ex As Exception
            ' Throw without an argument keeps the original stack trace for the caller.
            Throw
        End Try

        Return resultadoExecucao
    End Function

    ''' <summary>
    ''' Monta a consulta para buscar os vínculos de faturamento direto da medição de itens de contrato
    ''' </summary>
    ''' <param name="empresa">Código da empresa.</param>
    ''' <param name="obra">Código da obra.</param>
    ''' <param name="numProcPai">Número do processo pai.</param>
    ''' <returns>String</returns>
    Private Function MontarConsultaAdContSiMedTemp(ByVal empresa As String, ByVal obra As String, ByVal numProcPai As Int32) As String

        ' Gives the function a defined return value before the query is built. On any
        ' exception it is rethrown anyway.
        MontarConsultaAdContSiMedTemp = String.Empty

        Dim consulta As New StringBuilder

        Try

            ' Only obra has its quotes doubled before being embedded; empresa and numProcPai
            ' go in as plain numbers. The ProcessoPai filter ignores temporary rows that
            ' belong to other processes. Grouping merges several rows for the same item into
            ' one total.
            consulta.AppendLine(String.Format("SELECT Empresa_AdSiMed As Empresa, 
                                       Obra_AdSiMed As Obra, 
	                                    Contrato_AdSiMed As Contrato, 
	                                    CodMed_AdSiMed As Medicao, 
	                                    ItemContrato_AdSiMed As ItemContrato,
	                                    SUM(Valor_AdSiMed) As TotalVinculado 
                              FROM  #AdContSiMedTemp
	                              WHERE Empresa_AdSiMed = {0}
		                              AND Obra_AdSiMed = '{1}'
                                    AND ProcessoPai = {2}
	                              GROUP BY Empresa_AdSiMed,Obra_AdSiMed,Contrato_AdSiMed,CodMed_AdSiMed,ItemContrato_AdSiMed",
                                                        empresa,
                                                        Replace(obra, "'", "''"),
                                                        numProcPai))

            MontarConsultaAdContSiMedTemp = consulta.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Monta a consulta para buscar os vínculos de faturamento direto da medição sem itens de contrato
    ''' </summary>
    ''' <param name="empresa">Código da empresa.</param>
    ''' <param name="numProcPai">Número do processo pai.</param>
    ''' <returns>String</returns>
    Private Function MontarConsultaVincAdiantMedicaoTemp(ByVal empresa As String, ByVal numProcPai As Int32) As String

        ' Same as above: the return value is defined first, and exceptions go up unchanged.
        MontarConsultaVincAdiantMedicaoTemp = String.Empty

        Dim consulta As New StringBuilder

        Try

            ' ItemContrato is a constant 0 so the outer loop can read the same fields and
            ' apply the same filter as in the per-item query. It matches the 0 returned by
            ' ConsultarSaldoAdiantContratoPorProcesso.
            consulta.AppendLine(String.Format("SELECT Empresa_AdMed As Empresa, 
                                      Contrato_AdMed As Contrato, 
                                      CodMed_AdMed As Medicao,
                                      0 As ItemContrato,                   
                                      SUM(Valor_AdMed) As TotalVinculado 
                              FROM  #VincAdiantMedicaoTemp
	                              WHERE Empresa_AdMed = {0}
                                    AND ProcessoPai = {1}
                              GROUP BY Empresa_AdMed,Contrato_AdMed,CodMed_AdMed",
                                              empresa, numProcPai))

            MontarConsultaVincAdiantMedicaoTemp = consulta.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Consulta o saldo dos adiantamentos com itens de contrato.
    ''' </summary>
    ''' <param name="empresa">Código da empresa.</param>
    ''' <param name="obra">Código da obra.</param>
    ''' <param name="processos">Lista de números de processos separados por vírgula.</param>
    ''' <returns>Recordset</returns>
    Private Function ConsultarSaldoAdiantContratoItensContratoPorChave(ByVal empresa As Int16, ByVal obra As String, ByVal processos As String) As Recordset
        Dim dal As New SqlClientEntity
        Dim consulta As New StringBuilder
        ' The balance per item is the price minus what is already linked in AdContSIMed. The
        ' LEFT JOIN with ISNULL(ValorVinc, 0) keeps items that have no links at full price.
        ' Example: Preco_AdSi 500 with 200 linked gives Saldo 300. empresa and obra are passed
        ' twice because placeholders {0}/{1} and {2}/{3} are separate. processos must not be
        ' empty, since IN () is invalid T-SQL.
        Try

            'Consulta baseada no sub-relatório de obras
            'Gridesp\DataBase\Scripts\Office\InserirRelatorioAdiantPorCont.bat
            'Template.RelAdiantamentoPorContrato.rpt

            consulta.AppendLine(String.Format("SELECT Empresa_AdSi As Empresa, 
                                  Obra_AdSi As Obra,
                                  Contrato_AdCont As Contrato,
                                  NumProc_AdCont As NumProc, 
                                  ItemCont_AdSi As ItemContrato, 
                                  Num_AdCont AS NumAdiantamento,
                                  SUM(Preco_AdSi - ISNULL(ValorVinc, 0)) AS Saldo
                           FROM AdContSI
                           LEFT JOIN (
	                           SELECT Empresa_AdSiMed
		                           ,Obra_AdSiMed
		                           ,Contrato_AdSiMed
		                           ,Prod_AdSiMed
		                           ,ContratoPl_AdSiMed
		                           ,ItemPl_AdSiMed
		                           ,Comp_AdSiMed
		                           ,InsumoPl_AdSiMed
		                           ,ItemContrato_AdSiMed
		                           ,NumAdContSi_AdSiMed
		                           ,SUM(Valor_AdSiMed) AS ValorVinc
	                           FROM AdContSIMed
	                           INNER JOIN AdiantamentoContrato ON Empresa_AdCont = Empresa_AdSiMed
		                           AND Contrato_AdCont = Contrato_AdSiMed
		                           AND Num_AdCont = NumAdiantVinc_AdSiMed
	                           INNER JOIN AdContSI ON Num_AdSi = NumAdContSi_AdSiMed
	                           WHERE Empresa_AdSiMed = {0}
                                 AND Obra_AdSiMed = '{1}'
	                           GROUP BY Empresa_AdSiMed
		                           ,Obra_AdSiMed
		                           ,Contrato_AdSiMed
		                           ,Prod_AdSiMed
		                           ,ContratoPl_AdSiMed
		                           ,ItemPl_AdSiMed
		                           ,Comp_AdSiMed
		                           ,InsumoPl_AdSiMed
		                           ,ItemContrato_AdSiMed
		                           ,NumAdContSi_AdSiMed
	                           ) AS Resultado ON Num_AdSi = NumAdContSi_AdSiMed
                           INNER JOIN AdiantamentoContrato
	                           ON Empresa_AdCont = Empresa_AdSi
		                           AND Contrato_AdCont = NumContrato_AdSi
                                 AND Num_AdCont = NumAd_AdSi
                           WHERE Empresa_adsi = {2}
                              AND Obra_AdSi = '{3}'
                              AND NumProc_AdCont IN ({4})
                           GROUP BY Empresa_AdSi, Obra_AdSi,Contrato_AdCont, NumProc_AdCont ,Num_AdCont , ItemCont_AdSi
                           ORDER BY NumProc_AdCont DESC",
                       empresa, Replace(obra, "'", "''"), empresa, Replace(obra, "'", "''"), processos))

            ConsultarSaldoAdiantContratoItensContratoPorChave = dal.LoadSqlRecordset(consulta.ToString, Nothing, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta o saldo dos adiantamentos de contrato por processo.
    ''' </summary>
    ''' <param name="empresa">Código da empresa.</param>
    ''' <param name="obra">Código da obra.</param>
    ''' <param name="processos">Lista de números de processos separados por vírgula.</param>
    ''' <returns>Recordset</returns>
    Private Function ConsultarSaldoAdiantContratoPorProcesso(ByVal empresa As Int16, ByVal obra As String, ByVal processos As String) As Recordset
        Dim dal As New SqlClientEntity
        Dim consulta As New StringBuilder
        Try
            ' OUTER APPLY sums the existing links per advance. An advance with no links gets
            ' NULL, which counts as 0. Example: Total_AdCont 1000 with 350 linked gives Saldo
            ' 650. The NumProc DESC order sets which advances the caller fills first.
            consulta.AppendLine(String.Format("SELECT Empresa_AdCont As Empresa, 
                                  Obra_AdCont As Obra,
                                  Contrato_AdCont As Contrato,
                                  NumProc_AdCont As NumProc, 
                                  0 As ItemContrato, 
                                  Num_AdCont AS NumAdiantamento,
                                  SUM(Total_AdCont - ISNULL(ValorVinc, 0)) AS Saldo 
                        FROM AdiantamentoContrato
		                  OUTER APPLY ( SELECT SUM(Valor_AdMed) As ValorVinc FROM VincAdiantMedicao
						                        WHERE Empresa_AdMed = Empresa_AdCont
							                        AND Contrato_AdMed = Contrato_AdCont
							                        AND NumAdiant_AdMed = Num_AdCont
					                     ) AS Vinculado
		                  WHERE Empresa_AdCont = {0}
                        AND Obra_AdCont = '{1}'
		                  AND NumProc_AdCont IN ({2})	
                        GROUP BY Empresa_AdCont, Obra_AdCont,Contrato_AdCont, NumProc_AdCont ,Num_AdCont
                        ORDER BY NumProc_AdCont DESC ",
                    empresa, Replace(obra, "'", "''"), processos))

            ConsultarSaldoAdiantContratoPorProcesso = dal.LoadSqlRecordset(consulta.ToString, Nothing, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta o vínculo de faturamento direto nas tabelas reais, para verificar se o 
    ''' vínculo é feito corretamente após as apropriações.
    ''' </summary>
    ''' <param name="empresa">Código da empresa.</param>
    ''' <param name="obra">Código da obra.</param>
    ''' <param name="blnVincPorItem">Identifica se o vínculo é por Medição e Item de contrato, ou apenas na medição.</param>
    ''' <param name="numProcPai">Número do processo de adiantamento pai.</param>
    ''' <returns>ResultadoExecucao</returns>
    Private Function ValidarVinculoFatDiretoAtualxTemp(ByVal empresa As Int16, ByVal obra As String,
                                                       ByVal blnVincPorItem As Boolean, ByVal numProcPai As Int32) As ResultadoExecucao
        Dim dal As New SqlClientEntity
        Dim rec As Recordset
        Dim consulta As New StringBuilder
        Dim resultadoExecucao As New ResultadoExecucao
        Dim gerSiAprov As New GerSiAprov
        Dim strDivergencias As String
        Dim processos As String

        Try

            ' Both checks cover the parent and child processes, the same set used when loading
            ' balances.
            processos = String.Join(",", gerSiAprov.BuscarProcessoPaiEFilhos(empresa, obra, numProcPai).Split(","c))

            ' The caller passes adSemTemp, so validation always checks the same table the
            ' linking loop used.
            If blnVincPorItem Then

                ' Compares real AdContSiMed totals with the grouped temporary totals, for
                ' rows whose NumProc_AdSi is numProcPai or one of its children. The CTE
                ' groups the whole temporary table without a ProcessoPai filter. Because of
                ' the inner joins, a key that has no real link rows produces no row and is not
                ' reported. Dif is real minus expected.
                consulta.AppendLine(String.Format("WITH AdContSiMedTemp AS (
                                  SELECT 
                                      Empresa_AdSiMed, 
                                      Obra_AdSiMed, 
                                      Contrato_AdSiMed, 
                                      CodMed_AdSiMed, 
                                      ItemContrato_AdSiMed, 
                                      SUM(Valor_AdSiMed) AS TotalVinculado
                                  FROM #AdContSiMedTemp
                                  GROUP BY 
                                      Empresa_AdSiMed, 
                                      Obra_AdSiMed, 
                                      Contrato_AdSiMed, 
                                      CodMed_AdSiMed, 
                                      ItemContrato_AdSiMed
                              )
                              SELECT *
                                 FROM (
	                                 SELECT AdContSiMed.Empresa_AdSiMed AS Empresa
	                                       ,Empresas.Desc_emp AS EmpresaDesc
	                                       ,Obras.Descr_obr AS ObraDesc
	                                       ,AdContSiMed.Obra_AdSiMed AS Obra
	                                       ,AdContSiMed.Contrato_AdSiMed AS Contrato
	                                       ,AdContSiMed.CodMed_AdSiMed AS Medicao
	                                       ,Contratos.Objeto_cont AS ObjetoContrato
	                                       ,AdContSiMed.ItemContrato_AdSiMed AS ItemContrato
	                                       ,AdContSiMedTemp.TotalVinculado AS ValorTemp
	                                       ,SUM(AdContSiMed.Valor_AdSiMed) AS ValorVinculado
	                                       ,SUM(AdContSiMed.Valor_AdSiMed) - AdContSiMedTemp.TotalVinculado AS Dif
                                       FROM AdContSiMedTemp
                                       INNER JOIN AdContSiMed ON AdContSiMed.Empresa_AdSiMed = AdContSiMedTemp.Empresa_AdSiMed
	                                       AND AdContSiMed.Obra_AdSiMed = AdContSiMedTemp.Obra_AdSiMed
	                                       AND AdContSiMed.Contrato_AdSiMed = AdContSiMedTemp.Contrato_AdSiMed
	                                       AND AdContSiMed.CodMed_AdSiMed = AdContSiMedTemp.CodMed_AdSiMed
	                                       AND AdContSiMed.ItemContrato_AdSiMed = AdContSiMedTemp.ItemContrato_AdSiMed
                                       INNER JOIN Contratos ON Contratos.Empresa_cont = AdContSiMedTemp.Empresa_AdSiMed
	                                       AND Contratos.Cod_cont = AdContSiMedTemp.Contrato_AdSiMed
                                       INNER JOIN Empresas ON Empresas.Codigo_emp = AdContSiMedTemp.Empresa_AdSiMed
                                       INNER JOIN Obras ON Obras.Empresa_obr = AdContSiMedTemp.Empresa_AdSiMed
	                                       AND Obras.cod_obr = Contratos.Obra_cont
                                       INNER JOIN AdContSi
	                                        ON AdContSiMed.NumAdContSi_AdSiMed = AdContSi.Num_AdSi
                                       WHERE AdContSi.NumProc_AdSi IN ({0})
                                       GROUP BY AdContSiMed.Empresa_AdSiMed
	                                       ,AdContSiMed.Obra_AdSiMed
	                                       ,AdContSiMed.Contrato_AdSiMed
	                                       ,AdContSiMed.CodMed_AdSiMed
	                                       ,AdContSiMed.ItemContrato_AdSiMed
	                                       ,AdContSiMedTemp.TotalVinculado
	                                       ,Empresas.Desc_emp
	                                       ,Obras.Descr_obr
	                                       ,Contratos.Objeto_cont
	                                 ) AS Tab
                                 WHERE Tab.Dif <> 0",
                                      processos))
            Else

                ' Real links are summed per measurement for the listed processes and then
                ' compared with the temporary sum. Dif is real minus expected, and only keys
                ' found in both sides are compared.
                consulta.AppendLine(String.Format("WITH VincAdiant AS (
                                  SELECT 
                                      Empresa_AdMed,
                                      Contrato_AdMed,
                                      CodMed_AdMed,
                                      SUM(Valor_AdMed) AS ValorVinculado
                                  FROM VincAdiantMedicao
                                    INNER JOIN Contratos
                                         ON Contratos.Empresa_cont = Empresa_AdMed
                                        AND Contratos.Cod_cont = Contrato_AdMed
                                    INNER JOIN AdiantamentoContrato
		                                ON Empresa_AdCont = Empresa_AdMed
			                                AND Contrato_AdCont = Contrato_AdMed
			                                AND Num_AdCont = NumAdiant_AdMed
                                       WHERE Empresa_AdMed = {0}
                                          AND Obra_cont = '{1}'
                                          AND NumProc_AdCont IN ({2})
                                  GROUP BY Empresa_AdMed, Contrato_AdMed, CodMed_AdMed
                              )
                              SELECT *
                              FROM (
                                  SELECT 
                                      TEMP.Empresa_AdMed                                AS Empresa,
                                      Empresas.Desc_emp                                 AS EmpresaDesc,
                                      Obras.cod_obr                                     AS Obra,
                                      Obras.Descr_obr                                   AS ObraDesc,
                                      TEMP.Contrato_AdMed                               AS Contrato,
                                      TEMP.CodMed_AdMed                                 AS Medicao,
                                      Contratos.Objeto_cont                             AS ObjetoContrato,
                                      SUM(TEMP.Valor_AdMed)                             AS ValorTemp,
                                      VincAdiant.ValorVinculado                         AS ValorVinculado,
                                      VincAdiant.ValorVinculado - SUM(TEMP.Valor_AdMed) AS Dif
                                  FROM #VincAdiantMedicaoTemp AS TEMP
                                  INNER JOIN VincAdiant
                                      ON VincAdiant.Empresa_AdMed = TEMP.Empresa_AdMed
                                        AND VincAdiant.Contrato_AdMed = TEMP.Contrato_AdMed
                                        AND VincAdiant.CodMed_AdMed = TEMP.CodMed_AdMed
                                  INNER JOIN Contratos
                                      ON Contratos.Empresa_cont = TEMP.Empresa_AdMed
                                     AND Contratos.Cod_cont = TEMP.Contrato_AdMed
                                  INNER JOIN Empresas
                                      ON Empresas.Codigo_emp = TEMP.Empresa_AdMed
                                  INNER JOIN Obras
                                      ON Obras.Empresa_obr = TEMP.Empresa_AdMed
                                     AND Obras.cod_obr = Contratos.Obra_cont
                                  GROUP BY 
                                      TEMP.Empresa_AdMed,
                                      TEMP.Contrato_AdMed,
                                      TEMP.CodMed_AdMed,
                                      Empresas.Desc_emp,
                                      Obras.cod_obr,
                                      Obras.Descr_obr,
                                      Contratos.Objeto_cont,
                                      VincAdiant.ValorVinculado
                              ) AS Tab
                              WHERE Tab.Dif <> 0",
                                  empresa, Replace(obra, "'", "''"), processos))

            End If

            rec = dal.LoadSqlRecordset(consulta.ToString, Nothing, CommandTypeEnum.adCmdText)

            ' No rows means every compared key matches exactly.
            If Not rec.EOF Then
                strDivergencias = "Não foi possível prosseguir com a alteração do processo, pois os vínculos de faturamento direto da medição estão divergentes:" & vbNewLine & vbNewLine

                While Not rec.EOF
                    strDivergencias &= String.Format("Empresa: {0} - {1}", rec.Fields("Empresa").Value, rec.Fields("EmpresaDesc").Value) & vbNewLine
                    strDivergencias &= String.Format("Obra: {0} - {1}", rec.Fields("Obra").Value, rec.Fields("ObraDesc").Value) & vbNewLine
                    strDivergencias &= String.Format("Contrato: {0} - {1}", rec.Fields("Contrato").Value, rec.Fields("ObjetoContrato").Value) & vbNewLine
                    strDivergencias &= String.Format("Medição: {0}", rec.Fields("Medicao").Value) & vbNewLine
                    ' Only the per-item query returns ItemContrato in a meaningful way, so the
                    ' line is added only for that path.
                    If blnVincPorItem Then
                        strDivergencias &= String.Format("Item Contrato: {0}", rec.Fields("ItemContrato").Value) & vbNewLine
                    End If
                    strDivergencias &= String.Format("Valor Vinculado: {0}", FormatNumber(rec.Fields("ValorVinculado").Value, 2)) & vbNewLine
                    ' The temporary total is reported as the correct value, so any difference
                    ' is attributed to the stored links.
                    strDivergencias &= String.Format("Valor Correto: {0}", FormatNumber(rec.Fields("ValorTemp").Value, 2)) & vbNewLine
                    strDivergencias &= String.Format("Diferença: {0}", FormatNumber(rec.Fields("Dif").Value, 2)) & vbNewLine & vbNewLine
                    rec.MoveNext()
                End While

                ' A divergence is returned as a failed result with the listing as its message,
                ' not thrown. The caller decides whether to stop.
                resultadoExecucao.Sucesso = False
                resultadoExecucao.Mensagem = strDivergencias
            Else
                resultadoExecucao.Sucesso = True
            End If

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
