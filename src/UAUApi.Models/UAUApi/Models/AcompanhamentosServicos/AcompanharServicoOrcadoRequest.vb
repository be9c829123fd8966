' Defines the inputs for recording progress on budgeted services, either one at a time or as a
' batch. AcompanharServicoOrcadoRequest holds every field in one object.
' AcompanharServicoOrcadoEmLoteRequest keeps empresa, obra, orcamento and usuario_logado once and
' moves the per-service fields into each ListaServicosOrcados entry. Both top-level classes name
' their FluentValidation validator through the Validator attribute.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.AcompanhamentosServicos
<Validator(GetType(AcompanharServicoOrcadoRequestValidation))>
Public Class AcompanharServicoOrcadoRequest
    <Required>
    Public Property empresa As Integer
    <Required>
    Public Property obra As String
    <Required>
    Public Property servico As String
    <Required>
    Public Property item As String
    Public Property orcamento As Integer
    Public Property periodo As String
    Public Property quantidade As Double
    <Required>
    Public Property usuario_logado As String
    Public Property sequencia As String
    Public Property codExternoIntegracao As String
    Public Property aprovaContrato As Boolean
    Public Property contratoVinculado As Integer
    Public Property descricaoServico As String
    Public Property ordem As Integer
    Public Property etapa As String
    Public Property mes As String
    Public Property produto As Integer
    Public Property contrato As Integer
    Public Property observacao As String
End Class
<Validator(GetType(AcompanharServicoOrcadoEmLoteRequestValidation))>
Public Class AcompanharServicoOrcadoEmLoteRequest
    <Required>
    Public Property empresa As Integer
    <Required>
    Public Property obra As String
    Public Property orcamento As Integer
    <Required>
    Public Property usuario_logado As String
    ''' <summary>
    ''' Required only rejects a list that is Nothing, so an empty list passes this attribute.
    ''' </summary>
    <Required>
    Public Property servicos As List(Of ListaServicosOrcados)
End Class

''' <summary>
''' Repeats the per-service fields of the single request except ordem, and has no Validator
''' attribute of its own.
''' </summary>
Public Class ListaServicosOrcados
    <Required>
    Public Property servico As String
    <Required>
    Public Property item As String
    Public Property periodo As String
    Public Property quantidade As Double
    Public Property sequencia As String
    Public Property codExternoIntegracao As String
    Public Property aprovaContrato As Boolean
    Public Property contratoVinculado As Integer
    Public Property descricaoServico As String
    Public Property etapa As String
    Public Property mes As String
    Public Property produto As Integer
    Public Property contrato As Integer
    Public Property observacao As String
End Class
End Namespace
