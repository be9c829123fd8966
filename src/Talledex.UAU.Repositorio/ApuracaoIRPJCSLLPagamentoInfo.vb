''' <summary>
''' Holds one row of the payment records tied to an IRPJ/CSLL calculation: the calculation number, a
''' tax-type byte, and the company, obra and number of a process. Each property is an overridable
''' pass-through to a private field, with no checks or conversions. The AutoDual attribute exposes
''' these members to COM clients. ColumnNames lazily builds one column-names object per instance and
''' returns that same object on later calls.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ApuracaoIRPJCSLLPagamentoInfo
    Inherits Talledex.UAU.DAL.Info
    Private _NumAic_aicp As Integer
    Private _Tipo_aicp As Byte
    Private _EmpresaProc_aicp As Int16
    Private _ObraProc_aicp As String
    Private _NumProc_aicp As Integer

	#Region " COLUNAS "

	''' <summary>
	''' Leaves the numeric fields at zero and ObraProc_aicp as Nothing, for callers that set the
	''' properties one by one afterwards.
	''' </summary>
	Public Sub New()

	End Sub
	''' <summary>
	''' Assigns through the properties rather than the fields, so any subclass overriding a setter
	''' has that override run during construction.
	''' </summary>
	Public Sub New(ByVal NumAic_aicp As Integer, ByVal Tipo_aicp As Byte, ByVal EmpresaProc_aicp As Short, ByVal ObraProc_aicp As String, ByVal NumProc_aicp As Integer)
		Me.NumAic_aicp = NumAic_aicp
		Me.Tipo_aicp = Tipo_aicp
		Me.EmpresaProc_aicp = EmpresaProc_aicp
		Me.ObraProc_aicp = ObraProc_aicp
		Me.NumProc_aicp = NumProc_aicp
	End Sub
	''' <summary>
	''' Número do registro da apuração.
	''' Tabela: Tab_ApuracaoIRPJCSLLPagamento
	''' Coluna: NumAic_aicp
	''' </summary>
    Overridable Property NumAic_aicp() As Integer
        Get
            Return _NumAic_aicp
        End Get
        Set(ByVal Value As Integer)
            _NumAic_aicp = Value
        End Set
    End Property
	''' <summary>
	''' Tipo de imposto.
	''' Tabela: Tab_ApuracaoIRPJCSLLPagamento
	''' Coluna: Tipo_aicp
	''' </summary>
    Overridable Property Tipo_aicp() As Byte
        Get
            Return _Tipo_aicp
        End Get
        Set(ByVal Value As Byte)
            _Tipo_aicp = Value
        End Set
    End Property
	''' <summary>
	''' Empresa do processo.
	''' Tabela: Tab_ApuracaoIRPJCSLLPagamento
	''' Coluna: EmpresaProc_aicp
	''' </summary>
    Overridable Property EmpresaProc_aicp() As Short
        Get
            Return _EmpresaProc_aicp
        End Get
        Set(ByVal Value As Short)
            _EmpresaProc_aicp = Value
        End Set
    End Property
	''' <summary>
	''' Obra do processo.
	''' Tabela: Tab_ApuracaoIRPJCSLLPagamento
	''' Coluna: ObraProc_aicp
	''' </summary>
    Overridable Property ObraProc_aicp() As String
        Get
            Return _ObraProc_aicp
        End Get
        Set(ByVal Value As String)
            _ObraProc_aicp = Value
        End Set
    End Property
	''' <summary>
	''' Número do processo.
	''' Tabela: Tab_ApuracaoIRPJCSLLPagamento
	''' Coluna: NumProc_aicp
	''' </summary>
    Overridable Property NumProc_aicp() As Integer
        Get
            Return _NumProc_aicp
        End Get
        Set(ByVal Value As Integer)
            _NumProc_aicp = Value
        End Set
    End Property


	''' <summary>
	''' Stays Nothing until the first ColumnNames call, and only ColumnNames assigns it.
	''' </summary>
	Dim _columnNames As _ApuracaoIRPJCSLLPagamento.ApuracaoIRPJCSLLPagamentoColumnNames
	Public Function ColumnNames() As _ApuracaoIRPJCSLLPagamento.ApuracaoIRPJCSLLPagamentoColumnNames
		' The first call creates the object; every later call skips this branch and returns the
		' cached one.
		If _columnNames Is Nothing Then
			_columnNames = New _ApuracaoIRPJCSLLPagamento.ApuracaoIRPJCSLLPagamentoColumnNames
		End If
		Return _columnNames
	End Function

#End Region
End Class
