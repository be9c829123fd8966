' Identifies a measurement by company, contract and number; each field is Required, and the
' Validator attribute binds a FluentValidation validator class.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Medicao
<Validator(GetType(Global.UAUApi.Models.Medicao.ExcluirMedicaoRequestValidation))>
Public Class ExcluirMedicaoRequest
    <Required>
    Public Property Empresa As Integer
    <Required>
    Public Property Contrato As Integer
    <Required>
    Public Property NumeroMedicao As Integer
  End Class
End Namespace
