Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._ValoresResp

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ValoresRespInfo
	Inherits Info





#Region "Propriedades"
	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Each argument goes through its Overridable property, so overriding setters in a derived
	''' class see these values. Anexos_ValResp is set last, which makes it readable afterwards.
	''' </summary>
	Public Sub New(ByVal Num_ValResp As Int32, ByVal NumForm_ValResp As Int16, ByVal NumPerg_ValResp As Int16, ByVal Resp_ValResp As String, ByVal ComObs_ValResp As Byte, ByVal Ordem_ValResp As Int32, ByVal ObsObrigatorio_ValResp As Byte, ByVal Peso_ValResp As Double, ByVal Anexos_ValResp As Byte)
		MyBase.New()
		Me.Num_ValResp = Num_ValResp
		Me.NumForm_ValResp = NumForm_ValResp
		Me.NumPerg_ValResp = NumPerg_ValResp
		Me.Resp_ValResp = Resp_ValResp
		Me.ComObs_ValResp = ComObs_ValResp
		Me.Ordem_ValResp = Ordem_ValResp
		Me.ObsObrigatorio_ValResp = ObsObrigatorio_ValResp
		Me.Peso_ValResp = Peso_ValResp
		Me.Anexos_ValResp = Anexos_ValResp
	End Sub

	'Private Variables
	Private _Num_ValResp As Int32
	Private _NumForm_ValResp As Int16
	Private _NumPerg_ValResp As Int16
	Private _Resp_ValResp As String
	Private _ComObs_ValResp As Byte
	Private _Ordem_ValResp As Int32
	Private _ObsObrigatorio_ValResp As Byte
	Private _Peso_ValResp As Double
	''' <summary>
	''' Unlike ComObs_ValResp and ObsObrigatorio_ValResp, which read as 0 when never set, this field
	''' starts empty. Its getter's .Value call throws InvalidOperationException until a Byte has
	''' been assigned.
	''' </summary>
	Private _Anexos_ValResp As Nullable(Of Byte)

	Public Overridable Property Num_ValResp() As Int32
		Get
			Return _Num_ValResp
		End Get
		Set(ByVal Value As Int32)
			_Num_ValResp = Value
		End Set
	End Property


	Public Overridable Property NumForm_ValResp() As Int16
		Get
			Return _NumForm_ValResp
		End Get
		Set(ByVal Value As Int16)
			_NumForm_ValResp = Value
		End Set
	End Property


	Public Overridable Property NumPerg_ValResp() As Int16
		Get
			Return _NumPerg_ValResp
		End Get
		Set(ByVal Value As Int16)
			_NumPerg_ValResp = Value
		End Set
	End Property


	Public Overridable Property Resp_ValResp() As String
		Get
			Return _Resp_ValResp
		End Get
		Set(ByVal Value As String)
			_Resp_ValResp = Value
		End Set
	End Property


	Public Overridable Property ComObs_ValResp() As Byte
		Get
			Return _ComObs_ValResp
		End Get
		Set(ByVal Value As Byte)
			_ComObs_ValResp = Value
		End Set
	End Property


	Public Overridable Property Ordem_ValResp() As Int32
		Get
			Return _Ordem_ValResp
		End Get
		Set(ByVal Value As Int32)
			_Ordem_ValResp = Value
		End Set
	End Property


	Public Overridable Property ObsObrigatorio_ValResp() As Byte
		Get
			Return _ObsObrigatorio_ValResp
		End Get
		Set(ByVal Value As Byte)
			_ObsObrigatorio_ValResp = Value
		End Set
	End Property


	Public Overridable Property Peso_ValResp() As Double
		Get
			Return _Peso_ValResp
		End Get
		Set(ByVal Value As Double)
			_Peso_ValResp = Value
		End Set
	End Property


	Public Overridable Property Anexos_ValResp() As Byte
		Get
			Return _Anexos_ValResp.Value
		End Get
		Set(ByVal Value As Byte)
			_Anexos_ValResp = Value
		End Set
	End Property

#End Region

	Public Function ColumnNames() As ValoresRespColumnNames
		' Per-instance Static cache: the Is Nothing test succeeds only on the first call for a
		' given object.
		Static colunas As ValoresRespColumnNames
		If colunas Is Nothing Then
			colunas = New ValoresRespColumnNames()
		End If
		Return colunas
	End Function

End Class
