Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._VelocidadeVenda

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VelocidadeVendaInfo
	Inherits Info





#Region "Propriedades"
	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Takes plain DateTime and Double for the nullable-backed properties, so this constructor
	''' cannot leave them empty. Each value is stored through its Overridable setter.
	''' </summary>
	Public Sub New(ByVal CodTipoUnid_VV As String, ByVal NumBloco_VV As Int32, ByVal Mes_VV As DateTime, ByVal Qtde_VV As Double, ByVal UsrCad_VV As String, ByVal DataCad_VV As DateTime, ByVal UsrAlt_VV As String, ByVal DataAlt_VV As DateTime, ByVal Valor_VV As Double, ByVal Percentual_VV As Double, ByVal QtdePerFisica_VV As Double, ByVal ValorPerFisica_VV As Double, ByVal PercPemFisica_VV As Double)
		MyBase.New()
		Me.CodTipoUnid_VV = CodTipoUnid_VV
		Me.NumBloco_VV = NumBloco_VV
		Me.Mes_VV = Mes_VV
		Me.Qtde_VV = Qtde_VV
		Me.UsrCad_VV = UsrCad_VV
		Me.DataCad_VV = DataCad_VV
		Me.UsrAlt_VV = UsrAlt_VV
		Me.DataAlt_VV = DataAlt_VV
		Me.Valor_VV = Valor_VV
		Me.Percentual_VV = Percentual_VV
		Me.QtdePerFisica_VV = QtdePerFisica_VV
		Me.ValorPerFisica_VV = ValorPerFisica_VV
		Me.PercPemFisica_VV = PercPemFisica_VV
	End Sub

	'Private Variables
	Private _CodTipoUnid_VV As String
	Private _NumBloco_VV As Int32
	Private _Mes_VV As DateTime
	Private _Qtde_VV As Double
	Private _UsrCad_VV As String
	Private _DataCad_VV As DateTime
	Private _UsrAlt_VV As String
	''' <summary>
	''' Starts empty, and the DataAlt_VV getter's .Value throws InvalidOperationException until a
	''' date is set. Once set, the DateTime setter can only replace it, never clear it.
	''' </summary>
	Private _DataAlt_VV As Nullable(Of DateTime)
	Private _Valor_VV As Double
	Private _Percentual_VV As Double
	''' <summary>
	''' These three follow the same rule as _DataAlt_VV. For example, reading QtdePerFisica_VV right
	''' after New VelocidadeVendaInfo() throws, while setting it to 0 first makes the read return 0.
	''' </summary>
	Private _QtdePerFisica_VV As Nullable(Of Double)
	Private _ValorPerFisica_VV As Nullable(Of Double)
	Private _PercPemFisica_VV As Nullable(Of Double)

	Public Overridable Property CodTipoUnid_VV() As String
		Get
			Return _CodTipoUnid_VV
		End Get
		Set(ByVal Value As String)
			_CodTipoUnid_VV = Value
		End Set
	End Property


	Public Overridable Property NumBloco_VV() As Int32
		Get
			Return _NumBloco_VV
		End Get
		Set(ByVal Value As Int32)
			_NumBloco_VV = Value
		End Set
	End Property


	Public Overridable Property Mes_VV() As DateTime
		Get
			Return _Mes_VV
		End Get
		Set(ByVal Value As DateTime)
			_Mes_VV = Value
		End Set
	End Property


	Public Overridable Property Qtde_VV() As Double
		Get
			Return _Qtde_VV
		End Get
		Set(ByVal Value As Double)
			_Qtde_VV = Value
		End Set
	End Property


	Public Overridable Property UsrCad_VV() As String
		Get
			Return _UsrCad_VV
		End Get
		Set(ByVal Value As String)
			_UsrCad_VV = Value
		End Set
	End Property


	Public Overridable Property DataCad_VV() As DateTime
		Get
			Return _DataCad_VV
		End Get
		Set(ByVal Value As DateTime)
			_DataCad_VV = Value
		End Set
	End Property


	Public Overridable Property UsrAlt_VV() As String
		Get
			Return _UsrAlt_VV
		End Get
		Set(ByVal Value As String)
			_UsrAlt_VV = Value
		End Set
	End Property


	Public Overridable Property DataAlt_VV() As DateTime
		Get
			Return _DataAlt_VV.Value
		End Get
		Set(ByVal Value As DateTime)
			_DataAlt_VV = Value
		End Set
	End Property


	Public Overridable Property Valor_VV() As Double
		Get
			Return _Valor_VV
		End Get
		Set(ByVal Value As Double)
			_Valor_VV = Value
		End Set
	End Property


	Public Overridable Property Percentual_VV() As Double
		Get
			Return _Percentual_VV
		End Get
		Set(ByVal Value As Double)
			_Percentual_VV = Value
		End Set
	End Property


	Public Overridable Property QtdePerFisica_VV() As Double
		Get
			Return _QtdePerFisica_VV.Value
		End Get
		Set(ByVal Value As Double)
			_QtdePerFisica_VV = Value
		End Set
	End Property


	Public Overridable Property ValorPerFisica_VV() As Double
		Get
			Return _ValorPerFisica_VV.Value
		End Get
		Set(ByVal Value As Double)
			_ValorPerFisica_VV = Value
		End Set
	End Property


	Public Overridable Property PercPemFisica_VV() As Double
		Get
			Return _PercPemFisica_VV.Value
		End Get
		Set(ByVal Value As Double)
			_PercPemFisica_VV = Value
		End Set
	End Property

#End Region

	Public Function ColumnNames() As VelocidadeVendaColumnNames
		' Built lazily once per object and reused on later calls to the same instance.
		Static colunas As VelocidadeVendaColumnNames
		If colunas Is Nothing Then
			colunas = New VelocidadeVendaColumnNames()
		End If
		Return colunas
	End Function

End Class
