''' <summary>
''' AutoDual builds the COM interface from the public members. Changing their order or signatures
''' changes what early-bound COM callers bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ApuracaoIRPJCSLLRealEmpObraInfo
    Inherits Talledex.UAU.DAL.Info
    Private _Num_aicreo As Integer
    Private _NumAicr_aicreo As Integer
    Private _Empresa_aicreo As Int16
    Private _Obra_aicreo As String
    ''' <summary>
    ''' The share and the two split amounts are stored side by side, and none is derived from
    ''' another here. Changing the share does not update ValIRPJpagar_aicreo or ValCSLLpagar_aicreo.
    ''' Nothing here checks that the shares across projects add up to the whole.
    ''' </summary>
    Private _PorcResultado_aicreo As Double
    Private _ValIRPJpagar_aicreo As Double
    Private _ValCSLLpagar_aicreo As Double

	#Region " COLUNAS "

	''' <summary>
	''' All numbers stay at zero and Obra_aicreo stays Nothing until assigned.
	''' </summary>
	Public Sub New()

	End Sub
	''' <summary>
	''' Num_aicreo and NumAicr_aicreo are both Integer and adjacent, and the three Doubles follow
	''' one another. Swapping any of them compiles and stores values in the wrong columns.
	''' </summary>
	Public Sub New(ByVal Num_aicreo As Integer, ByVal NumAicr_aicreo As Integer, ByVal Empresa_aicreo As Short, ByVal Obra_aicreo As String, ByVal PorcResultado_aicreo As Double, ByVal ValIRPJpagar_aicreo As Double, ByVal ValCSLLpagar_aicreo As Double)
		Me.Num_aicreo = Num_aicreo
		Me.NumAicr_aicreo = NumAicr_aicreo
		Me.Empresa_aicreo = Empresa_aicreo
		Me.Obra_aicreo = Obra_aicreo
		Me.PorcResultado_aicreo = PorcResultado_aicreo
		Me.ValIRPJpagar_aicreo = ValIRPJpagar_aicreo
		Me.ValCSLLpagar_aicreo = ValCSLLpagar_aicreo
	End Sub
	''' <summary>
	''' Número do registro do rateio da apuração.
	''' Tabela: Tab_ApuracaoIRPJCSLLRealEmpObra
	''' Coluna: Num_aicreo
	''' </summary>
    Overridable Property Num_aicreo() As Integer
        Get
            Return _Num_aicreo
        End Get
        Set(ByVal Value As Integer)
            _Num_aicreo = Value
        End Set
    End Property
	''' <summary>
	''' Número do registro do rateio da apuração.
	''' Tabela: Tab_ApuracaoIRPJCSLLRealEmpObra
	''' Coluna: NumAicr_aicreo
	''' </summary>
    Overridable Property NumAicr_aicreo() As Integer
        Get
            Return _NumAicr_aicreo
        End Get
        Set(ByVal Value As Integer)
            _NumAicr_aicreo = Value
        End Set
    End Property
	''' <summary>
	''' Empresa da obra do rateio da apuração.
	''' Tabela: Tab_ApuracaoIRPJCSLLRealEmpObra
	''' Coluna: Empresa_aicreo
	''' </summary>
    Overridable Property Empresa_aicreo() As Short
        Get
            Return _Empresa_aicreo
        End Get
        Set(ByVal Value As Short)
            _Empresa_aicreo = Value
        End Set
    End Property
	''' <summary>
	''' Obra para o rateio da apuração.
	''' Tabela: Tab_ApuracaoIRPJCSLLRealEmpObra
	''' Coluna: Obra_aicreo
	''' </summary>
    Overridable Property Obra_aicreo() As String
        Get
            Return _Obra_aicreo
        End Get
        Set(ByVal Value As String)
            _Obra_aicreo = Value
        End Set
    End Property
	''' <summary>
	''' Porcentagem do resultado da apuração rateado para a obra.
	''' Tabela: Tab_ApuracaoIRPJCSLLRealEmpObra
	''' Coluna: PorcResultado_aicreo
	''' </summary>
    Overridable Property PorcResultado_aicreo() As Double
        Get
            Return _PorcResultado_aicreo
        End Get
        Set(ByVal Value As Double)
            _PorcResultado_aicreo = Value
        End Set
    End Property
	''' <summary>
	''' Valor do IRPJ a pagar rateado para a obra.
	''' Tabela: Tab_ApuracaoIRPJCSLLRealEmpObra
	''' Coluna: ValIRPJpagar_aicreo
	''' </summary>
    Overridable Property ValIRPJpagar_aicreo() As Double
        Get
            Return _ValIRPJpagar_aicreo
        End Get
        Set(ByVal Value As Double)
            _ValIRPJpagar_aicreo = Value
        End Set
    End Property
	''' <summary>
	''' Valor do CSLL a pagar rateado para a obra.
	''' Tabela: Tab_ApuracaoIRPJCSLLRealEmpObra
	''' Coluna: ValCSLLpagar_aicreo
	''' </summary>
    Overridable Property ValCSLLpagar_aicreo() As Double
        Get
            Return _ValCSLLpagar_aicreo
        End Get
        Set(ByVal Value As Double)
            _ValCSLLpagar_aicreo = Value
        End Set
    End Property


	''' <summary>
	''' This is private to each instance, created on the first ColumnNames call and reused
	''' afterwards.
	''' </summary>
	Dim _columnNames As _ApuracaoIRPJCSLLRealEmpObra.ApuracaoIRPJCSLLRealEmpObraColumnNames
	Public Function ColumnNames() As _ApuracaoIRPJCSLLRealEmpObra.ApuracaoIRPJCSLLRealEmpObraColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New _ApuracaoIRPJCSLLRealEmpObra.ApuracaoIRPJCSLLRealEmpObraColumnNames
		End If
		Return _columnNames
	End Function

#End Region
End Class
