' Six Required properties with the _reaj suffix form the key, and ValorDescAnt_reaj alone is
' optional.
Namespace UAUApi.Models.Venda
Public Class ParcelasBoleto
    <System.ComponentModel.DataAnnotations.Required>
    Public Property Empresa_reaj As Integer

    <System.ComponentModel.DataAnnotations.Required>
    Public Property Obra_reaj As String

    <System.ComponentModel.DataAnnotations.Required>
    Public Property NumVenda_reaj As Integer

    <System.ComponentModel.DataAnnotations.Required>
    Public Property NumParc_reaj As Integer

    ''' <summary>
    ''' Like Obra_reaj, this is a String, so Required rejects Nothing or empty text.
    ''' </summary>
    <System.ComponentModel.DataAnnotations.Required>
    Public Property Tipo_reaj As String

    <System.ComponentModel.DataAnnotations.Required>
    Public Property NumParcGer_reaj As Integer

    ''' <summary>
    ''' This has no Required attribute, so an absent value stays 0.0.
    ''' </summary>
    Public Property ValorDescAnt_reaj As Double

End Class
End Namespace
