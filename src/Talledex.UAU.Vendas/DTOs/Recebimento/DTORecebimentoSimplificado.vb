' Gathers the input of one simplified receipt: header data such as company, bank, account, user,
' dates and amounts, a set of Boolean and Byte switches, and a list of
' DTORecebimentoParcelaSimplificada installments. Apart from UsuarioLogado, every property stores
' and returns its value unchanged, and no field is checked against another. Installments reach the
' object either by assigning Parcelas or by calling AdicionarParcela once per item, and both paths
' work on the same list field. The ComClass attribute makes the type creatable from COM, and
' Dispose only marks the instance as disposed.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda

Namespace DTOs.Recebimento

<ComClass()>
Public Class DTORecebimentoSimplificado
    Implements IDisposable

    Private _Empresa As Integer
    Public Property Empresa As Integer
        Get
            Return _Empresa
        End Get
        Set(value As Integer)
            _Empresa = value
        End Set
    End Property

    Private _SeuNumeroBoleto As String
    Public Property SeuNumeroBoleto As String
        Get
            Return _SeuNumeroBoleto
        End Get
        Set(value As String)
            _SeuNumeroBoleto = value
        End Set
    End Property

    Private _Banco As String
    Public Property Banco As String
        Get
            Return _Banco
        End Get
        Set(value As String)
            _Banco = value
        End Set
    End Property

    Private _Conta As String
    Public Property Conta As String
        Get
            Return _Conta
        End Get
        Set(value As String)
            _Conta = value
        End Set
    End Property

    Private _HistContabil As String
    Public Property HistContabil As String
        Get
            Return _HistContabil
        End Get
        Set(value As String)
            _HistContabil = value
        End Set
    End Property

    Private _UsuarioLogado As String
    Public Property UsuarioLogado As String
        Get
            ' Always returned upper-cased, while the stored value keeps the case it was given. It
            ' reads as Nothing until it is set.
            Return _UsuarioLogado?.ToUpper()
        End Get
        Set(value As String)
            _UsuarioLogado = value
        End Set
    End Property

    Private _TipoRecebimento As TipoRecebimento
    Public Property TipoRecebimento As TipoRecebimento
        Get
            Return _TipoRecebimento
        End Get
        Set(value As TipoRecebimento)
            _TipoRecebimento = value
        End Set
    End Property

    ''' <summary>
    ''' DateTime fields here hold DateTime.MinValue when never set, so an unassigned date shows up
    ''' as that value rather than as Nothing.
    ''' </summary>
    Private _DataRecebimento As DateTime
    Public Property DataRecebimento As DateTime
        Get
            Return _DataRecebimento
        End Get
        Set(value As DateTime)
            _DataRecebimento = value
        End Set
    End Property

    ''' <summary>
    ''' Amounts are Double, so arithmetic on them follows binary floating point: 0.1 + 0.2 yields
    ''' 0.30000000000000004 rather than exactly 0.3.
    ''' </summary>
    Private _ValorJurosPreDatado As Double
    Public Property ValorJurosPreDatado As Double
        Get
            Return _ValorJurosPreDatado
        End Get
        Set(value As Double)
            _ValorJurosPreDatado = value
        End Set
    End Property

    Private _DataParcelaPreDatada As DateTime
    Public Property DataParcelaPreDatada As DateTime
        Get
            Return _DataParcelaPreDatada
        End Get
        Set(value As DateTime)
            _DataParcelaPreDatada = value
        End Set
    End Property
    Private _ValorLiquidoRecebido As Double
    Public Property ValorLiquidoRecebido As Double
        Get
            Return _ValorLiquidoRecebido
        End Get
        Set(value As Double)
            _ValorLiquidoRecebido = value
        End Set
    End Property

    Private _ValorDesconto As Double
    Public Property ValorDesconto As Double
        Get
            Return _ValorDesconto
        End Get
        Set(value As Double)
            _ValorDesconto = value
        End Set
    End Property

    Private _ValorAcrescimo As Double
    Public Property ValorAcrescimo As Double
        Get
            Return _ValorAcrescimo
        End Get
        Set(value As Double)
            _ValorAcrescimo = value
        End Set
    End Property

    Private _DataCalculo As DateTime
    Public Property DataCalculo As DateTime
        Get
            Return _DataCalculo
        End Get
        Set(value As DateTime)
            _DataCalculo = value
        End Set
    End Property

    ''' <summary>
    ''' Antecipacao, ReceberResiduo and the later Boolean switches start False, so a receipt built
    ''' without setting them has every flag off.
    ''' </summary>
    Private _Antecipacao As Boolean
    Public Property Antecipacao As Boolean
        Get
            Return _Antecipacao
        End Get
        Set(value As Boolean)
            _Antecipacao = value
        End Set
    End Property

    Private _NovaDataVenc As DateTime
    Public Property NovaDataVenc As DateTime
        Get
            Return _NovaDataVenc
        End Get
        Set(value As DateTime)
            _NovaDataVenc = value
        End Set
    End Property

    Private _ReceberResiduo As Boolean
    Public Property ReceberResiduo As Boolean
        Get
            Return _ReceberResiduo
        End Get
        Set(value As Boolean)
            _ReceberResiduo = value
        End Set
    End Property

    Private _OrigemRecebimento As OrigemRecebimento
    Public Property OrigemRecebimento As OrigemRecebimento
        Get
            Return _OrigemRecebimento
        End Get
        Set(value As OrigemRecebimento)
            _OrigemRecebimento = value
        End Set
    End Property

    Private _LocalRecebimento As LocalRecebimento
    Public Property LocalRecebimento As LocalRecebimento
        Get
            Return _LocalRecebimento
        End Get
        Set(value As LocalRecebimento)
            _LocalRecebimento = value
        End Set
    End Property

    ''' <summary>
    ''' Starts as an empty list, so a new instance reports zero installments instead of Nothing. The
    ''' setter still accepts Nothing or any list. It stores the caller's list object itself, so
    ''' later additions through AdicionarParcela land in that same list.
    ''' </summary>
    Private _Parcelas As List(Of DTORecebimentoParcelaSimplificada) = New List(Of DTORecebimentoParcelaSimplificada)
    Public Property Parcelas As List(Of DTORecebimentoParcelaSimplificada)
        Get
            Return _Parcelas
        End Get
        Set(value As List(Of DTORecebimentoParcelaSimplificada))
            _Parcelas = value
        End Set
    End Property

    ''' <summary>
    ''' Appends one installment to Parcelas, first creating an empty list when Parcelas was set to
    ''' Nothing. The parcela argument is not checked: Nothing is appended as is, and adding the same
    ''' object twice leaves Parcelas.Count at 2.
    ''' </summary>
    Public Sub AdicionarParcela(parcela As DTORecebimentoParcelaSimplificada)
        Try
            ' This check is needed because the Parcelas setter allows Nothing; without it, Add
            ' would throw NullReferenceException after a caller cleared the list that way.
            If IsNothing(Parcelas) Then
                Parcelas = New List(Of DTORecebimentoParcelaSimplificada)
            End If
            Parcelas.Add(parcela)
        Catch ex As Exception
            ' A bare Throw rethrows the caught exception unchanged, keeping its original stack
            ' trace for the caller.
            Throw
        End Try
    End Sub

    Private _numControleFinanceiroVinculadoRecebimento As Integer
    Public Property NumControleFinanceiroVinculadoRecebimento As Integer
        Get
            Return _numControleFinanceiroVinculadoRecebimento
        End Get
        Set(value As Integer)
            _numControleFinanceiroVinculadoRecebimento = value
        End Set
    End Property

    Private _numeroPedido As Integer
    Public Property NumeroPedido As Integer
        Get
            Return _numeroPedido
        End Get
        Set(value As Integer)
            _numeroPedido = value
        End Set
    End Property

