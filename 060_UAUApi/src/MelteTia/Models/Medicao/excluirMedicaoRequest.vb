Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace MelteTia.Models.Medicao
''' <summary>
''' The rules come from ExcluirMedicaoRequestValidation, which FluentValidation locates through this
''' attribute.
''' </summary>
<Validator(GetType(MelteTia.Models.Medicao.ExcluirMedicaoRequestValidation))>
Public Class ExcluirMedicaoRequest
    <Required>
    Public Property Empresa As Integer
    <Required>
    Public Property Contrato As Integer
    <Required>
    Public Property NumeroMedicao As Integer
  End Class
End Namespace
