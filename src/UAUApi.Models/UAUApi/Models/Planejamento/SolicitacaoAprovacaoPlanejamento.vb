' Declares plain data shapes with no logic. SolicitacaoAprovacaoPlanejamento is a header keyed by
' Num_Sap. ServicoSolicitadoAprovacaoPlanejamento is a line that carries its own Num_sap and
' Num_isap. DetalhesPlanejamento holds service lines and InsumoSolicitadoAprovacaoPlanejamento
' lines in two separate lists.
Namespace UAUApi.Models.Planejamento
    Public Class ServicoSolicitadoAprovacaoPlanejamento

        Public Property EmpObra As String
        Public Property Produto As String
        Public Property Contrato As String
        Public Property ItemPl As String
        Public Property Composicao As String
        Public Property DescComposicao As String
        ''' <summary>
        ''' MesPL is a non-nullable Date, so an unset value is Date.MinValue rather than Nothing.
        ''' </summary>
        Public Property MesPL As Date
        Public Property TotalPlanejadoMes As Decimal
        Public Property TotalPlanejadoObra As Decimal
        Public Property TotalSolicitado As Decimal
        Public Property Num_sap As Integer
        Public Property Num_isap As Integer

    End Class

    Public Class DetalhesPlanejamento
        ''' <summary>
        ''' Neither list is created here, so both stay Nothing until a caller assigns them.
        ''' </summary>
        Public Property Servicos As List(Of ServicoSolicitadoAprovacaoPlanejamento)
        Public Property Insumos As List(Of InsumoSolicitadoAprovacaoPlanejamento)
    End Class

    Public Class SolicitacaoAprovacaoPlanejamento
        Public Property Num_Sap As Integer
        Public Property Empresa_sap As Short
        Public Property Obra_sap As String
        Public Property Desc_emp As String
        Public Property DescObra_sap As String
        Public Property Origem_sap As String
        Public Property UsrCad_sap As String
        ''' <summary>
        ''' DataCad_sap is a String, unlike MesPL, so no date parsing or format check happens in
        ''' this class.
        ''' </summary>
        Public Property DataCad_sap As String
        ''' <summary>
        ''' This value is a Double, while the line totals are Decimal.
        ''' </summary>
        Public Property ValorImpactoCustoObra_sap As Double
        Public Property Descricao_sap As String
        Public Property StatusAprovacao_sap As Integer

        Public Property Justificativa_sap As String
    End Class
End Namespace
