' A plain data holder for a planning line. It carries input and service identifiers with
' descriptions, the requested, pending, quotation and contract amounts, the needed and available
' quantities, and the product, contract, month and a note.
Namespace UAUApi.Models.PedidoCompra
    Public Class ItemPlanejamentoInsuficiente
        Public Property Insumo As String
        Public Property DescInsumo As String
        Public Property VerbaSolicitada As Decimal
        Public Property VerbaPendente As Decimal
        Public Property QtdeNecessaria As Decimal
        Public Property QtdeDisponivel As Decimal
        Public Property VerbaCotacao As Decimal
        Public Property VerbaContrato As Decimal
        Public Property Servico As String
        Public Property DescServico As String
        Public Property Item As String
        Public Property Produto As Integer
        Public Property Contrato As Integer
        Public Property Mes As Date
        Public Property Obs As String
        Public Property G1G2Si As Byte
        ''' <summary>
        ''' Copies each argument into the property of the same name. The parameters shadow the
        ''' properties, so Me. is what makes each assignment reach the property.
        ''' </summary>
        Public Sub New(Insumo As String, DescInsumo As String, VerbaSolicitada As Decimal, VerbaPendente As Decimal, QtdeNecessaria As Decimal, QtdeDisponivel As Decimal, VerbaCotacao As Decimal, VerbaContrato As Decimal, Servico As String, DescServico As String, Item As String, Produto As Integer, Contrato As Integer, Mes As Date, Obs As String, G1G2Si As Byte)
            Me.Insumo = Insumo
            Me.DescInsumo = DescInsumo
            Me.VerbaSolicitada = VerbaSolicitada
            Me.VerbaPendente = VerbaPendente
            Me.QtdeNecessaria = QtdeNecessaria
            Me.QtdeDisponivel = QtdeDisponivel
            Me.VerbaCotacao = VerbaCotacao
            Me.VerbaContrato = VerbaContrato
            Me.Servico = Servico
            Me.DescServico = DescServico
            Me.Item = Item
            Me.Produto = Produto
            Me.Contrato = Contrato
            Me.Mes = Mes
            Me.Obs = Obs
            Me.G1G2Si = G1G2Si
        End Sub
        ''' <summary>
        ''' Leaves every property at its default: Nothing for strings, 0 for numbers and #1/1/0001#
        ''' for Mes. A caller that fills properties one by one must set Mes itself.
        ''' </summary>
        Public Sub New()
        End Sub
    End Class
End Namespace
