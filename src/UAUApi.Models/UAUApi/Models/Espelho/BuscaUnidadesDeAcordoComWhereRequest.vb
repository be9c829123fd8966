' Unvalidated counterpart of the detailed request: the same where text and retorna_venda flag,
' with no date and no validator attribute.
Imports Microsoft.VisualBasic.CompilerServices
Imports UAU.Cobranca.Enumeradores
Imports UAU.Cobranca.Regras
Imports UAU.ContratosVendas.AppServices

Namespace UAUApi.Models.Espelho

    Public Class BuscaUnidadesDeAcordoComWhereRequest
        Public Property where As String
        Public Property retorna_venda As Boolean
    End Class

End Namespace
