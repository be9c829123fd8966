''' <summary>
''' AutoDual builds the COM interface from the public members. Changing their order or signatures
''' changes what early-bound COM callers bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ApuracaoIRPJCSLLNotasFiscaisInfo
    Inherits Talledex.UAU.DAL.Info
    Private _Num_aicnf As Integer
    ''' <summary>
    ''' This links the invoice row to an apuração by number only. Nothing here checks that the
    ''' number exists.
    ''' </summary>
    Private _NumAicv_aicnf As Integer
    ''' <summary>
    ''' Two separate company numbers are kept: one for the invoice and one for the seller. They need
    ''' not match.
    ''' </summary>
    Private _EmpresaNF_aicnf As Int16
    Private _NumNF_aicnf As Integer
    Private _EmpresaVend_aicnf As Int16
    Private _NumVend_aicnf As Integer
    Private _ObraVend_aicnf As String
    ''' <summary>
    ''' Each invoice row carries all three revenue kinds. Each is stored as given, and nothing here
    ''' adds them together or checks their sign.
    ''' </summary>
    Private _ValRecOperacional_aicnf As Double
    Private _ValRecFinanceira_aicnf As Double
    Private _ValOutrasReceitas_aicnf As Double

	#Region " COLUNAS "

	''' <summary>
	''' All numbers stay at zero and ObraVend_aicnf stays Nothing until assigned.
	''' </summary>
	Public Sub New()

	End Sub
	''' <summary>
	''' NumAicv_aicnf comes second, before the invoice company and number. The Integer and Short
	''' arguments can be swapped without a compile error, which would store them in the wrong
	''' columns.
	''' </summary>
	Public Sub New(ByVal Num_aicnf As Integer, ByVal NumAicv_aicnf As Integer, ByVal EmpresaNF_aicnf As Short, ByVal NumNF_aicnf As Integer, ByVal EmpresaVend_aicnf As Short, ByVal NumVend_aicnf As Integer, ByVal ObraVend_aicnf As String, ByVal ValRecOperacional_aicnf As Double, ByVal ValRecFinanceira_aicnf As Double, ByVal ValOutrasReceitas_aicnf As Double)
		Me.Num_aicnf = Num_aicnf
		Me.NumAicv_aicnf = NumAicv_aicnf
		Me.EmpresaNF_aicnf = EmpresaNF_aicnf
		Me.NumNF_aicnf = NumNF_aicnf
		Me.EmpresaVend_aicnf = EmpresaVend_aicnf
		Me.NumVend_aicnf = NumVend_aicnf
		Me.ObraVend_aicnf = ObraVend_aicnf
		Me.ValRecOperacional_aicnf = ValRecOperacional_aicnf
		Me.ValRecFinanceira_aicnf = ValRecFinanceira_aicnf
		Me.ValOutrasReceitas_aicnf = ValOutrasReceitas_aicnf
	End Sub
	''' <summary>
	''' Número da nota fiscal de da apuração.
	''' Tabela: Tab_ApuracaoIRPJCSLLNotasFiscais
	''' Coluna: Num_aicnf
	''' </summary>
    Overridable Property Num_aicnf() As Integer
        Get
            Return _Num_aicnf
        End Get
        Set(ByVal Value As Integer)
            _Num_aicnf = Value
        End Set
    End Property
	''' <summary>
	''' Número da da apuração.
	''' Tabela: Tab_ApuracaoIRPJCSLLNotasFiscais
	''' Coluna: NumAicv_aicnf
	''' </summary>
    Overridable Property NumAicv_aicnf() As Integer
        Get
            Return _NumAicv_aicnf
        End Get
        Set(ByVal Value As Integer)
            _NumAicv_aicnf = Value
        End Set
    End Property
	''' <summary>
	''' Empresa da nota fiscal de receita da apuração.
	''' Tabela: Tab_ApuracaoIRPJCSLLNotasFiscais
	''' Coluna: EmpresaNF_aicnf
	''' </summary>
    Overridable Property EmpresaNF_aicnf() As Short
        Get
            Return _EmpresaNF_aicnf
        End Get
        Set(ByVal Value As Short)
            _EmpresaNF_aicnf = Value
        End Set
    End Property
	''' <summary>
	''' Número da nota fiscal de receita da apuração.
	''' Tabela: Tab_ApuracaoIRPJCSLLNotasFiscais
	''' Coluna: NumNF_aicnf
	''' </summary>
    Overridable Property NumNF_aicnf() As Integer
        Get
            Return _NumNF_aicnf
        End Get
        Set(ByVal Value As Integer)
            _NumNF_aicnf = Value
        End Set
    End Property
	''' <summary>
	''' Empresa do vendedor.
	''' Tabela: Tab_ApuracaoIRPJCSLLNotasFiscais
	''' Coluna: EmpresaVend_aicnf
	''' </summary>
    Overridable Property EmpresaVend_aicnf() As Short
        Get
            Return _EmpresaVend_aicnf
        End Get
        Set(ByVal Value As Short)
            _EmpresaVend_aicnf = Value
        End Set
    End Property
	''' <summary>
	''' Número do vendedor.
	''' Tabela: Tab_ApuracaoIRPJCSLLNotasFiscais
	''' Coluna: NumVend_aicnf
	''' </summary>
    Overridable Property NumVend_aicnf() As Integer
        Get
            Return _NumVend_aicnf
        End Get
        Set(ByVal Value As Integer)
            _NumVend_aicnf = Value
        End Set
    End Property
	''' <summary>
	''' Obra do vendedor.
	''' Tabela: Tab_ApuracaoIRPJCSLLNotasFiscais
	''' Coluna: ObraVend_aicnf
	''' </summary>
    Overridable Property ObraVend_aicnf() As String
        Get
            Return _ObraVend_aicnf
        End Get
        Set(ByVal Value As String)
            _ObraVend_aicnf = Value
        End Set
    End Property
	''' <summary>
	''' Valor de receitas operacionais da nota de receita.
	''' Tabela: Tab_ApuracaoIRPJCSLLNotasFiscais
	''' Coluna: ValRecOperacional_aicnf
	''' </summary>
    Overridable Property ValRecOperacional_aicnf() As Double
        Get
            Return _ValRecOperacional_aicnf
        End Get
        Set(ByVal Value As Double)
            _ValRecOperacional_aicnf = Value
        End Set
    End Property
	''' <summary>
	''' Valor de receitas financeiras da nota de receita.
	''' Tabela: Tab_ApuracaoIRPJCSLLNotasFiscais
	''' Coluna: ValRecFinanceira_aicnf
	''' </summary>
    Overridable Property ValRecFinanceira_aicnf() As Double
        Get
            Return _ValRecFinanceira_aicnf
        End Get
        Set(ByVal Value As Double)
            _ValRecFinanceira_aicnf = Value
        End Set
    End Property
	''' <summary>
	''' Valor de outras receitas da nota de receita.
	''' Tabela: Tab_ApuracaoIRPJCSLLNotasFiscais
	''' Coluna: ValOutrasReceitas_aicnf
	''' </summary>
    Overridable Property ValOutrasReceitas_aicnf() As Double
        Get
            Return _ValOutrasReceitas_aicnf
        End Get
        Set(ByVal Value As Double)
            _ValOutrasReceitas_aicnf = Value
        End Set
    End Property


	''' <summary>
	''' This is private to each instance, created on the first ColumnNames call and reused
	''' afterwards.
	''' </summary>
	Dim _columnNames As _ApuracaoIRPJCSLLNotasFiscais.ApuracaoIRPJCSLLNotasFiscaisColumnNames
	Public Function ColumnNames() As _ApuracaoIRPJCSLLNotasFiscais.ApuracaoIRPJCSLLNotasFiscaisColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New _ApuracaoIRPJCSLLNotasFiscais.ApuracaoIRPJCSLLNotasFiscaisColumnNames
		End If
		Return _columnNames
	End Function

#End Region
End Class
