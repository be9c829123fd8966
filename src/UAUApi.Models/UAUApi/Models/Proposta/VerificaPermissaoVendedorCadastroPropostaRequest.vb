' Carries the empresa, obra, cod_pes and configuracao_cfg values for checking whether a seller may
' register proposals. No attribute validates them, so omitted integers bind as 0 and strings as
' Nothing.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes
Imports Newtonsoft.Json
Imports UAUApi.Models.Proposta.Validation
Imports UAU.ChavePix.AppServices.ViewModels.Validation
Imports UAUApi.Services.ModeloVenda
Imports UAU.ContratosVendas.AppServices.Models.Validation
Imports UAU.Cobranca.Services

Namespace UAUApi.Models.Proposta
Public Class VerificaPermissaoVendedorCadastroPropostaRequest
    Public Property empresa As Integer
    Public Property obra As String
    Public Property cod_pes As Integer
    Public Property configuracao_cfg As String

End Class
End Namespace
