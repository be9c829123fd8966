Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class VendasLogParcHistInfo

	Inherits DAL.Info

	Private _Empresa_vlp As Short
	Private _Obra_Vlp As String
	Private _NumVen_Vlp As Integer
	Private _NumVhist_vlp As Integer
	Private _NumParam_Vlp As Integer
	Private _Tipo_Vlp As String
	Private _NumParc_Vlp As Integer
	Private _Valor_Vlp As Double
	Private _Juros_Vlp As Double
	Private _Como_Vlp As String
	Private _IdxReaj_Vlp As String
	Private _Amort_Vlp As Byte
	Private _BeginEnd_Vlp As Byte
	Private _DtParc_Vlp As Date
	Private _DtJuros_Vlp As Date
	Private _DtReaj_Vlp As Date
	Private _DtJurosComJuros_Vlp As Byte
	''' <summary>
	''' Has no value until the property setter or the populated constructor runs, and the setter
	''' gives no way to clear it again.
	''' </summary>
	Private _DataSegJuros_vlp As Nullable(Of Date)
	Private _PorcSegJuros_vlp As Nullable(Of Double)
	Private _CarenciaAtraso_vlp As Short
	Private _CarenciaAtrasoCorrecao_vlp As Short
	Private _CobrarJurosProRata_vlp As Short
	Private _CobrarJurosProRataPrimeiroMes_vlp As Boolean
	''' <summary>
	''' Nothing until the first ColumnNames call, then reused for every later call on this instance.
	''' </summary>
	Private _ColumnNamesCache As _VendasLogParcHist.VendasLogParcHistColumnNames

	''' <summary>
	''' Leaves every field at its type default: strings Nothing, numbers 0, Boolean False, Date
	''' fields at Date.MinValue and the two Nullable fields with no value. Reading DataSegJuros_vlp
	''' or PorcSegJuros_vlp on such an instance throws InvalidOperationException until they are
	''' assigned.
	''' </summary>
	Public Sub New()
	End Sub

	'Method to create the object populated
	Public Sub New ( _
						ByVal Empresa_vlp As Short, _
						ByVal Obra_Vlp As String, _
						ByVal NumVen_Vlp As Integer, _
						ByVal NumVhist_vlp As Integer, _
						ByVal NumParam_Vlp As Integer, _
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
						ByVal DtJurosComJuros_Vlp As Byte, _
						ByVal DataSegJuros_vlp As Date, _
						ByVal PorcSegJuros_vlp As Double, _
						ByVal CarenciaAtraso_vlp As Short, _
						ByVal CarenciaAtrasoCorrecao_vlp As Short, _
						ByVal CobrarJurosProRata_vlp As Short, _
						ByVal CobrarJurosProRataPrimeiroMes_vlp As Boolean _
		 )
		' Assignments go through the Overridable properties rather than the fields, so a derived
		' class's setters run during construction. Afterwards every field holds a value, including
		' the two Nullable ones, because DataSegJuros_vlp and PorcSegJuros_vlp arrive as plain
		' Date and Double. Obra_Vlp comes before NumVen_Vlp here, the reverse of
		' VendasLogParcInfo, so positional calls must follow this class's own order.
		Me.Empresa_vlp = Empresa_vlp
		Me.Obra_Vlp = Obra_Vlp
		Me.NumVen_Vlp = NumVen_Vlp
		Me.NumVhist_vlp = NumVhist_vlp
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
		Me.DtJurosComJuros_Vlp = DtJurosComJuros_Vlp
		Me.DataSegJuros_vlp = DataSegJuros_vlp
		Me.PorcSegJuros_vlp = PorcSegJuros_vlp
		Me.CarenciaAtraso_vlp = CarenciaAtraso_vlp
		Me.CarenciaAtrasoCorrecao_vlp = CarenciaAtrasoCorrecao_vlp
		Me.CobrarJurosProRata_vlp = CobrarJurosProRata_vlp
		Me.CobrarJurosProRataPrimeiroMes_vlp = CobrarJurosProRataPrimeiroMes_vlp
	End Sub

	Public Overridable Property Empresa_vlp As Short
		Get
			Return _Empresa_vlp
		End Get
		Set(ByVal value As Short)
			_Empresa_vlp = value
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

	Public Overridable Property NumVen_Vlp As Integer
		Get
			Return _NumVen_Vlp
		End Get
		Set(ByVal value As Integer)
			_NumVen_Vlp = value
		End Set
	End Property

	Public Overridable Property NumVhist_vlp As Integer
		Get
			Return _NumVhist_vlp
		End Get
		Set(ByVal value As Integer)
			_NumVhist_vlp = value
		End Set
	End Property

	Public Overridable Property NumParam_Vlp As Integer
		Get
			Return _NumParam_Vlp
		End Get
		Set(ByVal value As Integer)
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
			Return _NumParc_Vlp
		End Get
		Set(ByVal value As Integer)
			_NumParc_Vlp = value
		End Set
	End Property

	Public Overridable Property Valor_Vlp As Double
		Get
			Return _Valor_Vlp
		End Get
		Set(ByVal value As Double)
			_Valor_Vlp = value
		End Set
	End Property

	Public Overridable Property Juros_Vlp As Double
		Get
			Return _Juros_Vlp
		End Get
		Set(ByVal value As Double)
			_Juros_Vlp = value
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
			Return _Amort_Vlp
		End Get
		Set(ByVal value As Byte)
			_Amort_Vlp = value
		End Set
	End Property

	Public Overridable Property BeginEnd_Vlp As Byte
		Get
			Return _BeginEnd_Vlp
		End Get
		Set(ByVal value As Byte)
			_BeginEnd_Vlp = value
		End Set
	End Property

	Public Overridable Property DtParc_Vlp As Date
		Get
			Return _DtParc_Vlp
		End Get
		Set(ByVal value As Date)
			_DtParc_Vlp = value
		End Set
	End Property

	Public Overridable Property DtJuros_Vlp As Date
		Get
			Return _DtJuros_Vlp
		End Get
		Set(ByVal value As Date)
			_DtJuros_Vlp = value
		End Set
	End Property

	Public Overridable Property DtReaj_Vlp As Date
		Get
			Return _DtReaj_Vlp
		End Get
		Set(ByVal value As Date)
			_DtReaj_Vlp = value
		End Set
	End Property

	Public Overridable Property DtJurosComJuros_Vlp As Byte
		Get
			Return _DtJurosComJuros_Vlp
		End Get
		Set(ByVal value As Byte)
			_DtJurosComJuros_Vlp = value
		End Set
	End Property

	Public Overridable Property DataSegJuros_vlp As Date
		Get
			' Nullable.Value throws InvalidOperationException when no value has been set, for
			' example on an instance from the parameterless constructor, so an absent value can
			' never be read as a default Date here.
			Return _DataSegJuros_vlp.Value
		End Get
		Set(ByVal value As Date)
			' Always stores a value, so once assigned the field cannot go back to having no value
			' through this property.
			_DataSegJuros_vlp = New Nullable(Of Date)(value)
		End Set
	End Property

	Public Overridable Property PorcSegJuros_vlp As Double
		Get
			' Same rule as DataSegJuros_vlp: a read before any assignment throws
			' InvalidOperationException instead of returning 0.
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

	'Menores que zero: não tem (usa o global). 0: não cobra nenhum período. > 0: número de períodos carência
	Public Overridable Property CobrarJurosProRata_vlp As Short
		Get
			' An instance from the parameterless constructor reads 0 here, which under the rule
			' above means no period is charged rather than falling back to the global setting. A
			' caller that wants the global behavior must set a negative value explicitly.
			Return _CobrarJurosProRata_vlp
		End Get
		Set(ByVal value As Short)
			_CobrarJurosProRata_vlp = value
		End Set
	End Property

	'Habilita cobrança de juros pró-rata em meses que não são o primeiro mês contábil da parcela (valor calculado em dias corridos)
	Public Overridable Property CobrarJurosProRataPrimeiroMes_vlp As Boolean
		Get
			Return _CobrarJurosProRataPrimeiroMes_vlp
		End Get
		Set(ByVal value As Boolean)
			_CobrarJurosProRataPrimeiroMes_vlp = value
		End Set
	End Property

	Public Function ColumnNames() As _VendasLogParcHist.VendasLogParcHistColumnNames
		' The first call builds the helper and stores it, and every later call returns that same
		' object.
		If _ColumnNamesCache Is Nothing Then
			_ColumnNamesCache = New _VendasLogParcHist.VendasLogParcHistColumnNames()
		End If
		Return _ColumnNamesCache
	End Function
End Class
