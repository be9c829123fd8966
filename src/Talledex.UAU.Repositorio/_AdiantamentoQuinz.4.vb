' Supplies the query-filter and column-name helpers that sit beside a SqlClientEntity-based data
' class. The nested WhereClause keeps one cached WhereParameter per column and gets each one from
' a single TearOffWhereParameter, which it builds the first time it is needed. ColumnNames gives
' the 34 column names as string constants. MyFields holds one Field per column. No filter object
' exists until a caller reads its property, so a clause that reads no columns creates nothing.
Option Explicit On
Imports System
Imports Microsoft.VisualBasic
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _AdiantamentoQuinz
	Inherits SqlClientEntity

	#Region "Where Clause"
	<ComVisible(False)> _
	Partial Public Class WhereClause

		#Region "Where Parameters"

			''' <summary>
			''' These are cache slots, one for each column. Each starts as Nothing and is filled the
			''' first time its matching property is read. Later reads get that same WhereParameter
			''' instance back, so any value or operator set on it stays with this clause.
			''' </summary>
			Private _NumCapRH_AdQ_W As WhereParameter = Nothing
			Private _Empresa_AdQ_W As WhereParameter = Nothing
			Private _Obra_AdQ_W As WhereParameter = Nothing
			Private _DataFolha_AdQ_W As WhereParameter = Nothing
			Private _ValorAdiant_AdQ_W As WhereParameter = Nothing
			Private _ValorRemuneracao_AdQ_W As WhereParameter = Nothing
			Private _ValorIrrf_AdQ_W As WhereParameter = Nothing
			Private _CodProvDesc_AdQ_W As WhereParameter = Nothing
			Private _ValorProvDesc_AdQ_W As WhereParameter = Nothing
			Private _ValorArredRem_AdQ_W As WhereParameter = Nothing
			Private _ValorTransporte_AdQ_W As WhereParameter = Nothing
			Private _QtdeHoras_AdQ_W As WhereParameter = Nothing
			Private _ValorArred_AdQ_W As WhereParameter = Nothing
			Private _ValorAdicional_AdQ_W As WhereParameter = Nothing
			Private _UsrCad_AdQ_W As WhereParameter = Nothing
			Private _DataCad_AdQ_W As WhereParameter = Nothing
			Private _NumProc_AdQ_W As WhereParameter = Nothing
			Private _ObraProc_AdQ_W As WhereParameter = Nothing
			Private _EmpresaProc_AdQ_W As WhereParameter = Nothing
			Private _ValProventos_AdQ_W As WhereParameter = Nothing
			Private _ValDescontos_AdQ_W As WhereParameter = Nothing
			Private _ValBruto_AdQ_W As WhereParameter = Nothing
			Private _ValTribIrrf_AdQ_W As WhereParameter = Nothing
			Private _PorcAliqIrrf_AdQ_W As WhereParameter = Nothing
			Private _DataPgto_AdQ_W As WhereParameter = Nothing
			Private _CAP_AdQ_W As WhereParameter = Nothing
			Private _DataPrevistaPgto_AdQ_W As WhereParameter = Nothing
			Private _ValSalBase_AdQ_W As WhereParameter = Nothing
			Private _CodCargo_AdQ_W As WhereParameter = Nothing
			Private _NumFunc_AdQ_W As WhereParameter = Nothing
			Private _CodDep_AdQ_W As WhereParameter = Nothing
			Private _BaseBrutaIRRF_AdQ_W As WhereParameter = Nothing
			Private _VlrDedIRRFDependente_AdQ_W As WhereParameter = Nothing
			Private _IndicaCalculoIRRF_AdQ_W As WhereParameter = Nothing

			''' <summary>
			''' This is the entity the clause was built for. The constructor stores it and keeps it
			''' for the clause's lifetime.
			''' </summary>
			Private _entity As BusinessEntity
			''' <summary>
			''' TearOff creates this on first use. Every column property then reuses it to obtain
			''' its WhereParameter.
			''' </summary>
			Private _tearOff As TearOffWhereParameter

				''' <summary>
				''' The constructor only records the entity. No TearOffWhereParameter or
				''' WhereParameter is created until a property is first read, so constructing a
				''' clause costs almost nothing.
				''' </summary>
				Public Sub New(ByVal entity As BusinessEntity)
					_entity = entity
				End Sub

				''' <summary>
				''' TearOff builds one TearOffWhereParameter around this clause the first time it is
				''' read and returns that same instance on later reads. Every column property
				''' therefore draws its parameter from one shared object.
				''' </summary>
				Public ReadOnly Property TearOff() As TearOffWhereParameter
					Get
						If _tearOff Is Nothing Then
							_tearOff = New TearOffWhereParameter(Me)
						End If
						Return _tearOff
					End Get
				End Property

				''' <summary>
				''' Each column property follows the same lazy pattern. Take NumCapRH_AdQ as an
				''' example: the first read finds the field Nothing, calls TearOff (which builds the
				''' tear-off if needed), and stores the result. A second read skips TearOff and
				''' returns the stored object, so a condition set earlier is still in place.
				''' </summary>
				Public ReadOnly Property NumCapRH_AdQ() As WhereParameter
					Get
						If _NumCapRH_AdQ_W Is Nothing Then
							_NumCapRH_AdQ_W = TearOff.NumCapRH_AdQ
						End If
						Return _NumCapRH_AdQ_W
					End Get
				End Property

				''' <summary>
				''' Empresa_AdQ uses the same caching pattern. Its parameter is separate from the
				''' other columns' parameters, so conditions on different columns don't overwrite
				''' each other.
				''' </summary>
				Public ReadOnly Property Empresa_AdQ() As WhereParameter
					Get
						If _Empresa_AdQ_W Is Nothing Then
							_Empresa_AdQ_W = TearOff.Empresa_AdQ
						End If
						Return _Empresa_AdQ_W
					End Get
				End Property

				Public ReadOnly Property Obra_AdQ() As WhereParameter
					Get
						If _Obra_AdQ_W Is Nothing Then
							_Obra_AdQ_W = TearOff.Obra_AdQ
						End If
						Return _Obra_AdQ_W
					End Get
				End Property

				''' <summary>
				''' The first read of DataFolha_AdQ goes through TearOff. Every later read returns
				''' the cached parameter.
				''' </summary>
				Public ReadOnly Property DataFolha_AdQ() As WhereParameter
					Get
						If _DataFolha_AdQ_W Is Nothing Then
							_DataFolha_AdQ_W = TearOff.DataFolha_AdQ
						End If
						Return _DataFolha_AdQ_W
					End Get
				End Property

				Public ReadOnly Property ValorAdiant_AdQ() As WhereParameter
					Get
						If _ValorAdiant_AdQ_W Is Nothing Then
							_ValorAdiant_AdQ_W = TearOff.ValorAdiant_AdQ
						End If
						Return _ValorAdiant_AdQ_W
					End Get
				End Property

				Public ReadOnly Property ValorRemuneracao_AdQ() As WhereParameter
					Get
						If _ValorRemuneracao_AdQ_W Is Nothing Then
							_ValorRemuneracao_AdQ_W = TearOff.ValorRemuneracao_AdQ
						End If
						Return _ValorRemuneracao_AdQ_W
					End Get
				End Property

				Public ReadOnly Property ValorIrrf_AdQ() As WhereParameter
					Get
						If _ValorIrrf_AdQ_W Is Nothing Then
							_ValorIrrf_AdQ_W = TearOff.ValorIrrf_AdQ
						End If
						Return _ValorIrrf_AdQ_W
					End Get
				End Property

				''' <summary>
				''' CodProvDesc_AdQ is cached the same way. Once it has been read, its field is no
				''' longer Nothing, and later reads return that object.
				''' </summary>
				Public ReadOnly Property CodProvDesc_AdQ() As WhereParameter
					Get
						If _CodProvDesc_AdQ_W Is Nothing Then
							_CodProvDesc_AdQ_W = TearOff.CodProvDesc_AdQ
						End If
						Return _CodProvDesc_AdQ_W
					End Get
				End Property

		#End Region	

	End Class

	#End Region	

	#Region "Table Column Names"

	Partial Public Class AdiantamentoQuinzColumnNames
	End Class

	''' <summary>
	''' Marking this class ComVisible(False) keeps it out of COM exposure. Each constant's value
	''' equals its own name, so code that refers to a column through these constants is checked by
	''' the compiler instead of relying on loose string literals.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		#Region "Field Names"
		''' <summary>
		''' Keep these values matching the real column names. A misspelled value compiles without
		''' error and only fails when a query or field lookup uses it.
		''' </summary>
		Public Const NumCapRH_AdQ As String = "NumCapRH_AdQ"
		Public Const Empresa_AdQ As String = "Empresa_AdQ"
		Public Const Obra_AdQ As String = "Obra_AdQ"
		Public Const DataFolha_AdQ As String = "DataFolha_AdQ"
		Public Const ValorAdiant_AdQ As String = "ValorAdiant_AdQ"
		Public Const ValorRemuneracao_AdQ As String = "ValorRemuneracao_AdQ"
		Public Const ValorIrrf_AdQ As String = "ValorIrrf_AdQ"
		Public Const CodProvDesc_AdQ As String = "CodProvDesc_AdQ"
		Public Const ValorProvDesc_AdQ As String = "ValorProvDesc_AdQ"
		Public Const ValorArredRem_AdQ As String = "ValorArredRem_AdQ"
		Public Const ValorTransporte_AdQ As String = "ValorTransporte_AdQ"
		Public Const QtdeHoras_AdQ As String = "QtdeHoras_AdQ"
		Public Const ValorArred_AdQ As String = "ValorArred_AdQ"
		Public Const ValorAdicional_AdQ As String = "ValorAdicional_AdQ"
		Public Const UsrCad_AdQ As String = "UsrCad_AdQ"
		Public Const DataCad_AdQ As String = "DataCad_AdQ"
		Public Const NumProc_AdQ As String = "NumProc_AdQ"
		Public Const ObraProc_AdQ As String = "ObraProc_AdQ"
		Public Const EmpresaProc_AdQ As String = "EmpresaProc_AdQ"
		Public Const ValProventos_AdQ As String = "ValProventos_AdQ"
		Public Const ValDescontos_AdQ As String = "ValDescontos_AdQ"
		Public Const ValBruto_AdQ As String = "ValBruto_AdQ"
		Public Const ValTribIrrf_AdQ As String = "ValTribIrrf_AdQ"
		Public Const PorcAliqIrrf_AdQ As String = "PorcAliqIrrf_AdQ"
		Public Const DataPgto_AdQ As String = "DataPgto_AdQ"
		Public Const CAP_AdQ As String = "CAP_AdQ"
		Public Const DataPrevistaPgto_AdQ As String = "DataPrevistaPgto_AdQ"
		Public Const ValSalBase_AdQ As String = "ValSalBase_AdQ"
		Public Const CodCargo_AdQ As String = "CodCargo_AdQ"
		Public Const NumFunc_AdQ As String = "NumFunc_AdQ"
		Public Const CodDep_AdQ As String = "CodDep_AdQ"
		Public Const BaseBrutaIRRF_AdQ As String = "BaseBrutaIRRF_AdQ"
		Public Const VlrDedIRRFDependente_AdQ As String = "VlrDedIRRFDependente_AdQ"
		Public Const IndicaCalculoIRRF_AdQ As String = "IndicaCalculoIRRF_AdQ"
		#End Region
	End Class
	#End Region

	#Region "Properties Collection Class"


	''' <summary>
	''' MyFields is private and has one Field auto-property for each column in ColumnNames, in the
	''' same order. Each property starts as Nothing until something assigns it.
	''' </summary>
	Private Class MyFields
		Public Property NumCapRH_AdQ As Field
		Public Property Empresa_AdQ As Field
		Public Property Obra_AdQ As Field
		Public Property DataFolha_AdQ As Field
		Public Property ValorAdiant_AdQ As Field
		Public Property ValorRemuneracao_AdQ As Field
		Public Property ValorIrrf_AdQ As Field
		Public Property CodProvDesc_AdQ As Field
		Public Property ValorProvDesc_AdQ As Field
		Public Property ValorArredRem_AdQ As Field
		Public Property ValorTransporte_AdQ As Field
		Public Property QtdeHoras_AdQ As Field
		Public Property ValorArred_AdQ As Field
		Public Property ValorAdicional_AdQ As Field
		Public Property UsrCad_AdQ As Field
		Public Property DataCad_AdQ As Field
		Public Property NumProc_AdQ As Field
		Public Property ObraProc_AdQ As Field
		Public Property EmpresaProc_AdQ As Field
		Public Property ValProventos_AdQ As Field
		Public Property ValDescontos_AdQ As Field
		Public Property ValBruto_AdQ As Field
		Public Property ValTribIrrf_AdQ As Field
		Public Property PorcAliqIrrf_AdQ As Field
		Public Property DataPgto_AdQ As Field
		Public Property CAP_AdQ As Field
		Public Property DataPrevistaPgto_AdQ As Field
		Public Property ValSalBase_AdQ As Field
		Public Property CodCargo_AdQ As Field
		Public Property NumFunc_AdQ As Field
		Public Property CodDep_AdQ As Field
		Public Property BaseBrutaIRRF_AdQ As Field
		Public Property VlrDedIRRFDependente_AdQ As Field
		''' <summary>
		''' This is the last of the 34 Field properties. When adding a column, add a matching entry
		''' here, in ColumnNames and in the WhereClause backing fields so the three lists stay
		''' aligned.
		''' </summary>
		Public Property IndicaCalculoIRRF_AdQ As Field
	End Class

	#End Region	

End Class
