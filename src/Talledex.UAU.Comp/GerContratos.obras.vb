Partial Public Class GerContratos

    ''' <summary>
    ''' The discounts of the contract's items (DescItensContrato) as GerDescontosContrato reads them:
    ''' item, tipoimposto (the tax type of the discount kind), taxadesconto (the item's rate),
    ''' valorfixo (its fixed value), descricaodesconto, codigodesconto, fornecedor and
    ''' nomefornecedor (who receives it), fornecedordocontrato (FornProcPrincipal_DescI), nominal
    ''' (the cheque payee) and planoreajuste (the item's adjustment plan). item limits the rows to one
    ''' contract item; empty for every item.
    ''' </summary>
    Public Function BuscarDescontosItensContrato(ByVal empresa As Short, ByVal contrato As Integer, ByVal item As String) As UAUADODB.Recordset
        Dim objDescontos As New DescItensContrato
        Dim params As New System.Collections.Specialized.ListDictionary
        params.Add(_DescItensContrato.Parameters.Empresa_descI, empresa)
        params.Add(_DescItensContrato.Parameters.Contrato_descI, contrato)
        Dim sql As String = "SELECT d.Item_descI AS item, TipoImposto.TipoImposto_imp AS tipoimposto, ISNULL(d.Taxa_descI, 0) AS taxadesconto, " &
                            "ISNULL(d.Valor_DescI, 0) AS valorfixo, DescontoContrato.Descr_DescCon AS descricaodesconto, d.Cod_descI AS codigodesconto, " &
                            "d.Forn_descI AS fornecedor, Forn.nome_pes AS nomefornecedor, d.FornProcPrincipal_DescI AS fornecedordocontrato, " &
                            "d.ChqNominal_DescI AS nominal, ItensContrato.Reaj_itens AS planoreajuste FROM DescItensContrato AS d " &
                            "INNER JOIN ItensContrato ON ItensContrato.Empresa_itens = d.Empresa_descI AND ItensContrato.Contrato_itens = d.Contrato_descI AND ItensContrato.Item_itens = d.Item_descI " &
                            "INNER JOIN DescontoContrato ON DescontoContrato.Cod_DescCon = d.Cod_descI " &
                            "LEFT JOIN TipoImposto ON TipoImposto.Num_Imp = DescontoContrato.NumImp_DescCon " &
                            "LEFT JOIN Pessoas AS Forn ON Forn.Cod_pes = d.Forn_descI " &
                            "WHERE d.Empresa_descI = @Empresa_descI AND d.Contrato_descI = @Contrato_descI"
        If item <> "" Then
            params.Add(_DescItensContrato.Parameters.Item_descI, CShort(item))
            sql &= " AND d.Item_descI = @Item_descI"
        End If
        Return objDescontos.LoadSqlRecordset(sql & " ORDER BY d.Item_descI, d.Cod_descI", params)
    End Function

    ''' <summary>
    ''' Fails, naming the first one, when a contract has an item of the composition (Serv_itens), as its
    ''' fiscal service code would change under it. With somenteSeAlterado True, a new code equal to the
    ''' current one changes nothing and passes.
    ''' </summary>
    Public Function VerificaImpactoContratoAlteracaoServicoFiscalDaComposicao(ByVal codComposicao As String, ByVal codServicoFiscalNovo As Integer, ByVal codServicoFiscalAtual As Integer, ByVal somenteSeAlterado As Boolean) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        If somenteSeAlterado AndAlso codServicoFiscalNovo = codServicoFiscalAtual Then
            resultado.Sucesso = True
            Return resultado
        End If
        Dim objContratos As New Contratos
        Dim params As New System.Collections.Specialized.ListDictionary
        params.Add(Composicoes.Parameters.Cod_comp, codComposicao)
        Dim rs As UAUADODB.Recordset = objContratos.LoadSqlRecordset("SELECT TOP 1 Contratos.Empresa_cont AS Empresa, Contratos.Cod_cont AS Contrato FROM Contratos " &
                                                                     "INNER JOIN ItensContrato ON ItensContrato.Empresa_itens = Contratos.Empresa_cont AND ItensContrato.Contrato_itens = Contratos.Cod_cont " &
                                                                     "WHERE ItensContrato.Serv_itens = @Cod_comp ORDER BY Contratos.Empresa_cont, Contratos.Cod_cont", params)
        If rs.EOF Then
            resultado.Sucesso = True
        Else
            resultado.Sucesso = False
            resultado.Mensagem = String.Format("O código de serviço fiscal da composição não pode ser alterado: ela está em uso no contrato {1} da empresa {0}.", rs.Fields("Empresa").Value, rs.Fields("Contrato").Value)
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' The planning links of the contract's items in the work (ItensContSi) with the item's service or material
    ''' (Serv_itens, TipoServMat_Itens) and the balance of each link, Saldo: Total_ItSi less the SI value of the
    ''' contract's processes on that item and link (ItemProcSI) and less its advances (AdContSi), as
    ''' GerContratosCOM.RetornarSaldoItemContrato sums them per item. With somenteSaldoNegativo only the links
    ''' whose balance went below zero.
    ''' </summary>
    Public Function ConsultarSaldoVinculoItensContrato(ByVal empresa As Short, ByVal obra As String, ByVal contrato As Integer, ByVal somenteSaldoNegativo As Boolean) As ItensContSi
        Dim objItensContSi As New ItensContSi
        Dim params As New System.Collections.Specialized.ListDictionary
        params.Add(ItensContSi.Parameters.Empresa_ItSi, empresa)
        params.Add(ItensContSi.Parameters.Obra_ItSi, obra)
        params.Add(ItensContSi.Parameters.Contrato_ItSi, contrato)
        Dim sql As String = "SELECT * FROM (SELECT ics.*, ic.Serv_itens, ic.TipoServMat_Itens, ics.Total_ItSi " &
                            "- COALESCE((SELECT SUM(ips.Preco_itsi) FROM vwDadosProc " &
                            "INNER JOIN Itens_Proc ip ON ip.Empresa_Item = Empresa_dproc AND ip.ObraProc_Item = Obra_dproc AND ip.NumProc_Item = NumProc_dproc " &
                            "INNER JOIN ItemProcSI ips ON ips.Empresa_ItSi = ip.Empresa_Item AND ips.Obra_ItSi = ip.ObraProc_Item AND ips.NumProc_itsi = ip.NumProc_Item AND ips.InsumoProc_itsi = ip.CodInsProc_Item " &
                            "WHERE Empresa_dproc = ics.Empresa_ItSi AND Contrato_dproc = ics.Contrato_ItSi AND ip.CodInsProc_Item = ic.Serv_itens AND ip.ItemContProc_Item = ic.Item_itens " &
                            "AND ips.Obra_ItSi = ics.Obra_ItSi AND ips.Contrato_ItSi = ics.ContratoPl_ItSi AND ips.Prod_itsi = ics.Produto_ItSi AND ips.Item_ItSi = ics.ItemPl_ItSi " &
                            "AND ips.Comp_itsi = ics.Serv_ItSi AND ips.InsumoPL_itsi = ics.Ins_ItSi), 0) " &
                            "- COALESCE((SELECT SUM(ad.Preco_AdSi) FROM AdContSi ad WHERE ad.Empresa_AdSi = ics.Empresa_ItSi AND ad.NumContrato_AdSi = ics.Contrato_ItSi " &
                            "AND ad.ItemCont_AdSi = ics.Item_ItSi AND ad.Obra_AdSi = ics.Obra_ItSi AND ad.Contrato_AdSi = ics.ContratoPl_ItSi AND ad.Prod_AdSi = ics.Produto_ItSi " &
                            "AND ad.Item_AdSi = ics.ItemPl_ItSi AND ad.Comp_AdSi = ics.Serv_ItSi AND ad.InsumoPL_AdSi = ics.Ins_ItSi), 0) AS Saldo " &
                            "FROM ItensContSi ics INNER JOIN ItensContrato ic ON ic.Empresa_itens = ics.Empresa_ItSi AND ic.Contrato_itens = ics.Contrato_ItSi AND ic.Item_itens = ics.Item_ItSi " &
                            "WHERE ics.Empresa_ItSi = @Empresa_ItSi AND ics.Obra_ItSi = @Obra_ItSi AND ics.Contrato_ItSi = @Contrato_ItSi) Saldos"
        If somenteSaldoNegativo Then
            sql &= " WHERE Saldo < 0"
        End If
        objItensContSi.LoadFromSql(sql, params)
        Return objItensContSi
    End Function

End Class
