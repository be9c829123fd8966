' Holds one record's twenty-three values as overridable properties over protected fields, exposed
' to COM through a generated dual interface. Its first thirteen members match
' RateioAdiantamentoInfo in name stem, type and order. It then carries nine nullable Double
' amounts, where RateioAdiantamentoInfo has one, and ends with a nullable CodPesFav field. The
' full constructor pushes every argument through its setter; the parameterless one leaves all
' fields at their defaults. Thirteen fields are nullable behind non-nullable properties, so those
' getters throw when read unset, while the rest return their type's default. ColumnNames lazily
' caches one column-name object.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes the public members as a COM dual interface laid out in declaration order, so
''' inserting or reordering members changes it for early-bound clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RateioCalcMensalInfo
Inherits Talledex.UAU.DAL.Info

	'''<summary>
	'''Construtor padrão
	'''</summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Routes all twenty-three arguments through the property setters, so overrides in subclasses
	''' run during construction. Afterwards every nullable field holds a value, because every
	''' parameter is a non-nullable type.
	''' </summary>
	Public Sub New(ByVal Num_RatCalcM As Int32, ByVal Empresa_RatCalcM As Int16, ByVal Obra_RatCalcM As String, ByVal NumCapRH_RatCalcM As Int32, ByVal DataFolha_RatCalcM As DateTime, ByVal TipoProcesso_RatCalcM As Boolean, ByVal NumProc_RatCalcM As Int32, ByVal ValorProcesso_RatCalcM As Double, ByVal Porcentual_RatCalcM As Double, ByVal DataPrevistaPgto_RatCalcM As DateTime, ByVal DataPgto_RatCalcM As DateTime, ByVal ChequeNominal_RatCalcM As String, ByVal CodTv_RatCalcM As String, ByVal ValorTribInss_RatCalcM As Double, ByVal ValorTribIrrf_RatCalcM As Double, ByVal ValorTribFGTS_RatCalcM As Double, ByVal ValorFGTS_RatCalcM As Double, ByVal ValorDepFPAS_RatCalcM As Double, ByVal ValorFgtsD_RatCalcM As Double, ByVal ValorTribFgtsD_RatCalcM As Double, ByVal ValorTribInssD_RatCalcM As Double, ByVal ValorTribIrrfD_RatCalcM As Double, ByVal CodPesFav_RatCalcM As Int32)
	Me.Num_RatCalcM = Num_RatCalcM
	Me.Empresa_RatCalcM = Empresa_RatCalcM
	Me.Obra_RatCalcM = Obra_RatCalcM
	Me.NumCapRH_RatCalcM = NumCapRH_RatCalcM
	Me.DataFolha_RatCalcM = DataFolha_RatCalcM
	Me.TipoProcesso_RatCalcM = TipoProcesso_RatCalcM
	Me.NumProc_RatCalcM = NumProc_RatCalcM
	Me.ValorProcesso_RatCalcM = ValorProcesso_RatCalcM
	Me.Porcentual_RatCalcM = Porcentual_RatCalcM
	Me.DataPrevistaPgto_RatCalcM = DataPrevistaPgto_RatCalcM
	Me.DataPgto_RatCalcM = DataPgto_RatCalcM
	Me.ChequeNominal_RatCalcM = ChequeNominal_RatCalcM
	Me.CodTv_RatCalcM = CodTv_RatCalcM
	Me.ValorTribInss_RatCalcM = ValorTribInss_RatCalcM
	Me.ValorTribIrrf_RatCalcM = ValorTribIrrf_RatCalcM
	Me.ValorTribFGTS_RatCalcM = ValorTribFGTS_RatCalcM
	Me.ValorFGTS_RatCalcM = ValorFGTS_RatCalcM
	Me.ValorDepFPAS_RatCalcM = ValorDepFPAS_RatCalcM
	Me.ValorFgtsD_RatCalcM = ValorFgtsD_RatCalcM
	Me.ValorTribFgtsD_RatCalcM = ValorTribFgtsD_RatCalcM
	Me.ValorTribInssD_RatCalcM = ValorTribInssD_RatCalcM
	Me.ValorTribIrrfD_RatCalcM = ValorTribIrrfD_RatCalcM
	Me.CodPesFav_RatCalcM = CodPesFav_RatCalcM
	End Sub

	''' <summary>
	''' Protected fields let a subclass read them directly and call HasValue on the nullable ones,
	''' which avoids the exception their getters raise when empty.
	''' </summary>
	Protected _Num_RatCalcM As Int32
	''' <summary>
	''' Nullable behind an Int16 property: Empresa_RatCalcM throws InvalidOperationException if read
	''' before being set.
	''' </summary>
	Protected _Empresa_RatCalcM As Int16?
	Protected _Obra_RatCalcM As String
	''' <summary>
	''' Not nullable: on an empty object NumCapRH_RatCalcM reads as 0.
	''' </summary>
	Protected _NumCapRH_RatCalcM As Int32
	Protected _DataFolha_RatCalcM As DateTime
	''' <summary>
	''' Boolean default is False, so TipoProcesso_RatCalcM reads False until set.
	''' </summary>
	Protected _TipoProcesso_RatCalcM As Boolean
	Protected _NumProc_RatCalcM As Int32?
	''' <summary>
	''' Plain Double fields: unset, ValorProcesso_RatCalcM and Porcentual_RatCalcM both read as 0
	''' rather than failing.
	''' </summary>
	Protected _ValorProcesso_RatCalcM As Double
	Protected _Porcentual_RatCalcM As Double
	''' <summary>
	''' Plain DateTime, so it returns DateTime's default when unset. The nullable DataPgto field
	''' below throws in that case instead.
	''' </summary>
	Protected _DataPrevistaPgto_RatCalcM As DateTime
	Protected _DataPgto_RatCalcM As DateTime?
	Protected _ChequeNominal_RatCalcM As String
	Protected _CodTv_RatCalcM As String
	''' <summary>
	''' The nine Double? fields from here to ValorTribIrrfD behave alike. Setting
	''' ValorTribInss_RatCalcM to 0 stores a value, so a later read returns 0. Never setting it
	''' leaves the field empty, and the read throws InvalidOperationException.
	''' </summary>
	Protected _ValorTribInss_RatCalcM As Double?
	Protected _ValorTribIrrf_RatCalcM As Double?
	Protected _ValorTribFGTS_RatCalcM As Double?
	Protected _ValorFGTS_RatCalcM As Double?
	Protected _ValorDepFPAS_RatCalcM As Double?
	Protected _ValorFgtsD_RatCalcM As Double?
	Protected _ValorTribFgtsD_RatCalcM As Double?
	Protected _ValorTribInssD_RatCalcM As Double?
	Protected _ValorTribIrrfD_RatCalcM As Double?
	''' <summary>
	''' The final nullable field; its Int32 property fails the same way when read unset.
	''' </summary>
	Protected _CodPesFav_RatCalcM As Int32?

	Public Overridable Property Num_RatCalcM() As Int32
		Get
			Num_RatCalcM = _Num_RatCalcM
		End Get
		Set(ByVal value As Int32)
			_Num_RatCalcM = value
		End Set
	End Property

	Public Overridable Property Empresa_RatCalcM() As Int16
		Get
			' Converts Int16? to Int16 on return; this is where an empty field raises the
			' exception.
			Empresa_RatCalcM = _Empresa_RatCalcM
		End Get
		Set(ByVal value As Int16)
			_Empresa_RatCalcM = value
		End Set
	End Property

	Public Overridable Property Obra_RatCalcM() As String
		Get
			Obra_RatCalcM = _Obra_RatCalcM
		End Get
		Set(ByVal value As String)
			_Obra_RatCalcM = value
		End Set
	End Property

	Public Overridable Property NumCapRH_RatCalcM() As Int32
		Get
			NumCapRH_RatCalcM = _NumCapRH_RatCalcM
		End Get
		Set(ByVal value As Int32)
			_NumCapRH_RatCalcM = value
		End Set
	End Property

	Public Overridable Property DataFolha_RatCalcM() As DateTime
		Get
			DataFolha_RatCalcM = _DataFolha_RatCalcM
		End Get
		Set(ByVal value As DateTime)
			_DataFolha_RatCalcM = value
		End Set
	End Property

	Public Overridable Property TipoProcesso_RatCalcM() As Boolean
		Get
			TipoProcesso_RatCalcM = _TipoProcesso_RatCalcM
		End Get
		Set(ByVal value As Boolean)
			_TipoProcesso_RatCalcM = value
		End Set
	End Property

	Public Overridable Property NumProc_RatCalcM() As Int32
		Get
			NumProc_RatCalcM = _NumProc_RatCalcM
		End Get
		Set(ByVal value As Int32)
			_NumProc_RatCalcM = value
		End Set
	End Property

	Public Overridable Property ValorProcesso_RatCalcM() As Double
		Get
			ValorProcesso_RatCalcM = _ValorProcesso_RatCalcM
		End Get
		Set(ByVal value As Double)
			_ValorProcesso_RatCalcM = value
		End Set
	End Property

	Public Overridable Property Porcentual_RatCalcM() As Double
		Get
			Porcentual_RatCalcM = _Porcentual_RatCalcM
		End Get
		Set(ByVal value As Double)
			_Porcentual_RatCalcM = value
		End Set
	End Property

	Public Overridable Property DataPrevistaPgto_RatCalcM() As DateTime
		Get
			DataPrevistaPgto_RatCalcM = _DataPrevistaPgto_RatCalcM
		End Get
		Set(ByVal value As DateTime)
			_DataPrevistaPgto_RatCalcM = value
		End Set
	End Property

	Public Overridable Property DataPgto_RatCalcM() As DateTime
		Get
			' Converts DateTime? to DateTime; it throws when DataPgto_RatCalcM was never assigned.
			DataPgto_RatCalcM = _DataPgto_RatCalcM
		End Get
		Set(ByVal value As DateTime)
			_DataPgto_RatCalcM = value
		End Set
	End Property

	Public Overridable Property ChequeNominal_RatCalcM() As String
		Get
			ChequeNominal_RatCalcM = _ChequeNominal_RatCalcM
		End Get
		Set(ByVal value As String)
			_ChequeNominal_RatCalcM = value
		End Set
	End Property

	Public Overridable Property CodTv_RatCalcM() As String
		Get
			CodTv_RatCalcM = _CodTv_RatCalcM
		End Get
		Set(ByVal value As String)
			_CodTv_RatCalcM = value
		End Set
	End Property

	Public Overridable Property ValorTribInss_RatCalcM() As Double
		Get
			' Each getter for the Double? amounts performs this narrowing conversion, so reading
			' any unset amount fails here rather than yielding 0.
			ValorTribInss_RatCalcM = _ValorTribInss_RatCalcM
		End Get
		Set(ByVal value As Double)
			_ValorTribInss_RatCalcM = value
		End Set
	End Property

	Public Overridable Property ValorTribIrrf_RatCalcM() As Double
		Get
			ValorTribIrrf_RatCalcM = _ValorTribIrrf_RatCalcM
		End Get
		Set(ByVal value As Double)
			_ValorTribIrrf_RatCalcM = value
		End Set
	End Property

	Public Overridable Property ValorTribFGTS_RatCalcM() As Double
		Get
			ValorTribFGTS_RatCalcM = _ValorTribFGTS_RatCalcM
		End Get
		Set(ByVal value As Double)
			_ValorTribFGTS_RatCalcM = value
		End Set
	End Property

	Public Overridable Property ValorFGTS_RatCalcM() As Double
		Get
			ValorFGTS_RatCalcM = _ValorFGTS_RatCalcM
		End Get
		Set(ByVal value As Double)
			_ValorFGTS_RatCalcM = value
		End Set
	End Property

	Public Overridable Property ValorDepFPAS_RatCalcM() As Double
		Get
			ValorDepFPAS_RatCalcM = _ValorDepFPAS_RatCalcM
		End Get
		Set(ByVal value As Double)
			_ValorDepFPAS_RatCalcM = value
		End Set
	End Property

	Public Overridable Property ValorFgtsD_RatCalcM() As Double
		Get
			ValorFgtsD_RatCalcM = _ValorFgtsD_RatCalcM
		End Get
		Set(ByVal value As Double)
			_ValorFgtsD_RatCalcM = value
		End Set
	End Property

	Public Overridable Property ValorTribFgtsD_RatCalcM() As Double
		Get
			ValorTribFgtsD_RatCalcM = _ValorTribFgtsD_RatCalcM
		End Get
		Set(ByVal value As Double)
			_ValorTribFgtsD_RatCalcM = value
		End Set
	End Property

	Public Overridable Property ValorTribInssD_RatCalcM() As Double
		Get
			ValorTribInssD_RatCalcM = _ValorTribInssD_RatCalcM
		End Get
		Set(ByVal value As Double)
			_ValorTribInssD_RatCalcM = value
		End Set
	End Property

	Public Overridable Property ValorTribIrrfD_RatCalcM() As Double
		Get
			ValorTribIrrfD_RatCalcM = _ValorTribIrrfD_RatCalcM
		End Get
		Set(ByVal value As Double)
			_ValorTribIrrfD_RatCalcM = value
		End Set
	End Property

	Public Overridable Property CodPesFav_RatCalcM() As Int32
		Get
			' Int32? to Int32 conversion; it fails if the favoured-party code was never set.
			CodPesFav_RatCalcM = _CodPesFav_RatCalcM
		End Get
		Set(ByVal value As Int32)
			_CodPesFav_RatCalcM = value
		End Set
	End Property


	Private clk As _RateioCalcMensal.RateioCalcMensalColumnNames
	''' <summary>
	''' Creates the column-name object on the first call and returns that same cached instance on
	''' later calls for this object.
	''' </summary>
	Public Function ColumnNames() As _RateioCalcMensal.RateioCalcMensalColumnNames
		If clk Is Nothing Then clk = New _RateioCalcMensal.RateioCalcMensalColumnNames
		Return clk
	End Function
End Class
