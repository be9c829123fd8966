''' <summary>
''' Columns the business components read in ProcessoESocial's queries under the name they have in a joined
''' table or in the query's own alias.
''' </summary>
Partial Public MustInherit Class _ProcessoESocial

    Partial Public Class ColumnNames
        Public Const DescCidVara_proce As String = "DescCidVara_proce"
        Public Const DescNacaoVara_proce As String = "DescNacaoVara_proce"
    End Class

End Class
