' Data holder for one Mes quantity of a service, keyed Empresa through Servico; every member is
' marked Required, and AtualizarServicoPlanejamentoMesValidation is also attached, so both
' DataAnnotations and FluentValidation rules are declared.
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Planejamento
    <Validator(GetType(AtualizarServicoPlanejamentoMesValidation))>
    Partial Public Class AtualizarServicoPlanejamentoMes
        ''' <summary>
        ''' Empresa is a non-nullable Short, so it holds 0 when unset and Required treats that 0 as
        ''' present; Qtde behaves the same way.
        ''' </summary>
        <Required>
        Public Property Empresa As Short
        <Required>
        Public Property Obra As String
        <Required>
        Public Property Produto As String
        <Required>
        Public Property Contrato As String
        <Required>
        Public Property Item As String
        <Required>
        Public Property Servico As String
        <Required>
        Public Property Mes As String
        <Required>
        Public Property Qtde As Double
        <Required>
        Public Property Usuario As String
    End Class
End Namespace
