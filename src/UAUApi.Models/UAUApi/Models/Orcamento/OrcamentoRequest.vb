' Request models for budget export and schedule-sheet operations; each class is tied by its
' Validator attribute to a named FluentValidation class that holds its rules.
Imports FluentValidation.Attributes
Imports FluentValidation
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Orcamento
    ''' <summary>
    ''' Required on the value-type properties is always met by their default 0, so only obra can
    ''' fail it.
    ''' </summary>
    <Validator(GetType(ExportarOrcamentoEstruturaRequestValidation))>
    Public Class ExportarOrcamentoEstruturaRequest
        <Required>
        Public Property empresa As Short
        <Required>
        Public Property obra As String
        <Required>
        Public Property orcamento As Integer
    End Class
    ''' <summary>
    ''' Same keys as the unpaged request plus Page and PageSize, but orcamento is Short here, so
    ''' values above 32767 cannot be bound.
    ''' </summary>
    <Validator(GetType(ExportarOrcamentoEstruturaRequestPaginadaValidation))>
    Public Class ExportarOrcamentoEstruturaRequestPaginada
        <Required>
        Public Property empresa As Short
        <Required>
        Public Property obra As String
        <Required>
        Public Property orcamento As Short
        <Required>
        Public Property Page As Int32
        <Required>
        Public Property PageSize As Int32
    End Class
    ''' <summary>
    ''' The Consultar, Manter and Excluir requests share the same seven key fields and have no
    ''' DataAnnotations, so all their checking comes from the linked validators.
    ''' </summary>
    <Validator(GetType(ConsultarPlanilhaCronogramaPorChaveRequestValidation))>
    Public Class ConsultarPlanilhaCronogramaPorChaveRequest
        Public Property usuario As String
        Public Property empresa As Short
        Public Property obra As String
        Public Property numOrcamento As Int32
        Public Property item As String
        Public Property servico As String
        Public Property periodo As String
    End Class

    <Validator(GetType(ManterPlanilhaCronogramaPorChaveRequestValidation))>
    Public Class ManterPlanilhaCronogramaPorChaveRequest
        Public Property usuario As String
        Public Property empresa As Short
        Public Property obra As String
        Public Property numOrcamento As Int32
        Public Property item As String
        Public Property servico As String
        Public Property periodo As String
        ''' <summary>
        ''' Only Manter carries a value to write; quantidade is a Double, so fractional amounts are
        ''' accepted.
        ''' </summary>
        Public Property quantidade As Double
    End Class

    <Validator(GetType(ExcluirPlanilhaCronogramaPorChaveRequestValidation))>
    Public Class ExcluirPlanilhaCronogramaPorChaveRequest
        Public Property usuario As String
        Public Property empresa As Short
        Public Property obra As String
        Public Property numOrcamento As Int32
        Public Property item As String
        Public Property servico As String
        Public Property periodo As String
    End Class

    ''' <summary>
    ''' Looks up a service by budget keys without periodo or usuario; codExternoIntegracao has no
    ''' Required attribute and may be left Nothing.
    ''' </summary>
    <Validator(GetType(ConsultarServicoOrcamentoPorChaveRequestValidation))>
    Public Class ConsultarServicoOrcamentoPorChaveRequest
        <Required>
        Public Property empresa As Short
        <Required>
        Public Property obra As String
        <Required>
        Public Property numOrcamento As Int32
        <Required>
        Public Property item As String
        <Required>
        Public Property servico As String
        Public Property codExternoIntegracao As String
    End Class
End Namespace
