' Wraps a required list of EntidadeMovimentacaoObra entries. The Validator attribute binds it to
' MovimentacaoObraRequestValidation for FluentValidation.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.MovimentacaoObra
    <Validator(GetType(MovimentacaoObraRequestValidation))>
    Public Class MovimentacaoObraRequest

        <Required>
        Public Property ListaMovimentacaoObra As List(Of EntidadeMovimentacaoObra)
    End Class
End Namespace
