''' <summary>
''' Carries one record's values for a Talledex.UAU.DAL.Info type exposed to COM with an AutoDual
''' class interface, using Private fields behind Overridable get/set properties. No field is
''' nullable, so an object created with New() reads 0 from every numeric property and Nothing from
''' CodAtividade_psh instead of throwing. The full constructor sets each field through its property,
''' and ColumnNames lazily builds and caches a column-names object per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PropostaShoppingInfo
	Inherits Talledex.UAU.DAL.Info
	Private _NumProp_psh As Integer
	Private _CodAtividade_psh As String
	''' <summary>
	''' Byte fields hold 0 to 255. Converting a larger number into one of the Byte properties, such
	''' as an Integer 256, raises OverflowException under Visual Basic's default overflow checking.
	''' </summary>
	Private _ContratoCto_psh As Byte
	Private _BaseAluguelPercentual_psh As Byte
	Private _Area_psh As Double
	Private _Frente_psh As Double
	Private _Profundidade_psh As Double
	Private _NumLocal_psh As Integer
	''' <summary>
	''' Short, so values are limited to -32768 through 32767; a larger Integer such as 40000
	''' overflows on conversion.
	''' </summary>
	Private _EmpresaFlc_psh As Short
	Private _AluguelPercent_psh As Double
	Private _TipoReceitaInformada_psh As Byte
	Private _ValPercenFPP_psh As Double

	Public Sub New()

	End Sub

	''' <summary>
	''' Assigns each argument through its Overridable property in field order, so a subclass
	''' override of any setter runs during construction, before the subclass constructor body.
	''' </summary>
	Public Sub New(NumProp_psh As Integer, CodAtividade_psh As String, ContratoCto_psh As Byte, BaseAluguelPercentual_psh As Byte, Area_psh As Double, Frente_psh As Double, Profundidade_psh As Double, NumLocal_psh As Integer, EmpresaFlc_psh As Short, AluguelPercent_psh As Double, TipoReceitaInformada_psh As Byte, ValPercenFPP_psh As Double)
		Me.NumProp_psh = NumProp_psh
		Me.CodAtividade_psh = CodAtividade_psh
		Me.ContratoCto_psh = ContratoCto_psh
		Me.BaseAluguelPercentual_psh = BaseAluguelPercentual_psh
		Me.Area_psh = Area_psh
		Me.Frente_psh = Frente_psh
		Me.Profundidade_psh = Profundidade_psh
		Me.NumLocal_psh = NumLocal_psh
		Me.EmpresaFlc_psh = EmpresaFlc_psh
		Me.AluguelPercent_psh = AluguelPercent_psh
		Me.TipoReceitaInformada_psh = TipoReceitaInformada_psh
		Me.ValPercenFPP_psh = ValPercenFPP_psh
	End Sub

	Public Overridable Property NumProp_psh As Integer
		Get
			Return _NumProp_psh
		End Get
		Set(value As Integer)
			_NumProp_psh = value
		End Set
	End Property

	Public Overridable Property CodAtividade_psh As String
		Get
			Return _CodAtividade_psh
		End Get
		Set(value As String)
			_CodAtividade_psh = value
		End Set
	End Property

	Public Overridable Property ContratoCto_psh As Byte
		Get
			Return _ContratoCto_psh
		End Get
		Set(value As Byte)
			_ContratoCto_psh = value
		End Set
	End Property

	Public Overridable Property BaseAluguelPercentual_psh As Byte
		Get
			Return _BaseAluguelPercentual_psh
		End Get
		Set(value As Byte)
			_BaseAluguelPercentual_psh = value
		End Set
	End Property

	''' <summary>
	''' The Double properties accept any Double, including negative values and NaN, and store it
	''' unchanged.
	''' </summary>
	Public Overridable Property Area_psh As Double
		Get
			Return _Area_psh
		End Get
		Set(value As Double)
			_Area_psh = value
		End Set
	End Property

	Public Overridable Property Frente_psh As Double
		Get
			Return _Frente_psh
		End Get
		Set(value As Double)
			_Frente_psh = value
		End Set
	End Property

	Public Overridable Property Profundidade_psh As Double
		Get
			Return _Profundidade_psh
		End Get
		Set(value As Double)
			_Profundidade_psh = value
		End Set
	End Property

	Public Overridable Property NumLocal_psh As Integer
		Get
			Return _NumLocal_psh
		End Get
		Set(value As Integer)
			_NumLocal_psh = value
		End Set
	End Property

	Public Overridable Property EmpresaFlc_psh As Short
		Get
			Return _EmpresaFlc_psh
		End Get
		Set(value As Short)
			_EmpresaFlc_psh = value
		End Set
	End Property

	Public Overridable Property AluguelPercent_psh As Double
		Get
			Return _AluguelPercent_psh
		End Get
		Set(value As Double)
			_AluguelPercent_psh = value
		End Set
	End Property

	Public Overridable Property TipoReceitaInformada_psh As Byte
		Get
			Return _TipoReceitaInformada_psh
		End Get
		Set(value As Byte)
			_TipoReceitaInformada_psh = value
		End Set
	End Property

	Public Overridable Property ValPercenFPP_psh As Double
		Get
			Return _ValPercenFPP_psh
		End Get
		Set(value As Double)
			_ValPercenFPP_psh = value
		End Set
	End Property

	Private _columnNames As _PropostaShopping.PropostaShoppingColumnNames

	''' <summary>
	''' Returns the same column-names object on later calls for this instance, creating it only
	''' while the cached field is still Nothing.
	''' </summary>
	Public Function ColumnNames() As _PropostaShopping.PropostaShoppingColumnNames
		If (_columnNames Is Nothing) Then
			_columnNames = New _PropostaShopping.PropostaShoppingColumnNames
		End If
		Return _columnNames
	End Function
End Class
