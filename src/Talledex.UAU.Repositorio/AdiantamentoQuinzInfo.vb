' Holds the values of one AdiantamentoQuinz record as a plain property bag. Each Overridable
' property reads and writes its own protected backing field with no checks, and no value is
' derived from another. The full constructor fills every field by going through those properties,
' while the empty constructor leaves them all at type defaults. Several fields are stored as
' Nullable but exposed through non-nullable properties, so an empty one can exist in the object
' but cannot be read back through its property. ColumnNames hands out one
' AdiantamentoQuinzColumnNames object per instance, created on first use.
Imports Talledex.UAU.DAL
Imports System

''' <summary>
''' AutoDual makes COM clients bind to a dual interface generated from the public members, so
''' adding, removing or reordering public members changes the interface those clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AdiantamentoQuinzInfo : Inherits Info

	''' <summary>
	''' Backing fields are Protected, so a subclass can write them directly and skip the setters,
	''' including leaving the Nullable ones empty.
	''' </summary>
	Protected _NumCapRH_AdQ As Int32
	Protected _Empresa_AdQ As Int16
	Protected _Obra_AdQ As String
	''' <summary>
	''' Non-nullable DateTime fields such as this one hold DateTime.MinValue after the empty
	''' constructor, so an unfilled date reads as that value rather than as missing.
	''' </summary>
	Protected _DataFolha_AdQ As DateTime
	Protected _ValorAdiant_AdQ As Double
	Protected _ValorRemuneracao_AdQ As Double
	Protected _ValorIrrf_AdQ As Double
	''' <summary>
	''' Nullable field behind a plain Int16 property: the getter converts it to Int16, which throws
	''' InvalidOperationException while the field has no value. The setter always stores a value, so
	''' once set through the property the field never returns to empty.
	''' </summary>
	Protected _CodProvDesc_AdQ As System.Nullable (Of Int16)
	Protected _ValorProvDesc_AdQ As Double
	Protected _ValorArredRem_AdQ As Double
	Protected _ValorTransporte_AdQ As Double
	Protected _QtdeHoras_AdQ As Double
	Protected _ValorArred_AdQ As Double
	Protected _ValorAdicional_AdQ As Double
	Protected _UsrCad_AdQ As String
	Protected _DataCad_AdQ As DateTime
	''' <summary>
	''' Same Nullable-behind-plain-property pattern as _CodProvDesc_AdQ; it holds likewise for
	''' _EmpresaProc_AdQ, _DataPgto_AdQ, _ValSalBase_AdQ, _NumFunc_AdQ, _BaseBrutaIRRF_AdQ,
	''' _VlrDedIRRFDependente_AdQ and _IndicaCalculoIRRF_AdQ.
	''' </summary>
	Protected _NumProc_AdQ As System.Nullable (Of Int32)
	Protected _ObraProc_AdQ As String
	Protected _EmpresaProc_AdQ As System.Nullable (Of Int16)
	Protected _ValProventos_AdQ As Double
	Protected _ValDescontos_AdQ As Double
	Protected _ValBruto_AdQ As Double
	Protected _ValTribIrrf_AdQ As Double
	Protected _PorcAliqIrrf_AdQ As Double
	Protected _DataPgto_AdQ As System.Nullable (Of DateTime)
	Protected _CAP_AdQ As String
	Protected _DataPrevistaPgto_AdQ As DateTime
	Protected _ValSalBase_AdQ As System.Nullable (Of Double)
	Protected _CodCargo_AdQ As String
	Protected _NumFunc_AdQ As System.Nullable (Of Int32)
	Protected _CodDep_AdQ As String
	Protected _BaseBrutaIRRF_AdQ As System.Nullable (Of Double)
	Protected _VlrDedIRRFDependente_AdQ As System.Nullable (Of Double)
	Protected _IndicaCalculoIRRF_AdQ As System.Nullable (Of Byte)

	''' <summary>
	''' Leaves every field at its type default: 0 for numbers, Nothing for strings,
	''' DateTime.MinValue for dates and no value for the Nullable fields. Those Nullable fields must
	''' be set before their properties are read.
	''' </summary>
	Public Sub New()
	End Sub



	''' <summary>
	''' Every argument is non-nullable, so this path cannot produce a record with an empty Nullable
	''' field. A caller that needs one of them empty has to use the empty constructor and never set
	''' that property.
	''' </summary>
	Public Sub New(
		ByVal NumCapRH_AdQ As Int32,
		ByVal Empresa_AdQ As Int16,
		ByVal Obra_AdQ As String,
		ByVal DataFolha_AdQ As DateTime,
		ByVal ValorAdiant_AdQ As Double,
		ByVal ValorRemuneracao_AdQ As Double,
		ByVal ValorIrrf_AdQ As Double,
		ByVal CodProvDesc_AdQ As Int16,
		ByVal ValorProvDesc_AdQ As Double,
		ByVal ValorArredRem_AdQ As Double,
		ByVal ValorTransporte_AdQ As Double,
		ByVal QtdeHoras_AdQ As Double,
		ByVal ValorArred_AdQ As Double,
		ByVal ValorAdicional_AdQ As Double,
		ByVal UsrCad_AdQ As String,
		ByVal DataCad_AdQ As DateTime,
		ByVal NumProc_AdQ As Int32,
		ByVal ObraProc_AdQ As String,
		ByVal EmpresaProc_AdQ As Int16,
		ByVal ValProventos_AdQ As Double,
		ByVal ValDescontos_AdQ As Double,
		ByVal ValBruto_AdQ As Double,
		ByVal ValTribIrrf_AdQ As Double,
		ByVal PorcAliqIrrf_AdQ As Double,
		ByVal DataPgto_AdQ As DateTime,
		ByVal CAP_AdQ As String,
		ByVal DataPrevistaPgto_AdQ As DateTime,
		ByVal ValSalBase_AdQ As Double,
		ByVal CodCargo_AdQ As String,
		ByVal NumFunc_AdQ As Int32,
		ByVal CodDep_AdQ As String,
		ByVal BaseBrutaIRRF_AdQ As Double,
		ByVal VlrDedIRRFDependente_AdQ As Double,
		ByVal IndicaCalculoIRRF_AdQ As Byte
	)
		' Assignments go through the Overridable properties, not the fields, so a subclass
		' override of any setter runs here. It does so before that subclass's own field
		' initializers and constructor body have run.
		Me.NumCapRH_AdQ = NumCapRH_AdQ
		Me.Empresa_AdQ = Empresa_AdQ
		Me.Obra_AdQ = Obra_AdQ
		Me.DataFolha_AdQ = DataFolha_AdQ
		Me.ValorAdiant_AdQ = ValorAdiant_AdQ
		Me.ValorRemuneracao_AdQ = ValorRemuneracao_AdQ
		Me.ValorIrrf_AdQ = ValorIrrf_AdQ
		' The Int16 argument widens to Nullable(Of Int16) in the setter, so after this line the
		' field holds a value and the getter can convert it back without throwing.
		Me.CodProvDesc_AdQ = CodProvDesc_AdQ
		Me.ValorProvDesc_AdQ = ValorProvDesc_AdQ
		Me.ValorArredRem_AdQ = ValorArredRem_AdQ
		Me.ValorTransporte_AdQ = ValorTransporte_AdQ
		Me.QtdeHoras_AdQ = QtdeHoras_AdQ
		Me.ValorArred_AdQ = ValorArred_AdQ
		Me.ValorAdicional_AdQ = ValorAdicional_AdQ
		Me.UsrCad_AdQ = UsrCad_AdQ
		Me.DataCad_AdQ = DataCad_AdQ
		Me.NumProc_AdQ = NumProc_AdQ
		Me.ObraProc_AdQ = ObraProc_AdQ
		Me.EmpresaProc_AdQ = EmpresaProc_AdQ
		Me.ValProventos_AdQ = ValProventos_AdQ
		Me.ValDescontos_AdQ = ValDescontos_AdQ
		Me.ValBruto_AdQ = ValBruto_AdQ
		Me.ValTribIrrf_AdQ = ValTribIrrf_AdQ
		Me.PorcAliqIrrf_AdQ = PorcAliqIrrf_AdQ
		Me.DataPgto_AdQ = DataPgto_AdQ
		Me.CAP_AdQ = CAP_AdQ
		Me.DataPrevistaPgto_AdQ = DataPrevistaPgto_AdQ
		Me.ValSalBase_AdQ = ValSalBase_AdQ
		Me.CodCargo_AdQ = CodCargo_AdQ
		Me.NumFunc_AdQ = NumFunc_AdQ
		Me.CodDep_AdQ = CodDep_AdQ
		Me.BaseBrutaIRRF_AdQ = BaseBrutaIRRF_AdQ
		Me.VlrDedIRRFDependente_AdQ = VlrDedIRRFDependente_AdQ
		Me.IndicaCalculoIRRF_AdQ = IndicaCalculoIRRF_AdQ
	End Sub

	Public Overridable Property NumCapRH_AdQ() As Int32
		Get
			Return _NumCapRH_AdQ
		End Get
		Set(ByVal value As Int32)
			_NumCapRH_AdQ = value
		End Set
	End Property
	Public Overridable Property Empresa_AdQ() As Int16
		Get
			Return _Empresa_AdQ
		End Get
		Set(ByVal value As Int16)
			_Empresa_AdQ = value
		End Set
	End Property
	Public Overridable Property Obra_AdQ() As String
		Get
			Return _Obra_AdQ
		End Get
		Set(ByVal value As String)
			_Obra_AdQ = value
		End Set
	End Property
	Public Overridable Property DataFolha_AdQ() As DateTime
		Get
			Return _DataFolha_AdQ
		End Get
		Set(ByVal value As DateTime)
			_DataFolha_AdQ = value
		End Set
	End Property
	Public Overridable Property ValorAdiant_AdQ() As Double
		Get
			Return _ValorAdiant_AdQ
		End Get
		Set(ByVal value As Double)
			_ValorAdiant_AdQ = value
		End Set
	End Property
	Public Overridable Property ValorRemuneracao_AdQ() As Double
		Get
			Return _ValorRemuneracao_AdQ
		End Get
		Set(ByVal value As Double)
			_ValorRemuneracao_AdQ = value
		End Set
	End Property
	Public Overridable Property ValorIrrf_AdQ() As Double
		Get
			Return _ValorIrrf_AdQ
		End Get
		Set(ByVal value As Double)
			_ValorIrrf_AdQ = value
		End Set
	End Property
	''' <summary>
	''' Narrowing from the Nullable field: after CodProvDesc_AdQ = 5 this returns 5, but after New()
	''' with no set it throws InvalidOperationException instead of returning 0.
	''' </summary>
	Public Overridable Property CodProvDesc_AdQ() As Int16
		Get
			Return _CodProvDesc_AdQ
		End Get
		Set(ByVal value As Int16)
			_CodProvDesc_AdQ = value
		End Set
	End Property
	Public Overridable Property ValorProvDesc_AdQ() As Double
		Get
			Return _ValorProvDesc_AdQ
		End Get
		Set(ByVal value As Double)
			_ValorProvDesc_AdQ = value
		End Set
	End Property
	Public Overridable Property ValorArredRem_AdQ() As Double
		Get
			Return _ValorArredRem_AdQ
		End Get
		Set(ByVal value As Double)
			_ValorArredRem_AdQ = value
		End Set
	End Property
	Public Overridable Property ValorTransporte_AdQ() As Double
		Get
			Return _ValorTransporte_AdQ
		End Get
		Set(ByVal value As Double)
			_ValorTransporte_AdQ = value
		End Set
	End Property
	Public Overridable Property QtdeHoras_AdQ() As Double
		Get
			Return _QtdeHoras_AdQ
		End Get
		Set(ByVal value As Double)
			_QtdeHoras_AdQ = value
		End Set
	End Property
	Public Overridable Property ValorArred_AdQ() As Double
		Get
			Return _ValorArred_AdQ
		End Get
		Set(ByVal value As Double)
			_ValorArred_AdQ = value
		End Set
	End Property
	Public Overridable Property ValorAdicional_AdQ() As Double
		Get
			Return _ValorAdicional_AdQ
		End Get
		Set(ByVal value As Double)
			_ValorAdicional_AdQ = value
		End Set
	End Property
	Public Overridable Property UsrCad_AdQ() As String
		Get
			Return _UsrCad_AdQ
		End Get
		Set(ByVal value As String)
			_UsrCad_AdQ = value
		End Set
	End Property
	Public Overridable Property DataCad_AdQ() As DateTime
		Get
			Return _DataCad_AdQ
		End Get
		Set(ByVal value As DateTime)
			_DataCad_AdQ = value
		End Set
	End Property
	Public Overridable Property NumProc_AdQ() As Int32
		Get
			Return _NumProc_AdQ
		End Get
		Set(ByVal value As Int32)
			_NumProc_AdQ = value
		End Set
	End Property
	Public Overridable Property ObraProc_AdQ() As String
		Get
			Return _ObraProc_AdQ
		End Get
		Set(ByVal value As String)
			_ObraProc_AdQ = value
		End Set
	End Property
	Public Overridable Property EmpresaProc_AdQ() As Int16
		Get
			Return _EmpresaProc_AdQ
		End Get
		Set(ByVal value As Int16)
			_EmpresaProc_AdQ = value
		End Set
	End Property
	Public Overridable Property ValProventos_AdQ() As Double
		Get
			Return _ValProventos_AdQ
		End Get
		Set(ByVal value As Double)
			_ValProventos_AdQ = value
		End Set
	End Property
	Public Overridable Property ValDescontos_AdQ() As Double
		Get
			Return _ValDescontos_AdQ
		End Get
		Set(ByVal value As Double)
			_ValDescontos_AdQ = value
		End Set
	End Property
	Public Overridable Property ValBruto_AdQ() As Double
		Get
			Return _ValBruto_AdQ
		End Get
		Set(ByVal value As Double)
			_ValBruto_AdQ = value
		End Set
	End Property
	Public Overridable Property ValTribIrrf_AdQ() As Double
		Get
			Return _ValTribIrrf_AdQ
		End Get
		Set(ByVal value As Double)
			_ValTribIrrf_AdQ = value
		End Set
	End Property
	Public Overridable Property PorcAliqIrrf_AdQ() As Double
		Get
			Return _PorcAliqIrrf_AdQ
		End Get
		Set(ByVal value As Double)
			_PorcAliqIrrf_AdQ = value
		End Set
	End Property
	''' <summary>
	''' Same conversion as CodProvDesc_AdQ. An empty _DataPgto_AdQ throws here rather than reading
	''' as DateTime.MinValue, unlike the non-nullable date properties.
	''' </summary>
	Public Overridable Property DataPgto_AdQ() As DateTime
		Get
			Return _DataPgto_AdQ
		End Get
		Set(ByVal value As DateTime)
			_DataPgto_AdQ = value
		End Set
	End Property
	Public Overridable Property CAP_AdQ() As String
		Get
			Return _CAP_AdQ
		End Get
		Set(ByVal value As String)
			_CAP_AdQ = value
		End Set
	End Property
	Public Overridable Property DataPrevistaPgto_AdQ() As DateTime
		Get
			Return _DataPrevistaPgto_AdQ
		End Get
		Set(ByVal value As DateTime)
			_DataPrevistaPgto_AdQ = value
		End Set
	End Property
	''' <summary>
	''' The Double return means callers cannot tell an empty _ValSalBase_AdQ from a stored 0 through
	''' this property; the empty case throws instead.
	''' </summary>
	Public Overridable Property ValSalBase_AdQ() As Double
		Get
			Return _ValSalBase_AdQ
		End Get
		Set(ByVal value As Double)
			_ValSalBase_AdQ = value
		End Set
	End Property
	Public Overridable Property CodCargo_AdQ() As String
		Get
			Return _CodCargo_AdQ
		End Get
		Set(ByVal value As String)
			_CodCargo_AdQ = value
		End Set
	End Property
	Public Overridable Property NumFunc_AdQ() As Int32
		Get
			Return _NumFunc_AdQ
		End Get
		Set(ByVal value As Int32)
			_NumFunc_AdQ = value
		End Set
	End Property
	Public Overridable Property CodDep_AdQ() As String
		Get
			Return _CodDep_AdQ
		End Get
		Set(ByVal value As String)
			_CodDep_AdQ = value
		End Set
	End Property
	Public Overridable Property BaseBrutaIRRF_AdQ() As Double
		Get
			Return _BaseBrutaIRRF_AdQ
		End Get
		Set(ByVal value As Double)
			_BaseBrutaIRRF_AdQ = value
		End Set
	End Property
	Public Overridable Property VlrDedIRRFDependente_AdQ() As Double
		Get
			Return _VlrDedIRRFDependente_AdQ
		End Get
		Set(ByVal value As Double)
			_VlrDedIRRFDependente_AdQ = value
		End Set
	End Property
	''' <summary>
	''' The Byte property limits values to 0–255 on both the property and the Nullable field.
	''' </summary>
	Public Overridable Property IndicaCalculoIRRF_AdQ() As Byte
		Get
			Return _IndicaCalculoIRRF_AdQ
		End Get
		Set(ByVal value As Byte)
			_IndicaCalculoIRRF_AdQ = value
		End Set
	End Property


	''' <summary>
	''' Per-instance cache; it stays Nothing until ColumnNames is first called.
	''' </summary>
	Dim _colNames As _AdiantamentoQuinz.AdiantamentoQuinzColumnNames
	Public Function ColumnNames() As _AdiantamentoQuinz.AdiantamentoQuinzColumnNames
		' Created on the first call and reused afterwards, so every later call on the same
		' instance returns the same object.
		If _colNames Is Nothing Then _colNames = new _AdiantamentoQuinz.AdiantamentoQuinzColumnNames()
		Return _colNames
	End Function

End Class
