Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._Vencimentos

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VencimentosInfo
	Inherits Info





#Region "Propriedades"
	Public Sub New()
		MyBase.New()
	End Sub

	Public Sub New(ByVal Empresa_Vcto As Int16, ByVal Obra_Vcto As String, ByVal Processo_Vcto As Int32, ByVal Parcela_Vcto As Int16, ByVal NumVencimento_Vcto As Int16, ByVal Data_Vcto As DateTime, ByVal Quem_Vcto As String)
		MyBase.New()
		Me.Empresa_Vcto = Empresa_Vcto
		Me.Obra_Vcto = Obra_Vcto
		Me.Processo_Vcto = Processo_Vcto
		Me.Parcela_Vcto = Parcela_Vcto
		Me.NumVencimento_Vcto = NumVencimento_Vcto
		Me.Data_Vcto = Data_Vcto
		Me.Quem_Vcto = Quem_Vcto
	End Sub

	'Private Variables
	Private _Empresa_Vcto As Int16
	Private _Obra_Vcto As String
	Private _Processo_Vcto As Int32
	Private _Parcela_Vcto As Int16
	Private _NumVencimento_Vcto As Int16
	''' <summary>
	''' Empty until Data_Vcto is assigned. The getter returns .Value, so a read before that raises
	''' InvalidOperationException instead of returning a default value.
	''' </summary>
	Private _Data_Vcto As Nullable(Of DateTime)
	Private _Quem_Vcto As String

	Public Overridable Property Empresa_Vcto() As Int16
		Get
			Return _Empresa_Vcto
		End Get
		Set(ByVal Value As Int16)
			_Empresa_Vcto = Value
		End Set
	End Property


	Public Overridable Property Obra_Vcto() As String
		Get
			Return _Obra_Vcto
		End Get
		Set(ByVal Value As String)
			_Obra_Vcto = Value
		End Set
	End Property


	Public Overridable Property Processo_Vcto() As Int32
		Get
			Return _Processo_Vcto
		End Get
		Set(ByVal Value As Int32)
			_Processo_Vcto = Value
		End Set
	End Property


	Public Overridable Property Parcela_Vcto() As Int16
		Get
			Return _Parcela_Vcto
		End Get
		Set(ByVal Value As Int16)
			_Parcela_Vcto = Value
		End Set
	End Property


	Public Overridable Property NumVencimento_Vcto() As Int16
		Get
			Return _NumVencimento_Vcto
		End Get
		Set(ByVal Value As Int16)
			_NumVencimento_Vcto = Value
		End Set
	End Property


	Public Overridable Property Data_Vcto() As DateTime
		Get
			Return _Data_Vcto.Value
		End Get
		Set(ByVal Value As DateTime)
			_Data_Vcto = Value
		End Set
	End Property


	Public Overridable Property Quem_Vcto() As String
		Get
			Return _Quem_Vcto
		End Get
		Set(ByVal Value As String)
			_Quem_Vcto = Value
		End Set
	End Property

#End Region

	Public Function ColumnNames() As VencimentosColumnNames
		' Static in an instance method keeps one value per object, so repeated calls on the same
		' instance return the same column-name object.
		Static colunas As VencimentosColumnNames
		If colunas Is Nothing Then
			colunas = New VencimentosColumnNames()
		End If
		Return colunas
	End Function

End Class
