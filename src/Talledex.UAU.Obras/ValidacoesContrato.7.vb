' Checks process items and reconciles advance payments with the SIs of direct-billing processes,
' building raw SQL strings whose text values have single quotes doubled.
' AdicionarAdiantamentoMedicao drives the reconciliation: it runs the inconsistent-items query,
' then for each item it reads the remaining SI advance balance, moves SIs between contract items
' through VerificarNecessidadeDeTransferirSIsFatDiretoEntreOsItens and links the advance to the
' measurement, stopping at the first failed result. After the loop it calls the medicao adjustment
' for the contract. Every Catch block only rethrows.
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio

Partial Public Class ValidacoesContrato
        
#Region "ItensProc"
    ''' <summary>
    ''' Returns False when any item of the process is linked, through ITEMPROCSI, to inputs of more
    ''' than one G1G2_Ins value. It then fills strMensagem with the first such item. When all items
    ''' pass, strMensagem is left as the caller passed it.
    ''' </summary>
    Public Function ValidaTipoControleItemProc(lngEmpresaProc As Integer,
                                               strObraProc As String, lngNumProc As Integer,
                                               Optional ByRef strMensagem As String = "") As Boolean
        Try
            Dim blnRetorno As Boolean = True
            Dim strSql As String

            Dim repositorio As New Repositorio.Contratos
            ' COUNT(DISTINCT G1G2_Ins) is taken per process item. For example, an item linked to
            ' three SIs whose inputs carry the values 1, 1 and 2 gives 2, which fails the check.
            strSql = " SELECT COUNT(DISTINCT G1G2_Ins) AS QtdeVincControle, Empresa_item, ObraProc_Item, NumProc_Item, CodInsProc_Item
 FROM   ITENS_PROC
        INNER JOIN ITEMPROCSI 
             ON ITEMPROCSI.NumProc_itsi     = ITENS_PROC.NumProc_Item
             AND ITEMPROCSI.Obra_itsi       = ITENS_PROC.ObraProc_Item
             AND ITEMPROCSI.InsumoProc_itsi = ITENS_PROC.CodInsProc_Item 
             AND ITEMPROCSI.Empresa_itsi    = ITENS_PROC.Empresa_item 
        INNER JOIN INSUMOS 
             ON Insumos.Empresa_ins = ItemProcSI.Empresa_itsi 
             AND Insumos.Obra_ins = ItemProcSI.Obra_itsi 
             AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi 
 WHERE  Empresa_item = " & lngEmpresaProc & "
 AND    ObraProc_Item = '" & Replace(strObraProc, "'", "''") & "'
 AND    NumProc_Item  = " & lngNumProc & "
 GROUP BY Empresa_item, NumProc_Item, ObraProc_Item, CodInsProc_Item"

            Dim rst As UAUADODB.Recordset = repositorio.LoadSqlRecordset(strSql)

            Do While Not rst.EOF
                ' Only the first offending item is reported, because Exit Do leaves the loop as
                ' soon as one is found.
                If rst.Fields.Item("QtdeVincControle").Value > 1 Then
                    strMensagem = "O processo possui vínculos do tipo 'Quantidade' e 'Verba' simultaneamente para o mesmo item." & vbNewLine &
                                  "Dados do processo:" & vbNewLine &
                                  "Empresa: " & lngEmpresaProc & vbNewLine &
                                  "Obra: " & strObraProc & vbNewLine &
                                  "Processo: " & lngNumProc & vbNewLine &
                                  "Item: " & rst.Fields.Item("CodInsProc_Item").Value & vbNewLine
                    blnRetorno = False
                    Exit Do
                End If

                rst.MoveNext()
            Loop

            Return blnRetorno
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Vinculos fat. com SIs no adiantamento"
    ''' <summary>
    ''' A processoAdiantamento of 0 and an empty inconsistent-items query both return success with
    ''' no changes. Otherwise each item's missing value is covered with the advance balance in
    ''' pieces. Contract, company and site filters are passed to the query builder; a 0 or empty
    ''' value drops that filter.
    ''' </summary>
    Public Function AdicionarAdiantamentoMedicao(ByVal empresa As Short, ByVal obra As String, ByVal contrato As Integer, ByVal processoAdiantamento As Integer) As Comp.ResultadoExecucao
        Dim resultado = New Comp.ResultadoExecucao
        Dim rst As UAUADODB.Recordset
        Dim rst2 As UAUADODB.Recordset
        Dim repositorio As New Dados_Proc
        Dim dblValAtualizarNoItem As Double
        Dim valorDistribuir As Double
        Dim adiantamento As New GerAdiantamentoContrato
        Dim medicao As New GerMedicaoCOM

        Try
            If processoAdiantamento = 0 Then
                resultado.Sucesso = True
                Return resultado
            End If

            rst = repositorio.LoadSqlRecordset(MontarConsultaItensProcessoVinculoSIFatDiretoInconsistente(empresa, obra, contrato, False))
            If rst.EOF Then
                resultado.Sucesso = True
                Return resultado
            End If

            Do While Not rst.EOF
                ' This is the part of the item total not yet covered by linked SIs or
                ' direct-billing measurement links, as computed by the query built in
                ' MontarConsultaItensProcessoVinculoSIFatDiretoInconsistente.
                dblValAtualizarNoItem = rst.Fields.Item("valor_pra_atualizar_no_item").Value

                rst2 = repositorio.LoadSqlRecordset(MontarConsultaVincAdiantMedicaoComSIsInconsistentes(rst.Fields.Item("Empresa_dproc").Value, rst.Fields.Item("Contrato_dproc").Value, rst.Fields.Item("CodMed_dproc").Value))
                ' The inner loop makes one allocation pass per advance-to-measurement row of the
                ' item's measurement. It stops early once the item is covered or the advance has
                ' no balance left.
                Do While Not rst2.EOF
                    ' The balance is re-queried on every pass instead of kept in a variable, so it
                    ' sees any database change made by the previous pass's calls.
                    Dim dblSaldoAdiant = RetornarListaAdContSIComSaldoAdiantamento(empresa, obra, processoAdiantamento).Sum(Function(x) x.Preco_AdSi)
                    If dblValAtualizarNoItem = 0 OrElse dblSaldoAdiant = 0 Then
                        Exit Do
                    End If

                    ' Allocates the smaller of the two amounts. For example, with 500 to cover and
                    ' a balance of 300, the first pass distributes 300 and leaves 200. If the
                    ' balance is still 300 on the next pass, that pass distributes the remaining
                    ' 200, and the pass after that exits on zero.
                    If dblValAtualizarNoItem > dblSaldoAdiant Then
                        valorDistribuir = dblSaldoAdiant
                        dblValAtualizarNoItem -= valorDistribuir
                    Else
                        valorDistribuir = dblValAtualizarNoItem
                        dblValAtualizarNoItem = 0
                    End If

                    ' SIs are moved onto this contract item before the advance is linked, so the
                    ' item holds enough SI balance for valorDistribuir.
                    resultado = VerificarNecessidadeDeTransferirSIsFatDiretoEntreOsItens(empresa, obra, processoAdiantamento, rst.Fields.Item("ItemContProc_Item").Value, rst.Fields.Item("CodMed_dproc").Value, valorDistribuir)
                    If Not resultado.Sucesso Then
                        Return resultado
                    End If

                    resultado = adiantamento.AdicionarAdiantamentoMedicao(empresa, rst.Fields.Item("Contrato_dproc").Value, rst.Fields.Item("CodMed_dproc").Value, processoAdiantamento, valorDistribuir, GerAdiantamentoContrato.DistribuicaoAdiantamento.Proporcional, Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU,, True, rst.Fields.Item("ItemContProc_Item").Value)
                    If Not resultado.Sucesso Then
                        Return resultado
                    End If
                    rst2.MoveNext()
                Loop
                rst.MoveNext()
            Loop

            ' Runs once for the whole contract after all items are processed. It is not reached if
            ' any step returned early.
            medicao.AjustarVincAdiantMedComSiAdiantamento(empresa, obra, contrato)

            ' Success is decided by an empty message, so any message left by the last call marks
            ' the run as failed.
            resultado.Sucesso = resultado.Mensagem.Trim() = ""

            Return resultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica que existe SIs que pertencem ao adiantamento vinculadas em outro item do contrato, mas há saldo de adiantamento
    ''' no SI que está vinculada sem faturamento direto. Neste caso, as SIs devem ser transferidas para o item que está com valor
    ''' sem atualizar o adiantamento.
    ''' </summary>
    Private Function VerificarNecessidadeDeTransferirSIsFatDiretoEntreOsItens(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer, ByVal itemContrato As Integer, ByVal codigoMedicao As Integer, ByVal valorPraAtualizarNoItem As Double) As Comp.ResultadoExecucao
        Dim resultado = New Comp.ResultadoExecucao
        Dim contr As New Comp.GerContratos
        Dim TranfAdiant As TransferenciaAdiantamento

        Try
            TranfAdiant = New TransferenciaAdiantamento(Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, "R$", TransferenciaAdiantamento.tipoTransf.EntreItensDoContrato)
            Dim lstSIs = RetornarListaAdContSIComSaldoAdiantamento(empresa, obra, processo)
            Dim dblValor = lstSIs.Where(Function(x) x.ItemCont_AdSi = itemContrato).Sum(Function(x) x.Preco_AdSi)
            ' SIs on the target item are left out of the candidate list, so the transfer draws
            ' only from other contract items.
            Dim lstSIsTransf = lstSIs.Where(Function(x) x.ItemCont_AdSi <> itemContrato).ToList
            If dblValor < valorPraAtualizarNoItem Then
                Dim valorTransf As Double = valorPraAtualizarNoItem - dblValor
                resultado = TranfAdiant.TransferirAdiantamentoEntreItensContrato(itemContrato, codigoMedicao, lstSIsTransf, valorTransf)
                If Not resultado.Sucesso Then
                    Return resultado
                End If
            End If

            resultado.Sucesso = (resultado.Mensagem.Trim() = "")

            Return resultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the AdContSi row whose Num_AdSi equals IDAdContSI to find its company, site, contract
    ''' number and process. It returns every SI advance row of that same set that still has a
    ''' balance, ordered by contract item. An ID with no row makes the CROSS APPLY yield nothing, so
    ''' the list is empty.
    ''' </summary>
    Public Function RetornarListaAdContSIComSaldoAdiantamento(ByVal IDAdContSI As Integer) As List(Of AdContSiInfo)
        Dim repositorio As New AdContSi
        Dim strSql As String

        Try
            ' Preco_AdSi is replaced by the remaining balance: price minus the sum of
            ' Valor_AdSiMed less ValorExcedente_AdSiMed over the row's measurement links. For
            ' example, a price of 1000 with links of 300 (50 excess) and 200 gives 1000 - (250 +
            ' 200) = 550. A row with no links keeps its full price through ISNULL.
            strSql = String.Format(
"SELECT acs.Empresa_AdSi, acs.Obra_AdSi, acs.NumProc_AdSi, acs.InsumoProc_AdSi,
                                       acs.Item_AdSi, acs.Prod_AdSi, acs.Contrato_AdSi, acs.Comp_AdSi,
                                       acs.InsumoPL_AdSi, acs.PLMes_AdSi, acs.NumContrato_AdSi, acs.NumAd_AdSi,
                                       acs.Preco_AdSi - ISNULL(acsm.Valor_AdSiMed, 0) Preco_AdSi, acs.ItemCont_AdSi, acs.Num_AdSi 
                                FROM AdContSi AS acs
                                OUTER APPLY (SELECT SUM(acsm.Valor_AdSiMed - ISNULL(acsm.ValorExcedente_AdSiMed, 0)) Valor_AdSiMed 
                                             FROM AdContSiMed AS acsm
                                             WHERE acsm.NumAdContSi_AdSiMed = acs.Num_AdSi) acsm 
                                CROSS APPLY (SELECT acs2.Empresa_AdSi, acs2.Obra_AdSi, acs2.NumContrato_AdSi, acs2.NumProc_AdSi
                                             FROM AdContSi AS acs2 WHERE acs2.Num_AdSi = {0}) acs2
                                WHERE acs.Empresa_AdSi = acs2.Empresa_AdSi
                                AND acs.Obra_AdSi = acs2.Obra_AdSi
                                AND acs.NumContrato_AdSi = acs2.NumContrato_AdSi
                                AND acs.NumProc_AdSi = acs2.NumProc_AdSi
                                AND (acs.Preco_AdSi - ISNULL(acsm.Valor_AdSiMed, 0)) > 0
                                ORDER BY acs.ItemCont_AdSi", IDAdContSI)

            repositorio.loadDefaultView(strSql)
            Return repositorio.GetToList(Of AdContSiInfo)()
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same balance calculation as the public overload, but filtered directly by company, site and
    ''' process, with no contract number in the filter. AdicionarAdiantamentoMedicao and the
    ''' transfer check both read balances from this overload.
    ''' </summary>
    Private Function RetornarListaAdContSIComSaldoAdiantamento(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer) As List(Of AdContSiInfo)
        Dim repositorio As New AdContSi
        Dim strSql As String

        Try
            strSql = String.Format(
"SELECT acs.Empresa_AdSi, acs.Obra_AdSi, acs.NumProc_AdSi, acs.InsumoProc_AdSi,
                                       acs.Item_AdSi, acs.Prod_AdSi, acs.Contrato_AdSi, acs.Comp_AdSi,
                                       acs.InsumoPL_AdSi, acs.PLMes_AdSi, acs.NumContrato_AdSi, acs.NumAd_AdSi,
                                       acs.Preco_AdSi - ISNULL(acsm.Valor_AdSiMed, 0) Preco_AdSi, acs.ItemCont_AdSi, acs.Num_AdSi 
                                FROM AdContSi AS acs
                                OUTER APPLY (SELECT SUM(acsm.Valor_AdSiMed - ISNULL(acsm.ValorExcedente_AdSiMed, 0)) Valor_AdSiMed 
                                             FROM AdContSiMed AS acsm
                                             WHERE acsm.NumAdContSi_AdSiMed = acs.Num_AdSi) acsm 
                                WHERE acs.Empresa_AdSi = {0}
                                AND acs.Obra_AdSi = '{1}'
                                AND acs.NumProc_AdSi = {2}
                                AND (acs.Preco_AdSi - ISNULL(acsm.Valor_AdSiMed, 0)) > 0
                                ORDER BY acs.ItemCont_AdSi", empresa, Replace(obra, "'", "''"), processo)

            repositorio.loadDefaultView(strSql)
            Return repositorio.GetToList(Of AdContSiInfo)()
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For one measurement, lists each advance linked to it with the linked value and the total of
    ''' SI measurement links for that advance. The LEFT JOIN keeps advances with no SI links, and
    ''' their sum comes out as 0.
    ''' </summary>
    Private Function MontarConsultaVincAdiantMedicaoComSIsInconsistentes(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer)
        Try
            Return String.Format("SELECT vam.NumAdiant_AdMed, vam.Valor_AdMed, SUM(ISNULL(acsm.Valor_AdSiMed, 0)) Valor_AdSiMed
                     FROM VincAdiantMedicao vam
                     LEFT JOIN AdContSiMed acsm 
                     ON vam.Empresa_AdMed = acsm.Empresa_AdSiMed 
                     AND vam.Contrato_AdMed = acsm.Contrato_AdSiMed 
                     AND vam.NumAdiant_AdMed = acsm.NumAdiantVinc_AdSiMed 
                     AND vam.CodMed_AdMed = acsm.CodMed_AdSiMed
                     WHERE vam.Empresa_AdMed = {0}
                     AND vam.Contrato_AdMed = {1}
                     AND vam.CodMed_AdMed = {2}
                     GROUP BY vam.NumAdiant_AdMed, vam.Valor_AdMed
                     /*HAVING (VAM.Valor_AdMed - SUM(ISNULL(acsm.Valor_AdSiMed, 0))) > 0.02*/", empresa, contrato, medicao)
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds process items of contract measurements whose value is not covered by linked SIs plus
    ''' direct-billing links. Only processes with a contract and a measurement, TipoProc_dproc other
    ''' than 3, and a contract that has ItensContSi rows are included. CriarTempComOsDados makes the
    ''' final statement a SELECT INTO #temp instead of a plain SELECT.
    ''' </summary>
    Public Function MontarConsultaItensProcessoVinculoSIFatDiretoInconsistente(ByVal empresa As Short, ByVal obra As String, ByVal contrato As Integer, ByVal CriarTempComOsDados As Boolean) As String
        Try
            Dim strsql As String

            ' The item total is quantity times unit price, plus ValDiferenca_Item only when that
            ' difference is at most 0.05. For example, 10 x 50 with a difference of 0.03 gives
            ' 500.03. With 300 linked and 100 billed directly, the gap is 100.03, which passes the
            ' 0.05 tolerance. An item with no ItemProcSI rows gets a NULL total_vinculo, so the
            ' comparison is unknown and the row is dropped.
            strsql = "SELECT *, (total_item - (total_vinculo + ISNULL(total_vinculo_fat_direto, 0))) valor_pra_atualizar_no_item
                    FROM (
	                    SELECT dp.Empresa_dproc, dp.Obra_dproc, dp.NumProc_dproc, dp.Contrato_dproc, dp.CodMed_dproc, item.CodInsProc_Item, item.ItemContProc_Item,
			                    (item.QtdeProc_Item * item.ValUnitProc_Item) + CASE WHEN item.ValDiferenca_Item > 0.05 THEN 0 ELSE item.ValDiferenca_Item END total_item, ips.total_vinculo, 
			                    ISNULL(acsm.Valor_AdSiMed, 0) total_vinculo_fat_direto
	                    FROM vwDadosProc dp
	                    INNER JOIN Itens_Proc item 
	                    ON item.Empresa_item = dp.Empresa_dproc
	                    AND item.ObraProc_Item = dp.Obra_dproc
	                    AND item.NumProc_Item = dp.NumProc_dproc
	                    CROSS APPLY (SELECT SUM(ips.Qtde_itsi * ips.Preco_itsi) total_vinculo
				                    FROM ItemProcSI ips
				                    WHERE ips.Empresa_itsi = item.Empresa_item
				                    AND ips.Obra_itsi = item.ObraProc_item
				                    AND ips.NumProc_itsi = item.NumProc_item
				                    AND ips.InsumoProc_itsi = item.CodInsProc_item) ips
	                    CROSS APPLY (SELECT SUM(acsm.Valor_AdSiMed) Valor_AdSiMed
				                     FROM AdContSiMed acsm
				                     WHERE acsm.Empresa_AdSiMed = dp.Empresa_dproc 
				                     AND acsm.Obra_AdSiMed = dp.Obra_dproc 
				                     AND acsm.Contrato_AdSiMed = dp.Contrato_dproc 
				                     AND acsm.CodMed_AdSiMed = dp.CodMed_Dproc
				                     AND acsm.InsMed__AdSiMed = item.CodInsProc_item) acsm
	                    WHERE dp.Contrato_dproc > 0 
	                    AND dp.CodMed_dproc > 0
	                    AND dp.TipoProc_dproc <> 3 
	                    AND EXISTS (SELECT NULL 
			                    FROM ItensContSi ics
			                    WHERE ics.Empresa_ItSi = dp.Empresa_dproc
			                    AND ics.Contrato_ItSi = dp.Contrato_dproc) 
                    ) processos 
                    WHERE (total_item - (total_vinculo + ISNULL(total_vinculo_fat_direto, 0))) > 0.05"

            ' Optional filters are appended after the outer WHERE of the processos subquery, and a
            ' 0 or empty argument leaves that filter out.
            If empresa <> 0 Then
                strSql &= String.Format(" AND Empresa_dproc = {0} ", empresa)
            End If

            If Not String.IsNullOrEmpty(obra) Then
                strSql &= String.Format(" AND processos.Obra_dproc = '{0}' ", Replace(obra, "'", "''"))
            End If

            If contrato <> 0 Then
                strSql &= String.Format(" AND processos.Contrato_dproc = {0}", contrato)
            End If

            ' Wraps the whole query once more, so the filters stay inside and INTO #temp applies
            ' to the final row set.
            strsql = String.Format("SELECT * {0} FROM ({1}) PROCESSOS ", If(CriarTempComOsDados, "INTO #temp", ""), strSql)

            Return strSql
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Realiza a verificação entre o somatório das SIs vincualdas ao processo, considerando o tipo de Controle contábil, e o total do próprio processo.
    ''' </summary>
    Public Function ValidarDivergenciasProcFatDireto(ByVal lngEmpresa As Long, ByVal strObra As String, ByVal lngNumeroCont As Long, ByVal lngNumeroProc As Long) As String
        Dim repositorio As New Contratos
        Dim rst As UAUADODB.Recordset
        Dim strSqlDiffAdiant As String
        Dim strMensagem As String

        strSqlDiffAdiant = RetSQLAdContSiDIFFAdiantamentos(lngEmpresa, strObra, lngNumeroCont, lngNumeroProc)
        rst = repositorio.LoadSqlRecordset(strSqlDiffAdiant)
        strMensagem = String.Empty

        If Not rst.EOF Then
            strMensagem = "Existem divergências entre o valor de faturamento e as SIs vinculadas ao processo que não puderam ser ajustadas de forma automática:" & vbNewLine

            Do While Not rst.EOF
                Dim empresa As String = rst.Fields.Item("Empresa_AdCont").Value.ToString()
                Dim obra As String = rst.Fields.Item("Obra_AdCont").Value.ToString()
                Dim processo As String = rst.Fields.Item("NumProc_AdCont").Value.ToString()
                Dim adiantamento As String = rst.Fields.Item("Num_AdCont").Value.ToString()
                Dim vlProc As Decimal = Convert.ToDecimal(rst.Fields.Item("ValorProc").Value)
                Dim vlSIs As Decimal = Convert.ToDecimal(rst.Fields.Item("TotalAdSis").Value)
                Dim vlDiff As Decimal = Convert.ToDecimal(rst.Fields.Item("DiffTotal").Value)
                Dim vlAdiantamento As Decimal = Convert.ToDecimal(rst.Fields.Item("TotalAdiant").Value)

                ' Placeholder 7 sits before 4 in the format text, so the advance value is printed
                ' ahead of the process value even though it is passed last.
                strMensagem &= String.Format("Empresa: {0}, Obra: {1}, Processo: {2}, Adiantamento: {3}, Valor Adiantamento: {7:N2}, Valor Proc: {4:N2}, Total SIs: {5:N2}, Diferença: {6:N2}", empresa, obra, processo, adiantamento, vlProc, vlSIs, vlDiff, vlAdiantamento) & vbNewLine
                rst.MoveNext()
            Loop
        End If

        Return strMensagem
    End Function
#End Region

    ''' <summary>
    ''' The members are numbered explicitly from 0 to 7, so converting to or from Integer gives
    ''' exactly these numbers.
    ''' </summary>
    Private Enum EnOpcaoTelaValidacaoMedicaoEContrato As Integer
        AssistPagto = 0
        Contrato = 1
        TransfCustoAcompEntrega = 2
        ExcluirProcMedicao = 3
        ExcluirProcAdiantContrato = 4
        GravarAdiantContrato = 5
        VerificarValorRealContrato = 6
        VerificarValorLiquidoMedicao = 7
    End Enum

End Class