#Region "PIX (Recebimento instantâneo)"
    ''' <summary>
    ''' The Pix transaction id is stored verbatim; no format or length check is applied.
    ''' </summary>
    Private _txidTransacaoPix As String

    Public Property TxidTransacaoPix As String
        Get
            Return _txidTransacaoPix
        End Get
        Set(ByVal value As String)
            _txidTransacaoPix = value
        End Set
    End Property
#End Region


    Private _vincularNovaParcelaNoPedido As Boolean
    Public Property VincularNovaParcelaNoPedido As Boolean
        Get
            Return _vincularNovaParcelaNoPedido
        End Get
        Set(value As Boolean)
            _vincularNovaParcelaNoPedido = value
        End Set
    End Property

    ''' <summary>
    ''' The backing field is named _categControleFinanc while the public property is
    ''' CategControleFinancDeposito, so tracing this value means searching for both names.
    ''' </summary>
    Private _categControleFinanc As String

    Public Property CategControleFinancDeposito As String
        Get
            Return _categControleFinanc
        End Get
        Set(ByVal value As String)
            _categControleFinanc = value
        End Set
    End Property

    Private _contratoFinanciamento As String
    Public Property ContratoFinanciamento As String
        Get
            Return _contratoFinanciamento
        End Get
        Set(value As String)
            _contratoFinanciamento = value
        End Set
    End Property

    Private _chaveAuditoria As String
    Public Property ChaveAuditoria As String
        Get
            Return _chaveAuditoria
        End Get
        Set(value As String)
            _chaveAuditoria = value
        End Set
    End Property

    Private _gerarResiduoDeCorrecao As Boolean
    Public Property GerarResiduoDeCorrecao As Boolean
        Get
            Return _gerarResiduoDeCorrecao
        End Get
        Set(value As Boolean)
            _gerarResiduoDeCorrecao = value
        End Set
    End Property

    Private _ehRecebimentoIntermediario As Boolean
    Public Property EhRecebimentoIntermediario As Boolean
        Get
            Return _ehRecebimentoIntermediario
        End Get
        Set(value As Boolean)
            _ehRecebimentoIntermediario = value
        End Set
    End Property

    ''' <summary>
    ''' This date and the tariff below are stored whatever EhRecebimentoIntermediario holds; nothing
    ''' clears them when that flag is False.
    ''' </summary>
    Private _DataCreditoIntermediarioDigital As DateTime
    Public Property DataCreditoIntermediarioDigital As DateTime
        Get
            Return _DataCreditoIntermediarioDigital
        End Get
        Set(value As DateTime)
            _DataCreditoIntermediarioDigital = value
        End Set
    End Property

    Private _ValorTarifaIntermediario As Double
    Public Property ValorTarifaIntermediario As Double
        Get
            Return _ValorTarifaIntermediario
        End Get
        Set(value As Double)
            _ValorTarifaIntermediario = value
        End Set
    End Property

    ''' <summary>
    ''' Byte limits this switch to 0 through 255; converting a larger number, for example
    ''' CByte(256), throws OverflowException before the setter runs.
    ''' </summary>
    Private _GerarAcrescimoOuControle As Byte
    Public Property GerarAcrescimoOuControle As Byte
        Get
            Return _GerarAcrescimoOuControle
        End Get
        Set(value As Byte)
            _GerarAcrescimoOuControle = value
        End Set
    End Property


    Private _ValidarAlcadaAutomaticamente As Boolean
    Public Property ValidarAlcadaAutomaticamente As Boolean
        Get
            Return _ValidarAlcadaAutomaticamente
        End Get
        Set(value As Boolean)
            _ValidarAlcadaAutomaticamente = value
        End Set
    End Property

    Private _CancelarRecebimentoDescontoMaiorQueAlcada As Boolean
    Public Property CancelarRecebimentoDescontoMaiorQueAlcada As Boolean
        Get
            Return _CancelarRecebimentoDescontoMaiorQueAlcada
        End Get
        Set(value As Boolean)
            _CancelarRecebimentoDescontoMaiorQueAlcada = value
        End Set
    End Property

    ''' <summary>
    ''' Stays False until Dispose runs; no property reads it, so getters and setters keep working
    ''' after disposal.
    ''' </summary>
    Private disposedValue As Boolean

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            disposedValue = True
        End If
    End Sub

    ''' <summary>
    ''' Routes through the overridable Dispose(True), so derived classes that override it take part
    ''' in disposal.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(disposing:=True)
    End Sub
End Class

End Namespace
