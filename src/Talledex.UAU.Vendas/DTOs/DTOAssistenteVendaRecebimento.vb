' Holds one receipt entry of a sale as plain settable properties: its number and counter, deposit
' and check details, dates, amount, percentage shares (each with a matching "Confirmado"
' property), and card-payment data. Only Descricao has logic: it is stored and returned in
' uppercase. The object owns no resources, and disposing it just records that Dispose ran.
Imports Talledex.UAU.Vendas.Enumeradores
Namespace DTOs
''' <summary>
''' ComClass exposes the public members to COM clients, so renaming, reordering or retyping a public
''' property changes the interface those clients see.
''' </summary>
<ComClass()>
Public Class DTOAssistenteVendaRecebimento
    Implements IDisposable
#Region "Propriedades"
    Public Property Numero As Integer
    Public Property Contador As Short
    Public Property Tipo As String
    ''' <summary>
    ''' A Nothing value means no deposit bank was given. ChequeBanco is a plain Short, so an unset
    ''' check bank reads as zero instead.
    ''' </summary>
    Public Property BancoDeposito As Nullable(Of Short)
    Public Property AgenciaDeposito As String
    Public Property ContaDeposito As String
    Public Property NumeroDeposito As Nullable(Of Integer)
    Public Property DataDeposito As Nullable(Of DateTime)
    ''' <summary>
    ''' Depositado and Conciliado use the SimNao enumeration, so an unset instance holds that enum's
    ''' zero value rather than a Boolean.
    ''' </summary>
    Public Property Depositado As EnumeradoresVenda.SimNao
    Public Property Conciliado As EnumeradoresVenda.SimNao
    Public Property DataConciliacao As Nullable(Of DateTime)
    Public Property ChequeNumero As String
    Public Property ChequeBanco As Short
    Public Property ChequeAgencia As String
    Public Property ChequeConta As String
    Public Property Data As Nullable(Of DateTime)
    Public Property DataCadastro As Nullable(Of DateTime)
    Public Property Valor As Double
    Public Property HistoricoContabil As String
    Private _descricao As String
    ''' <summary>
    ''' Uppercases on both set and get, so setting "cheque devolvido" reads back as "CHEQUE
    ''' DEVOLVIDO". The null-conditional operator lets Nothing pass through unchanged, and ToUpper
    ''' follows the current culture.
    ''' </summary>
    Public Property Descricao As String
        Get
            Return _descricao?.ToUpper
        End Get
        Set(value As String)
            _descricao = value?.ToUpper
        End Set
    End Property
    Public Property ValorPercentualDoPrincipal As Double
    Public Property ValorPercentualDoJuros As Double
    Public Property ValorPercentualDeCorrecao As Double
    Public Property ValorPercentualDoPrincipalConfirmado As Double
    Public Property ValorPercentualDoJurosConfirmado As Double
    Public Property ValorPercentualDeCorrecaoConfirmado As Double
    Public Property ValorPercentualDoJurosAtraso As Double
    Public Property ValorPercentualDaMultaPorAtraso As Double
    Public Property ValorPercentualDoAcrescimo As Double
    Public Property ValorPercentualDoDesconto As Double
    Public Property ValorPercentualDaCorrecaoPorAtraso As Double
    Public Property ValorPercentualDoDescontoPorAntecipacao As Double
    Public Property ValorPercentualDoJurosEmbutido As Double
    Public Property ValorPercentualDeCorrecaoEmbutido As Double
    Public Property ValorPercentualDaTaxaBoleto As Double
    Public Property ValorPercentualDoDescontoDeCustas As Double
    Public Property ValorPercentualDoDescontoCondicional As Double
    Public Property ValorPercentualDoPrincipalPrice As Double
    Public Property ValorPercentualDoJurosPrice As Double
    Public Property ValorPercentualDoDescontoDeImposto As Double
    Public Property ValorPercentualDoJurosAtrasoConfirmado As Double
    Public Property ValorPercentualDaMultaPorAtrasoConfirmado As Double
    ''' <summary>
    ''' These two are typed String while the neighbouring percentages are Double. A new instance
    ''' holds Nothing here rather than zero, and callers must convert before doing arithmetic.
    ''' </summary>
    Public Property ValorPercentualDoAcrescimoConfirmado As String
    Public Property ValorPercentualDoDescontoConfirmado As String
    Public Property ValorPercentualDaCorrecaoPorAtrasoConfirmado As Double
    Public Property ValorPercentualDoDescontoPorAntecipacaoConfirmado As Double
    Public Property ValorPercentualDoJurosEmbutidoConfirmado As Double
    Public Property ValorPercentualDeCorrecaoEmbutidoConfirmado As Double
    Public Property ValorPercentualDaTaxaBoletoConfirmado As Double
    Public Property ValorPercentualDoDescontoDeCustasConfirmado As Double
    Public Property ValorPercentualDoDescontoDeImpostoConfirmado As Double
    Public Property ValorPercentualDoDescontoCondicionalConfirmado As Double
    Public Property AtualizaTaxaCartao As Boolean
    Public Property NumeroSaidaTaxaCartao As Integer
    Public Property NumeroTerminalPagamento As Integer
    Public Property NSU As String
    Public Property NumeroReferencia As String
    Public Property CodigoAutorizacao As String
    Public Property ValorTaxaCartao As Double
    Public Property ModalidadeCartao As Short
    Public Property TotalParcelasCartao As Short
    Public Property NumeroResumoVendas As String
    Public Property UsuarioResponsavel As String
    Public Property CategControleFinancDeposito As String
#End Region

#Region "IDisposable Support"
    ''' <summary>
    ''' Starts False and becomes True on the first Dispose call, then stays True.
    ''' </summary>
    Private disposedValue As Boolean

    ''' <summary>
    ''' The If block is empty, so either value of disposing only sets the flag. Nothing is released,
    ''' and repeated calls have no further effect.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
        End If
        disposedValue = True
    End Sub

    ''' <summary>
    ''' Forwards with disposing set to True. The class declares no finalizer, so this is the only
    ''' path into the protected overload.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region
End Class
End Namespace
