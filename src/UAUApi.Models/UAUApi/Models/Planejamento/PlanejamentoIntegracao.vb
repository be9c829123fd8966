' The outer PlanejamentoIntegracao class has no members of its own. It only scopes the nested
' SaldoSIPlanejada, so callers write PlanejamentoIntegracao.SaldoSIPlanejada.
Namespace UAUApi.Models.Planejamento
Public Class PlanejamentoIntegracao
    ''' <summary>
    ''' Carries the empresa, obra, produto, contrato, item, servico and insumo codes, each with its
    ''' description beside it. The four amounts are Double.
    ''' </summary>
    Public Class SaldoSIPlanejada

        Public Property Empresa As Integer
        Public Property DescEmpresa As String
        Public Property Obra As String
        Public Property DescObra As String
        Public Property Produto As Integer
        Public Property DescProduto As String
        Public Property Contrato As Integer
        Public Property DescContrato As String
        Public Property Item As String
        Public Property Servico As String
        Public Property DescServico As String
        Public Property Insumo As String
        Public Property DescInsumo As String
        ''' <summary>
        ''' Kept as a string, so no date parsing or range check happens here.
        ''' </summary>
        Public Property MesPl As String
        Public Property TipoControle As String
        Public Property ValorProjetado As Double
        Public Property ValorAprovado As Double
        Public Property TotalDisponivelMes As Double
        Public Property SaldoObra As Double

    End Class
End Class

End Namespace
