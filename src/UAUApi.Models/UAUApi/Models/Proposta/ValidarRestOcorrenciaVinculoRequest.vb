' Carries the restriction, key, company, product and person codes for an occurrence-link
' restriction check, plus msg_ret for a message string; no field is validated.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes
Imports Newtonsoft.Json
Imports UAUApi.Models.Proposta.Validation

Namespace UAUApi.Models.Proposta
Public Class ValidarRestOcorrenciaVinculoRequest
    Public Property restricao As Short

    Public Property chave As String

    Public Property empresa As Short

    Public Property msg_ret As String

    Public Property cod_produto As Integer

    Public Property cod_person As Integer


End Class
End Namespace
