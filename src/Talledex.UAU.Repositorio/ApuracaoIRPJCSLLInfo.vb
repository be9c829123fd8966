''' <summary>
''' AutoDual makes COM build a dual interface from this class's public members. Adding, removing or
''' reordering members changes the interface that early-bound COM callers were compiled against.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ApuracaoIRPJCSLLInfo
    Inherits Talledex.UAU.DAL.Info


    ''' <summary>
    ''' These fields are Protected, unlike the fields of the sibling record classes. A derived class
    ''' can therefore write them directly and bypass any override of the Overridable properties.
    ''' </summary>
    Protected _Num_aic As Integer
    Protected _Empresa_aic As Short
    Protected _Ano_aic As Short
    Protected _Periodo_aic As Byte
    Protected _ValTotRecOperacional_aic As Double
    Protected _ValTotRecFinanceira_aic As Double
    Protected _ValTotOutrasReceitas_aic As Double
    Protected _ValTotBaseIRPJ_aic As Double
    Protected _PorcAliqIRPJ_aic As Double
    Protected _ValIRPJ_aic As Double
    Protected _PorcAliqAdicIRPJ_aic As Double
    Protected _ValLimiteAdicIRPJ_aic As Double
    Protected _ValAdicIRPJ_aic As Double
    Protected _ValTotIRPJ_aic As Double
    Protected _ValIRRFretido_aic As Double
    Protected _ValIRPJpagar_aic As Double
    Protected _ValTotBaseCSLL_aic As Double
    Protected _PorcAliqCSLL_aic As Double
    Protected _ValCSLL_aic As Double
    Protected _ValCSLLretida_aic As Double
    Protected _ValCSLLpagar_aic As Double
    Protected _UsrCad_aic As String
    Protected _DataCad_aic As DateTime
    ''' <summary>
    ''' These two numbers, and the two accumulated credits below, are nullable fields behind
    ''' non-nullable properties. They stay Nothing until a setter or the full constructor assigns
    ''' them.
    ''' </summary>
    Protected _NumCimpIRPJ_aic As Integer?
    Protected _NumCimpCSLL_aic As Integer?
    Protected _ValTotExclusao_aic As Double
    Protected _ValTotCreditoIRPJ_aic As Double
    Protected _ValTotCreditoCSLL_aic As Double
    Protected _ValAcumuladoCreditoIRPJ_aic As Double?
    Protected _ValAcumuladoCreditoCSLL_aic As Double?
    Protected _ValCreditoPeriodoIRPJ_aic As Double
    Protected _ValCreditoPeriodoCSLL_aic As Double
    Protected _CapIRRFRetido_aic As String
    Protected _CapIRPJTotal_aic As String
    Protected _CapIRPJCredito_aic As String
    Protected _CapCSLLRetida_aic As String
    Protected _CapCSLLTotal_aic As String
    Protected _CapCSLLCredito_aic As String

	#Region " COLUNAS "

	''' <summary>
	''' Numbers stay at zero, and strings and DateTime keep their defaults. The four nullable fields
	''' stay Nothing, and reading those four properties before setting them throws.
	''' </summary>
	Public Sub New()

	End Sub
	''' <summary>
	''' All 38 arguments are positional and many share the Double type. Swapping two of them still
	''' compiles and silently stores values in the wrong columns. The nullable columns take plain
	''' Integer and Double here, so a record built this way always has them set.
	''' </summary>
	Public Sub New(ByVal Num_aic As Integer, ByVal Empresa_aic As Short, ByVal Ano_aic As Short, ByVal Periodo_aic As Byte, ByVal ValTotRecOperacional_aic As Double, ByVal ValTotRecFinanceira_aic As Double, ByVal ValTotOutrasReceitas_aic As Double, ByVal ValTotBaseIRPJ_aic As Double, ByVal PorcAliqIRPJ_aic As Double, ByVal ValIRPJ_aic As Double, ByVal PorcAliqAdicIRPJ_aic As Double, ByVal ValLimiteAdicIRPJ_aic As Double, ByVal ValAdicIRPJ_aic As Double, ByVal ValTotIRPJ_aic As Double, ByVal ValIRRFretido_aic As Double, ByVal ValIRPJpagar_aic As Double, ByVal ValTotBaseCSLL_aic As Double, ByVal PorcAliqCSLL_aic As Double, ByVal ValCSLL_aic As Double, ByVal ValCSLLretida_aic As Double, ByVal ValCSLLpagar_aic As Double, ByVal UsrCad_aic As String, ByVal DataCad_aic As DateTime, ByVal NumCimpIRPJ_aic As Integer, ByVal NumCimpCSLL_aic As Integer, ByVal ValTotExclusao_aic As Double, ByVal ValTotCreditoIRPJ_aic As Double, ByVal ValTotCreditoCSLL_aic As Double, ByVal ValAcumuladoCreditoIRPJ_aic As Double, ByVal ValAcumuladoCreditoCSLL_aic As Double, ByVal ValCreditoPeriodoIRPJ_aic As Double, ByVal ValCreditoPeriodoCSLL_aic As Double, ByVal CapIRRFRetido_aic As String, ByVal CapIRPJTotal_aic As String, ByVal CapIRPJCredito_aic As String, ByVal CapCSLLRetida_aic As String, ByVal CapCSLLTotal_aic As String, ByVal CapCSLLCredito_aic As String)
		' Values are assigned through the Overridable properties. An override in a derived class
		' therefore runs during construction, before the derived constructor's own body.
		Me.Num_aic = Num_aic
		Me.Empresa_aic = Empresa_aic
		Me.Ano_aic = Ano_aic
		Me.Periodo_aic = Periodo_aic
		Me.ValTotRecOperacional_aic = ValTotRecOperacional_aic
		Me.ValTotRecFinanceira_aic = ValTotRecFinanceira_aic
		Me.ValTotOutrasReceitas_aic = ValTotOutrasReceitas_aic
		Me.ValTotBaseIRPJ_aic = ValTotBaseIRPJ_aic
		Me.PorcAliqIRPJ_aic = PorcAliqIRPJ_aic
		Me.ValIRPJ_aic = ValIRPJ_aic
		Me.PorcAliqAdicIRPJ_aic = PorcAliqAdicIRPJ_aic
		Me.ValLimiteAdicIRPJ_aic = ValLimiteAdicIRPJ_aic
		Me.ValAdicIRPJ_aic = ValAdicIRPJ_aic
		Me.ValTotIRPJ_aic = ValTotIRPJ_aic
		Me.ValIRRFretido_aic = ValIRRFretido_aic
		Me.ValIRPJpagar_aic = ValIRPJpagar_aic
		Me.ValTotBaseCSLL_aic = ValTotBaseCSLL_aic
		Me.PorcAliqCSLL_aic = PorcAliqCSLL_aic
		Me.ValCSLL_aic = ValCSLL_aic
		Me.ValCSLLretida_aic = ValCSLLretida_aic
		Me.ValCSLLpagar_aic = ValCSLLpagar_aic
		Me.UsrCad_aic = UsrCad_aic
		Me.DataCad_aic = DataCad_aic
		Me.NumCimpIRPJ_aic = NumCimpIRPJ_aic
		Me.NumCimpCSLL_aic = NumCimpCSLL_aic
		Me.ValTotExclusao_aic = ValTotExclusao_aic
		Me.ValTotCreditoIRPJ_aic = ValTotCreditoIRPJ_aic
		Me.ValTotCreditoCSLL_aic = ValTotCreditoCSLL_aic
		Me.ValAcumuladoCreditoIRPJ_aic = ValAcumuladoCreditoIRPJ_aic
		Me.ValAcumuladoCreditoCSLL_aic = ValAcumuladoCreditoCSLL_aic
		Me.ValCreditoPeriodoIRPJ_aic = ValCreditoPeriodoIRPJ_aic
		Me.ValCreditoPeriodoCSLL_aic = ValCreditoPeriodoCSLL_aic
		Me.CapIRRFRetido_aic = CapIRRFRetido_aic
		Me.CapIRPJTotal_aic = CapIRPJTotal_aic
		Me.CapIRPJCredito_aic = CapIRPJCredito_aic
		Me.CapCSLLRetida_aic = CapCSLLRetida_aic
		Me.CapCSLLTotal_aic = CapCSLLTotal_aic
		Me.CapCSLLCredito_aic = CapCSLLCredito_aic
	End Sub
	''' <summary>
	''' Número do registro da apuração.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: Num_aic
	''' </summary>
    Overridable Property Num_aic() As Integer
        Get
            Return _Num_aic
        End Get
        Set(ByVal Value As Integer)
            _Num_aic = Value
        End Set
    End Property
	''' <summary>
	''' Empresa da apuração.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: Empresa_aic
	''' </summary>
    Overridable Property Empresa_aic() As Short
        Get
            Return _Empresa_aic
        End Get
        Set(ByVal Value As Short)
            _Empresa_aic = Value
        End Set
    End Property
	''' <summary>
	''' Ano da apuração.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: Ano_aic
	''' </summary>
    Overridable Property Ano_aic() As Short
        Get
            Return _Ano_aic
        End Get
        Set(ByVal Value As Short)
            _Ano_aic = Value
        End Set
    End Property
	''' <summary>
	''' Mês da apuração.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: Periodo_aic
	''' </summary>
    Overridable Property Periodo_aic() As Byte
        Get
            Return _Periodo_aic
        End Get
        Set(ByVal Value As Byte)
            _Periodo_aic = Value
        End Set
    End Property
	''' <summary>
	''' Valor total das receitas operacionais.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: ValTotRecOperacional_aic
	''' </summary>
    Overridable Property ValTotRecOperacional_aic() As Double
        Get
            Return _ValTotRecOperacional_aic
        End Get
        Set(ByVal Value As Double)
            _ValTotRecOperacional_aic = Value
        End Set
    End Property
	''' <summary>
	''' Valor total das Receitas Financeiras.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: ValTotRecFinanceira_aic
	''' </summary>
    Overridable Property ValTotRecFinanceira_aic() As Double
        Get
            Return _ValTotRecFinanceira_aic
        End Get
        Set(ByVal Value As Double)
            _ValTotRecFinanceira_aic = Value
        End Set
    End Property
	''' <summary>
	''' Valor total de outras receitas.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: ValTotOutrasReceitas_aic
	''' </summary>
    Overridable Property ValTotOutrasReceitas_aic() As Double
        Get
            Return _ValTotOutrasReceitas_aic
        End Get
        Set(ByVal Value As Double)
            _ValTotOutrasReceitas_aic = Value
        End Set
    End Property
	''' <summary>
	''' Valor total da base de cálculo do IRPJ.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: ValTotBaseIRPJ_aic
	''' </summary>
    Overridable Property ValTotBaseIRPJ_aic() As Double
        Get
            Return _ValTotBaseIRPJ_aic
        End Get
        Set(ByVal Value As Double)
            _ValTotBaseIRPJ_aic = Value
        End Set
    End Property
	''' <summary>
	''' Porcentagem da alíquota do IRPJ.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: PorcAliqIRPJ_aic
	''' </summary>
    Overridable Property PorcAliqIRPJ_aic() As Double
        Get
            Return _PorcAliqIRPJ_aic
        End Get
        Set(ByVal Value As Double)
            _PorcAliqIRPJ_aic = Value
        End Set
    End Property
	''' <summary>
	''' Valor do IRPJ.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: ValIRPJ_aic
	''' </summary>
    Overridable Property ValIRPJ_aic() As Double
        Get
            Return _ValIRPJ_aic
        End Get
        Set(ByVal Value As Double)
            _ValIRPJ_aic = Value
        End Set
    End Property
	''' <summary>
	''' Porcentagem da alíquota adicional do IRPJ.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: PorcAliqAdicIRPJ_aic
	''' </summary>
    Overridable Property PorcAliqAdicIRPJ_aic() As Double
        Get
            Return _PorcAliqAdicIRPJ_aic
        End Get
        Set(ByVal Value As Double)
            _PorcAliqAdicIRPJ_aic = Value
        End Set
    End Property
	''' <summary>
	''' Valor limite da alíquota adicional do IRPJ.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: ValLimiteAdicIRPJ_aic
	''' </summary>
    Overridable Property ValLimiteAdicIRPJ_aic() As Double
        Get
            Return _ValLimiteAdicIRPJ_aic
        End Get
        Set(ByVal Value As Double)
            _ValLimiteAdicIRPJ_aic = Value
        End Set
    End Property
	''' <summary>
	''' Valor adicional do IRPJ.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: ValAdicIRPJ_aic
	''' </summary>
    Overridable Property ValAdicIRPJ_aic() As Double
        Get
            Return _ValAdicIRPJ_aic
        End Get
        Set(ByVal Value As Double)
            _ValAdicIRPJ_aic = Value
        End Set
    End Property
	''' <summary>
	''' Valor total do IRPJ (ValIRPJ + ValAdicIRPJ).
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: ValTotIRPJ_aic
	''' </summary>
    Overridable Property ValTotIRPJ_aic() As Double
        Get
            Return _ValTotIRPJ_aic
        End Get
        Set(ByVal Value As Double)
            ' The value is stored as given. This class never adds ValIRPJ_aic and ValAdicIRPJ_aic,
            ' so the caller must keep the total in step with them. For example, 15000.00 + 6000.00
            ' gives 21000.00.
            _ValTotIRPJ_aic = Value
        End Set
    End Property
	''' <summary>
	''' Valor do IRRF retido.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: ValIRRFretido_aic
	''' </summary>
    Overridable Property ValIRRFretido_aic() As Double
        Get
            Return _ValIRRFretido_aic
        End Get
        Set(ByVal Value As Double)
            _ValIRRFretido_aic = Value
        End Set
    End Property
	''' <summary>
	''' Valor do IRPJ a pagar (ValTotIRPJ - ValIRRFretido).
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: ValIRPJpagar_aic
	''' </summary>
    Overridable Property ValIRPJpagar_aic() As Double
        Get
            Return _ValIRPJpagar_aic
        End Get
        Set(ByVal Value As Double)
            ' This is stored as given and is not recomputed from ValTotIRPJ_aic and
            ' ValIRRFretido_aic. Continuing the example, 21000.00 - 1200.00 leaves 19800.00 to
            ' pay.
            _ValIRPJpagar_aic = Value
        End Set
    End Property
	''' <summary>
	''' Valor total da base de cálculo da CSLL.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: ValTotBaseCSLL_aic
	''' </summary>
    Overridable Property ValTotBaseCSLL_aic() As Double
        Get
            Return _ValTotBaseCSLL_aic
        End Get
        Set(ByVal Value As Double)
            _ValTotBaseCSLL_aic = Value
        End Set
    End Property
	''' <summary>
	''' Porcentagem da alíquota da CSLL.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: PorcAliqCSLL_aic
	''' </summary>
    Overridable Property PorcAliqCSLL_aic() As Double
        Get
            Return _PorcAliqCSLL_aic
        End Get
        Set(ByVal Value As Double)
            _PorcAliqCSLL_aic = Value
        End Set
    End Property
	''' <summary>
	''' Valor da CSLL.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: ValCSLL_aic
	''' </summary>
    Overridable Property ValCSLL_aic() As Double
        Get
            Return _ValCSLL_aic
        End Get
        Set(ByVal Value As Double)
            _ValCSLL_aic = Value
        End Set
    End Property
	''' <summary>
	''' Valor da CSLL retida.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: ValCSLLretida_aic
	''' </summary>
    Overridable Property ValCSLLretida_aic() As Double
        Get
            Return _ValCSLLretida_aic
        End Get
        Set(ByVal Value As Double)
            _ValCSLLretida_aic = Value
        End Set
    End Property
	''' <summary>
	''' Valor da CSLL a pagar (ValCSLL - ValCSLLretida).
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: ValCSLLpagar_aic
	''' </summary>
    Overridable Property ValCSLLpagar_aic() As Double
        Get
            Return _ValCSLLpagar_aic
        End Get
        Set(ByVal Value As Double)
            ' The same rule applies to CSLL. A ValCSLL_aic of 9000.00 with 500.00 retained gives
            ' 8500.00, but only if the caller writes it here.
            _ValCSLLpagar_aic = Value
        End Set
    End Property
	''' <summary>
	''' Usuário que cadastrou a apuração.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: UsrCad_aic
	''' </summary>
    Overridable Property UsrCad_aic() As String
        Get
            Return _UsrCad_aic
        End Get
        Set(ByVal Value As String)
            _UsrCad_aic = Value
        End Set
    End Property
	''' <summary>
	''' Data do cadastro da apuração.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: DataCad_aic
	''' </summary>
    Overridable Property DataCad_aic() As DateTime
        Get
            Return _DataCad_aic
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_aic = Value
        End Set
    End Property
	''' <summary>
	''' Número do imposto.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: NumCimpIRPJ_aic
	''' </summary>
    Overridable Property NumCimpIRPJ_aic() As Integer
        Get
            ' Reading .Value of an empty Nullable throws InvalidOperationException. Set this, or
            ' use the full constructor, before reading it; no null can be read back through this
            ' property.
            Return _NumCimpIRPJ_aic.Value
        End Get
        Set(ByVal Value As Integer)
            _NumCimpIRPJ_aic = Value
        End Set
    End Property
	''' <summary>
	''' Número do imposto.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: NumCimpCSLL_aic
	''' </summary>
    Overridable Property NumCimpCSLL_aic() As Integer
        Get
            ' Same rule as NumCimpIRPJ_aic: this throws when it was never assigned.
            Return _NumCimpCSLL_aic.Value
        End Get
        Set(ByVal Value As Integer)
            _NumCimpCSLL_aic = Value
        End Set
    End Property
	''' <summary>
	''' Valor total das exclusões.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: ValTotExclusao_aic
	''' </summary>
    Overridable Property ValTotExclusao_aic() As Double
        Get
            Return _ValTotExclusao_aic
        End Get
        Set(ByVal Value As Double)
            _ValTotExclusao_aic = Value
        End Set
    End Property
	''' <summary>
	''' Valor total do crédito do IRPJ.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: ValTotCreditoIRPJ_aic
	''' </summary>
    Overridable Property ValTotCreditoIRPJ_aic() As Double
        Get
            Return _ValTotCreditoIRPJ_aic
        End Get
        Set(ByVal Value As Double)
            _ValTotCreditoIRPJ_aic = Value
        End Set
    End Property
	''' <summary>
	''' Valor total do crédito do CSLL.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: ValTotCreditoCSLL_aic
	''' </summary>
    Overridable Property ValTotCreditoCSLL_aic() As Double
        Get
            Return _ValTotCreditoCSLL_aic
        End Get
        Set(ByVal Value As Double)
            _ValTotCreditoCSLL_aic = Value
        End Set
    End Property
	''' <summary>
	''' Valor acumulado do crédito do IRPJ.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: ValAcumuladoCreditoIRPJ_aic
	''' </summary>
    Overridable Property ValAcumuladoCreditoIRPJ_aic() As Double
        Get
            ' This throws InvalidOperationException when the accumulated credit was never
            ' assigned. A missing value cannot be read back through this property.
            Return _ValAcumuladoCreditoIRPJ_aic.Value
        End Get
        Set(ByVal Value As Double)
            _ValAcumuladoCreditoIRPJ_aic = Value
        End Set
    End Property
	''' <summary>
	''' Valor acumulado do crédito da CSLL.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: ValAcumuladoCreditoCSLL_aic
	''' </summary>
    Overridable Property ValAcumuladoCreditoCSLL_aic() As Double
        Get
            ' Same rule as ValAcumuladoCreditoIRPJ_aic: this throws when it was never assigned.
            Return _ValAcumuladoCreditoCSLL_aic.Value
        End Get
        Set(ByVal Value As Double)
            _ValAcumuladoCreditoCSLL_aic = Value
        End Set
    End Property
	''' <summary>
	''' Valor no período do crédito do IRPJ.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: ValCreditoPeriodoIRPJ_aic
	''' </summary>
    Overridable Property ValCreditoPeriodoIRPJ_aic() As Double
        Get
            Return _ValCreditoPeriodoIRPJ_aic
        End Get
        Set(ByVal Value As Double)
            _ValCreditoPeriodoIRPJ_aic = Value
        End Set
    End Property
	''' <summary>
	''' Valor no período do crédito da CSLL.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: ValCreditoPeriodoCSLL_aic
	''' </summary>
    Overridable Property ValCreditoPeriodoCSLL_aic() As Double
        Get
            Return _ValCreditoPeriodoCSLL_aic
        End Get
        Set(ByVal Value As Double)
            _ValCreditoPeriodoCSLL_aic = Value
        End Set
    End Property
	''' <summary>
	''' Capitulação do IRRF retido.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: CapIRRFRetido_aic
	''' </summary>
    Overridable Property CapIRRFRetido_aic() As String
        Get
            Return _CapIRRFRetido_aic
        End Get
        Set(ByVal Value As String)
            _CapIRRFRetido_aic = Value
        End Set
    End Property
	''' <summary>
	''' Capitulação do IRPJ Total.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: CapIRPJTotal_aic
	''' </summary>
    Overridable Property CapIRPJTotal_aic() As String
        Get
            Return _CapIRPJTotal_aic
        End Get
        Set(ByVal Value As String)
            _CapIRPJTotal_aic = Value
        End Set
    End Property
	''' <summary>
	''' Capitulação do IRPJ Credito.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: CapIRPJCredito_aic
	''' </summary>
    Overridable Property CapIRPJCredito_aic() As String
        Get
            Return _CapIRPJCredito_aic
        End Get
        Set(ByVal Value As String)
            _CapIRPJCredito_aic = Value
        End Set
    End Property
	''' <summary>
	''' Capitulação do CSLL retida.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: CapCSLLRetida_aic
	''' </summary>
    Overridable Property CapCSLLRetida_aic() As String
        Get
            Return _CapCSLLRetida_aic
        End Get
        Set(ByVal Value As String)
            _CapCSLLRetida_aic = Value
        End Set
    End Property
	''' <summary>
	''' Capitulação do CSLL Total.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: CapCSLLTotal_aic
	''' </summary>
    Overridable Property CapCSLLTotal_aic() As String
        Get
            Return _CapCSLLTotal_aic
        End Get
        Set(ByVal Value As String)
            _CapCSLLTotal_aic = Value
        End Set
    End Property
	''' <summary>
	''' Capitulação do CSLL Credito.
	''' Tabela: Tab_ApuracaoIRPJCSLL
	''' Coluna: CapCSLLCredito_aic
	''' </summary>
    Overridable Property CapCSLLCredito_aic() As String
        Get
            Return _CapCSLLCredito_aic
        End Get
        Set(ByVal Value As String)
            _CapCSLLCredito_aic = Value
        End Set
    End Property


	''' <summary>
	''' Declared with Dim, this is a private field of each instance. It is created on the first
	''' ColumnNames call and reused afterwards.
	''' </summary>
	Dim _columnNames As _ApuracaoIRPJCSLL.ApuracaoIRPJCSLLColumnNames
	''' <summary>
	''' Every call on the same record returns the same instance, so callers share it instead of
	''' getting a fresh copy.
	''' </summary>
	Public Function ColumnNames() As _ApuracaoIRPJCSLL.ApuracaoIRPJCSLLColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New _ApuracaoIRPJCSLL.ApuracaoIRPJCSLLColumnNames
		End If
		Return _columnNames
	End Function

#End Region
End Class
