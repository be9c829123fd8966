' Carries the input for recording progress on one item of a service contract, optionally with
' per-material applied quantities in aplicacaoMaterial. The Validator attribute ties it to
' AcompanharServicoContratoRequestValidation.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.AcompanhamentosServicos
<Validator(GetType(AcompanharServicoContratoRequestValidation))>
Public Class AcompanharServicoContratoRequest
    ''' <summary>
    ''' An Integer is never Nothing, so Required cannot detect an omitted empresa, contrato_servico
    ''' or item_contrato; they bind as 0 and pass. Of these four attributes, only the one on obra
    ''' can catch a missing value.
    ''' </summary>
    <Required>
    Public Property empresa As Integer
    <Required>
    Public Property obra As String
    <Required>
    Public Property contrato_servico As Integer
    <Required>
    Public Property item_contrato As Integer
    Public Property servico As String
    Public Property data_inicio As String
    Public Property data_fim As String
    Public Property mes_pl As String
    Public Property quantidade As Double
    Public Property porcentagem_acomp As Double
    Public Property observacoes As String
    Public Property etapa As String
    Public Property cod_estrutura As String
    Public Property sequencia As String
    Public Property usuario_logado As String
    Public Property cod_acomp As Double
    Public Property orcamento As Integer
    Public Property itemOrcamento As String
    Public Property aplicacaoMaterial As List(Of QtdAplicadaPorMaterial)
End Class

End Namespace
