' Holds one tax line of a sale contract: tax code, base percentage and base amount, rate, tax
' value, a deduct flag, a CodSr number and two revenue-posting strings. It only stores values.
' Each property reads and writes its own private field, and nothing derives or checks one value
' from another. DTOProdutoContratoVenda keeps a list of these in ListaImpostosDetalhados.
Namespace DTOs
    ''' <summary>
    ''' ComClass exposes the class to COM, which needs the public parameterless constructor below;
    ''' an instance built that way has Nothing strings, zero numbers and Deduzir False until each
    ''' property is set.
    ''' </summary>
    <ComClass()>
    Public Class DTOInformacoesImpostoContratoVenda

        Public Sub New()
        End Sub

        ''' <summary>
        ''' The nomeImposto argument is stored as CodImposto and valorBaseCal as ValorBaseCalc.
        ''' Aliquota comes third in the arguments but is declared last among the fields, so callers
        ''' passing values by position must follow this signature.
        ''' </summary>
        Public Sub New(ByVal nomeImposto As String, ByVal porcBaseCalc As Double, ByVal valorBaseCal As Double,
                       ByVal aliquota As Double, ByVal valorImposto As Double, ByVal deduzir As Boolean, ByVal codSr As Integer,
                       ByVal capReceitaVenda As String, ByVal histLancReceitaVenda As String)
            _codImposto = nomeImposto
            _porcBaseCalc = porcBaseCalc
            _valorBaseCalc = valorBaseCal
            _aliquota = aliquota
            _valorImposto = valorImposto
            _deduzir = deduzir
            _codSr = codSr
            _capReceitaVenda = capReceitaVenda
            _histLancamentoReceitaVenda = histLancReceitaVenda

        End Sub

#Region "Variáveis"
        Private _codImposto As String
        Private _porcBaseCalc As Double
        Private _valorBaseCalc As Double
        ''' <summary>
        ''' Stored exactly as passed, never computed: with ValorBaseCalc 1000 and Aliquota 5,
        ''' ValorImposto still holds whatever the caller supplied.
        ''' </summary>
        Private _valorImposto As Double
        Private _deduzir As Boolean
        Private _codSr As Integer
        Private _aliquota As Double
        Private _capReceitaVenda As String
        Private _histLancamentoReceitaVenda As String
#End Region

#Region "Propriedades"

        Public Property CodImposto() As String
            Get
                Return _codImposto
            End Get
            Set(ByVal value As String)
                _codImposto = value
            End Set
        End Property

        ''' <summary>
        ''' Exposes the _porcBaseCalc field under the name PorBaseCalc.
        ''' </summary>
        Public Property PorBaseCalc() As Double
            Get
                Return _porcBaseCalc
            End Get
            Set(ByVal value As Double)
                _porcBaseCalc = value
            End Set
        End Property

        Public Property ValorBaseCalc() As Double
            Get
                Return _valorBaseCalc
            End Get
            Set(ByVal value As Double)
                _valorBaseCalc = value
            End Set
        End Property

        Public Property ValorImposto() As Double
            Get
                Return _valorImposto
            End Get
            Set(ByVal value As Double)
                _valorImposto = value
            End Set
        End Property

        Public Property Deduzir() As Boolean
            Get
                Return _deduzir
            End Get
            Set(ByVal value As Boolean)
                _deduzir = value
            End Set
        End Property

        Public Property CodSr() As Integer
            Get
                Return _codSr
            End Get
            Set(ByVal value As Integer)
                _codSr = value
            End Set
        End Property

        Public Property Aliquota() As Double
            Get
                Return _aliquota
            End Get
            Set(ByVal value As Double)
                _aliquota = value
            End Set
        End Property

        Public Property CapReceitaVenda As String
            Get
                Return _capReceitaVenda
            End Get
            Set(value As String)
                _capReceitaVenda = value
            End Set
        End Property

        Public Property HistLancamentoReceitaVenda As String
            Get
                Return _histLancamentoReceitaVenda
            End Get
            Set(value As String)
                _histLancamentoReceitaVenda = value
            End Set
        End Property
#End Region
    End Class
End Namespace
