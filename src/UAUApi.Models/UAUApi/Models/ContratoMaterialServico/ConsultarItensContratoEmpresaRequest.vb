' Queries contract items for a Required company, narrowed by obra, a list of contract numbers and
' a list of situacoes held as Byte codes.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.ContratoMaterialServico
<Validator(GetType(ConsultarItensContratoEmpresaRequestValidation))>
Public Class ConsultarItensContratoEmpresaRequest
    <Required>
    Public Property empresa As Short
    Public Property obra As String
    Public Property contratos As List(Of Integer)
    Public Property situacoes As List(Of Byte)
End Class
End Namespace
