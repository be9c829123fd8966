''' <summary>
''' Holds ten values behind Overridable properties that store and return them unchanged, with
''' Protected backing fields that derived classes can reach directly. An object is built empty, with
''' every field readable at its default, or by the full constructor, which sends each argument
''' through its property setter. ColumnNames lazily creates one column-names object per instance,
''' and AutoDual exposes the public members to COM through an interface laid out in member order.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ApuracaoIRPJCSLLControleFinanceiroInfo
	Inherits Talledex.UAU.DAL.Info

	''' <summary>
	''' A derived class writing these Protected fields directly skips any override of the matching
	''' property setter, yet the getters here return whatever it wrote.
	''' </summary>
	Protected _Num_aiccf As Integer
	Protected _NumAicv_aiccf As Integer
	Protected _Empresa_aiccf As Int16
	Protected _Banco_aiccf As Int16
	''' <summary>
	''' Conta_aiccf is the only reference-type field and starts as Nothing; the rest start at 0.
	''' </summary>
	Protected _Conta_aiccf As String
	Protected _NumEs_aiccf As Integer
	''' <summary>
	''' A Byte, so it can hold only 0 to 255.
	''' </summary>
	Protected _EntSaiEs_aiccf As Byte
	Protected _ValRecFinanceira_aiccf As Double
	Protected _ValOutrasReceitas_aiccf As Double
	Protected _ValEstorno_aiccf As Double

	Public Sub New()
	End Sub

	Public Sub New(ByVal Num_aiccf As Integer, ByVal NumAicv_aiccf As Integer, ByVal Empresa_aiccf As Int16, ByVal Banco_aiccf As Int16, ByVal Conta_aiccf As String, ByVal NumEs_aiccf As Integer, ByVal EntSaiEs_aiccf As Byte, ByVal ValRecFinanceira_aiccf As Double, ByVal ValOutrasReceitas_aiccf As Double, ByVal ValEstorno_aiccf As Double)
		' Assigns via the Overridable properties rather than the Protected fields, so a derived
		' setter override runs during construction, before the derived constructor body.
		Me.Num_aiccf = Num_aiccf
		Me.NumAicv_aiccf = NumAicv_aiccf
		Me.Empresa_aiccf = Empresa_aiccf
		Me.Banco_aiccf = Banco_aiccf
		Me.Conta_aiccf = Conta_aiccf
		Me.NumEs_aiccf = NumEs_aiccf
		Me.EntSaiEs_aiccf = EntSaiEs_aiccf
		Me.ValRecFinanceira_aiccf = ValRecFinanceira_aiccf
		Me.ValOutrasReceitas_aiccf = ValOutrasReceitas_aiccf
		Me.ValEstorno_aiccf = ValEstorno_aiccf
	End Sub

	Public Overridable Property Num_aiccf() As Integer
		Get
			Return _Num_aiccf
		End Get
		Set(ByVal value As Integer)
			_Num_aiccf = value
		End Set
	End Property

	Public Overridable Property NumAicv_aiccf() As Integer
		Get
			Return _NumAicv_aiccf
		End Get
		Set(ByVal value As Integer)
			_NumAicv_aiccf = value
		End Set
	End Property

	Public Overridable Property Empresa_aiccf() As Int16
		Get
			Return _Empresa_aiccf
		End Get
		Set(ByVal value As Int16)
			_Empresa_aiccf = value
		End Set
	End Property

	Public Overridable Property Banco_aiccf() As Int16
		Get
			Return _Banco_aiccf
		End Get
		Set(ByVal value As Int16)
			_Banco_aiccf = value
		End Set
	End Property

	Public Overridable Property Conta_aiccf() As String
		Get
			Return _Conta_aiccf
		End Get
		Set(ByVal value As String)
			_Conta_aiccf = value
		End Set
	End Property

	Public Overridable Property NumEs_aiccf() As Integer
		Get
			Return _NumEs_aiccf
		End Get
		Set(ByVal value As Integer)
			_NumEs_aiccf = value
		End Set
	End Property

	Public Overridable Property EntSaiEs_aiccf() As Byte
		Get
			Return _EntSaiEs_aiccf
		End Get
		Set(ByVal value As Byte)
			_EntSaiEs_aiccf = value
		End Set
	End Property

	Public Overridable Property ValRecFinanceira_aiccf() As Double
		Get
			Return _ValRecFinanceira_aiccf
		End Get
		Set(ByVal value As Double)
			_ValRecFinanceira_aiccf = value
		End Set
	End Property

	Public Overridable Property ValOutrasReceitas_aiccf() As Double
		Get
			Return _ValOutrasReceitas_aiccf
		End Get
		Set(ByVal value As Double)
			_ValOutrasReceitas_aiccf = value
		End Set
	End Property

	Public Overridable Property ValEstorno_aiccf() As Double
		Get
			Return _ValEstorno_aiccf
		End Get
		Set(ByVal value As Double)
			_ValEstorno_aiccf = value
		End Set
	End Property

       	Private _ColumnNames As _ApuracaoIRPJCSLLControleFinanceiro.ApuracaoIRPJCSLLControleFinanceiroColumnNames
       	Public Function ColumnNames() As _ApuracaoIRPJCSLLControleFinanceiro.ApuracaoIRPJCSLLControleFinanceiroColumnNames
		' Creates the column-names object once, on the first call, and returns that instance
		' afterwards.
		If _ColumnNames Is Nothing Then _ColumnNames = New _ApuracaoIRPJCSLLControleFinanceiro.ApuracaoIRPJCSLLControleFinanceiroColumnNames()
		Return _ColumnNames
	End Function

End Class
