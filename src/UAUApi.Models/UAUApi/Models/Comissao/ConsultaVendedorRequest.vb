' Request with an optional commission model code, where Nothing means none given.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Comissao
    Public Class ConsultaVendedorRequest

        Public Property codigoModeloComissao As Nullable(Of Short)

    End Class
End Namespace
