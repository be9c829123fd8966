' One discount on a medição: an amount, a Byte type limited to 0–255, and a free-text note.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Medicao
<Validator(GetType(DescontoMedicaoRequestValidation))>
Public Class DescontoMedicaoRequest

    Public Property Valor() As Double

    Public Property Tipo() As Byte

    Public Property Observacao() As String

End Class
End Namespace
