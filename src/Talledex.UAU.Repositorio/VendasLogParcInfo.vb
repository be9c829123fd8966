' Carries one VendasLogParc record's values as a COM-visible property bag built on DAL.Info. It
' has the same properties as VendasLogParcHistInfo except NumVhist_vlp, with a Short NumParam_Vlp
' and a different constructor parameter order. Ten of its properties sit on Nullable backing
' fields whose getters call .Value, so each throws until it is assigned. The populated constructor
' assigns all of them, but an instance from the parameterless constructor must have each one set
' before it is read. ColumnNames returns a _VendasLogParc helper created on first use and reused
' for the instance's lifetime.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class VendasLogParcInfo

	Inherits DAL.Info

	Private _Empresa_vlp As Short
	Private _NumVen_Vlp As Integer
	Private _Obra_Vlp As String
	''' <summary>
	''' This is Short here, while the history class uses Integer. A value copied across must fit
	''' Short's range of -32768 to 32767, or the narrowing conversion fails with an overflow.
	''' </summary>
	Private _NumParam_Vlp As Short
	Private _Tipo_Vlp As String
	''' <summary>
	''' Starts with no value, so reading NumParc_Vlp before it is assigned throws
	''' InvalidOperationException. The same holds for every Nullable field below.
	''' </summary>
	Private _NumParc_Vlp As Nullable(Of Integer)
	Private _Valor_Vlp As Nullable(Of Double)
	Private _Juros_Vlp As Nullable(Of Double)
	Private _Como_Vlp As String
	Private _IdxReaj_Vlp As String
	Private _Amort_Vlp As Nullable(Of Byte)
	Private _BeginEnd_Vlp As Nullable(Of Byte)
	Private _DtParc_Vlp As Nullable(Of Date)
	Private _DtJuros_Vlp As Nullable(Of Date)
	Private _DtReaj_Vlp As Nullable(Of Date)
	''' <summary>
	''' A plain Byte, unlike the Nullable fields around it, so it reads 0 rather than throwing when
	''' it has never been set.
	''' </summary>
	Private _DtJurosComJuros_vlp As Byte
	Private _DataSegJuros_vlp As Nullable(Of Date)
	Private _PorcSegJuros_vlp As Nullable(Of Double)
	Private _CarenciaAtraso_vlp As Short
	Private _CarenciaAtrasoCorrecao_vlp As Short
	Private _CobrarJurosProRata_vlp As Short
	Private _CobrarJurosProRataPrimeiroMes_Vlp As Boolean
	Private _ColumnNamesCache As _VendasLogParc.VendasLogParcColumnNames

	''' <summary>
	''' Leaves all ten Nullable fields with no value, so each matching property must be set before
	''' any read. The remaining plain fields start at 0, False or Nothing.
	''' </summary>
	Public Sub New()
	End Sub

	'Method to create the object populated
	Public Sub New ( _
						ByVal Empresa_vlp As Short, _
						ByVal NumVen_Vlp As Integer, _
						ByVal Obra_Vlp As String, _
						ByVal NumParam_Vlp As Short, _
						ByVal Tipo_Vlp As String, _
						ByVal NumParc_Vlp As Integer, _
						ByVal Valor_Vlp As Double, _
						ByVal Juros_Vlp As Double, _
						ByVal Como_Vlp As String, _
						ByVal IdxReaj_Vlp As String, _
						ByVal Amort_Vlp As Byte, _
						ByVal BeginEnd_Vlp As Byte, _
						ByVal DtParc_Vlp As Date, _
						ByVal DtJuros_Vlp As Date, _
						ByVal DtReaj_Vlp As Date, _
						ByVal DtJurosComJuros_vlp As Byte, _
						ByVal DataSegJuros_vlp As Date, _
						ByVal PorcSegJuros_vlp As Double, _
						ByVal CarenciaAtraso_vlp As Short, _
						ByVal CarenciaAtrasoCorrecao_vlp As Short, _
						ByVal CobrarJurosProRata_vlp As Short, _
						ByVal CobrarJurosProRataPrimeiroMes_Vlp As Boolean _
		 )
		' There is no NumVhist_vlp, and NumVen_Vlp comes before Obra_Vlp, so positional calls
		' written for VendasLogParcHistInfo do not fit here. Assigning through the Overridable
		' properties lets derived setters run and gives every Nullable field a value.
		Me.Empresa_vlp = Empresa_vlp
		Me.NumVen_Vlp = NumVen_Vlp
		Me.Obra_Vlp = Obra_Vlp
		Me.NumParam_Vlp = NumParam_Vlp
		Me.Tipo_Vlp = Tipo_Vlp
		Me.NumParc_Vlp = NumParc_Vlp
		Me.Valor_Vlp = Valor_Vlp
		Me.Juros_Vlp = Juros_Vlp
		Me.Como_Vlp = Como_Vlp
		Me.IdxReaj_Vlp = IdxReaj_Vlp
		Me.Amort_Vlp = Amort_Vlp
		Me.BeginEnd_Vlp = BeginEnd_Vlp
		Me.DtParc_Vlp = DtParc_Vlp
		Me.DtJuros_Vlp = DtJuros_Vlp
		Me.DtReaj_Vlp = DtReaj_Vlp
		Me.DtJurosComJuros_vlp = DtJurosComJuros_vlp
		Me.DataSegJuros_vlp = DataSegJuros_vlp
		Me.PorcSegJuros_vlp = PorcSegJuros_vlp
		Me.CarenciaAtraso_vlp = CarenciaAtraso_vlp
		Me.CarenciaAtrasoCorrecao_vlp = CarenciaAtrasoCorrecao_vlp
		Me.CobrarJurosProRata_vlp = CobrarJurosProRata_vlp
		Me.CobrarJurosProRataPrimeiroMes_Vlp = CobrarJurosProRataPrimeiroMes_Vlp
	End Sub

	Public Overridable Property Empresa_vlp As Short
		Get
			Return _Empresa_vlp
		End Get
		Set(ByVal value As Short)
			_Empresa_vlp = value
		End Set
	End Property

	Public Overridable Property NumVen_Vlp As Integer
		Get
			Return _NumVen_Vlp
		End Get
		Set(ByVal value As Integer)
			_NumVen_Vlp = value
		End Set
	End Property

	Public Overridable Property Obra_Vlp As String
		Get
			Return _Obra_Vlp
		End Get
		Set(ByVal value As String)
			_Obra_Vlp = value
		End Set
	End Property

	Public Overridable Property NumParam_Vlp As Short
		Get
			Return _NumParam_Vlp
		End Get
		Set(ByVal value As Short)
			_NumParam_Vlp = value
		End Set
	End Property

	Public Overridable Property Tipo_Vlp As String
		Get
			Return _Tipo_Vlp
		End Get
		Set(ByVal value As String)
			_Tipo_Vlp = value
		End Set
	End Property

	Public Overridable Property NumParc_Vlp As Integer
		Get
			' Nullable.Value throws InvalidOperationException when nothing has been assigned. The
			' getters of the other Nullable-backed properties below behave the same way.
			Return _NumParc_Vlp.Value
		End Get
		Set(ByVal value As Integer)
			' Always wraps the value, so through this property the field can only go from no value
			' to a value, never back.
			_NumParc_Vlp = New Nullable(Of Integer)(value)
		End Set
	End Property

	Public Overridable Property Valor_Vlp As Double
		Get
			Return _Valor_Vlp.Value
		End Get
		Set(ByVal value As Double)
			_Valor_Vlp = New Nullable(Of Double)(value)
		End Set
	End Property

	Public Overridable Property Juros_Vlp As Double
		Get
			Return _Juros_Vlp.Value
		End Get
		Set(ByVal value As Double)
			_Juros_Vlp = New Nullable(Of Double)(value)
		End Set
	End Property

	Public Overridable Property Como_Vlp As String
		Get
			Return _Como_Vlp
		End Get
		Set(ByVal value As String)
			_Como_Vlp = value
		End Set
	End Property

	Public Overridable Property IdxReaj_Vlp As String
		Get
			Return _IdxReaj_Vlp
		End Get
		Set(ByVal value As String)
			_IdxReaj_Vlp = value
		End Set
	End Property

	Public Overridable Property Amort_Vlp As Byte
		Get
			Return _Amort_Vlp.Value
		End Get
		Set(ByVal value As Byte)
			_Amort_Vlp = New Nullable(Of Byte)(value)
		End Set
	End Property

	Public Overridable Property BeginEnd_Vlp As Byte
		Get
			Return _BeginEnd_Vlp.Value
		End Get
		Set(ByVal value As Byte)
			_BeginEnd_Vlp = New Nullable(Of Byte)(value)
		End Set
	End Property

	Public Overridable Property DtParc_Vlp As Date
		Get
			Return _DtParc_Vlp.Value
		End Get
		Set(ByVal value As Date)
			_DtParc_Vlp = New Nullable(Of Date)(value)
		End Set
	End Property

	Public Overridable Property DtJuros_Vlp As Date
		Get
			Return _DtJuros_Vlp.Value
		End Get
		Set(ByVal value As Date)
			_DtJuros_Vlp = New Nullable(Of Date)(value)
		End Set
	End Property

	Public Overridable Property DtReaj_Vlp As Date
		Get
			Return _DtReaj_Vlp.Value
		End Get
		Set(ByVal value As Date)
			_DtReaj_Vlp = New Nullable(Of Date)(value)
		End Set
	End Property

	Public Overridable Property DtJurosComJuros_vlp As Byte
		Get
			Return _DtJurosComJuros_vlp
		End Get
		Set(ByVal value As Byte)
			_DtJurosComJuros_vlp = value
		End Set
	End Property

	Public Overridable Property DataSegJuros_vlp As Date
		Get
			Return _DataSegJuros_vlp.Value
		End Get
		Set(ByVal value As Date)
			_DataSegJuros_vlp = New Nullable(Of Date)(value)
		End Set
	End Property

	Public Overridable Property PorcSegJuros_vlp As Double
		Get
			Return _PorcSegJuros_vlp.Value
		End Get
		Set(ByVal value As Double)
			_PorcSegJuros_vlp = New Nullable(Of Double)(value)
		End Set
	End Property

	Public Overridable Property CarenciaAtraso_vlp As Short
		Get
			Return _CarenciaAtraso_vlp
		End Get
		Set(ByVal value As Short)
			_CarenciaAtraso_vlp = value
		End Set
	End Property

	Public Overridable Property CarenciaAtrasoCorrecao_vlp As Short
		Get
			Return _CarenciaAtrasoCorrecao_vlp
		End Get
		Set(ByVal value As Short)
			_CarenciaAtrasoCorrecao_vlp = value
		End Set
	End Property

	Public Overridable Property CobrarJurosProRata_vlp As Short
		Get
			' A plain Short, so it reads 0 when never set. VendasLogParcHistInfo documents what
			' negative, zero and positive values mean for its property of the same name.
			Return _CobrarJurosProRata_vlp
		End Get
		Set(ByVal value As Short)
			_CobrarJurosProRata_vlp = value
		End Set
	End Property

	Public Overridable Property CobrarJurosProRataPrimeiroMes_Vlp As Boolean
		Get
			Return _CobrarJurosProRataPrimeiroMes_Vlp
		End Get
		Set(ByVal value As Boolean)
			_CobrarJurosProRataPrimeiroMes_Vlp = value
		End Set
	End Property

	Public Function ColumnNames() As _VendasLogParc.VendasLogParcColumnNames
		If _ColumnNamesCache Is Nothing Then
			' Built on the first call only, and every later call returns the cached object.
			_ColumnNamesCache = New _VendasLogParc.VendasLogParcColumnNames()
		End If
		Return _ColumnNamesCache
	End Function
End Class
