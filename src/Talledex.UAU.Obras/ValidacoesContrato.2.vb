' Checks that a contract, its measurement (medição), its payment and advance processes, the
' approved SIs and the planning links (ContratoPl) agree before a screen goes ahead with an
' operation. ValidaProcPagamentoMedicaoEContrato builds a shared header text, reads the contract's
' decimal settings, then runs a chain of SQL checks, each gated by bytOpcao or forced by
' bytOpcaoValidaGeral. The first failing check fills the ByRef strMensagem and returns False. Some
' checks first try a repair and query again; one runs repairs and then calls the method again with
' blnChamaElaMesma set to True. NormalizarListaProcessos turns a caller's process list into the
' comma list used in every SQL IN clause.
Imports Talledex.UAU.Comp

Partial Public Class ValidacoesContrato

    ''' <summary>
    ''' Returns True only when every check that applies passes; otherwise returns False and leaves
    ''' the reason in strMensagem. bytOpcao selects the blocks to run. The numeric optionals default
    ''' to Nothing, which is 0 for these value types, so lngNumeroProc = 0 means no process and
    ''' lngMedicao = 0 means no measurement. blnChamaElaMesma marks the nested call made after the
    ''' automatic corrections, so that the corrections run once only.
    ''' </summary>
    Public Function ValidaProcPagamentoMedicaoEContrato(ByVal bytOpcao As Byte, ByVal lngEmpresa As Short, ByVal strObra As String, ByVal lngNumeroCont As Integer, Optional ByVal lngNumeroProc As Integer = Nothing, Optional ByVal lngMedicao As Short = Nothing, Optional ByVal DblValorLiqMed As Double = Nothing, Optional ByVal bytTipoMedicaoAtual As Byte = Nothing, Optional ByRef strMensagem As String = "", Optional ByVal bytOpcaoValidaGeral As Boolean = Nothing, Optional ByVal strDescTela As String = "", Optional ByRef blnChamaElaMesma As Boolean = False, Optional ByVal strListaProcesso As String = "", Optional ByVal blnTelaMedicao As Boolean = False) As Boolean
        ' Rst is reused for almost every query below; each new load replaces the previous
        ' recordset.
        Dim Rst As New UAUADODB.Recordset
        Dim Rst1 As New UAUADODB.Recordset
        Dim RstItsi As New UAUADODB.Recordset
        ' RstAuxItsi is loaded once, with the contract's planning links of value above zero. The
        ' SI comparison loop near the end rewinds it once for each SI row it checks.
        Dim RstAuxItsi As UAUADODB.Recordset
        Dim strSQL As String
        Dim strVinculosMedicaoDoContrato As String
        Dim strVinculosItemMedicaoDoContrato As String
        ' Holds the measurement's net value first, and then the ratio of item total to that value
        ' that scales the VincAdiantMedicao advances.
        Dim dblValorCorrecao As Double
        ' intPreco and intQtde set the scale of the NUMERIC casts on prices and quantities, so SQL
        ' rounds the way the contract's decimal settings say.
        Dim intPreco As Integer
        Dim intQtde As Integer
        '
        Dim strMensagemValidacao As String
        ' Comma list placed inside every IN( ... ) clause for processes. It always holds at least
        ' one number, "0" when neither a list nor a process is passed.
        Dim strProcessos As String
        Dim strProcessosSI As String
        Dim objGerSI As GerSiAprov
        Dim contratoRepositorio As Repositorio.Contratos = New Repositorio.Contratos
        ' Used only to recompute item measurement balances when the contract's total link value
        ' differs from its real value.
        Dim objGerMedicao As New Comp.GerMedicao
        ' Gives access to the general setting that decides whether the per-item excess check for
        ' measurements runs.
        Dim cgec As Comp.GerConfiguracoesUAU = New Comp.GerConfiguracoesUAU
        Dim objResultadoExecucao As New Comp.ResultadoExecucao
        Dim objGerAd As GerAdiantamentoContrato
        Dim blnProcesso As Boolean

        Dim empresaRepositorio As Repositorio.Empresas = New Repositorio.Empresas
        Dim obraRepositorio As Repositorio.Obras = New Repositorio.Obras
        ' Single quotes are doubled so the obra code can sit inside the quoted SQL literals below,
        ' e.g. O'B becomes O''B. The raw strObra is still passed to the helper methods and used in
        ' messages.
        Dim strObraSQL As String = Replace(strObra, "'", "''")


        Try
            ' Set to True later only when the contract has planning links of value above zero. It
            ' enables the advance-process and SI link checks at the end.
            blnProcesso = False
            ' A non-blank strListaProcesso wins over lngNumeroProc. For example " 12, 15" becomes
            ' "12,15", while a blank list with lngNumeroProc = 7 gives "7".
            strProcessos = If(Trim(strListaProcesso) <> "", NormalizarListaProcessos(strListaProcesso), CStr(lngNumeroProc))
            ' Company and obra are loaded now so that Desc_emp and Descr_obr can be quoted in the
            ' messages built near the end.
            empresaRepositorio.LoadByPrimaryKey(lngEmpresa)
            obraRepositorio.LoadByPrimaryKey(strObra, lngEmpresa)

            ' Header placed at the top of most failure messages. Only option 0 (process) adds the
            ' measurement and process number lines.
            strMensagemValidacao = "Dados do " & If(bytOpcao = 0, "Processo", "Contrato") & ": " & vbCrLf &
                                   "Empresa : " & lngEmpresa & vbCrLf &
                                   "Obra : " & strObra & vbCrLf &
                                   "Contrato : " & lngNumeroCont & vbCrLf &
                                   If(bytOpcao = 0, "Medição : " & lngMedicao & vbCrLf & "Processo : " &
                                                     lngNumeroProc & vbCrLf, "")

            'buscando casas decimais
            Dim objGerCont As New Comp.GerContratos
            Dim objCasaDecimal As Comp.CasaDecimal
            ' Fetches the OutrosPercentuais decimal setting of this contract. Its quantity and
            ' price places shape the SQL casts of later queries.
            objCasaDecimal =
                objGerCont.ObterCasasDecimaisDoContrato(
                    Comp.GerContratos.TipoConfigCasasDecimais.OutrosPercentuais, lngEmpresa, lngNumeroCont)
            intQtde = objCasaDecimal.Qtde
            intPreco = objCasaDecimal.Preco

            ' bytOpcaoValidaGeral forces this block and every other gated block to run, whatever
            ' bytOpcao is.
            If bytOpcao = 0 Or bytOpcaoValidaGeral Then
                '----------------------------------------------------------------------
                'AS CHAMADAS DESTE PROCEDIMENTO DEVEM ANTES SER VALIDADAS AQUI DENTRO
                '----------------------------------------------------------------------
                'valida se a diferença do medicao + processo é permitida
                strMensagem = ValidarDiffMedicaoEProcesso(lngEmpresa, strObra, lngNumeroCont, lngMedicao,
                                                DblValorLiqMed, strProcessos, lngNumeroProc)
                If Not String.IsNullOrEmpty(strMensagem) Then
                    Return False

                End If

            End If

            ' Compares the process items with the SIs generated for them plus the advances linked
            ' to the measurement. It runs only for contracts that pass the fixed start-date and
            ' end/situation filter checked just below.
            If bytOpcao = 0 Or bytOpcao = 2 Or bytOpcaoValidaGeral Then
                'pagamento ou medição ou SalvarPagamento (geração de processo de pagamento no caso de medição)
                'Valida apenas se o contrato é de 16.1
                strSQL = " SELECT NULL" & _
                         "     FROM Contratos" & _
                         "     WHERE Empresa_cont = " & lngEmpresa & _
                         "       AND Cod_cont = " & lngNumeroCont & _
                         "       AND DtInicio_cont >= '08/28/2006' AND (NOT (DtFim_cont < '01/01/2008' AND Situacao_cont <> 0))"
                ' The query only tests whether such a contract row exists. If none does, the whole
                ' item-versus-SI comparison is skipped.
                Rst = contratoRepositorio.LoadSqlRecordset(strSQL)

                If Not Rst.EOF Then
                    ' Sums the current measurement's item totals, limited to contract items of the
                    ' type bytTipoMedicaoAtual. Each Total_item is cast to two decimals before
                    ' summing, so the sum equals the sum of the rounded values.
                    strSQL = " SELECT Empresa_Item, Contrato_Item, CodMed_Item, " &
                             "CAST(SUM(CAST(Total_item AS NUMERIC(18,2))) AS NUMERIC(18,2)) AS TotalItensMed" &
                             "  FROM ItensMedicao" &
                             "  INNER JOIN ItensContrato" &
                             "    ON Empresa_Itens = Empresa_Item" &
                             "     AND Contrato_Itens = Contrato_Item" &
                             "     AND Serv_Itens = Ins_Item" &
                             "     AND Item_Itens = ItensCont_Item" &
                             "  WHERE Empresa_Item = " & lngEmpresa &
                             "   AND Contrato_Item = " & lngNumeroCont &
                             "   AND CodMed_Item = " & lngMedicao &
                             "   AND TipoServMat_Itens = " & bytTipoMedicaoAtual &
                             " GROUP BY Empresa_Item, Contrato_Item, CodMed_Item"

                    Rst = contratoRepositorio.LoadSqlRecordset(strSQL)

                    ' No items of this type in the measurement means nothing to compare, and the
                    ' block ends without a failure.
                    If Not Rst.EOF Then
                        'somando valor dos adiantamentos vinculados em medição e usando o
                        'Total de Itens Medição em forma de porcentagem para calcular o percentual
                        'de adiantamento vinculado que será usado para validação
                        Dim dblTotalItensMedição As Double = CDbl(Rst.Fields("TotalItensMed").Value)
                        'resgatar o total de adiantamento de medições
                        strSQL = "SELECT * FROM ItensContSi " &
                                 " WHERE Empresa_itSi = " & lngEmpresa &
                                 "     AND Contrato_ItSi = " & lngNumeroCont

                        ' Whether the contract has ItensContSi rows decides where the
                        ' measurement's advance values come from: AdContSiMed per item, or
                        ' VincAdiantMedicao scaled by a ratio.
                        Rst = contratoRepositorio.LoadSqlRecordset(strSQL)

                        ' With ItensContSi rows, the advance links per item come from AdContSiMed
                        ' and are counted at full value. The inner SELECT renames them to
                        ' CodMed_AdMed/Valor_AdMed so that the outer aggregate below can use the
                        ' same column names as the other branch.
                        If Not Rst.EOF Then
                            'tem itemContSi
                            strVinculosMedicaoDoContrato = " SELECT CodMed_AdSiMed CodMed_AdMed," &
                                                           " CAST(acsm.Valor_AdSiMed AS NUMERIC(18,2)) Valor_AdMed," &
                                                           " * FROM ItensContrato" &
                                                           "  INNER JOIN ItensContSi ics" &
                                                           "  ON ics.Empresa_ItSi = ItensContrato.Empresa_itens" &
                                                           " AND ics.Contrato_ItSi = ItensContrato.Contrato_itens" &
                                                           " AND ics.Item_ItSi = ItensContrato.Item_Itens" &
                                                           "  INNER JOIN AdContSiMed acsm" &
                                                           "  ON acsm.Empresa_AdSiMed = ics.Empresa_ItSi" &
                                                           " AND acsm.Contrato_AdSiMed = ics.Contrato_ItSi" &
                                                           " AND acsm.ItemContrato_AdSiMed = ics.Item_ItSi" &
                                                           " AND acsm.Obra_AdSiMed = ics.Obra_ItSi" &
                                                           " AND acsm.InsumoPl_AdSiMed = ics.Ins_ItSi" &
                                                           " AND acsm.Comp_AdSiMed = ics.Serv_ItSi" &
                                                           " AND acsm.ItemPl_AdSiMed = ics.ItemPl_ItSi" &
                                                           " AND acsm.Prod_AdSiMed = ics.Produto_ItSi" &
                                                           " AND acsm.ContratoPl_AdSiMed = ics.ContratoPl_ItSi" &
                                                           "  WHERE Empresa_itens = " & lngEmpresa &
                                                           " AND Contrato_Itens = " & lngNumeroCont &
                                                           " AND acsm.CodMed_AdSiMed = " & lngMedicao &
                                                           " AND TipoServMat_Itens = " & bytTipoMedicaoAtual

                            ' Wraps the per-item query as a derived table and sums it to one row
                            ' per company, contract and measurement. ISNULL turns an empty sum
                            ' into 0.
                            strVinculosItemMedicaoDoContrato = " SELECT Empresa_itens AS Emp, Contrato_Itens AS Contrato, CodMed_AdMed AS Medicao," &
                                                               " ISNULL(SUM(CAST(Valor_AdMed AS NUMERIC(18,2))),0) AS TotalAdiantsMedicao "
                            strVinculosItemMedicaoDoContrato = strVinculosItemMedicaoDoContrato & " FROM (" & strVinculosMedicaoDoContrato
                            strVinculosItemMedicaoDoContrato = strVinculosItemMedicaoDoContrato & "    ) TABELA "
                            strVinculosItemMedicaoDoContrato = strVinculosItemMedicaoDoContrato & " GROUP BY Empresa_itens, Contrato_itens, CodMed_admed"

                        Else

                            ' Without ItensContSi, the measurement record is read to get its full
                            ' net value.
                            Dim objCmEspecifico As Repositorio.Medicoes = New Repositorio.Medicoes()
                            objCmEspecifico.LoadByPrimaryKey(lngMedicao, lngNumeroCont, lngEmpresa)
                            ' If the measurement is not found, dblValorCorrecao stays 0, and every
                            ' advance is then scaled by 0.
                            If objCmEspecifico.RowCount <> 0 Then
                                'Retorna o Valor Líquido da Medição Completa
                                dblValorCorrecao = MetodosGerais.Round(MetodosGerais.Dbl(objCmEspecifico.Valor_med), 2, MidpointRounding.AwayFromZero)
                            End If
                            'Monta o percentual dos vinculos da medição em questão de acordo com o total dos vinculos, que não gerou mov de SI
                            'pois o item de contrato não tinha saldo suficiente na data, porém esses valores serão considerados no caso de adt enviado à Senior
                            'de acordo com o valor total da medição que pode ser resgatada numa tabela de histórico onde existe o valor digitado e não o valor atualizado
                            If dblValorCorrecao > 0 Then
                                ' The ratio gives the share of the measurement that belongs to
                                ' this item type. For example, items 800 and a measurement value
                                ' of 1000 give 0.8, so 500 of linked advances counts as 400. A
                                ' value of zero or less yields ratio 0.
                                dblValorCorrecao = dblTotalItensMedição / dblValorCorrecao
                            Else : dblValorCorrecao = 0
                            End If

                            ' Str always writes the decimal part with a period, so the ratio is
                            ' pasted into the SQL text as a valid numeric literal whatever the
                            ' culture.
                            strVinculosItemMedicaoDoContrato = "                        SELECT Empresa_admed AS Emp, Contrato_admed AS Contrato, CodMed_admed AS Medicao," &
                                                               " CAST(SUM(ISNULL(CAST(Valor_AdMed AS NUMERIC(18,2)),0)) * " & Str(dblValorCorrecao) & " AS NUMERIC(18,2)) AS TotalAdiantsMedicao"
                            strVinculosItemMedicaoDoContrato = strVinculosItemMedicaoDoContrato & "                           FROM VincAdiantMedicao"
                            strVinculosItemMedicaoDoContrato = strVinculosItemMedicaoDoContrato & "                           WHERE Empresa_admed = " & lngEmpresa
                            strVinculosItemMedicaoDoContrato = strVinculosItemMedicaoDoContrato & "                              AND Contrato_admed = " & lngNumeroCont
                            strVinculosItemMedicaoDoContrato = strVinculosItemMedicaoDoContrato & "                              AND CodMed_admed = " & lngMedicao
                            strVinculosItemMedicaoDoContrato = strVinculosItemMedicaoDoContrato & "                           GROUP BY Empresa_admed, Contrato_admed, CodMed_admed"
                        End If

                        'UA 4128703
                        If cgec.ConsultarConfigGerais("ConfGeral", "WPermitirExcedentePorItemMedicao", "Nao") = "Nao" Then
                            ' The outer filter keeps only rows where the process item total
                            ' differs from the SI total plus the linked advances by more than
                            ' 0.05. For example, items 1000.00 against SIs 899.90 plus advances
                            ' 100.00 give 0.10, which fails; SIs 900.00 would pass.
                            strSQL = " SELECT *"
                            strSQL = strSQL & "   FROM ("
                            strSQL = strSQL & "         SELECT Empresa_item, ObraProc_item,"
                            strSQL = strSQL & "               SUM(CAST(Total_Item AS NUMERIC(18,2))) AS TotalItensProc,"
                            strSQL = strSQL & "               SUM(ISNULL(TotalItensProcSI,0)) AS TotalItensProcSI, ISNULL(TotalAdiantsMedicao,0) AS TotalAdiantsMedicao"
                            strSQL = strSQL & "            FROM Itens_Proc"
                            ' Because this is an INNER JOIN, process items with no SI rows drop
                            ' out of the totals compared here.
                            strSQL = strSQL & "               INNER JOIN ("
                            ' SI value per process and input: quantity cast to the contract's
                            ' quantity scale, times price cast to two decimals, each product
                            ' rounded to two decimals before summing.
                            strSQL = strSQL & "                        SELECT Empresa_itsi, NumProc_itsi, Obra_itsi, InsumoProc_itsi, SUM(CAST(ISNULL(CAST(Qtde_itsi AS NUMERIC(18," & intQtde & ")),0) * ISNULL(CAST(Preco_itsi AS NUMERIC(18,2)),0) AS NUMERIC(18,2))) AS TotalItensProcSI"
                            strSQL = strSQL & "                           FROM ItemProcSI"
                            strSQL = strSQL & "                           WHERE Empresa_itsi = " & lngEmpresa
                            strSQL = strSQL & "                              AND NumProc_itsi IN( " & strProcessos & ")"
                            strSQL = strSQL & "                              AND Obra_itsi = '" & strObraSQL & "'"
                            strSQL = strSQL & "                           GROUP BY Empresa_itsi, NumProc_itsi, Obra_itsi, InsumoProc_itsi"
                            strSQL = strSQL & "                        ) TabItensProcSI"
                            strSQL = strSQL & "                  ON TabItensProcSI.Empresa_itsi = Empresa_item"
                            strSQL = strSQL & "                  AND TabItensProcSI.Obra_itsi = ObraProc_item"
                            strSQL = strSQL & "                  AND TabItensProcSI.NumProc_itsi = NumProc_item"
                            strSQL = strSQL & "                  AND TabItensProcSI.InsumoProc_itsi = CodInsProc_Item"
                            ' LEFT JOIN, so a measurement without advance links still produces a
                            ' row, with ISNULL turning the missing total into 0.
                            strSQL = strSQL & "               LEFT JOIN (" & strVinculosItemMedicaoDoContrato
                            strSQL = strSQL & "                        ) TabVincAdiantMedicao"
                            strSQL = strSQL & "                  ON TabVincAdiantMedicao.Emp = Empresa_item"
                            strSQL = strSQL & "                  AND TabVincAdiantMedicao.Contrato = " & lngNumeroCont
                            strSQL = strSQL & "                  AND TabVincAdiantMedicao.Medicao = " & lngMedicao
                            strSQL = strSQL & "            WHERE Empresa_item = " & lngEmpresa
                            strSQL = strSQL & "               AND NumProc_item IN( " & strProcessos & ")"
                            strSQL = strSQL & "               AND ObraProc_item = '" & strObraSQL & "'"
                            strSQL = strSQL & "            GROUP BY Empresa_item, ObraProc_item, TotalAdiantsMedicao"
                            strSQL = strSQL & "      ) Tabela"
                            strSQL = strSQL & "   WHERE Abs(TotalItensProc - (TotalItensProcSI + TotalAdiantsMedicao)) > 0.05"

                            Rst = contratoRepositorio.LoadSqlRecordset(strSQL)

                            ' Any row is a failure. The message quotes the first row's totals.
                            If Rst.RecordCount > 0 Then
                                ' "gerado" is used for option 0 and "atualizado" for every other
                                ' caller, including those forced in by bytOpcaoValidaGeral.
                                strMensagem = "O Processo de Medição não pode ser " & If(bytOpcao = 0, "gerado ", "atualizado ") & "corretamente. " &
                                        "O valor dos itens do processo está diferente das SIs Aprovadas geradas. " & vbCrLf & vbCrLf &
                                        strMensagemValidacao &
                                        "Valor dos Itens do Processo: " & MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("TotalItensProc").Value), 2, MidpointRounding.AwayFromZero) & vbCrLf &
                                        "Valor das SIs Aprovadas: " & MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("TotalItensProcSI").Value), 2, MidpointRounding.AwayFromZero) & vbCrLf &
                                        If(MetodosGerais.Dbl(Rst.Fields("TotalAdiantsMedicao").Value) > 0,
                                        "Valor Adiantamento Medição: " &
                                        MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("TotalAdiantsMedicao").Value), 2, MidpointRounding.AwayFromZero) & vbCrLf,
                                        "")
                                strMensagem = strMensagem & vbCrLf &
                                        "Obs: - Verifique se o valor dos adiantamentos estão totalmente " & vbCrLf &
                                        "            vinculados na medição;" & vbCrLf
                                strMensagem = strMensagem & "         - Verifique se existe planejamento suficiente para o mês " & vbCrLf &
                                        "            selecionado." & vbCrLf

                                ' When the check is forced through bytOpcaoValidaGeral, the
                                ' caller's screen description is added so the user can tell which
                                ' screen is inconsistent. The same pattern recurs in every later
                                ' message.
                                If bytOpcaoValidaGeral Then strMensagem = strMensagem & vbCrLf & "Tela inconsistente: " & strDescTela
                                strMensagem = strMensagem & vbCrLf & "Tente novamente, e caso persista entre em contato com o Suporte!"

                                Return False

                            End If
                        End If
                    End If
                End If
            End If

            'Validação do Saldo do Contrato com o Vinculado
            If bytOpcao = 1 Or bytOpcao = 2 Or bytOpcao = 3 Or bytOpcao = 5 Or bytOpcao = 6 Or bytOpcaoValidaGeral Then
                '1:aprovação de medição de contrato
                '2:pagamento ou medição de contrato ou SalvarPagamento (geração de processo de pagamento no caso de medição)
                '3:excluir processo consolidação
                '5:geração do processo de adiantamento de contrato
                'validação Saldo do Contrato
                strSQL = " SELECT *"
                ' Per contract: the sums of linked value (ValorVinc) and approved value over all
                ' planning links, what is left to measure (FaltaMedir), what has been measured
                ' (Medido), and SaldoReajustado = FaltaMedir + Medido. The real contract value is
                ' then compared with the total linked value.
                strSQL = strSQL & "   FROM ("
                strSQL = strSQL & "      SELECT Empresa_contpl, Obra_contpl, CodCont_contpl, SUM(CAST(ISNULL(ValorVinc_contpl,0) AS NUMERIC(18,2))) AS ValorVinc_contpl,"
                strSQL = strSQL & "         SUM(CAST(ISNULL(ValorAprov_contpl,0) AS NUMERIC(18,2))) AS ValorAprov_contpl,"
                strSQL = strSQL & "         CAST((SELECT SUM(CAST(ISNULL(Total,0) AS NUMERIC(18,2))) AS FaltaMedir"
                strSQL = strSQL & "            FROM ("
                strSQL = strSQL & "                  SELECT ItensContratoLocal.Item_Itens, ISNULL(Reaj_itens,0) AS ReajItens,"
                ' What is left to measure per item: |contracted qty − qty of executions with
                ' Status_aec = 2| × price + SaldoMedicao_itens, cast to two decimals. For example,
                ' qty 10, executed 4, price 50 and balance 0 give 300.
                strSQL = strSQL & "                        CAST(CAST(Abs(CAST(ISNULL(Qtde_itens,0) AS NUMERIC(18," & intQtde & ")) - ISNULL(Sum(CASE WHEN AcompExecContrato.Status_aec = 2 THEN CAST(ISNULL(Qtde_aec,0) AS NUMERIC(18," & intQtde & ")) ELSE 0 END),0)) AS NUMERIC(18," & intQtde & ")) * CAST(Preco_itens AS NUMERIC(18," & intPreco & ")) + SaldoMedicao_itens AS NUMERIC(18,2)) AS TOTAL"
                strSQL = strSQL & "                     From AcompExecContrato"
                ' RIGHT JOIN keeps items with no execution rows, so their whole quantity counts as
                ' still to be measured.
                strSQL = strSQL & "                        RIGHT JOIN ItensContrato ItensContratoLocal"
                strSQL = strSQL & "                           ON (AcompExecContrato.Item_aec = ItensContratoLocal.Item_Itens)"
                strSQL = strSQL & "                           AND (AcompExecContrato.Contrato_aec = ItensContratoLocal.Contrato_itens)"
                strSQL = strSQL & "                           AND (AcompExecContrato.Empresa_aec = ItensContratoLocal.Empresa_itens)"
                strSQL = strSQL & "                     Where ((ItensContratoLocal.Empresa_itens) = Empresa_ContPl)"
                strSQL = strSQL & "                        And ((ItensContratoLocal.Contrato_itens) = CodCont_contpl)"
                strSQL = strSQL & "                     GROUP BY ItensContratoLocal.Item_Itens, ItensContratoLocal.Reaj_itens, ItensContratoLocal.Qtde_itens, ItensContratoLocal.Preco_itens, ItensContratoLocal.SaldoMedicao_itens"
                strSQL = strSQL & "                  ) TabFaltaMedir) AS NUMERIC(18,2)) AS FaltaMedir,"
                ' Medido is the total of every item of every measurement of the contract, or 0
                ' when there are none.
                strSQL = strSQL & "         CAST(ISNULL((SELECT SUM(CAST(Total_item AS NUMERIC(18,2))) AS ValorMedido"
                strSQL = strSQL & "            From Medicoes"
                strSQL = strSQL & "               INNER JOIN ItensMedicao"
                strSQL = strSQL & "                  ON ItensMedicao.Empresa_Item = Medicoes.Empresa_med"
                strSQL = strSQL & "                  AND ItensMedicao.Contrato_Item = Medicoes.Contrato_med"
                strSQL = strSQL & "                  AND ItensMedicao.CodMed_Item = Medicoes.Cod_med"
                strSQL = strSQL & "            Where Empresa_med = Empresa_ContPl And Contrato_med = CodCont_ContPl"
                strSQL = strSQL & "         ),0) AS NUMERIC(18,2)) AS Medido,"
                ' SaldoReajustado repeats the FaltaMedir calculation and adds the measured total.
                ' For example, 300 left plus 200 measured gives 500, which is then compared with
                ' ValorVinc_contpl.
                strSQL = strSQL & "         (CAST((SELECT SUM(ISNULL(CAST(Total AS NUMERIC(18,2)),0)) AS FaltaMedir"
                strSQL = strSQL & "            FROM ("
                strSQL = strSQL & "                  SELECT ItensContratoLocal.Item_Itens, ISNULL(Reaj_itens,0) AS ReajItens,"
                strSQL = strSQL & "                        CAST(((Abs(ISNULL(CAST(Qtde_itens AS NUMERIC(18," & intQtde & ")),0) - ISNULL(Sum(CASE WHEN AcompExecContrato.Status_aec = 2 THEN ISNULL(CAST(Qtde_aec AS NUMERIC(18," & intQtde & ")),0) ELSE 0 END),0)) * CAST(Preco_itens AS NUMERIC(18," & intPreco & ")))) + SaldoMedicao_itens AS NUMERIC(18,2)) AS TOTAL"
                strSQL = strSQL & "                     From AcompExecContrato"
                strSQL = strSQL & "                        RIGHT JOIN ItensContrato ItensContratoLocal"
                strSQL = strSQL & "                           ON (AcompExecContrato.Item_aec = ItensContratoLocal.Item_Itens)"
                strSQL = strSQL & "                           AND (AcompExecContrato.Contrato_aec = ItensContratoLocal.Contrato_itens)"
                strSQL = strSQL & "                           AND (AcompExecContrato.Empresa_aec = ItensContratoLocal.Empresa_itens)"
                strSQL = strSQL & "                     Where ((ItensContratoLocal.Empresa_itens) = Empresa_ContPl)"
                strSQL = strSQL & "                        And ((ItensContratoLocal.Contrato_itens) = CodCont_contpl)"
                strSQL = strSQL & "                     GROUP BY ItensContratoLocal.Item_Itens, ItensContratoLocal.Reaj_itens, ItensContratoLocal.Qtde_itens, ItensContratoLocal.Preco_itens, ItensContratoLocal.SaldoMedicao_itens"
                strSQL = strSQL & "                  ) TabFaltaMedir) +"
                strSQL = strSQL & "         ISNULL((SELECT CAST(SUM(CAST(Total_item AS NUMERIC(18,2))) AS NUMERIC(18,2)) as ValorMedido"
                strSQL = strSQL & "            FROM Medicoes"
                strSQL = strSQL & "               INNER JOIN ItensMedicao"
                strSQL = strSQL & "                  ON ItensMedicao.Empresa_Item = Medicoes.Empresa_med"
                strSQL = strSQL & "                  AND ItensMedicao.Contrato_Item = Medicoes.Contrato_med"
                strSQL = strSQL & "                  AND ItensMedicao.CodMed_Item = Medicoes.Cod_med"
                strSQL = strSQL & "            Where Empresa_med = Empresa_ContPl And Contrato_med = CodCont_ContPl"
                strSQL = strSQL & "         ),0) AS NUMERIC(18,2))) AS SaldoReajustado"
                strSQL = strSQL & "       From ContratoPl"
                strSQL = strSQL & "         INNER JOIN Contratos"
                strSQL = strSQL & "            ON Empresa_contpl = Empresa_cont"
                strSQL = strSQL & "            AND CodCont_contpl = Cod_cont"
                strSQL = strSQL & "            AND Obra_contpl = Obra_cont"
                strSQL = strSQL & "      Where Empresa_ContPl = " & lngEmpresa
                strSQL = strSQL & "         AND Obra_contpl = '" & strObraSQL & "'"
                strSQL = strSQL & "         AND CodCont_contpl = " & lngNumeroCont
                strSQL = strSQL & "         AND Contratos.DtInicio_cont >= '08/28/2006' AND (NOT (Contratos.DtFim_cont < '01/01/2008' AND Contratos.Situacao_cont <> 0)) "
                strSQL = strSQL & "      GROUP BY Empresa_contpl, Obra_contpl, CodCont_contpl,Situacao_cont"
                strSQL = strSQL & "   ) TabelaFinal"
                ' From the measurement screen, differences up to 0.01 are tolerated in SQL; other
                ' callers get back any row whose values differ at all.
                If blnTelaMedicao Then
                    strSQL = strSQL & "   WHERE Abs(SaldoReajustado - ValorVinc_ContPl) > 0.01 "
                Else
                    strSQL = strSQL & "   Where SaldoReajustado <> ValorVinc_ContPl "
                End If
                strSQL = strSQL & "   ORDER BY Empresa_contpl, Obra_contpl, CodCont_contpl"
                Rst = contratoRepositorio.LoadSqlRecordset(strSQL)

                If Rst.RecordCount > 0 Then
                    ' The first mismatch is treated as missing links. Item balances are recomputed
                    ' and the same strSQL is run again, so only a mismatch that survives the
                    ' recompute can fail.
                    If (Math.Abs(Decimal.Subtract(MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("SaldoReajustado").Value), 2, MidpointRounding.AwayFromZero), MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("ValorVinc_ContPl").Value), 2, MidpointRounding.AwayFromZero)))) >= 0.01 Then
                        'casos em que estão faltando vínculos
                        objGerMedicao.RecalcularSaldoMedicao_Itens(lngEmpresa, lngNumeroCont)
                        Rst = contratoRepositorio.LoadSqlRecordset(strSQL)
                    End If
                    If Rst.RecordCount > 0 Then
                        ' Both values are rounded to two decimals before subtracting. For example,
                        ' 500.00 against 499.98 gives 0.02, which fails, while a difference of
                        ' exactly 0.01 passes.
                        If Math.Abs(Decimal.Subtract(MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("SaldoReajustado").Value), 2, MidpointRounding.AwayFromZero), MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("ValorVinc_ContPl").Value), 2, MidpointRounding.AwayFromZero))) > 0.01 Then
                            ' Option 3 goes to the Else branch, whose message also shows the
                            ' approved value.
                            If bytOpcao <> 3 Then
                                ' Options 5, 0 and 4 (the latter two only when forced by
                                ' bytOpcaoValidaGeral) fall into Case Else and get the
                                ' advance-process wording.
                                Select Case bytOpcao
                                    Case 1
                                        strMensagem = If(blnTelaMedicao, "A medição não pode ser aprovada", "O contrato não pode ser aprovado")
                                    Case 2
                                        strMensagem = "Transferência de custos não pode ser efetuada"
                                    Case 3
                                        strMensagem = "O processo de pagamento de medição de contrato não pode ser excluído"
                                    Case 6
                                        strMensagem = "O processo de pagamento de medição de contrato não pode ser gerado"
                                    Case Else
                                        strMensagem = "O Processo de Adiantamento de Contrato não pode ser gravado"
                                End Select
                                ' The message quotes the linked, real, left-to-measure and
                                ' measured values of the first returned row.
                                strMensagem = strMensagem & If(blnTelaMedicao, ", pois no contrato o ", ", pois seu ") & " valor total vinculado está diferente do valor real. " & vbCrLf & vbCrLf &
                                              strMensagemValidacao &
                                              "Valor total Vinculado: " & MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("ValorVinc_ContPl").Value), 2, MidpointRounding.AwayFromZero) & vbCrLf &
                                              "Valor real do Contrato: " & MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("SaldoReajustado").Value), 2, MidpointRounding.AwayFromZero) & vbCrLf &
                                              "Valor Falta Medir: " & MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("FaltaMedir").Value), 2, MidpointRounding.AwayFromZero) & vbCrLf &
                                              "Valor Medido: " & MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("Medido").Value), 2, MidpointRounding.AwayFromZero)

                                If bytOpcaoValidaGeral Then strMensagem = strMensagem & vbCrLf & "Tela inconsistente: " & strDescTela
                                strMensagem = strMensagem & vbCrLf & "Tente novamente, e caso persista entre em contato com o Suporte!"
                                Return False
                            Else
                                ' With bytOpcao = 3 this always reads "excluído".
                                strMensagem = "O processo de pagamento de medição de contrato não pode ser " & If(bytOpcao = 3, "excluído", "gerado") & ", " & "pois seu valor total vinculado está diferente do valor real. " & vbCrLf & vbCrLf &
                                              strMensagemValidacao &
                                              "Valor total Vinculado: " & MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("ValorVinc_ContPl").Value), 2, MidpointRounding.AwayFromZero) & vbCrLf &
                                              "Valor Aprovado: " & MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("ValorAprov_contpl").Value), 2, MidpointRounding.AwayFromZero) & vbCrLf &
                                              "Valor real do Contrato: " & MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("SaldoReajustado").Value), 2, MidpointRounding.AwayFromZero) & vbCrLf &
                                              "Valor Falta Medir: " & MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("FaltaMedir").Value), 2, MidpointRounding.AwayFromZero) & vbCrLf &
                                              "Valor Medido: " & MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("Medido").Value), 2, MidpointRounding.AwayFromZero)

                                If bytOpcaoValidaGeral Then strMensagem = strMensagem & vbCrLf & "Tela inconsistente: " & strDescTela
                                strMensagem = strMensagem & vbCrLf & "Tente novamente, e caso persista entre em contato com o Suporte!"
                                Return False
                            End If
                        End If
                    End If
                End If
                ' RetornaSQLContratoVincItensDiffValorReal supplies a per-item version of the same
                ' comparison. Any returned row fails, and the message names only the first row's
                ' item.
                strSQL = RetornaSQLContratoVincItensDiffValorReal(lngEmpresa, lngNumeroCont, True, False, blnTelaMedicao)
                Rst = contratoRepositorio.LoadSqlRecordset(strSQL)
                If Rst.RecordCount > 0 Then
                    ' Options 3, 2 and 1 have their own text. Every other option, including 5 and
                    ' 6, gets the advance-process text.
                    strMensagem = If(bytOpcao = 3, "O processo de pagamento de medição de contrato não pode ser excluído",
                                    If(bytOpcao = 2, "Transferência de custos não pode ser efetuada",
                                    If(bytOpcao = 1, If(blnTelaMedicao, "A medição não pode ser aprovada", "O contrato não pode ser aprovado"),
                                                                             "O Processo de Adiantamento de Contrato não pode ser gravado"))) & _
                                    ", " & "pois seu valor total vinculado por Item está diferente do valor real. " & vbCrLf & vbCrLf & _
                                    strMensagemValidacao & "Item do Contrato: " & Rst.Fields("Serv_itens").Value & vbCrLf & _
                                    "Valor total Vinculado: " & MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("Total_itsi").Value), 2, MidpointRounding.AwayFromZero) & vbCrLf & _
                                    "Valor real do Contrato: " & MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("TotalReal").Value), 2, MidpointRounding.AwayFromZero)

                    If bytOpcaoValidaGeral Then strMensagem = strMensagem & vbCrLf & "Tela inconsistente: " & strDescTela
                    strMensagem = strMensagem & vbCrLf & "Tente novamente, e caso persista entre em contato com o Suporte!"
                    Return False
                End If

                'UA 2853249
                strSQL = " SELECT * FROM ( " & vbNewLine
                ' The MobileIntegration helper's per-item link query is wrapped as a derived table
                ' so the filter below can test its computed columns.
                strSQL = strSQL & MobileIntegration.Utilitarios.UAUObras.RetornaSQLContratoVincPorItemIncos(lngEmpresa, "",
                            lngNumeroCont, "", False, True, 0, "", "", "", 0, 0, False) & vbNewLine
                strSQL = strSQL & " ) Tabela " & vbNewLine
                ' An item fails when its linked value differs from its SI total, when its Status
                ' is 'ERRO', or when it counts approved SIs that do not exist.
                strSQL = strSQL & " WHERE ValorVincItem <> Total_itsi" &
                                  "   OR Status = 'ERRO'" &
                                  "   OR ISNULL(SIApNaoExisteItem,0) > 0" &
                                  " ORDER BY Empresa_itsi, Obra_itsi, Contrato_itsi, Item_itsi "
                Rst = contratoRepositorio.LoadSqlRecordset(strSQL)
                ' Only the first inconsistent item is described, and the closing advice asks for
                ' the link value or percentage to be adjusted.
                If Rst.RecordCount > 0 Then
                    strMensagem = If(bytOpcao = 3, "O processo de pagamento de medição de contrato não pode ser excluído",
                                    If(bytOpcao = 2, "Transferência de custos não pode ser efetuada",
                                    If(bytOpcao = 1, If(blnTelaMedicao, "A medição não pode ser aprovada", "O contrato não pode ser aprovado"),
                                                                             "O Processo de Adiantamento de Contrato não pode ser gravado"))) &
                                    ", " & "pois o saldo total dos vinculos do Item é insuficiente. " & vbCrLf & vbCrLf &
                                    strMensagemValidacao & "Item do Contrato: " & Rst.Fields("Serv_itens").Value & vbCrLf &
                                    "Valor Vinculado no Item: " & MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("ValorVincItem").Value), 2, MidpointRounding.AwayFromZero) & vbCrLf &
                                    "Valor Aprovado no Item: " & MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("TotalSIsApMaisAdContSI").Value), 2, MidpointRounding.AwayFromZero) & vbCrLf &
                                    "Saldo no Item: " & MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("SaldoSIItem").Value), 2, MidpointRounding.AwayFromZero) & vbCrLf &
                                    "SIs Aprovadas Inexistentes: " & MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("SIApNaoExisteItem").Value), 2, MidpointRounding.AwayFromZero)

                    If bytOpcaoValidaGeral Then strMensagem = strMensagem & vbCrLf & "Tela inconsistente: " & strDescTela
                    strMensagem = strMensagem & vbCrLf & vbCrLf & "Verifique no item se o valor de cada vínculo é o resultado " &
                                  "da aplicação do percentual sobre o total geral do vínculo no contrato, " &
                                  "se necessário realize o ajuste do valor do vínculo/percentual e tente novamente. " &
                                  "Caso persista, entre em contato com o Suporte."
                    Return False
                End If
            End If

            'Validacao de Processo Vinculado quando da exclusão de processos
            If bytOpcao = 1 Or bytOpcao = 2 Or bytOpcao = 4 Or bytOpcao = 5 Or bytOpcaoValidaGeral Then
                '1 e 2:Medição/Contrato(criando ou aprovando)
                '4: Exclusão Processo Vinculado
                '5: Adiantamento

                strSQL = "       SELECT * "
                ' The advance check runs only when the contract has planning links in this obra.
                strSQL = strSQL & "   FROM ContratoPL"
                strSQL = strSQL & "   WHERE Empresa_ContPl = " & lngEmpresa
                strSQL = strSQL & "      AND CodCont_ContPl = " & lngNumeroCont
                strSQL = strSQL & "      AND Obra_ContPl = '" & strObraSQL & "'"
                Rst = contratoRepositorio.LoadSqlRecordset(strSQL)
                If Not Rst.EOF Then
                    'validação AdContSIDIFFAdiantamentos
                    strSQL = RetSQLAdContSiDIFFAdiantamentos(lngEmpresa, strObra, lngNumeroCont, lngNumeroProc)
                    Rst = contratoRepositorio.LoadSqlRecordset(strSQL)
                    objGerAd = New GerAdiantamentoContrato

                    ' For each mismatching row, the correction is called with the same contract
                    ' and process arguments; the row's own fields are not passed. A failed
                    ' correction appends its message to strMensagem and ends the validation.
                    While Not Rst.EOF
                        objResultadoExecucao = objGerAd.CorrigirVinculosFaturamentoDiretoProcesso( _
                                                        lngEmpresa, strObra, lngNumeroCont, lngNumeroProc)
                        If Not objResultadoExecucao.Sucesso Then
                            strMensagem = strMensagem & vbCrLf & objResultadoExecucao.Mensagem
                            Return False
                        End If

                        Rst.MoveNext()
                    End While

                    ' The same query is run again after the corrections; any row still returned is
                    ' a failure.
                    Rst = contratoRepositorio.LoadSqlRecordset(strSQL)
                    If Rst.RecordCount > 0 Then
                        Dim strMsg As String
                        ' Case Else covers option 2 and any option forced in by
                        ' bytOpcaoValidaGeral.
                        Select Case bytOpcao
                            Case 5
                                strMsg = "O Processo de Adiantamento de contrato não pode ser gravado, pois seu valor de adiantamentos"
                            Case 4
                                strMsg = "O Processo Vinculado não pode ser excluído, pois o seu valor de adiantamento "
                            Case 1
                                strMsg = If(blnTelaMedicao, "A medição não pode ser aprovada", "O contrato não pode ser aprovado") & ", pois seu valor de adiantamentos "
                            Case Else
                                strMsg = "O Processo de Medição não pode ser alterado corretamente. O valor de adiantamentos do contrato "
                        End Select
                        ' Only the first remaining advance is described, with its contract advance
                        ' number and process number.
                        strMensagem = strMsg & "está diferente de suas SIs de adiantamento. " & vbCrLf & vbCrLf &
                                    strMensagemValidacao &
                                    "Número do Adiantamento no Contrato: " & Rst.Fields("Num_AdCont").Value & vbCrLf &
                                   "Número do Processo de Adiantamento: " & Rst.Fields("NumProc_AdCont").Value & vbCrLf &
                                   "Total do adiantamento: " & MetodosGerais.Round(CDbl(Rst.Fields("TotalAdiant").Value), 2, MidpointRounding.AwayFromZero) & vbCrLf &
                                   "Total das SIs: " & MetodosGerais.Round(CDbl(Rst.Fields("TotalAdSIs").Value), 2, MidpointRounding.AwayFromZero) & vbCrLf
                        If bytOpcaoValidaGeral Then strMensagem = strMensagem & vbCrLf & "Tela inconsistente: " & strDescTela
                        strMensagem = strMensagem & vbCrLf & "Tente novamente, e caso persista entre em contato com o Suporte!"
                        Return False
                    End If
                End If
            End If

            'Validacao Valor Aprovado do Contrato com o Vinculado de Processos para medição
            If Not (bytOpcao = 0 Or bytOpcao = 4 Or bytOpcao = 6) Or bytOpcaoValidaGeral Then
                '0:processos
                '1:medição/contrato
                '2:pagamento
                '3:?
                'busca todos os itens de contrato que estão divergentes do valor aprovado.
                'e caso o valor total vinculado no processo seja maior que o aprovado, retorne
                'mensagem de erro. Caso contrário o processo corrige os vínculos divergentes.
                strSQL = " SELECT *, CAST(CAST(TotalItemProcSI AS NUMERIC(18,2)) + CAST(TotalAdContSI AS NUMERIC(18,2)) AS NUMERIC(18,2)) AS TotalGeral FROM ("
                ' Per planning link: linked and approved values, the SI total of the
                ' measurement-related processes, and the sum of AdContSI prices for the same link
                ' keys. The outer query adds TotalGeral = SI total + advance SI total.
                strSQL = strSQL & " SELECT Empresa_contpl, Obra_contpl, CodCont_contpl, Ins_contpl,Item_contPl, Serv_contpl, Produto_contpl, Contrato_contpl,MAX(TabProcs.Processo) AS Processo,"
                strSQL = strSQL & "      CAST(ValorVinc_contpl AS NUMERIC(18,2)) AS ValorVinc_contpl, CAST(ValorAprov_contpl AS NUMERIC(18,2)) AS ValorAprov_contpl,"
                strSQL = strSQL & "      SUM(CAST(ISNULL(CAST(qtde_itsi AS NUMERIC(18," & intQtde & ")),0) * ISNULL(CAST(preco_itsi AS NUMERIC(18,2)),0) AS NUMERIC(18,2))) AS TotalItemProcSI,"
                strSQL = strSQL & "        (SELECT SUM(CAST(ISNULL(Preco_AdSi,0) AS NUMERIC(18,2))) AS Preco_AdSI"
                strSQL = strSQL & "         FROM AdContSI"
                strSQL = strSQL & "            WHERE Empresa_adsi = Empresa_ContPl"
                strSQL = strSQL & "            AND Obra_adsi = Obra_contpl"
                strSQL = strSQL & "            AND Item_adsi = Item_contPl"
                strSQL = strSQL & "            AND Prod_adsi = Produto_contpl"
                strSQL = strSQL & "            AND Contrato_adsi = Contrato_contpl"
                strSQL = strSQL & "            AND Comp_adsi = Serv_contpl"
                strSQL = strSQL & "            AND InsumoPL_adsi = Ins_contpl"
                strSQL = strSQL & "            AND NumContrato_adsi = CodCont_contpl"
                strSQL = strSQL & "        ) AS TotalAdContSI"
                strSQL = strSQL & " FROM ContratoPl"
                strSQL = strSQL & "   INNER JOIN Contratos"
                strSQL = strSQL & "      ON Empresa_contpl = Empresa_cont"
                strSQL = strSQL & "      AND CodCont_contpl = Cod_cont"
                strSQL = strSQL & "      AND Obra_contpl = Obra_cont"
                ' TabProcs lists the contract's processes that meet the type and measurement
                ' conditions as written (type code 7, a measurement code above zero with type
                ' other than 19, or the MedicaoZero flag). Open processes and paid ones
                ' (Status_pag = 1) are both taken, and UNION removes duplicates.
                strSQL = strSQL & "   LEFT JOIN ("
                strSQL = strSQL & "            SELECT Empresa_proc AS Empresa, Obra_proc AS Obra, Num_proc AS Processo, Data_proc AS Data, Contrato_Proc AS Contrato"
                strSQL = strSQL & "               From Dados_proc"
                strSQL = strSQL & "               LEFT JOIN DadosProcParam ON Empresa_procpar = Empresa_proc AND Obra_procpar = Obra_proc AND NumProc_procpar = Num_proc"
                strSQL = strSQL & "               Where (TipoDoc_Proc = 7 Or (ISNULL(CodMed_Proc, 0) > 0 AND TipoDoc_proc <> 19) Or MedicaoZero_ProcPar = 1) "
                strSQL = strSQL & "               GROUP BY Empresa_proc, Obra_proc, Num_proc, Contrato_proc, Data_proc"
                strSQL = strSQL & "            UNION"
                strSQL = strSQL & "            SELECT Empresa_pag AS Empresa, ObraProc_pag AS Obra, NumProc_pag AS Processo, DataProc_pag AS Data, Contrato_Pag AS Contrato"
                strSQL = strSQL & "               From ContasPagas"
                strSQL = strSQL & "               LEFT JOIN DadosProcParam ON Empresa_procpar = Empresa_pag AND Obra_procpar = ObraProc_pag AND NumProc_procpar = NumProc_pag"
                strSQL = strSQL & "               Where (TipoProc_pag = 7 Or (ISNULL(CodMed_Pag, 0) > 0 AND TipoProc_pag <> 19) Or MedicaoZero_ProcPar = 1) AND Status_pag = 1 "
                strSQL = strSQL & "               GROUP BY Empresa_pag, ObraProc_pag, NumProc_pag, Contrato_pag, DataProc_pag"
                strSQL = strSQL & "            ) TabProcs"
                strSQL = strSQL & "      ON TabProcs.Empresa = Empresa_cont"
                strSQL = strSQL & "      AND TabProcs.Contrato = Cod_cont"
                strSQL = strSQL & "      AND TabProcs.Obra = Obra_cont"
                ' LEFT JOIN keeps links without SIs; their missing SI total becomes 0 in the outer
                ' filter.
                strSQL = strSQL & "   LEFT JOIN ItemProcSI"
                strSQL = strSQL & "      ON Empresa_itsi = Empresa_contpl"
                strSQL = strSQL & "      AND Obra_itsi = Obra_contpl"
                strSQL = strSQL & "      AND NumProc_itsi = TabProcs.Processo"
                strSQL = strSQL & "      AND Item_itsi = Item_contPl"
                strSQL = strSQL & "      AND Prod_itsi = Produto_contpl"
                strSQL = strSQL & "      AND Contrato_itsi = Contrato_contpl"
                strSQL = strSQL & "      AND Comp_itsi = Serv_contpl"
                strSQL = strSQL & "      AND InsumoPL_itsi = Ins_contpl"
                strSQL = strSQL & " WHERE Empresa_ContPl = " & lngEmpresa
                strSQL = strSQL & "   AND Obra_contpl = '" & strObraSQL & "'"
                strSQL = strSQL & "   AND CodCont_contpl = " & lngNumeroCont
                strSQL = strSQL & "   AND Contratos.DtInicio_cont >= '08/28/2006' AND (NOT (Contratos.DtFim_cont < '01/01/2008' AND Contratos.Situacao_cont <> 0))"
                strSQL = strSQL & " GROUP BY Empresa_contpl, Obra_contpl, CodCont_contpl, Ins_contpl, Serv_contpl, Produto_contpl, Contrato_contpl, ValorVinc_contpl,ValorAprov_contpl,Item_contPl,Situacao_cont"
                strSQL = strSQL & " ) TabGeral"
                ' A link is reported only when the approved value and the SI plus advance total
                ' differ by more than 0.01.
                strSQL = strSQL & " WHERE ValorAprov_ContPl <> (ISNULL(TotalItemProcSI, 0) + ISNULL(TotalAdContSI, 0))"
                strSQL = strSQL & " AND Abs(ValorAprov_ContPl - (ISNULL(TotalItemProcSI, 0) + ISNULL(TotalAdContSI, 0))) > 0.01"
                strSQL = strSQL & " ORDER BY Empresa_contpl, Obra_contpl, CodCont_contpl, Ins_contPl,Item_contPl"
                Rst = contratoRepositorio.LoadSqlRecordset(strSQL)

                ' strMensagem is cleared here because the loop below decides between failure and
                ' moving on solely by whether it is empty.
                strMensagem = ""

                If Rst.RecordCount > 0 Then
                    Dim strMsg As String
                    ' Case Else covers options 2, 3 and any option forced in by
                    ' bytOpcaoValidaGeral; for all of them except 0 the text reads "atualizado".
                    Select Case bytOpcao
                        Case 5
                            strMsg = "O Processo de Adiantamento não pode ser gravado, pois no Contrato o valor aprovado "
                        Case 1
                            strMsg = If(blnTelaMedicao, "A medição não pode ser aprovada, pois no contrato o seu valor aprovado ", "O contrato não pode ser aprovado, pois seu valor aprovado ")
                        Case Else '0  3 e qq outro 
                            strMsg = "O Processo de Medição não pode ser " & If(bytOpcao = 0, "gerado", "atualizado") & " corretamente. O valor aprovado do contrato "
                    End Select

                    While Not Rst.EOF
                        ' Differences under 0.05 fail only when the SI total exceeds the linked
                        ' value; otherwise the row leaves strMensagem empty and the loop moves on.
                        ' For example, approved 100.00 and TotalGeral 100.03 fail if the link is
                        ' 100.00 but pass if it is 100.05. Differences of 0.05 or more always
                        ' fail.
                        If MetodosGerais.Round(Math.Abs(MetodosGerais.Dbl(Rst.Fields("ValorAprov_contpl").Value) - MetodosGerais.Dbl(Rst.Fields("TotalGeral").Value)), 2, MidpointRounding.AwayFromZero) < 0.05 Then
                            'Deve ser feita correção automática de valores e se depois nao estiver corrigindo -> Existe saldo suficiente para ajustes digitar aqui o valor
                            If MetodosGerais.Dbl(Rst.Fields("TotalGeral").Value) > MetodosGerais.Dbl(Rst.Fields("ValorVinc_contpl").Value) Then
                                strMensagem = strMsg &
                                    "está diferente das SIs Aprovadas geradas. " & vbCrLf &
                                    "Além disso, o valor de SIs aprovadas supera o valor vinculado do contrato." & vbCrLf & vbCrLf & strMensagemValidacao

                                ' RetornarMensagemPlanejamento adds a description of the planning
                                ' entry built from this row's product, contract, item, service and
                                ' input.
                                strMensagem += RetornarMensagemPlanejamento(lngEmpresa, False, strObra, False, CInt(Rst.Fields("Produto_contpl").Value),
                                                                        True, CInt(Rst.Fields("Contrato_contpl").Value), True, CStr(Rst.Fields("Item_contpl").Value), True, CStr(Rst.Fields("Serv_contpl").Value),
                                                                        True, CStr(Rst.Fields("Ins_contpl").Value), True, "", False, "", 0)
                                strMensagem = strMensagem & vbCrLf &
                                              "Valor Aprovado: " & MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("ValorAprov_contpl").Value), 2, MidpointRounding.AwayFromZero) & vbCrLf &
                                              "Valor das SIs Aprovadas: " & MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("TotalItemProcSI").Value), 2, MidpointRounding.AwayFromZero) & vbCrLf &
                                    If(MetodosGerais.Dbl(Rst.Fields("TotalAdContSI").Value) > 0,
                                    "Valor Adiantamentos Contrato: " &
                                    MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("TotalAdContSI").Value), 2, MidpointRounding.AwayFromZero) & vbCrLf, "")

                                If bytOpcaoValidaGeral Then strMensagem = strMensagem & vbCrLf & "Tela inconsistente: " & strDescTela
                                strMensagem = strMensagem & vbCrLf & "Tente novamente, e caso persista entre em contato com o Suporte!"
                            End If
                        Else
                            'invalida mensagem que provavelmente dados alterados no planejamento
                            strMensagem = strMsg & "está diferente das SIs Aprovadas geradas. " & vbCrLf & vbCrLf & strMensagemValidacao
                            strMensagem += RetornarMensagemPlanejamento(lngEmpresa, False, strObra, False, CInt(Rst.Fields("Produto_contpl").Value),
                                                              True, CInt(Rst.Fields("Contrato_contpl").Value), True, CStr(Rst.Fields("Item_contpl").Value), True, CStr(Rst.Fields("Serv_contpl").Value),
                                                              True, CStr(Rst.Fields("Ins_contpl").Value), True, "", False, "", 0)
                            strMensagem = strMensagem & vbCrLf &
                                          "Valor Aprovado: " & MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("ValorAprov_contpl").Value), 2, MidpointRounding.AwayFromZero) & vbCrLf &
                                          "Valor das SIs Aprovadas: " & MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("TotalItemProcSI").Value), 2, MidpointRounding.AwayFromZero) & vbCrLf &
                                    If(MetodosGerais.Dbl(Rst.Fields("TotalAdContSI").Value) > 0,
                                    "Valor Adiantamentos Contrato: " &
                                    MetodosGerais.Round(MetodosGerais.Dbl(Rst.Fields("TotalAdContSI").Value), 2, MidpointRounding.AwayFromZero) & vbCrLf, "")

                            If bytOpcaoValidaGeral Then strMensagem = strMensagem & vbCrLf & "Tela inconsistente: " & strDescTela
                            strMensagem = strMensagem & vbCrLf & "Tente novamente, e caso persista entre em contato com o Suporte!"
                        End If

                        ' In the outer call, the first failing row triggers the corrections and
                        ' then a nested call with blnChamaElaMesma = True and no process list. If
                        ' the nested call passes, the loop stops and the later checks continue; if
                        ' it fails, its message is kept and False is returned.
                        If strMensagem <> "" And Not blnChamaElaMesma Then
                            Dim objGerValidacoesProcessoPagamento As New GerValidacoesProcessoPagamento
                            ' CorrigeDiferencaDecimalVinculoItemProc is called for the process and
                            ' measurement before the contract-wide correction; both run before the
                            ' nested check so that it sees the corrected data.
                            objGerValidacoesProcessoPagamento.CorrigeDiferencaDecimalVinculoItemProc(lngEmpresa, strObra, lngNumeroProc, "", False, "", 2, lngNumeroCont, lngMedicao)
                            CorrigirContratosInconsistentes(lngEmpresa, strObra, lngNumeroCont, "", False)

                            If ValidaProcPagamentoMedicaoEContrato(bytOpcao, lngEmpresa, strObra, lngNumeroCont, lngNumeroProc, lngMedicao, DblValorLiqMed, bytTipoMedicaoAtual, strMensagem, bytOpcaoValidaGeral, strDescTela, True, "", blnTelaMedicao) Then
                                Exit While
                            End If
                            Return False
                        ElseIf strMensagem <> "" Then
                            Return False
                        Else
                            ' The next row is read only when the current one produced no message.
                            Rst.MoveNext()
                        End If

                    End While
                End If
            End If
            'Fim da Validacao Contrato x Vinculados de Processo


            'Validação se existe itens dos contrato com tipos diferentes do
            '   quando vinculado. Ex: Item Contrato é percentual porém foi vinculado por material.
            If ValidaTipoControleItemProc(lngEmpresa, strObra, lngNumeroProc, strMensagem) = False Then
                ' Runs for every bytOpcao. The contract number is appended to the text in
                ' strMensagem after the item-control-type check, so the text that check leaves
                ' there comes first.
                strMensagem = strMensagem & "Contrato: " & lngNumeroCont
                If bytOpcaoValidaGeral Then strMensagem = strMensagem & vbCrLf & "Tela inconsistente: " & strDescTela
                strMensagem = strMensagem & vbCrLf & "Verifique os vínculos e caso persista entre em contato com o Suporte!"

                Return False
            End If

            'verifica se as Medições tem faturamento direto, e pode existir o caso
            '   onde ele é da senior e foi excluído.
            If ValidarVinculosFatDiretoEmMedicoes(lngEmpresa, strObra, lngNumeroCont, 0, strMensagem, bytOpcaoValidaGeral, strDescTela, False) = False Then
                ' A False result with an empty message does not stop the validation; only a
                ' non-empty strMensagem ends it.
                If strMensagem <> "" Then
                    Return False
                End If
            End If

            ' Runs only when approving (option 1) a specific measurement.
            If bytOpcao = 1 And lngMedicao > 0 Then
                '1:se for para medição verifica se os adiantamentos do contrato 
                '   possuem valores maiores vinculados a medição
                strSQL = " SELECT * FROM ( " &
                            "      SELECT Empresa_AdCont, Obra_AdCont, Contrato_AdCont, Num_AdCont, NumProc_AdCont, Valor_AdCont, " &
                            "             (ISNULL((  " &
                            "                        SELECT CAST(SUM(((  " &
                            "                                          CAST(ValorParc_Proc AS NUMERIC(18, 2))  " &
                            "                                               + CAST(AcrescParc_Proc AS NUMERIC(18, 2))  " &
                            "                                           ) - CAST(DescParc_Proc AS NUMERIC(18, 2)))  " &
                            "                                   ) AS NUMERIC(18, 2)) AS Valor  " &
                            "                        From Parc_Proc  " &
                            "                        Where Empresa_proc = Empresa_AdCont  " &
                            "                               AND Obra_Proc = Obra_AdCont  " &
                            "                               AND Num_Proc = NumProc_AdCont),0) + ISNULL((  " &
                            "                        SELECT SUM(CAST(ValorProc_Pag AS NUMERIC(18, 2))) AS Valor  " &
                            "                        From ContasPagas  " &
                            "                        Where Empresa_Pag = Empresa_AdCont  " &
                            "                               AND ObraProc_Pag = Obra_AdCont  " &
                            "                               AND Status_Pag = 1  " &
                            "                               AND NumProc_Pag = NumProc_AdCont),0)  " &
                            "            ) AS TotalAdiantamento,  " &
                            "            VincAdiantMedicao.Valor_AdMed AS ValorVincMedicao,  " &
                            "            VincAdiantMedicao.CodMed_AdMed "
                ' TotalAdiantamento is the open parcels (value + increase − discount) plus the
                ' paid amounts of the advance's process. A row is returned when this measurement's
                ' link to the advance exceeds it. For example, parcels 1000 + 0 − 100 with nothing
                ' paid give 900, so a link of 950 fails.
                strSQL = strSQL & " From AdiantamentoContrato  " &
                    "            INNER JOIN VincAdiantMedicao  " &
                    "                 ON  VincAdiantMedicao.Empresa_AdMed = AdiantamentoContrato.Empresa_AdCont " &
                    "                 AND VincAdiantMedicao.Contrato_AdMed = AdiantamentoContrato.Contrato_AdCont " &
                    "                 AND VincAdiantMedicao.NumAdiant_AdMed = AdiantamentoContrato.Num_AdCont  " &
                    "   ) AS TabAdiant  " &
                    " Where TabAdiant.TotalAdiantamento < TabAdiant.ValorVincMedicao " &
                    " AND TabAdiant.Empresa_AdCont = " & lngEmpresa &
                    " AND TabAdiant.Obra_AdCont = '" & strObraSQL & "'" &
                    " AND TabAdiant.Contrato_AdCont = " & lngNumeroCont &
                    " AND TabAdiant.CodMed_AdMed = " & lngMedicao

                Rst = contratoRepositorio.LoadSqlRecordset(strSQL)

                If Not Rst.EOF Then
                    ' The text is appended, so anything still in strMensagem stays in front of it.
                    strMensagem = strMensagem & "Contrato: " & lngNumeroCont
                    If bytOpcaoValidaGeral Then strMensagem = strMensagem & vbCrLf & "Tela inconsistente: " & strDescTela
                    strMensagem = strMensagem & vbCrLf & "A medição possui adiantamentos vinculados com valor maior que o " & _
                                                         "adiantamento do contrato."
                    ' These values are written as read, without the rounding used in the other
                    ' messages.
                    strMensagem = strMensagem & vbCrLf & "Medição: " & lngMedicao
                    strMensagem = strMensagem & vbCrLf & "Adiantamento: " & Rst.Fields("Num_AdCont").Value
                    strMensagem = strMensagem & vbCrLf & "Num Processo: " & Rst.Fields("NumProc_AdCont").Value
                    strMensagem = strMensagem & vbCrLf & "Valor Vinc na Medição: " & Rst.Fields("ValorVincMedicao").Value
                    strMensagem = strMensagem & vbCrLf & "Valor Adiant Contrato: " & Rst.Fields("TotalAdiantamento").Value

                    Return False

                End If
            End If

            'SE O CONTRATO CONTÉM UM VÍNCULO, A OBRA DO CONTRATO NÃO ESTÁ COM OBRA DO VÍNCULO
            strSQL = " SELECT * FROM " & _
                    "  contratos " & _
                    " INNER JOIN ContratoPl cp " & _
                    " ON  cp.Empresa_ContPl = contratos.Empresa_cont " & _
                    " AND cp.CodCont_ContPl = contratos.Cod_cont " & _
                    " WHERE ValorVinc_ContPl > 0 and contratos.Empresa_cont = " & lngEmpresa & " AND contratos.Obra_cont = '" & strObraSQL & "' AND contratos.Cod_cont = " & lngNumeroCont

            ' The base query joins on company and contract only, so links in another obra are
            ' found. The extra predicate keeps just those; only the first one is described.
            Rst = contratoRepositorio.LoadSqlRecordset(strSQL & " AND contratos.Obra_cont <> cp.Obra_ContPl ")

            If Not Rst.EOF Then
                strMensagem = strMensagem & "Contrato: " & CStr(lngNumeroCont)
                If bytOpcaoValidaGeral Then strMensagem = strMensagem & vbCrLf & "Tela inconsistente: " & strDescTela
                strMensagem = strMensagem & vbCrLf & "A obra do(s) vínculo(s) do contrato está divergente da obra do contrato!"
                strMensagem = strMensagem & vbCrLf & "Obra do contrato: " & strObra
                strMensagem = strMensagem & vbCrLf & vbCrLf & "Dados do vínculo PL: "

                'GET DOS VINCULOS COM O PROBLEMA
                strMensagem = strMensagem & vbCrLf & RetornarMensagemPlanejamento(lngEmpresa, False, strObra, True, CInt(Rst.Fields("Produto_ContPl").Value),
                                                                      True, CInt(Rst.Fields("Contrato_ContPl").Value), True, CStr(Rst.Fields("Item_ContPl").Value), True, CStr(Rst.Fields("Serv_ContPl").Value),
                                                                      True, CStr(Rst.Fields("Ins_ContPl").Value), True, "", False, "", 0)
                Return False
            End If

            ' The same query without the obra predicate gives every link above zero in any obra;
            ' RstAuxItsi keeps them for the SI comparison below.
            RstAuxItsi = contratoRepositorio.LoadSqlRecordset(strSQL)

            If Not RstAuxItsi.EOF Then
                'UA 1780112.: Estava ocorrendo de altarem o contrato por um processo que não estava vinculado a SI. Por isso implementei essa rotina que valida se exista adiantamento no processo, que todas
                '          as SIs desse processo estão vinculadas aos vinculos do processo. Caso contrário, dá uma mensagem para o Analista rolar o processo para frente.
                blnProcesso = True
            End If

            ' The advance SI check needs a specific process.
            If blnProcesso And lngNumeroProc > 0 Then
                'Existe um processo de adiantamento para o contrato em questão
                objGerSI = New GerSiAprov
                ' BuscarProcessoPaiEFilhos provides the process family as a list. An empty result
                ' falls back to lngNumeroProc alone.
                strProcessosSI = objGerSI.BuscarProcessoPaiEFilhos(lngEmpresa, strObra, lngNumeroProc)

                strSQL = " SELECT * FROM AdiantamentoContrato ac " &
                         " Where ac.Empresa_AdCont = " & lngEmpresa &
                         " AND ac.Obra_AdCont = '" & strObraSQL & "'" &
                         " AND ac.Contrato_AdCont = " & lngNumeroCont &
                         " AND ac.NumProc_AdCont in ( " & If(strProcessosSI = "", lngNumeroProc, strProcessosSI) & ")"

                Rst = contratoRepositorio.LoadSqlRecordset(strSQL)

                ' Only an existing advance in those processes makes the AdContSi check apply.
                If Not Rst.EOF Then

                    strSQL = " SELECT * FROM adcontsi " &
                             " Where Empresa_AdSi =  " & lngEmpresa &
                             " AND Obra_AdSi = '" & strObraSQL & "'" &
                             " AND NumContrato_AdSi = " & lngNumeroCont &
                             " AND NumProc_Adsi in ( " & If(strProcessosSI = "", lngNumeroProc, strProcessosSI) & ")"

                    Rst = contratoRepositorio.LoadSqlRecordset(strSQL)

                    ' An advance with no AdContSi rows fails, because the contract has planning
                    ' links that the advance did not follow.
                    If Rst.EOF Then
                        strMensagem = strMensagem & "Contrato: " & CStr(lngNumeroCont)
                        strMensagem = strMensagem & vbCrLf & "Obra do contrato: " & strObra & " - " & obraRepositorio.Descr_obr
                        strMensagem = strMensagem & vbCrLf & "Empresa do contrato: " & lngEmpresa & " - " & empresaRepositorio.Desc_emp
                        If bytOpcaoValidaGeral Then strMensagem = strMensagem & vbCrLf & "Tela inconsistente: " & strDescTela

                        strMensagem = strMensagem & vbCrLf & "O contrato tem vínculo com o planejamento e o processo de adiantamento não foi gerado de acordo com os vínculos! (AdContSi)"
                        strMensagem = strMensagem & vbCrLf & vbCrLf & "Reinicie o procedimento, caso persista a mensagem entre em contato com o suporte."
                        Return False

                    End If
                End If
            End If

            ' Every SI of the contract's measurement processes (with price above zero) and every
            ' advance SI must match one of the links in RstAuxItsi.
            If blnProcesso Then
                'muitos processos
                strSQL = " SELECT distinct InsumoPL_itsi, Comp_itsi, Item_itsi, Prod_itsi, Contrato_itsi, " &
                            "NumProc_itsi as Processo, 'processo de medição' as Tipo " &
                            "FROM   Parc_Proc pp  " &
                            " INNER JOIN ParcProcMedicao ppm    ON  pp.Empresa_proc = ppm.Empresa_proc " &
                            "   AND pp.Num_Proc = ppm.Num_Proc    AND pp.NumParc_Proc = ppm.NumParc_Proc  " &
                            " INNER JOIN ItemProcSI ips    ON  pp.Empresa_proc = ips.Empresa_itsi " &
                            "   AND pp.Obra_Proc = ips.Obra_itsi    AND pp.Num_Proc = ips.NumProc_itsi  " &
                            " Where ips.Preco_itsi > 0  AND pp.Empresa_proc =  " & lngEmpresa &
                            " AND pp.Obra_Proc =  '" & strObraSQL & "' AND ppm.Contrato_Proc = " & lngNumeroCont

                ' Without a process number, all processes of the contract in this obra are
                ' checked.
                If lngNumeroProc > 0 Then
                    strSQL = strSQL & " AND pp.Num_Proc = " & lngNumeroProc
                End If

                ' Column names of a UNION come from the first SELECT, so advance rows are also
                ' read as InsumoPL_itsi, Comp_itsi and so on.
                strSQL = strSQL & "UNION ALL " &
                            " SELECT distinct acs.InsumoPL_AdSi, acs.Comp_AdSi, acs.Item_AdSi, acs.Prod_AdSi, acs.Contrato_AdSi, acs.NumProc_AdSi as Processo, 'processo de adiantamento' as Tipo " &
                            " FROM AdiantamentoContrato ac INNER JOIN AdContSi acs " &
                            " ON acs.Empresa_AdSi = ac.Empresa_AdCont" &
                            " AND acs.NumContrato_AdSi = ac.Contrato_AdCont" &
                            " AND acs.NumAd_AdSi = ac.Num_AdCont" &
                            "  WHERE ac.Empresa_AdCont = " & lngEmpresa &
                            " AND ac.Contrato_AdCont = " & lngNumeroCont &
                            " AND ac.Obra_AdCont = '" & strObraSQL & "'"
                If lngNumeroProc > 0 Then
                    strSQL = strSQL & " AND ac.NumProc_AdCont = " & lngNumeroProc
                End If

                Rst = contratoRepositorio.LoadSqlRecordset(strSQL)
                Dim blnItens As Boolean = False

                ' Nested scan: for each SI row, RstAuxItsi is rewound with MoveFirst and searched
                ' until a link matches on all five keys.
                While Not Rst.EOF
                    RstAuxItsi.MoveFirst()
                    While Not RstAuxItsi.EOF
                        If Rst.Fields("InsumoPL_itsi").Value = RstAuxItsi.Fields("Ins_ContPl").Value And
                           Rst.Fields("Comp_itsi").Value = RstAuxItsi.Fields("Serv_ContPl").Value And
                           Rst.Fields("Item_itsi").Value = RstAuxItsi.Fields("Item_ContPl").Value And
                           Rst.Fields("Prod_itsi").Value = RstAuxItsi.Fields("Produto_ContPl").Value And
                           Rst.Fields("Contrato_itsi").Value = RstAuxItsi.Fields("Contrato_ContPl").Value Then

                            blnItens = True
                            Exit While
                        End If
                        RstAuxItsi.MoveNext()
                    End While

                    If Not blnItens Then
                        ' Unmatched SIs are appended one after another, so every inconsistent link
                        ' is listed before the method returns.
                        strMensagem = strMensagem & vbCrLf & "O " & Rst.Fields("Tipo").Value & " possui SIs que não foram vinculadas corretamente ao contrato. " &
                            vbCrLf & "Reinicie o procedimento, caso persista a mensagem entre em contato com o suporte." & vbCrLf & vbCrLf &
                            "Dados do contrato: " & vbCrLf &
                            "Empresa: " & lngEmpresa & " - " & empresaRepositorio.Desc_emp & vbCrLf &
                            "Obra: " & strObra & " - " & obraRepositorio.Descr_obr & vbCrLf &
                            "Contrato: " & lngNumeroCont & vbCrLf &
                            "Processo: " & Rst.Fields("Processo").Value & vbCrLf & vbCrLf &
                            "Dados do vínculo inconsistente: " & vbCrLf &
                            RetornarMensagemPlanejamento(lngEmpresa, False, strObra, False, CInt(Rst.Fields("Prod_itsi").Value),
                                                         True, CInt(Rst.Fields("Contrato_itsi").Value), True, CStr(Rst.Fields("Item_itsi").Value),
                                                         True, CStr(Rst.Fields("Comp_itsi").Value),
                                                         True, CStr(Rst.Fields("InsumoPL_itsi").Value), True, "", False, "", 0) & vbCrLf & vbCrLf

                    End If
                    Rst.MoveNext()
                    ' The flag is reset for each SI row so that a match found for one row does not
                    ' carry over to the next.
                    blnItens = False
                End While

                ' Any text collected by the scan, or left from earlier appends, makes the
                ' validation fail.
                If strMensagem <> "" Then
                    Return False
                End If
                'end muitos processos
            End If

        Catch ex As Exception
            ' Throw on its own rethrows the exception with its original stack trace; nothing is
            ' logged or changed.
            Throw
        End Try
        ' Reached only when no check returned False or exited early.
        Return True

    End Function

    ''' <summary>
    ''' Turns a comma-separated list into a canonical comma list of integers for SQL IN clauses.
    ''' Each part is trimmed and parsed with the invariant culture; an empty or non-numeric part,
    ''' e.g. "1,,2" or a trailing comma, throws ArgumentException naming strListaProcesso. For
    ''' example, " 7, 012 ,3" gives "7,12,3".
    ''' </summary>
    Private Shared Function NormalizarListaProcessos(ByVal strLista As String) As String
        Dim lstNumeros As New System.Collections.Generic.List(Of String)
        For Each strParte As String In strLista.Split(","c)
            Dim lngNumero As Long
            ' NumberStyles.Integer accepts surrounding spaces and a leading sign but no thousands
            ' separators or decimals, so "1.5" is rejected and "-4" is kept.
            If Not Long.TryParse(Trim(strParte), System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, lngNumero) Then
                Throw New ArgumentException("Lista de processos inválida: " & strLista, "strListaProcesso")
            End If
            ' Writing the parsed Long back drops leading zeros and stray spaces, so only digits, a
            ' possible sign and commas reach the SQL text.
            lstNumeros.Add(lngNumero.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", lstNumeros)
    End Function

End Class
