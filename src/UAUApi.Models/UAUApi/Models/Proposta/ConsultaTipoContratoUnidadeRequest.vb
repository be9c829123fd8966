' Request body of three integers, empresa, produto and num_personal, for a contract-type lookup;
' none is validated, so an omitted field binds as 0.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes
Imports Newtonsoft.Json
Imports UAUApi.Models.Proposta.Validation

Namespace UAUApi.Models.Proposta
Public Class ConsultaTipoContratoUnidadeRequest
    Public Property empresa As Integer
    Public Property produto As Integer
    Public Property num_personal As Integer

End Class
End Namespace
