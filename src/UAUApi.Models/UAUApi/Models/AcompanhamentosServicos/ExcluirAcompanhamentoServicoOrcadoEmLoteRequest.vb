' Bundles several budgeted-service progress deletions for one company and work; each avancos entry
' describes one deletion, and the attached validator checks the request.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes
Imports UAUApi.Models.AcompanhamentosServicos

Namespace UAUApi.Models.AcompanhamentosServicos
<ValidatorAttribute(GetType(ExcluirAcompanhamentoServicoOrcadoEmLoteRequestValidation))>
Public Class ExcluirAcompanhamentoServicoOrcadoEmLoteRequest

    <Required>
    Public Property empresa As Integer

    <Required>
    Public Property obra As String

    ''' <summary>
    ''' Zero when omitted.
    ''' </summary>
    Public Property orcamento As Integer

    <Required>
    Public Property avancos As List(Of ServicosOrcadoParaExcluir)


End Class
End Namespace
