' Empresa and Obra are Required, while Venda is nullable and optional.
Namespace UAUApi.Models.Venda
Public Class VendasComManutencao
    <System.ComponentModel.DataAnnotations.Required>
    Public Property Empresa As Integer

    <System.ComponentModel.DataAnnotations.Required>
    Public Property Obra As String

    ''' <summary>
    ''' This is Nothing when not supplied.
    ''' </summary>
    Public Property Venda As Integer?

End Class
End Namespace
