' Carries one receipt record: identifiers, deposit, cheque and reconciliation details, plus a set
' of component amounts. The read-only Valor is computed on each read from those components, so it
' never goes stale when they change and cannot be set directly. Dispose only marks the object as
' disposed and holds no resources to release.
Namespace UAUApi.Models.Venda
Public Class Recebimento
Implements IDisposable

    Private disposed As Boolean = False

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)

        ' Second and later calls skip the body because the flag is already set.
        If Not Me.disposed Then
            If disposing Then
                Me.disposed = True
            End If
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#Region "Propriedades"

    Public Property Numero As Integer

    Public Property Contador As Short

    Public Property Tipo As String

    Public Property DataDevolucao As Nullable(Of DateTime)

    ''' <summary>
    ''' Nullable, unlike ChequeBanco, so a receipt without a deposit bank can leave it empty.
    ''' </summary>
    Public Property BancoDeposito As Nullable(Of Short)

    Public Property AgenciaDeposito As String

    Public Property ContaDeposito As String

    Public ReadOnly Property Valor As Decimal
        Get
            ' Adds eight charge components and subtracts four discount components; for example
            ' principal 100, juros 5, multa 2 and desconto 10 give 97. The two Embutido amounts,
            ' the PorAntecipacao discount and the two Price amounts are not part of this sum.
            Return Me.ValorPercentualDoPrincipal + Me.ValorPercentualDoJuros + Me.ValorPercentualDeCorrecao + Me.ValorPercentualDoAcrescimo + Me.ValorPercentualDaTaxaBoleto + Me.ValorPercentualDaMultaPorAtraso + Me.ValorPercentualDoJurosAtraso + Me.ValorPercentualDaCorrecaoPorAtraso - (Me.ValorPercentualDoDesconto + Me.ValorPercentualDoDescontoDeCustas + Me.ValorPercentualDoDescontoDeImposto + Me.ValorPercentualDoDescontoCondicional)
        End Get
    End Property

    Public Property NumeroDeposito As Nullable(Of Integer)

    Public Property DataDeposito As Nullable(Of DateTime)

    Public Property Depositado As EnumeradoresVenda.SimNao

    Public Property Conciliado As EnumeradoresVenda.SimNao

    Public Property DataConciliacao As Nullable(Of DateTime)

    Public Property ChequeNumero As String

    ''' <summary>
    ''' Not nullable, so an unset cheque bank reads as 0.
    ''' </summary>
    Public Property ChequeBanco As Short

    Public Property ChequeAgencia As String

    Public Property ChequeConta As String

    Public Property Data As Nullable(Of DateTime)

    Public Property DataCadastro As Nullable(Of DateTime)

    Public Property UsuarioCadastro As String

    Public Property UsuarioResponsavel As String

    Public Property Descricao As String

    Public Property ValorPercentualDoPrincipal As Decimal

    Public Property ValorPercentualDeCorrecao As Decimal

    Public Property ValorPercentualDeCorrecaoEmbutido As Decimal

    Public Property ValorPercentualDaCorrecaoPorAtraso As Decimal

    Public Property ValorPercentualDoJuros As Decimal

    Public Property ValorPercentualDoJurosEmbutido As Decimal

    Public Property ValorPercentualDoJurosAtraso As Decimal

    Public Property ValorPercentualDaMultaPorAtraso As Decimal

    Public Property ValorPercentualDoAcrescimo As Decimal

    Public Property ValorPercentualDoDesconto As Decimal

    ''' <summary>
    ''' Not subtracted in Valor, so changing it leaves the computed total unchanged.
    ''' </summary>
    Public Property ValorPercentualDoDescontoPorAntecipacao As Decimal

    Public Property ValorPercentualDoDescontoDeCustas As Decimal

    Public Property ValorPercentualDoDescontoDeImposto As Decimal

    Public Property ValorPercentualDoDescontoCondicional As Decimal

    Public Property ValorPercentualDaTaxaBoleto As Decimal

    Public Property HistoricoContabil As String

    ''' <summary>
    ''' Neither Price amount enters Valor.
    ''' </summary>
    Public Property ValorPercentualDoPrincipalPrice As Decimal

    Public Property ValorPercentualDoJurosPrice As Decimal

#End Region

End Class
End Namespace
