' Carries empresa, obra, a start and end date and freq, and nothing requires mdata_inicial to come
' before mdata_final.
Namespace UAUApi.Models.Proposta
Public Class CalculaQuantidadeDeParcelasPorTipoDeVencimentoRequest
    ''' <summary>
    ''' As an Int16, empresa cannot exceed 32767.
    ''' </summary>
    Public Property empresa As Int16
    Public Property obra As String
    Public Property mdata_inicial As Date
    Public Property mdata_final As Date
    Public Property freq As String
End Class
End Namespace
