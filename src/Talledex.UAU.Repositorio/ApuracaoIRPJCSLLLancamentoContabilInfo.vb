''' <summary>
''' AutoDual builds the COM interface from the public members. Changing their order or signatures
''' changes what early-bound COM callers bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ApuracaoIRPJCSLLLancamentoContabilInfo
    Inherits Talledex.UAU.DAL.Info
    Private _Num_aiclc As Integer
    ''' <summary>
    ''' Int16 and Short are the same type in VB, so the Short properties and constructor arguments
    ''' map onto these fields without conversion.
    ''' </summary>
    Private _Empresa_aiclc As Int16
    ''' <summary>
    ''' This links the entry to an apuração by number only. Nothing here checks that the number
    ''' exists.
    ''' </summary>
    Private _NumAicv_aiclc As Integer
    Private _Conta_aiclc As String
    Private _NumMsc_aiclc As Int16
    Private _AnoPlc_aiclc As Int16
    ''' <summary>
    ''' Each entry carries only financial and other revenues. Operating revenue is carried per
    ''' invoice, in ApuracaoIRPJCSLLNotasFiscaisInfo.
    ''' </summary>
    Private _ValRecFinanceira_aiclc As Double
    Private _ValOutrasReceitas_aiclc As Double

	#Region " COLUNAS "

	''' <summary>
	''' All numbers stay at zero and Conta_aiclc stays Nothing until assigned.
	''' </summary>
	Public Sub New()

	End Sub
	''' <summary>
	''' Several arguments share the Short type, so NumMsc_aiclc and AnoPlc_aiclc can be swapped
	''' without a compile error.
	''' </summary>
	Public Sub New(ByVal Num_aiclc As Integer, ByVal Empresa_aiclc As Short, ByVal NumAicv_aiclc As Integer, ByVal Conta_aiclc As String, ByVal NumMsc_aiclc As Short, ByVal AnoPlc_aiclc As Short, ByVal ValRecFinanceira_aiclc As Double, ByVal ValOutrasReceitas_aiclc As Double)
		Me.Num_aiclc = Num_aiclc
		Me.Empresa_aiclc = Empresa_aiclc
		Me.NumAicv_aiclc = NumAicv_aiclc
		Me.Conta_aiclc = Conta_aiclc
		Me.NumMsc_aiclc = NumMsc_aiclc
		Me.AnoPlc_aiclc = AnoPlc_aiclc
		Me.ValRecFinanceira_aiclc = ValRecFinanceira_aiclc
		Me.ValOutrasReceitas_aiclc = ValOutrasReceitas_aiclc
	End Sub
	''' <summary>
	''' Número do lançamento contábil.
	''' Tabela: Tab_ApuracaoIRPJCSLLLancamentoContabil
	''' Coluna: Num_aiclc
	''' </summary>
    Overridable Property Num_aiclc() As Integer
        Get
            Return _Num_aiclc
        End Get
        Set(ByVal Value As Integer)
            _Num_aiclc = Value
        End Set
    End Property
	''' <summary>
	''' Empresa do lançamento contábil.
	''' Tabela: Tab_ApuracaoIRPJCSLLLancamentoContabil
	''' Coluna: Empresa_aiclc
	''' </summary>
    Overridable Property Empresa_aiclc() As Short
        Get
            Return _Empresa_aiclc
        End Get
        Set(ByVal Value As Short)
            _Empresa_aiclc = Value
        End Set
    End Property
	''' <summary>
	''' Número da apuração.
	''' Tabela: Tab_ApuracaoIRPJCSLLLancamentoContabil
	''' Coluna: NumAicv_aiclc
	''' </summary>
    Overridable Property NumAicv_aiclc() As Integer
        Get
            Return _NumAicv_aiclc
        End Get
        Set(ByVal Value As Integer)
            _NumAicv_aiclc = Value
        End Set
    End Property
	''' <summary>
	''' Código da conta contábil.
	''' Tabela: Tab_ApuracaoIRPJCSLLLancamentoContabil
	''' Coluna: Conta_aiclc
	''' </summary>
    Overridable Property Conta_aiclc() As String
        Get
            Return _Conta_aiclc
        End Get
        Set(ByVal Value As String)
            _Conta_aiclc = Value
        End Set
    End Property
	''' <summary>
	''' Número da mascara da conta contábil.
	''' Tabela: Tab_ApuracaoIRPJCSLLLancamentoContabil
	''' Coluna: NumMsc_aiclc
	''' </summary>
    Overridable Property NumMsc_aiclc() As Short
        Get
            Return _NumMsc_aiclc
        End Get
        Set(ByVal Value As Short)
            _NumMsc_aiclc = Value
        End Set
    End Property
	''' <summary>
	''' Ano da conta contábil.
	''' Tabela: Tab_ApuracaoIRPJCSLLLancamentoContabil
	''' Coluna: AnoPlc_aiclc
	''' </summary>
    Overridable Property AnoPlc_aiclc() As Short
        Get
            Return _AnoPlc_aiclc
        End Get
        Set(ByVal Value As Short)
            _AnoPlc_aiclc = Value
        End Set
    End Property
	''' <summary>
	''' Valor das receitas financeiras do lançamento.
	''' Tabela: Tab_ApuracaoIRPJCSLLLancamentoContabil
	''' Coluna: ValRecFinanceira_aiclc
	''' </summary>
    Overridable Property ValRecFinanceira_aiclc() As Double
        Get
            Return _ValRecFinanceira_aiclc
        End Get
        Set(ByVal Value As Double)
            _ValRecFinanceira_aiclc = Value
        End Set
    End Property
	''' <summary>
	''' Valor de outras receitas do lançamento.
	''' Tabela: Tab_ApuracaoIRPJCSLLLancamentoContabil
	''' Coluna: ValOutrasReceitas_aiclc
	''' </summary>
    Overridable Property ValOutrasReceitas_aiclc() As Double
        Get
            Return _ValOutrasReceitas_aiclc
        End Get
        Set(ByVal Value As Double)
            _ValOutrasReceitas_aiclc = Value
        End Set
    End Property


	''' <summary>
	''' This is private to each instance, created on the first ColumnNames call and reused
	''' afterwards.
	''' </summary>
	Dim _columnNames As _ApuracaoIRPJCSLLLancamentoContabil.ApuracaoIRPJCSLLLancamentoContabilColumnNames
	Public Function ColumnNames() As _ApuracaoIRPJCSLLLancamentoContabil.ApuracaoIRPJCSLLLancamentoContabilColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New _ApuracaoIRPJCSLLLancamentoContabil.ApuracaoIRPJCSLLLancamentoContabilColumnNames
		End If
		Return _columnNames
	End Function

#End Region
End Class
