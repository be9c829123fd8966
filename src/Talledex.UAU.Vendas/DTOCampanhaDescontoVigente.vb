' Holds one discount campaign in effect: a code and description, three amounts stored as Double, a
' list of DTODescontoPorCampanha entries, and a ResultadoExecucao for the outcome of the call that
' fills it. No property computes or checks a value, so any link between total, discount and
' simulated payoff comes from whatever code fills them.
Imports Talledex.UAU.Comp


''' <summary>
''' ComClass has the compiler generate COM class and interface definitions from the public members,
''' so renaming, removing or reordering them changes what COM clients see.
''' </summary>
<Microsoft.VisualBasic.ComClass()>
Public Class DTOCampanhaDescontoVigente
    Implements IDisposable

#Region "Atributos"

    ''' <summary>
    ''' Created with the instance, so resultado is not Nothing on a new object unless a caller sets
    ''' it to Nothing.
    ''' </summary>
    Private _resultado As ResultadoExecucao = New ResultadoExecucao
    Private _codigocampanha As Integer
    Private _descricaoCampanha As String
    Private _valorTotalApagar As Double
    Private _valorDesconto As Double
    Private _totalSimuladoQuitacao As Double
    ''' <summary>
    ''' Created with the instance, so AdicionarListaDescontoCamp works at once; if
    ''' ListaDescontosCampanha is set to Nothing, later adds throw NullReferenceException.
    ''' </summary>
    Private _listaDescontosCampanha As New List(Of DTODescontoPorCampanha)
#End Region

#Region "Propriedades"
    Public Property resultado() As ResultadoExecucao
        Get
            Return _resultado
        End Get
        Set(ByVal value As ResultadoExecucao)
            _resultado = value
        End Set
    End Property

    Public Property CodigoCampanha() As Integer
        Get
            Return _codigocampanha
        End Get
        Set(ByVal value As Integer)
            _codigocampanha = value
        End Set
    End Property

    Public Property DescricaoCampanha() As String
        Get
            Return _descricaoCampanha
        End Get
        Set(ByVal value As String)
            _descricaoCampanha = value
        End Set
    End Property

    Public Property ValorTotalApagar() As Double
        Get
            Return _valorTotalApagar
        End Get
        Set(ByVal value As Double)
            _valorTotalApagar = value
        End Set
    End Property

    Public Property ValorDesconto() As Double
        Get
            Return _valorDesconto
        End Get
        Set(ByVal value As Double)
            _valorDesconto = value
        End Set
    End Property

    Public Property TotalSimuladoQuitacao() As Double
        Get
            Return _totalSimuladoQuitacao
        End Get
        Set(ByVal value As Double)
            _totalSimuladoQuitacao = value
        End Set
    End Property

    Public Property ListaDescontosCampanha() As List(Of DTODescontoPorCampanha)
        Get
            Return _listaDescontosCampanha
        End Get
        Set(ByVal value As List(Of DTODescontoPorCampanha))
            _listaDescontosCampanha = value
        End Set
    End Property

    ''' <summary>
    ''' Appends with no check for Nothing or duplicates, into whatever list the property holds right
    ''' now, so after the setter swaps lists the old list gets no further entries.
    ''' </summary>
    Public Sub AdicionarListaDescontoCamp(ByVal descontoCampanha As DTODescontoPorCampanha)
        _listaDescontosCampanha.Add(descontoCampanha)
    End Sub

#End Region


#Region "métodos"
    Private disposedValue As Boolean

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
        End If
        disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

#End Region

End Class
