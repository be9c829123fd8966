' Cross-checks a contract's payment processes, measurements and advances against their
' ItensContSi, ItemProcSI, AdContSi and AdContSiMed rows by running SQL through
' Repositorio.Contratos. One query returns the processes whose net value differs from the sum of
' their ItemProcSI rows. The validation walks the advances linked to measurements and writes a
' Portuguese explanation into the caller's message at the first missing or unlinked record,
' returning False there. A builder only returns SQL text that compares ItensContSI totals with a
' total recomputed from contract items and measurements. The two querying methods each create
' their own repository, so no state is shared and no call order is required.
Partial Public Class ValidacoesContrato

    ''' <summary>
    ''' Returns one row per process of the given company and contract whose net value differs from
    ''' its ItemProcSI total by more than 0.01. It also returns the measurement value, the
    ''' measurement value minus linked advances, and both differences.
    ''' </summary>
    Private Function ConsultarDiffValoresAprovadosProcPagtoContrato(empresa As Integer, contrato As Integer) As UAUADODB.Recordset
        Dim daoContratos As Repositorio.Contratos

        Try
            ' The repository holds the loaded result, and DefaultView hands it back below.
            daoContratos = New Repositorio.Contratos

            ' Processo rows come from two UNION ALL branches, then are summed per process. The
            ' open branch uses each parcel plus increases (Tipo_acd 0) minus normal discounts
            ' (Tipo_acd 1, Modo_acd 0). The paid branch covers ContasPagas with Status_Pag = 1 and
            ' adds Modo_acd 1 discounts. The si CROSS APPLY is an aggregate, so it always yields
            ' one row, with NULL when the process has no ItemProcSI rows. The comparison is then
            ' unknown, which drops that process. Example: ValorLiq 1000.00 against aprovado 999.98
            ' gives 0.02 and is returned, while 999.99 gives 0.01 and is not.
            daoContratos.loadDefaultView(String.Format(" 
SELECT m.Valor_med,
       v.ValorLiq_dproc,
       (m.Valor_med - ISNULL(vam.Valor_AdMed, 0)) valor_med_minus_fat_direto,
       si.aprovado valor_aprovado_si,
       (m.Valor_med - ISNULL(vam.Valor_AdMed, 0)) - si.aprovado diff,
       v.ValorLiq_dproc - si.aprovado diff_proc_com_si,
       *
FROM
  (SELECT Empresa_dproc ,
          Obra_dproc ,
          NumProc_dproc ,
          CodForn_dproc ,
          DataProc_dproc ,
          NumCot_dproc ,
          TipoProc_dproc ,
          CodMed_dproc ,
          Contrato_dproc ,
          NumOc_dproc ,
          CasaDecQtde_dproc ,
          CasaDecPreco_dproc ,
          Adiantamento_dproc ,
          COALESCE(SUM(ValorLiq_dproc), 0) AS ValorLiq_dproc ,
          MAX(Anexos_dproc) AS Anexos_dproc
   FROM
     (SELECT Dados_Proc.Empresa_proc AS Empresa_dproc ,
             Dados_Proc.Obra_Proc AS Obra_dproc ,
             Dados_Proc.Num_Proc AS NumProc_dproc ,
             Dados_Proc.CodForn_Proc AS CodForn_dproc ,
             Dados_Proc.Data_Proc AS DataProc_dproc ,
             Dados_Proc.NumCot_Proc AS NumCot_dproc ,
             Dados_Proc.TipoDoc_Proc AS TipoProc_dproc ,
             Dados_Proc.CodMed_Proc AS CodMed_dproc ,
             Dados_Proc.Contrato_Proc AS Contrato_dproc ,
             Dados_Proc.OrdemCompra_Proc AS NumOc_dproc ,
             DadosProcParam.CasaDecQtde_ProcPar AS CasaDecQtde_dproc ,
             DadosProcParam.CasaDecPreco_ProcPar AS CasaDecPreco_dproc ,
             DadosProcParam.Adiantamento_ProcPar AS Adiantamento_dproc ,
             SUM(((ValorParc_Proc + ISNULL(Acres.valorAcresc, 0)) - ISNULL(DescN.DescNormal, 0))) AS ValorLiq_dproc ,
             MAX(Anexos_proc) AS Anexos_dproc
      FROM Dados_Proc WITH (NOLOCK)
      INNER JOIN Parc_Proc WITH (NOLOCK) ON Parc_Proc.Empresa_Proc = Dados_Proc.Empresa_proc
      AND Parc_Proc.Obra_Proc = Dados_Proc.Obra_proc
      AND Parc_Proc.Num_Proc = Dados_Proc.Num_proc
      INNER JOIN DadosProcParam WITH (NOLOCK) ON Dados_Proc.Empresa_proc = DadosProcParam.Empresa_ProcPar
      AND Dados_Proc.Obra_Proc = DadosProcParam.Obra_ProcPar
      AND Dados_Proc.Num_Proc = DadosProcParam.NumProc_ProcPar
        OUTER APPLY(SELECT SUM(adp.Valor_acd) DescNormal 
  	 	                                                  FROM AcrescDesc_Proc AS adp WITH(NOLOCK)
														 WHERE adp.Empresa_acd = Parc_Proc.Empresa_proc
														   AND adp.Obra_acd = Parc_Proc.Obra_Proc
														   AND adp.NumProc_acd = Parc_Proc.Num_Proc
														   AND adp.NumParc_acd = Parc_Proc.NumParc_Proc
														   AND adp.Tipo_acd = 1
														   AND adp.Modo_acd = 0) AS DescN /*desconto normal*/
	                                                OUTER APPLY(SELECT SUM(adp.Valor_acd) ValorAcresc 
  	 	                                                  FROM AcrescDesc_Proc AS adp WITH(NOLOCK)
														 WHERE adp.Empresa_acd = Parc_Proc.Empresa_proc
														   AND adp.Obra_acd = Parc_Proc.Obra_Proc
														   AND adp.NumProc_acd = Parc_Proc.Num_Proc
														   AND adp.NumParc_acd = Parc_Proc.NumParc_Proc
														   AND adp.Tipo_acd = 0
														   AND adp.Modo_acd = 0) AS Acres /*Acrescimo*/
      GROUP BY Dados_Proc.Empresa_proc ,
               Dados_Proc.Obra_Proc ,
               Dados_Proc.Num_Proc ,
               Dados_Proc.CodForn_Proc ,
               Dados_Proc.Data_Proc ,
               Dados_Proc.NumCot_Proc ,
               Dados_Proc.TipoDoc_Proc ,
               Dados_Proc.CodMed_Proc ,
               Dados_Proc.Contrato_Proc ,
               Dados_Proc.OrdemCompra_Proc ,
               DadosProcParam.CasaDecQtde_ProcPar ,
               DadosProcParam.CasaDecPreco_ProcPar ,
               DadosProcParam.Adiantamento_ProcPar
      UNION ALL SELECT ContasPagas.Empresa_pag AS Empresa_dproc ,
                   ContasPagas.ObraProc_Pag AS Obra_dproc ,
                   ContasPagas.NumProc_Pag AS NumProc_dproc ,
                   ContasPagas.CodForn_Pag AS CodForn_dproc ,
                   ContasPagas.DataProc_Pag AS DataProc_dproc ,
                   ContasPagas.NumCot_Pag AS NumCot_dproc ,
                   ContasPagas.TipoProc_Pag AS TipoProc_dproc ,
                   ContasPagas.CodMed_Pag AS CodMed_dproc ,
                   ContasPagas.Contrato_Pag AS Contrato_dproc ,
                   ContasPagas.OrdemCompra_Pag AS NumOc_dproc ,
                   DadosProcParam.CasaDecQtde_ProcPar AS CasaDecQtde_dproc ,
                   DadosProcParam.CasaDecPreco_ProcPar AS CasaDecPreco_dproc ,
                   DadosProcParam.Adiantamento_ProcPar AS Adiantamento_dproc ,
                   SUM(ValorProc_Pag + ISNULL(DescN.DescNormal, 0)) AS Valor ,
                   MAX(Anexos_pag) AS Anexos_dproc
      FROM ContasPagas WITH (NOLOCK)
      INNER JOIN DadosProcParam WITH (NOLOCK) ON ContasPagas.Empresa_pag = DadosProcParam.Empresa_ProcPar
      AND ContasPagas.ObraProc_Pag = DadosProcParam.Obra_ProcPar
      AND ContasPagas.NumProc_Pag = DadosProcParam.NumProc_ProcPar OUTER APPLY
        (SELECT SUM(adp.Valor_acd) DescNormal
         FROM AcrescDesc_Proc AS adp WITH(NOLOCK)
         WHERE adp.Empresa_acd = ContasPagas.Empresa_pag
           AND adp.Obra_acd = ContasPagas.ObraProc_Pag
           AND adp.NumProc_acd = ContasPagas.NumProc_Pag
           AND adp.NumParc_acd = ContasPagas.NumParc_Pag
           AND adp.Tipo_acd = 1
           AND adp.Modo_acd = 1) AS DescN /*desconto vinculado*/
      WHERE (ContasPagas.Status_Pag = 1)
      GROUP BY ContasPagas.Empresa_pag ,
               ContasPagas.ObraProc_Pag ,
               ContasPagas.NumProc_Pag ,
               ContasPagas.CodForn_Pag ,
               ContasPagas.DataProc_Pag ,
               ContasPagas.NumCot_Pag ,
               ContasPagas.TipoProc_Pag ,
               ContasPagas.CodMed_Pag ,
               ContasPagas.Contrato_Pag ,
               ContasPagas.OrdemCompra_Pag ,
               DadosProcParam.CasaDecQtde_ProcPar ,
               DadosProcParam.CasaDecPreco_ProcPar ,
               DadosProcParam.Adiantamento_ProcPar) AS Processos
   GROUP BY Empresa_dproc ,
            Obra_dproc ,
            NumProc_dproc ,
            CodForn_dproc ,
            DataProc_dproc ,
            NumCot_dproc ,
            TipoProc_dproc ,
            CodMed_dproc ,
            Contrato_dproc ,
            NumOc_dproc ,
            CasaDecQtde_dproc ,
            CasaDecPreco_dproc ,
            Adiantamento_dproc) v
INNER JOIN contratos c ON c.Empresa_cont = v.Empresa_dproc
AND c.Cod_cont = v.Contrato_dproc
LEFT JOIN medicoes m ON m.Empresa_med = v.Empresa_dproc
AND m.Contrato_med = v.Contrato_dproc
AND m.Cod_med = v.CodMed_dproc --left join ItensMedicao im
--	on im.Empresa_Item = m.Empresa_med
--	and im.Contrato_Item = m.Contrato_med
--	and im.CodMed_Item = m.Cod_med
OUTER APPLY
  (SELECT sum(vam.Valor_AdMed) Valor_AdMed
   FROM VincAdiantMedicao vam
   WHERE vam.Empresa_AdMed = m.Empresa_med
     AND vam.Contrato_AdMed = m.Contrato_med
     AND vam.CodMed_AdMed = m.Cod_med) vam OUTER APPLY
  (SELECT sum(dm.Valor_DescM) Valor_DescM
   FROM DescMedicao dm
   WHERE dm.Empresa_DescM = m.Empresa_med
     AND dm.Contrato_DescM = m.Contrato_med
     AND dm.CodMed_DescM = m.Cod_med
     AND dm.Tipo_DescM = 2) dm CROSS apply
  (SELECT sum((si.Qtde_itsi * si.Preco_itsi) - si.ValDesconto_itsi + si.ValAcrescimo_itsi) aprovado
   FROM ItemProcSI si
   WHERE si.Empresa_itsi = v.Empresa_dproc
     AND si.Obra_itsi = v.Obra_dproc
     AND si.NumProc_itsi = v.NumProc_dproc) si
WHERE v.Contrato_dproc > 0
  AND v.CodMed_dproc > 0
  AND v.Empresa_dproc = {0}
  AND v.Contrato_dproc = {1}
  AND v.tipoproc_dproc <> 3
  AND ABS(ROUND(v.ValorLiq_dproc - si.aprovado, 2)) > 0.01 ", empresa, contrato))

            ' The result is the recordset the repository loaded in the previous call.
            Return daoContratos.DefaultView

        Catch ex As Exception
            ' Rethrows with the original stack. Callers see the database error unchanged.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the contract's advance data is consistent, and False at the first problem
    ''' found. On False it appends the explanation to strMensagem, which is ByRef and never cleared
    ''' here, so messages from earlier checks are kept. When bytOpcaoValidaGeral is set, the message
    ''' first names the screen given in strDescTela. A lngNumeroProcesso of 0 checks every process
    ''' of the contract.
    ''' </summary>
    Public Function ValidarVinculosFatDiretoEmMedicoes(lngEmpresa As Short, strObra As String, lngNumeroCont As Integer, lngNumeroProcesso As Integer, ByRef strMensagem As String, bytOpcaoValidaGeral As Boolean, strDescTela As String, validarAdiantamentoParcial As Boolean) As Boolean
        Dim daoContrato As Repositorio.Contratos
        Dim strSQL As String
        Dim rtsItensContSi As UAUADODB.Recordset
        Dim rtsAdiantContrato As UAUADODB.Recordset
        Dim rtsAdContSi As UAUADODB.Recordset

        Try
            daoContrato = New Repositorio.Contratos

            ' Company and contract are numeric and concatenated directly into the SQL.
            strSQL = " SELECT * FROM ItensContSi " & " WHERE Empresa_itSi = " & lngEmpresa & "" & "     AND Contrato_ItSi = " & lngNumeroCont
            rtsItensContSi = daoContrato.LoadSqlRecordset(strSQL, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            ' A contract with no ItensContSi rows has nothing to link and passes immediately,
            ' before any advance is examined.
            If rtsItensContSi.EOF Then
                Return True
            End If

            ' Lists each advance tied to a measurement of this contract. The join to
            ' AdiantamentoContrato is what allows the optional filter on its NumProc_AdCont.
            strSQL = " SELECT * FROM VincAdiantMedicao vam " &
            " INNER JOIN AdiantamentoContrato ac " &
            "     ON vam.Empresa_AdMed = ac.Empresa_AdCont " &
            "     AND vam.Contrato_AdMed = ac.Contrato_AdCont " &
            "     AND vam.NumAdiant_AdMed = ac.Num_AdCont " &
            " WHERE vam.Empresa_AdMed = " & lngEmpresa & "" &
            "   AND vam.Contrato_AdMed = " & lngNumeroCont

            If lngNumeroProcesso <> 0 Then
                strSQL = strSQL & " AND NumProc_AdCont = " & lngNumeroProcesso
            End If

            rtsAdiantContrato = daoContrato.LoadSqlRecordset(strSQL, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            ' Every advance-to-measurement link must have a matching AdContSiMed row for the same
            ' work (obra), measurement and advance number. The first link without one ends the
            ' method.
            While Not rtsAdiantContrato.EOF
                ' The work code is a string, so its single quotes are doubled before it is
                ' embedded. The other keys come from the current row's fields.
                strSQL = " SELECT * FROM AdContSiMed acsm " &
                    " WHERE acsm.Empresa_AdSiMed = " & rtsAdiantContrato.Fields("Empresa_AdMed").Value & "" &
                    " AND acsm.Obra_AdSiMed = '" & Replace(strObra, "'", "''") & "'" &
                    " AND acsm.Contrato_AdSiMed = " & rtsAdiantContrato.Fields("Contrato_AdMed").Value &
                    " AND acsm.CodMed_AdSiMed = " & rtsAdiantContrato.Fields("CodMed_AdMed").Value &
                    " AND acsm.NumAdiantVinc_AdSiMed = " & rtsAdiantContrato.Fields("NumAdiant_AdMed").Value

                rtsAdContSi = daoContrato.LoadSqlRecordset(strSQL, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                If rtsAdContSi.EOF Then

                    ' The message lists the contract, measurement and advance from the failing
                    ' link, so support can locate it.
                    If bytOpcaoValidaGeral Then strMensagem = strMensagem & vbNewLine & "Tela inconsistente: " & strDescTela
                    strMensagem = strMensagem & vbNewLine & "O contrato possui uma inconsistência de geração de dados!" & vbNewLine & vbNewLine
                    strMensagem = strMensagem & "Existe medição que possui adiantamento, porém os registros relativos ao adiantamento não foram gerados adequadamente (AdContSiMed)." & vbNewLine
                    strMensagem = strMensagem & "Entre em contato com o suporte." & vbNewLine
                    strMensagem = strMensagem & vbNewLine & "Dados da medição:" & vbNewLine
                    strMensagem = strMensagem & " Contrato: " & rtsAdiantContrato.Fields("Contrato_AdMed").Value & vbNewLine
                    strMensagem = strMensagem & " Medição: " & rtsAdiantContrato.Fields("CodMed_AdMed").Value & vbNewLine
                    strMensagem = strMensagem & " Adiantamento: " & rtsAdiantContrato.Fields("NumAdiant_AdMed").Value & vbNewLine

                    ' Returning here skips the AdContSi and partial-advance checks entirely.
                    Return False

                End If

                ' Advances to the next link; without this the loop would never reach EOF.
                rtsAdiantContrato.MoveNext()

            End While

            ' An AdContSi row whose ItemCont_AdSi is NULL or 0 is an advance not tied to any
            ' contract item. Any such row fails the contract.
            strSQL = " SELECT * FROM adcontsi " &
            " Where Empresa_AdSi =  " & lngEmpresa & " AND Obra_AdSi = '" & Replace(strObra, "'", "''") & "'" &
            " AND NumContrato_AdSi = " & lngNumeroCont &
            " AND ISNULL(ItemCont_AdSi,0) = 0 "

            ' The optional process filter here mirrors the one on the advance query.
            If lngNumeroProcesso <> 0 Then strSQL = strSQL & " AND NumProc_AdSi = " & lngNumeroProcesso

            rtsAdContSi = daoContrato.LoadSqlRecordset(strSQL, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            ' Only the first matching row is reported, even when several exist.
            If Not rtsAdContSi.EOF Then

                If bytOpcaoValidaGeral Then strMensagem = strMensagem & vbNewLine & "Tela inconsistente: " & strDescTela
                strMensagem = strMensagem & vbNewLine & "O contrato possui uma inconsistência de geração de dados!" & vbNewLine & vbNewLine
                strMensagem = strMensagem & "Existe adiantamento que não foi vinculado corretamente ao item do contrato (AdContSi)." & vbNewLine
                strMensagem = strMensagem & "Entre em contato com o suporte." & vbNewLine
                strMensagem = strMensagem & vbNewLine & "Dados do adiantamento:" & vbNewLine
                strMensagem = strMensagem & " Contrato: " & rtsAdContSi.Fields("NumContrato_AdSi").Value & vbNewLine
                strMensagem = strMensagem & " Adiantamento: " & rtsAdContSi.Fields("NumAd_AdSi").Value & vbNewLine
                strMensagem = strMensagem & " Processo: " & rtsAdContSi.Fields("NumProc_AdSi").Value & vbNewLine

                Return False

            End If

            ' Callers that don't ask for the partial-advance check are done once the two link
            ' checks pass.
            If Not validarAdiantamentoParcial Then Return True

            ' Runs the query built by MontarConsultaItensProcessoVinculoSIFatDiretoInconsistente
            ' with False as its last argument. The contract is consistent only when that query
            ' returns no rows (EOF). No message is added on this path.
            Return daoContrato.LoadSqlRecordset(MontarConsultaItensProcessoVinculoSIFatDiretoInconsistente(lngEmpresa, strObra, lngNumeroCont, False), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc).EOF

        Catch ex As Exception
            ' Rethrows with the original stack. The partially built strMensagem is left as it was.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds, but does not run, SQL listing ItensContSI items whose summed Total_itsi differs from
    ''' a recomputed real total. A company or contract of 0 means no filter on that column.
    ''' blnBuscarTodos drops the difference filter, so every item is returned. blnTelaMedicao
    ''' switches between a 0.01 tolerance and exact equality, and blnOrderBy adds ordering.
    ''' </summary>
    Private Function RetornaSQLContratoVincItensDiffValorReal(Optional lngEmpresa As Integer = 0, Optional lngContrato As Integer = 0, Optional blnOrderBy As Boolean = True, Optional blnBuscarTodos As Boolean = False, Optional blnTelaMedicao As Boolean = False) As String
        Try

            Dim pstrSQL As String

            ' The outer SELECT * FROM (...) TABELA wrapper exists because the difference filter
            ' must use the aliases Total_itsi and TotalReal. Those aliases cannot be referenced in
            ' a WHERE at the level that defines them.
            pstrSQL = " SELECT * FROM (SELECT * " & vbNewLine
            pstrSQL = pstrSQL & "   FROM (" & vbNewLine
            pstrSQL = pstrSQL & "      SELECT Empresa_itsi, Contrato_itsi, Item_itsi, Serv_itens, SUM(CAST(Total_itsi AS NUMERIC(18,2))) AS Total_itsi, " & vbNewLine
            ' The remaining balance is the item quantity rounded to the contract's quantity
            ' decimals, minus the executed quantity with Status_aec = 2. Its absolute value is
            ' multiplied by the price rounded to the price decimals, and SaldoMedicao_itens is
            ' added. Example: quantity 10, executed 4, price 25.00 and saldo 0 give 150.00. The
            ' RIGHT JOIN keeps items that have no execution rows, and ISNULL turns a missing
            ' result into 0.
            pstrSQL = pstrSQL & "            ISNULL((SELECT CAST(ABS(ROUND(Qtde_itens,cont2.CasaDecQtde_Cont) - ISNULL(Sum(CASE WHEN AcompExecContrato.Status_aec = 2 THEN (Qtde_aec) ELSE 0 END),0)) * ROUND(Preco_itens,cont2.CasaDecPreco_Cont ) + SaldoMedicao_itens AS NUMERIC(18,2)) AS TOTAL" & vbNewLine
            pstrSQL = pstrSQL & "                     FROM AcompExecContrato RIGHT JOIN ItensContrato   " & vbNewLine
            pstrSQL = pstrSQL & "                     ON (AcompExecContrato.Item_aec = ItensContrato.Item_Itens)   " & vbNewLine
            pstrSQL = pstrSQL & "                     AND (AcompExecContrato.Contrato_aec = ItensContrato.Contrato_itens)   " & vbNewLine
            pstrSQL = pstrSQL & "                     AND (AcompExecContrato.Empresa_aec = ItensContrato.Empresa_itens)   " & vbNewLine
            pstrSQL = pstrSQL & "                     INNER JOIN Contratos Cont2 ON Cont2.Empresa_cont = ItensContrato.Empresa_itens AND Cont2.Cod_cont = ItensContrato.Contrato_itens    " & vbNewLine
            pstrSQL = pstrSQL & "                     WHERE ((ItensContrato.Empresa_itens) = Empresa_itsi)   " & vbNewLine
            pstrSQL = pstrSQL & "                     And ((ItensContrato.Contrato_itens) =  Contrato_itsi)" & vbNewLine
            pstrSQL = pstrSQL & "                     And ((ItensContrato.Item_Itens) =  Item_itsi)" & vbNewLine
            pstrSQL = pstrSQL & "                     GROUP BY ItensContrato.Item_Itens, ItensContrato.Reaj_itens,ItensContrato.Qtde_itens, ItensContrato.Preco_itens, ItensContrato.SaldoMedicao_itens, Cont2.CasaDecQtde_Cont, Cont2.CasaDecPreco_Cont  ),0) +" & vbNewLine
            ' The already-measured amount is added to the balance. It sums ItensMedicao totals
            ' across all of the contract's measurements for the same service and contract item.
            pstrSQL = pstrSQL & "            ISNULL((SELECT SUM(CAST(Total_item AS NUMERIC(18,2))) AS ValorMedido " & vbNewLine
            pstrSQL = pstrSQL & "                     FROM Medicoes " & vbNewLine
            pstrSQL = pstrSQL & "                     INNER JOIN ItensMedicao " & vbNewLine
            pstrSQL = pstrSQL & "                        ON Empresa_Item = Empresa_med" & vbNewLine
            pstrSQL = pstrSQL & "                        AND Contrato_Item = Contrato_med" & vbNewLine
            pstrSQL = pstrSQL & "                        AND CodMed_Item = Cod_med" & vbNewLine
            pstrSQL = pstrSQL & "                     WHERE Empresa_med = Empresa_itsi" & vbNewLine
            pstrSQL = pstrSQL & "                       AND Contrato_med = Contrato_itsi" & vbNewLine
            pstrSQL = pstrSQL & "                       AND Ins_item = Serv_Itens" & vbNewLine
            pstrSQL = pstrSQL & "                       AND ItensCont_Item = Item_itsi " & vbNewLine
            pstrSQL = pstrSQL & "                     ),0) as TotalReal" & vbNewLine
            pstrSQL = pstrSQL & "          FROM ItensContSI ItCtSI   " & vbNewLine
            pstrSQL = pstrSQL & "            INNER JOIN ItensContrato ItCt" & vbNewLine
            pstrSQL = pstrSQL & "               ON ItCt.Empresa_itens = ItCtSI.Empresa_itsi " & vbNewLine
            pstrSQL = pstrSQL & "               AND ItCt.Contrato_itens = ItCtSI.Contrato_itsi " & vbNewLine
            pstrSQL = pstrSQL & "               AND ItCt.Item_Itens = ItCtSI.Item_itsi" & vbNewLine
            pstrSQL = pstrSQL & "            INNER JOIN Contratos" & vbNewLine
            pstrSQL = pstrSQL & "               ON Contratos.Empresa_cont = ItCt.Empresa_itens " & vbNewLine
            pstrSQL = pstrSQL & "               AND Contratos.Cod_cont = ItCt.Contrato_itens" & vbNewLine
            ' The constant WHERE 1 = 1 lets the optional filters below always start with AND.
            pstrSQL = pstrSQL & "          WHERE 1 = 1" & vbNewLine
            If lngEmpresa <> 0 Then pstrSQL = pstrSQL & "       AND ItCtSI.Empresa_itsi = " & lngEmpresa & vbNewLine
            If lngContrato <> 0 Then pstrSQL = pstrSQL & "       AND ItCtSI.Contrato_itsi = " & lngContrato & vbNewLine
            ' The grouping includes the contract's decimal settings, which the correlated subquery
            ' uses through Cont2.
            pstrSQL = pstrSQL & "         GROUP BY Empresa_itsi, Contrato_itsi, Item_itsi, Serv_itens, CasaDecQtde_Cont, CasaDecPreco_Cont " & vbNewLine
            pstrSQL = pstrSQL & "      ) Tab" & vbNewLine

            If Not blnBuscarTodos Then
                If blnTelaMedicao Then
                    ' On the measurement screen, differences up to one cent are tolerated.
                    ' Example: 500.00 against 500.01 gives 0.01, which is not above 0.01, so the
                    ' item is excluded.
                    pstrSQL = pstrSQL & "   WHERE ABS(CAST(ISNULL(Total_itsi,0) AS NUMERIC(18,2)) - CAST(ISNULL(TotalReal,0) AS NUMERIC(18,2))) > 0.01 " & vbNewLine
                Else
                    ' Elsewhere, any difference after casting to two decimals is listed, so 500.00
                    ' against 500.01 is included.
                    pstrSQL = pstrSQL & "   WHERE CAST(ISNULL(Total_itsi,0) AS NUMERIC(18,2)) <>  CAST(ISNULL(TotalReal,0) AS NUMERIC(18,2)) " & vbNewLine
                End If
            End If
            ' This closes the wrapper whether or not a WHERE was added.
            pstrSQL = pstrSQL & "      ) TABELA" & vbNewLine


            ' Callers that wrap this SQL in another query can pass False and leave out the ORDER
            ' BY.
            If blnOrderBy Then
                pstrSQL = pstrSQL & "   ORDER BY Tabela.Empresa_itsi, Tabela.Contrato_itsi, Tabela.Item_itsi" & vbNewLine
            End If

            Return pstrSQL

        Catch ex As Exception
            ' Rethrows with the original stack. Building the string involves no database access.
            Throw
        End Try
    End Function

End Class
