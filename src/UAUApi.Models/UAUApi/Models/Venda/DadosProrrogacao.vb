' Input record of ten properties, each marked Required, so DataAnnotations validation rejects a
' null or empty Obra, TipoParcela or Usuario string.
Namespace UAUApi.Models.Venda
Public Class DadosProrrogacao
    <System.ComponentModel.DataAnnotations.Required>
    Public Property Empresa As Integer

    <System.ComponentModel.DataAnnotations.Required>
    Public Property Obra As String

    <System.ComponentModel.DataAnnotations.Required>
    Public Property Venda As Integer

    <System.ComponentModel.DataAnnotations.Required>
    Public Property TipoParcela As String

    <System.ComponentModel.DataAnnotations.Required>
    Public Property Parcela As Integer

    <System.ComponentModel.DataAnnotations.Required>
    Public Property ParcelaGeral As Integer

    <System.ComponentModel.DataAnnotations.Required>
    Public Property DataAntiga As Date

    ''' <summary>
    ''' No rule here ties DataNova to DataAntiga, so either may be the earlier date.
    ''' </summary>
    <System.ComponentModel.DataAnnotations.Required>
    Public Property DataNova As Date

    <System.ComponentModel.DataAnnotations.Required>
    Public Property Usuario As String

    ''' <summary>
    ''' This is typed Integer rather than Boolean, so binding accepts any Int32 value.
    ''' </summary>
    <System.ComponentModel.DataAnnotations.Required>
    Public Property UsarDataUtil As Integer
End Class
End Namespace
