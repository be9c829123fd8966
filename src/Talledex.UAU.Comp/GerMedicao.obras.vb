Partial Public Class GerMedicao

    ''' <summary>
    ''' The measured items of the measurement (ItensMedicao) over their contract items, with the
    ''' measurement's supplier: Ins_item, Item_itens, Serv_itens, Descr_itens, Unid_Item,
    ''' TipoServMat_Itens, Qtde_Item, PrecoUnit_Item, Valor_Total (the item's total), CodPes_med and
    ''' the ISS and INSS base deductions. RowCount is 0 when the measurement measured no item.
    ''' </summary>
    Public Function ConsultaItensMedicoesPendentes(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer) As ItensContrato
        Dim objItens As New ItensContrato
        Dim params As New System.Collections.Specialized.ListDictionary
        params.Add(ItensMedicao.Parameters.Empresa_Item, empresa)
        params.Add(ItensMedicao.Parameters.Contrato_Item, contrato)
        params.Add(ItensMedicao.Parameters.CodMed_Item, medicao)
        objItens.LoadFromSql("SELECT ItensMedicao.Ins_Item AS Ins_item, ItensContrato.Item_itens, ItensContrato.Serv_itens, ItensContrato.Descr_itens, " &
                             "ItensMedicao.Unid_Item, ItensContrato.TipoServMat_Itens, ItensMedicao.Qtde_Item, ItensMedicao.PrecoUnit_Item, " &
                             "ItensMedicao.Total_Item AS Valor_Total, Medicoes.CodPes_med, ItensMedicao.ValDeducaoBaseISS_Item, ItensMedicao.ValDeducaoBaseINSS_Item " &
                             "FROM ItensMedicao " &
                             "INNER JOIN ItensContrato ON ItensContrato.Empresa_itens = ItensMedicao.Empresa_Item AND ItensContrato.Contrato_itens = ItensMedicao.Contrato_Item " &
                             "AND ItensContrato.Item_itens = ItensMedicao.ItensCont_Item " &
                             "INNER JOIN Medicoes ON Medicoes.Empresa_med = ItensMedicao.Empresa_Item AND Medicoes.Contrato_med = ItensMedicao.Contrato_Item AND Medicoes.Cod_med = ItensMedicao.CodMed_Item " &
                             "WHERE ItensMedicao.Empresa_Item = @Empresa_Item AND ItensMedicao.Contrato_Item = @Contrato_Item AND ItensMedicao.CodMed_Item = @CodMed_Item " &
                             "ORDER BY ItensContrato.Item_itens", params)
        Return objItens
    End Function

End Class
