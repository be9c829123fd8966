''' <summary>
''' Holds one record of eleven values. Eight sit in plain fields, and three (EmpresaNf_cpda,
''' NumNf_cpda and NumRepasseRpp_cpda) are kept in Nullable fields behind non-nullable properties.
''' Reading one of those three before it has been written throws InvalidOperationException from
''' Nullable.Value. The full constructor writes all eleven values, while the parameterless one
''' leaves the three empty. The class inherits Talledex.UAU.DAL.Info, is exposed to COM as an
''' automatically generated dual interface, and returns a column-name object that each instance
''' builds on first use.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CustasProprietarioDivisaoApuracaoInfo
	Inherits Talledex.UAU.DAL.Info

	''' <summary>
	''' Leaves EmpresaNf_cpda, NumNf_cpda and NumRepasseRpp_cpda empty, so they throw on read until
	''' set. The other fields read as 0, Nothing or Date.MinValue.
	''' </summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Every Nullable-backed property is assigned here, so an instance built this way always has
	''' all three filled, and this signature gives no way to leave one empty.
	''' </summary>
	Public Sub New(ByVal Num_cpda As Int32, ByVal Empresa_cpda As Short, ByVal Obra_cpda As String, ByVal NumVenda_cpda As Int32, ByVal CodPesProprietario_cpda As Int32, ByVal DataRecebimento_cpda As Date, ByVal ValBaseImpostoTotal_cpda As Double, ByVal ValImpostoRetidoTotal_cpda As Double, ByVal EmpresaNf_cpda As Short, ByVal NumNf_cpda As Int32, ByVal NumRepasseRpp_cpda As Int32)
		Me.Num_cpda = Num_cpda
		Me.Empresa_cpda = Empresa_cpda
		Me.Obra_cpda = Obra_cpda
		Me.NumVenda_cpda = NumVenda_cpda
		Me.CodPesProprietario_cpda = CodPesProprietario_cpda
		Me.DataRecebimento_cpda = DataRecebimento_cpda
		Me.ValBaseImpostoTotal_cpda = ValBaseImpostoTotal_cpda
		Me.ValImpostoRetidoTotal_cpda = ValImpostoRetidoTotal_cpda
		Me.EmpresaNf_cpda = EmpresaNf_cpda
		Me.NumNf_cpda = NumNf_cpda
		Me.NumRepasseRpp_cpda = NumRepasseRpp_cpda
	End Sub

	Private _Num_cpda As Int32
	Public Overridable Property Num_cpda() As Int32
		Get
			Return _Num_cpda
		End Get
		Set(ByVal value As Int32)
		_Num_cpda = value
		End Set
	End Property

	Private _Empresa_cpda As Short
	Public Overridable Property Empresa_cpda() As Short
		Get
			Return _Empresa_cpda
		End Get
		Set(ByVal value As Short)
		_Empresa_cpda = value
		End Set
	End Property

	Private _Obra_cpda As String
	Public Overridable Property Obra_cpda() As String
		Get
			Return _Obra_cpda
		End Get
		Set(ByVal value As String)
		_Obra_cpda = value
		End Set
	End Property

	Private _NumVenda_cpda As Int32
	Public Overridable Property NumVenda_cpda() As Int32
		Get
			Return _NumVenda_cpda
		End Get
		Set(ByVal value As Int32)
		_NumVenda_cpda = value
		End Set
	End Property

	Private _CodPesProprietario_cpda As Int32
	Public Overridable Property CodPesProprietario_cpda() As Int32
		Get
			Return _CodPesProprietario_cpda
		End Get
		Set(ByVal value As Int32)
		_CodPesProprietario_cpda = value
		End Set
	End Property

	''' <summary>
	''' Date is a value type, so an unset value reads as Date.MinValue (1/1/0001) rather than
	''' Nothing.
	''' </summary>
	Private _DataRecebimento_cpda As Date
	Public Overridable Property DataRecebimento_cpda() As Date
		Get
			Return _DataRecebimento_cpda
		End Get
		Set(ByVal value As Date)
		_DataRecebimento_cpda = value
		End Set
	End Property

	Private _ValBaseImpostoTotal_cpda As Double
	Public Overridable Property ValBaseImpostoTotal_cpda() As Double
		Get
			Return _ValBaseImpostoTotal_cpda
		End Get
		Set(ByVal value As Double)
		_ValBaseImpostoTotal_cpda = value
		End Set
	End Property

	Private _ValImpostoRetidoTotal_cpda As Double
	Public Overridable Property ValImpostoRetidoTotal_cpda() As Double
		Get
			Return _ValImpostoRetidoTotal_cpda
		End Get
		Set(ByVal value As Double)
		_ValImpostoRetidoTotal_cpda = value
		End Set
	End Property

	''' <summary>
	''' The property type is plain Short, so callers can fill this field but cannot clear it back to
	''' empty, and HasValue is not exposed.
	''' </summary>
	Private _EmpresaNf_cpda As Nullable(Of Short)
	Public Overridable Property EmpresaNf_cpda() As Short
		Get
			' Throws InvalidOperationException when the field is empty, for example after the
			' parameterless constructor with no Set before it. NumNf_cpda and NumRepasseRpp_cpda
			' behave the same.
			Return _EmpresaNf_cpda.Value
		End Get
		Set(ByVal value As Short)
		_EmpresaNf_cpda = value
		End Set
	End Property

	Private _NumNf_cpda As Nullable(Of Int32)
	Public Overridable Property NumNf_cpda() As Int32
		Get
			Return _NumNf_cpda.Value
		End Get
		Set(ByVal value As Int32)
		_NumNf_cpda = value
		End Set
	End Property

	Private _NumRepasseRpp_cpda As Nullable(Of Int32)
	Public Overridable Property NumRepasseRpp_cpda() As Int32
		Get
			Return _NumRepasseRpp_cpda.Value
		End Get
		Set(ByVal value As Int32)
		_NumRepasseRpp_cpda = value
		End Set
	End Property

	Dim _columnNames As _CustasProprietarioDivisaoApuracao.CustasProprietarioDivisaoApuracaoColumnNames
	Public Function ColumnNames() As _CustasProprietarioDivisaoApuracao.CustasProprietarioDivisaoApuracaoColumnNames
		' Creates the column-name object on the first call only and reuses it for the life of this
		' instance.
		If _columnNames Is Nothing Then _columnNames = New _CustasProprietarioDivisaoApuracao.CustasProprietarioDivisaoApuracaoColumnNames
		Return _columnNames
	End Function

End Class
