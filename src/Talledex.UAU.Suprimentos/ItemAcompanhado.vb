''' <summary>
''' Pairs one Itens_ProcInfo record with the follow-up data entered for it: a quantity, a flag to
''' follow the remaining quantity, an integer number, and a new date and price kept as text. Only
''' diferencaPreco computes anything; it compares the record's unit value with the new price.
''' </summary>
Public Class ItemAcompanhado
    ''' <summary>
    ''' Starts as a new Itens_ProcInfo, so ItensProcesso is not Nothing until a caller assigns
    ''' Nothing.
    ''' </summary>
    Private _itensProc As New Repositorio.Itens_ProcInfo
    Private _quantidadeAcompanhada As Double
    Private _acompanhaRestante As Boolean
    Private _NumOcEst As Integer
    Private _novaDataEntrega As String
    ''' <summary>
    ''' Kept as a string, so it is only checked when diferencaPreco converts it with CDec.
    ''' </summary>
    Private _precoNovo As String

    Public Property ItensProcesso() As Talledex.UAU.Repositorio.Itens_ProcInfo
        Get
            Return _itensProc
        End Get
        Set(ByVal value As Repositorio.Itens_ProcInfo)
            _itensProc = value
        End Set
    End Property

    Public Property quantidadeAcompanhada() As Double
        Get
            Return _quantidadeAcompanhada
        End Get
        Set(ByVal value As Double)
            _quantidadeAcompanhada = value
        End Set
    End Property

    Public Property AcompanhaRestante() As Boolean
        Get
            Return _acompanhaRestante
        End Get
        Set(ByVal value As Boolean)
            _acompanhaRestante = value
        End Set
    End Property

    Public Property NumOcEst() As Integer
        Get
            Return _NumOcEst
        End Get
        Set(ByVal value As Integer)
            _NumOcEst = value
        End Set
    End Property

    Public Property NovaDataEntrega() As String
        Get
            Return _novaDataEntrega
        End Get
        Set(ByVal value As String)
            _novaDataEntrega = value
        End Set
    End Property

    Public Property PrecoNovo() As String
        Get
            Return _precoNovo
        End Get
        Set(ByVal value As String)
            _precoNovo = value
        End Set
    End Property
    ''' <summary>
    ''' Takes the record's unit value minus the new price, both converted with CDec, which parses
    ''' text using the current culture. For example, a unit value of 10.50 and PrecoNovo "9.75" give
    ''' 0.75, and a higher new price gives a negative result. The Decimal result is widened to
    ''' Double on return. Text that CDec cannot parse throws InvalidCastException.
    ''' </summary>
    Public ReadOnly Property diferencaPreco() As Double
        Get
            Return (CDec(ItensProcesso.ValUnitProc_Item) - CDec(_precoNovo))
        End Get
    End Property
End Class
