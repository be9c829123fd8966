''' <summary>
''' Holds one set of values as plain properties, each reading and writing its own private field with
''' no validation or calculation, and the ComClass attribute exposes the class and its public
''' members to COM clients. Nothing is computed here, so any relation between paired values such as
''' vrRubr and vrRubrTotal or qtdRubr and qtdRubrTotal is kept only by callers. Until set, numeric
''' properties read 0, string properties read Nothing and mesFolha reads Date.MinValue. indApurIR is
''' kept in a Double field but only accepts and returns Integer, so a stored value comes back
''' unchanged through CInt.
''' </summary>
<Microsoft.VisualBasic.ComClass()> Public Class ItemRemunecaraoDTO

	Private _vrRubr As Double
	Public Property vrRubr() As Double
		Get
			Return _vrRubr
		End Get
		Set(ByVal Value As Double)
			_vrRubr = Value
		End Set
	End Property

	Private _vrRubrTotal As Double
	Public Property vrRubrTotal() As Double
		Get
			Return _vrRubrTotal
		End Get
		Set(ByVal Value As Double)
			_vrRubrTotal = Value
		End Set
	End Property

	Private _qtdRubr As Double
	Public Property qtdRubr() As Double
		Get
			Return _qtdRubr
		End Get
		Set(ByVal Value As Double)
			_qtdRubr = Value
		End Set
	End Property

	Private _qtdRubrTotal As Double
	Public Property qtdRubrTotal() As Double
		Get
			Return _qtdRubrTotal
		End Get
		Set(ByVal Value As Double)
			_qtdRubrTotal = Value
		End Set
	End Property

	Private _codRubr As String
	Public Property codRubr() As String
		Get
			Return _codRubr
		End Get
		Set(ByVal Value As String)
			_codRubr = Value
		End Set
	End Property

	Private _ideTabRubr As String
	Public Property ideTabRubr() As String
		Get
			Return _ideTabRubr
		End Get
		Set(ByVal Value As String)
			_ideTabRubr = Value
		End Set
	End Property

	Private _fatorRubr As Double
	Public Property fatorRubr() As Double
		Get
			Return _fatorRubr
		End Get
		Set(ByVal Value As Double)
			_fatorRubr = Value
		End Set
	End Property

	Private _parametroAlocacao As Integer
	Public Property parametroAlocacao() As Integer
		Get
			Return _parametroAlocacao
		End Get
		Set(ByVal Value As Integer)
			_parametroAlocacao = Value
		End Set
	End Property

	Private _diasNaotrabalhados As Double
	Public Property diasNaotrabalhados() As Double
		Get
			Return _diasNaotrabalhados
		End Get
		Set(ByVal Value As Double)
			_diasNaotrabalhados = Value
		End Set
	End Property

	Private _quebraQtdeRubrica As String
	Public Property quebraQtdeRubrica() As String
		Get
			Return _quebraQtdeRubrica
		End Get
		Set(ByVal Value As String)
			_quebraQtdeRubrica = Value
		End Set
	End Property

	Private _totalDiasAlocados As Double
	Public Property totalDiasAlocados() As Double
		Get
			Return _totalDiasAlocados
		End Get
		Set(ByVal Value As Double)
			_totalDiasAlocados = Value
		End Set
	End Property

	Private _acumularValor As Double
	Public Property acumularValor() As Double
		Get
			Return _acumularValor
		End Get
		Set(ByVal Value As Double)
			_acumularValor = Value
		End Set
	End Property

	Private _acumularQtd As Double
	Public Property acumularQtd() As Double
		Get
			Return _acumularQtd
		End Get
		Set(ByVal Value As Double)
			_acumularQtd = Value
		End Set
	End Property

	Private _qtdRubrLanc As Double
	Public Property qtdRubrLanc() As Double
		Get
			Return _qtdRubrLanc
		End Get
		Set(ByVal Value As Double)
			_qtdRubrLanc = Value
		End Set
	End Property

	Private _indApurIR As Double
	Public Property indApurIR() As Integer
		Get
			Return CInt(_indApurIR)
		End Get
		Set(ByVal Value As Integer)
			_indApurIR = Value
		End Set
	End Property

	Private _mesFolha As Date
	Public Property mesFolha() As Date
		Get
			Return _mesFolha
		End Get
		Set(ByVal value As Date)
			_mesFolha = value
		End Set
	End Property

End Class
