Imports Talledex.UAU.Repositorio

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

End Class
