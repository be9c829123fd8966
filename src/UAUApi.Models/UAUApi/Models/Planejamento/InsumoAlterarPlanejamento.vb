' One entry of AtualizarInsumosPlanejamentoRequest.Insumos, located by the Required members
' Empresa through Insumo, with InsumoAlterarPlanejamentoValidation attached for its
' FluentValidation checks.
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Planejamento
    <Validator(GetType(InsumoAlterarPlanejamentoValidation))>
    Public Class InsumoAlterarPlanejamento
        <Required>
        Public Property Empresa As Short
        <Required>
        Public Property Obra As String
        <Required>
        Public Property Produto As Integer
        <Required>
        Public Property Contrato As Integer
        <Required>
        Public Property Item As String
        <Required>
        Public Property Servico As String
        <Required>
        Public Property MesPl As String
        <Required>
        Public Property Insumo As String
        ''' <summary>
        ''' quantidade and preco are the only members without Required, and they are nullable, so
        ''' Nothing stays distinct from 0.
        ''' </summary>
        Public Property quantidade As Double?
        Public Property preco As Double?
    End Class
End Namespace
