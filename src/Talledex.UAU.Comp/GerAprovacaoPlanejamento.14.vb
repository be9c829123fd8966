' Nests a data holder with no behaviour for one planning approval request: identity, company and
' work, registrant, status, justification, approval timing, and the work's cost totals.
Partial Public Class GerAprovacaoPlanejamento

    Public Class ClsSolicitacaoAprovacaoPlanejamento

        Public Property Num_Sap As Integer
        Public Property Empresa_sap As Short
        Public Property Obra_sap As String
        Public Property Desc_emp As String
        Public Property DescObra_sap As String
        Public Property Origem_sap As Integer
        Public Property UsrCad_sap As String
        Public Property DataCad_sap As Date
        Public Property ValorImpactoCustoObra_sap As Double
        Public Property Descricao_sap As String
        Public Property StatusAprovacao_sap As Integer
        Public Property Justificativa_sap As String
        ''' <summary>
        ''' Kept as text, unlike the Date-typed registration date, so callers parse or format it
        ''' themselves.
        ''' </summary>
        Public Property DataAprovacao_sap As String
        Public Property PosicaoDoAprovador As Integer
        Public Property DiasAprovacao As Integer
        Public Property DiasTotais As Integer
        Public Property ValorCustoTotalObra As Decimal
        Public Property ValorSaldoObra As Decimal
    End Class
End Class
