' Query filter in which Empresa, Obra, Produto and Contrato are Required and Item, Servico, MesPl
' and Insumo may be left out; ConsultarSaldoSIPlanejadaRequestValidation is attached as well.
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Planejamento
    <Validator(GetType(ConsultarSaldoSIPlanejadaRequestValidation))>
    Public Class ConsultarSaldoSIPlanejadaRequest
        <Required>
        Public Property Empresa As Short
        <Required>
        Public Property Obra As String
        ''' <summary>
        ''' Produto and Contrato are typed Integer here, while most sibling models hold them as
        ''' String.
        ''' </summary>
        <Required>
        Public Property Produto As Integer
        <Required>
        Public Property Contrato As Integer
        Public Property Item As String
        Public Property Servico As String
        Public Property MesPl As String
        Public Property Insumo As String
    End Class
End Namespace
