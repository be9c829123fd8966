' Groups a list of InsumoAlterarPlanejamento entries with a single justificativaAprovacaoPl text.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Planejamento
    Public Class AtualizarInsumosPlanejamentoRequest
        <Required>
        Public Property Insumos As New List(Of InsumoAlterarPlanejamento)
        Public Property justificativaAprovacaoPl As String
    End Class
End Namespace
