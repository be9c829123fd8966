''' <summary>
''' Columns the business components read in Cotacao's queries under the name they have in a joined
''' table or in the query's own alias.
''' </summary>
Partial Public MustInherit Class _Cotacao

    Partial Public Class ColumnNames
        Public Const Codigo_emp As String = _Empresas.ColumnNames.Codigo_emp
        Public Const Desc_emp As String = _Empresas.ColumnNames.Desc_emp
        Public Const StatusWeb_cotForn As String = _CotacaoForn.ColumnNames.StatusWeb_cotForn
    End Class

End Class
