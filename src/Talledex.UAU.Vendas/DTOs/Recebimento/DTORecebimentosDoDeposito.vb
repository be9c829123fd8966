' Describes one receipt tied to a bank deposit: its identifying numbers, the bank account, the
' credit, conciliation and registration dates, the amount, statement details, origin and
' financial-control codes. The constructor sets only the four fields that identify the receipt
' within the deposit, and every other field keeps its type default. All members are plain get/set
' except UsuarioCadastro, which upper-cases both on write and on read. Clone returns a
' member-by-member copy.
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda

Namespace DTOs.Recebimento
<ComClass()>
Public Class DTORecebimentosDoDeposito
    ''' <summary>
    ''' Fields the constructor skips start at their defaults: 0 for numbers, False for
    ''' ConciliarAutomatico, Nothing for strings and Date.MinValue for dates, so an unset date can
    ''' only be recognised by comparing with Date.MinValue.
    ''' </summary>
    Private _empresa As Integer
    Private _numeroRecebimento As Integer
    Private _tipoRecebimento As String
    Private _contadorRecebimento As Integer
    Private _numeroDeposito As Integer
    Private _banco As Integer
    Private _agenciaBanco As String
    Private _ContaBanco As String
    Private _dataCreditoLiquidacao As Date
    Private _dataConciliacao As Date
    ''' <summary>
    ''' Byte fields hold only 0 to 255, so a value outside that range cannot be stored here or in
    ''' TipoExtrato.
    ''' </summary>
    Private _diasCompensacaoBanco As Byte
    ''' <summary>
    ''' Double keeps the amount in binary floating point, so cents may not add up exactly; for
    ''' example, 0.1 + 0.2 is not exactly 0.3.
    ''' </summary>
    Private _valorDeposito As Double
    Private _conciliarAutomatico As Boolean
    Private _dataCadastro As Date
    Private _usuarioCadastro As String
    Private _historicoLancamento As String
    Private _categoriaMovimentacaoFinanceira As String
    Private _descricaoExtrato As String
    Private _tipoExtrato As Byte
    Private _origemRecebimento As OrigemRecebimento
    Private _obra As String
    Private _obraFiscal As String
    Private _cliente As Integer
    Private _naturezaControleFinanc As String
    Private _capControleFinanc As String
    Private _numPrpg As Long

    ''' <summary>
    ''' Setting TipoRecebimento to String.Empty keeps it from being Nothing on a new object. The
    ''' numeric fields were already 0, so those three assignments only make the starting state
    ''' explicit.
    ''' </summary>
    Sub New()
        NumeroDeposito = 0
        NumeroRecebimento = 0
        TipoRecebimento = String.Empty
        ContadorRecebimento = 0
    End Sub

    Public Property Empresa As Integer
        Get
            Return _empresa
        End Get
        Set(ByVal value As Integer)
            _empresa = value
        End Set
    End Property
    Public Property NumeroRecebimento As Integer
        Get
            Return _numeroRecebimento
        End Get
        Set(ByVal value As Integer)
            _numeroRecebimento = value
        End Set
    End Property
    Public Property TipoRecebimento As String
        Get
            Return _tipoRecebimento
        End Get
        Set(ByVal value As String)
            _tipoRecebimento = value
        End Set
    End Property
    Public Property ContadorRecebimento As Integer
        Get
            Return _contadorRecebimento
        End Get
        Set(ByVal value As Integer)
            _contadorRecebimento = value
        End Set
    End Property
    Public Property NumeroDeposito As Integer
        Get
            Return _numeroDeposito
        End Get
        Set(ByVal value As Integer)
            _numeroDeposito = value
        End Set
    End Property
    Public Property Banco As Integer
        Get
            Return _banco
        End Get
        Set(ByVal value As Integer)
            _banco = value
        End Set
    End Property
    Public Property AgenciaBanco As String
        Get
            Return _agenciaBanco
        End Get
        Set(ByVal value As String)
            _agenciaBanco = value
        End Set
    End Property
    Public Property ContaBanco As String
        Get
            Return _ContaBanco
        End Get
        Set(ByVal value As String)
            _ContaBanco = value
        End Set
    End Property
    Public Property DataCreditoLiquidacao As Date
        Get
            Return _dataCreditoLiquidacao
        End Get
        Set(ByVal value As Date)
            _dataCreditoLiquidacao = value
        End Set
    End Property
    Public Property DataConciliacao As Date
        Get
            Return _dataConciliacao
        End Get
        Set(ByVal value As Date)
            _dataConciliacao = value
        End Set
    End Property
    Public Property DiasCompensacaoBanco As Byte
        Get
            Return _diasCompensacaoBanco
        End Get
        Set(ByVal value As Byte)
            _diasCompensacaoBanco = value
        End Set
    End Property

    Public Property ValorDeposito As Double
        Get
            Return _valorDeposito
        End Get
        Set(ByVal value As Double)
            _valorDeposito = value
        End Set
    End Property
    Public Property ConciliarAutomatico As Boolean
        Get
            Return _conciliarAutomatico
        End Get
        Set(ByVal value As Boolean)
            _conciliarAutomatico = value
        End Set
    End Property

    Public Property DataCadastro As Date
        Get
            Return _dataCadastro
        End Get
        Set(ByVal value As Date)
            _dataCadastro = value
        End Set
    End Property
    ''' <summary>
    ''' Upper-cases on the way in and again on the way out, so "ana" is stored and returned as
    ''' "ANA", using the current culture's rules. The field is not set in the constructor, so
    ''' reading this before any assignment calls ToUpper on Nothing and throws a
    ''' NullReferenceException; assigning Nothing throws the same way.
    ''' </summary>
    Public Property UsuarioCadastro As String
        Get
            Return _usuarioCadastro.ToUpper
        End Get
        Set(ByVal value As String)
            _usuarioCadastro = value.ToUpper
        End Set
    End Property
    Public Property HistoricoLancamento As String
        Get
            Return _historicoLancamento
        End Get
        Set(ByVal value As String)
            _historicoLancamento = value
        End Set
    End Property
    Public Property CategoriaMovimentacaoFinanceira As String
        Get
            Return _categoriaMovimentacaoFinanceira
        End Get
        Set(ByVal value As String)
            _categoriaMovimentacaoFinanceira = value
        End Set
    End Property
    Public Property DescricaoExtrato As String
        Get
            Return _descricaoExtrato
        End Get
        Set(ByVal value As String)
            _descricaoExtrato = value
        End Set
    End Property
    Public Property TipoExtrato As Byte
        Get
            Return _tipoExtrato
        End Get
        Set(ByVal value As Byte)
            _tipoExtrato = value
        End Set
    End Property
    Public Property OrigemRecebimento As OrigemRecebimento
        Get
            Return _origemRecebimento
        End Get
        Set(ByVal value As OrigemRecebimento)
            _origemRecebimento = value
        End Set
    End Property
    Public Property Obra As String
        Get
            Return _obra
        End Get
        Set(ByVal value As String)
            _obra = value
        End Set
    End Property
    Public Property ObraFiscal As String
        Get
            Return _obraFiscal
        End Get
        Set(ByVal value As String)
            _obraFiscal = value
        End Set
    End Property
    Public Property Cliente As Integer
        Get
            Return _cliente
        End Get
        Set(ByVal value As Integer)
            _cliente = value
        End Set
    End Property
    Public Property NaturezaControleFinanc As String
        Get
            Return _naturezaControleFinanc
        End Get
        Set(ByVal value As String)
            _naturezaControleFinanc = value
        End Set
    End Property
    Public Property CapControleFinanc As String
        Get
            Return _capControleFinanc
        End Get
        Set(ByVal value As String)
            _capControleFinanc = value
        End Set
    End Property

    Public Property NumPrpg As Long
        Get
            Return _numPrpg
        End Get
        Set(ByVal value As Long)
            _numPrpg = value
        End Set
    End Property

    ''' <summary>
    ''' MemberwiseClone copies every field. Apart from OrigemRecebimento, each field is a value type
    ''' or an immutable String, so setting those properties on the clone leaves the original
    ''' unchanged.
    ''' </summary>
    Public Function Clone() As DTORecebimentosDoDeposito
        Return DirectCast(MyBase.MemberwiseClone(), DTORecebimentosDoDeposito)
    End Function

End Class
End Namespace
