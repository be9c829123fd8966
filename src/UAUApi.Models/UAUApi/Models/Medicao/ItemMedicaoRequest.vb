' One contract item in a medição, with an acompanhamento code and the advance discounts applied to
' that item.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Medicao
<Validator(GetType(ItemMedicaoRequestValidation))>
Public Class ItemMedicaoRequest

    ''' <summary>
    ''' Starts the discount list empty so callers can add to it or loop over it without a null
    ''' check.
    ''' </summary>
    Public Sub New()
        Me.DescontosAdiantamentos = New List(Of DescontoAdiantamentoRequest)
    End Sub

    <Required>
    Public Property Item() As Integer

    Public Property CodigoAcompanhamento() As Integer

    Public Property DescontosAdiantamentos() As List(Of DescontoAdiantamentoRequest)

End Class
End Namespace
