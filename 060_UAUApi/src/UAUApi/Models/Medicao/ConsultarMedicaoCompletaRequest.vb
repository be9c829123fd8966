Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Medicao
<Validator(GetType(ConsultarMedicaoCompletaRequestValidation))>
Public Class ConsultarMedicaoCompletaRequest

    ''' <summary>
    ''' Required cannot fail on a Short, which is never Nothing; an unset Empresa is 0.
    ''' </summary>
    <Required>
    Public Property Empresa() As Short

    Public Property Contrato() As Integer

    Public Property Medicao() As Integer

    Public Property CNPJContratado() As String
    Public Property CNPJFornecedor() As String

    ''' <summary>
    ''' Nullable, so an unset date is distinct from any date value.
    ''' </summary>
    Public Property DataInicial() As Date?

    Public Property DataFinal() As Date?

End Class
End Namespace
