' Describes one payment option allowed for an order, marked DataContract so only its DataMember
' properties take part in data contract serialization.
Imports System.Runtime.Serialization

Namespace DTOs.Cartao
    <DataContract>
    Public Class PedidoFormasPagamento
        <DataMember>
        Public Property FormaPagamento As FormaPagamentoPedido
        <DataMember>
        Public Property QuantidadeMaximaParcelas As Integer
        <DataMember>
        Public Property Adquirente As String
        <DataMember>
        Public Property quantidadeFixaParcelas As Integer
        <DataMember>
        Public Property tipoFinanciamento As Integer

        ''' <summary>
        ''' Copies each argument onto the property of the same name; Me is needed because the
        ''' parameters shadow the properties.
        ''' </summary>
        Public Sub New(FormaPagamento As FormaPagamentoPedido, QuantidadeMaximaParcelas As Integer, Adquirente As String,
                       quantidadeFixaParcelas As Integer, tipoFinanciamento As Integer)
            Me.FormaPagamento = FormaPagamento
            Me.QuantidadeMaximaParcelas = QuantidadeMaximaParcelas
            Me.Adquirente = Adquirente
            Me.quantidadeFixaParcelas = quantidadeFixaParcelas
            Me.tipoFinanciamento = tipoFinanciamento
        End Sub

        ''' <summary>
        ''' Parameterless constructor leaves every property at its default, Nothing or zero.
        ''' </summary>
        Public Sub New()

        End Sub
    End Class

End Namespace
