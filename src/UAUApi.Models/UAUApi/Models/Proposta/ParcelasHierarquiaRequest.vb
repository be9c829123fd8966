' Carries a single required installment code, set directly or through the constructor.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Proposta
    Public Class ParcelasHierarquiaRequest
        Public Sub New()

        End Sub
        Public Sub New(codigo As Integer)
            Me.codigo = codigo
        End Sub

        <Required>
        Public Property codigo As Integer
    End Class
End Namespace
