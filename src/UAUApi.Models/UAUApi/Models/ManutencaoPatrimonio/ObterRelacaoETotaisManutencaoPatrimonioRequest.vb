' Six criteria: two Date bounds, an Integer company code and three String values.
Namespace UAUApi.Models.ManutencaoPatrimonio
Public Class ObterRelacaoETotaisManutencaoPatrimonioRequest

    ''' <summary>
    ''' Date is not Nullable, so an unset bound holds Date.MinValue rather than Nothing.
    ''' </summary>
    Public Property periodo_de As Date
    Public Property periodo_ate As Date
    Public Property status As String
    Public Property tipo_manutencao As String
    Public Property codigo_empresa As Integer
    Public Property codigo_obra As String

End Class
End Namespace
