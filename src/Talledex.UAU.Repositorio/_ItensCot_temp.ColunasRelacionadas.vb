''' <summary>
''' Columns the business components read in ItensCot_temp's queries under the name they have in a joined
''' table or in the query's own alias.
''' </summary>
Partial Public MustInherit Class _ItensCot_temp

    Partial Public Class ColumnNames
        Public Const CodForn_ReqComp As String = _RequisicaoCompra.ColumnNames.CodForn_ReqComp
        Public Const Estagio_ReqComp As String = _RequisicaoCompra.ColumnNames.Estagio_ReqComp
        Public Const NumAc_ReqComp As String = _RequisicaoCompra.ColumnNames.NumAc_ReqComp
        Public Const NumReqG_ReqComp As String = _RequisicaoCompra.ColumnNames.NumReqG_ReqComp
        Public Const Num_ReqComp As String = _RequisicaoCompra.ColumnNames.Num_ReqComp
        Public Const Origem_ReqComp As String = _RequisicaoCompra.ColumnNames.Origem_ReqComp
        Public Const Codigo_emp As String = _Empresas.ColumnNames.Codigo_emp
        Public Const Desc_emp As String = _Empresas.ColumnNames.Desc_emp
        Public Const Descr_obr As String = _Obras.ColumnNames.Descr_obr
        Public Const Uf_obr As String = _Obras.ColumnNames.Uf_obr
        Public Const Descricao_Mar As String = _MarcaInsumo.ColumnNames.Descricao_Mar
    End Class

End Class
