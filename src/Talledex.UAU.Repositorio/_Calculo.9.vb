' Adds aggregate-query support for the calculation columns to the partial query entity, plus
' per-column join slots. AggregateClause gives one AggregateParameter per column. On first read,
' each property takes the value from TearOff and caches it in a _W field, so later reads return
' that same object. Each getter in TearOffAggregateParameter builds a fresh AggregateParameter
' from the column name and its Parameters entry, then registers it with the owning entity's query
' through AddAggregateParameter. AggregateClauseReset empties every cache and then flushes the
' query's aggregate list, so the next read registers again. JoinClause keeps one JoinCondition
' slot for each column, along with a join parameter and its tear-off.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Calculo
	Inherits SqlClientEntity

#Region "Aggregate Clause"
	Partial Public Class AggregateClause

#Region "Aggregate Parameters"

		''' <summary>
		''' Lazily cached aggregate handle for Reintegrado_Cal. Only the first read after
		''' construction or reset reaches TearOff; every later read returns the cached object with
		''' no further registration.
		''' </summary>
		Public ReadOnly Property Reintegrado_Cal() As AggregateParameter
			Get
				' A Nothing cache is the only signal that this column has not been requested yet.
				' AggregateClauseReset relies on this by setting the field back to Nothing.
				If _Reintegrado_Cal_W Is Nothing Then
					' Storing the result here means the tear-off getter, and its
					' AddAggregateParameter side effect, runs once per column per reset cycle. For
					' example, three reads of Reintegrado_Cal make one registration, not three.
					_Reintegrado_Cal_W = TearOff.Reintegrado_Cal
				End If
				' Callers get the same instance each time, so settings they make on it through one
				' read are still there on the next read.
				Return _Reintegrado_Cal_W
			End Get
		End Property
		''' <summary>
		''' Same cache-on-first-read pattern for BaseBrutaIRRF_Cal, backed by _BaseBrutaIRRF_Cal_W.
		''' </summary>
		Public ReadOnly Property BaseBrutaIRRF_Cal() As AggregateParameter
			Get
				' Cache test. Only a cleared or never-set field leads to a new tear-off call.
				If _BaseBrutaIRRF_Cal_W Is Nothing Then
					_BaseBrutaIRRF_Cal_W = TearOff.BaseBrutaIRRF_Cal
				End If
				Return _BaseBrutaIRRF_Cal_W
			End Get
		End Property
		''' <summary>
		''' Cached aggregate handle for VlrDedIRRFPensao_Cal, filled from TearOff on the first read
		''' after a reset.
		''' </summary>
		Public ReadOnly Property VlrDedIRRFPensao_Cal() As AggregateParameter
			Get
				' Same Nothing test as the other cached properties, so registration happens at
				' most once between resets.
				If _VlrDedIRRFPensao_Cal_W Is Nothing Then
					_VlrDedIRRFPensao_Cal_W = TearOff.VlrDedIRRFPensao_Cal
				End If
				Return _VlrDedIRRFPensao_Cal_W
			End Get
		End Property
		''' <summary>
		''' Cached aggregate handle for IndicaCalculoIRRF_Cal. Its value comes from TearOff only
		''' while _IndicaCalculoIRRF_Cal_W is Nothing.
		''' </summary>
		Public ReadOnly Property IndicaCalculoIRRF_Cal() As AggregateParameter
			Get
				If _IndicaCalculoIRRF_Cal_W Is Nothing Then
					_IndicaCalculoIRRF_Cal_W = TearOff.IndicaCalculoIRRF_Cal
				End If
				Return _IndicaCalculoIRRF_Cal_W
			End Get
		End Property
		''' <summary>
		''' Cached aggregate handle for BaseBrutaIRRFDifFerias_Cal, created through TearOff on
		''' demand.
		''' </summary>
		Public ReadOnly Property BaseBrutaIRRFDifFerias_Cal() As AggregateParameter
			Get
				If _BaseBrutaIRRFDifFerias_Cal_W Is Nothing Then
					_BaseBrutaIRRFDifFerias_Cal_W = TearOff.BaseBrutaIRRFDifFerias_Cal
				End If
				Return _BaseBrutaIRRFDifFerias_Cal_W
			End Get
		End Property
		''' <summary>
		''' Cached aggregate handle for VlrDedIRRFPensaoDifFerias_Cal, the last column in this set.
		''' It follows the same lazy pattern as the others.
		''' </summary>
		Public ReadOnly Property VlrDedIRRFPensaoDifFerias_Cal() As AggregateParameter
			Get
				If _VlrDedIRRFPensaoDifFerias_Cal_W Is Nothing Then
					' After this assignment the column counts as requested until
					' AggregateClauseReset clears it.
					_VlrDedIRRFPensaoDifFerias_Cal_W = TearOff.VlrDedIRRFPensaoDifFerias_Cal
				End If
				Return _VlrDedIRRFPensaoDifFerias_Cal_W
			End Get
		End Property

		''' <summary>
		''' Returns the clause to its just-built state: every per-column cache is emptied, then the
		''' query's own aggregate list is flushed. After this, reading any column property goes
		''' through TearOff again and registers a new AggregateParameter.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Every column cache is cleared, including columns whose cached properties are not defined
		' in this part of the class. If one were skipped, that column would keep returning an
		' object that is no longer registered.
		_NumCapRH_Cal_W = Nothing
		_DataFolha_Cal_W = Nothing
		_NumFunc_Cal_W = Nothing
		_QtdeHora_Cal_W = Nothing
		_ValProvento_Cal_W = Nothing
		_ValDesconto_Cal_W = Nothing
		_ValLiquido_Cal_W = Nothing
		_ValFgts_Cal_W = Nothing
		_ValTribFgts_Cal_W = Nothing
		_ValTribInss_Cal_W = Nothing
		_ValTribIrrf_Cal_W = Nothing
		_ValTribIrrfF_Cal_W = Nothing
		_ValTribInssF_Cal_W = Nothing
		_ValTribInssD_Cal_W = Nothing
		_ValTribIrrfD_Cal_W = Nothing
		_ValTribFgtsD_Cal_W = Nothing
		_CodSitF_Cal_W = Nothing
		_NumCotaSalFam_Cal_W = Nothing
		_NumFalta_Cal_W = Nothing
		_PorcAliqIrrf_Cal_W = Nothing
		_ValDepIrrf_Cal_W = Nothing
		_ValDespMedIrrf_Cal_W = Nothing
		_QtdeHExtra_Cal_W = Nothing
		_ValRemuneracao_Cal_W = Nothing
		_UsrCad_Cal_W = Nothing
		_DataCad_Cal_W = Nothing
		_Empresa_Cal_W = Nothing
		_Obra_Cal_W = Nothing
		_ValBruto_Cal_W = Nothing
		_CEIObra_Cal_W = Nothing
		_QtdeRemuneracao_Cal_W = Nothing
		_PorcAliqInss_Cal_W = Nothing
		_NumProc_Cal_W = Nothing
		_LancManual_Cal_W = Nothing
		_EmpresaProc_Cal_W = Nothing
		_ObraProc_Cal_W = Nothing
		_DataPgto_Cal_W = Nothing
		_ValProvRemuneracao_Cal_W = Nothing
		_ValDescRemuneracao_Cal_W = Nothing
		_ValFgtsD_Cal_W = Nothing
		_CAP_Cal_W = Nothing
		_DataPrevistaPgto_Cal_W = Nothing
		_ValSalBase_Cal_W = Nothing
		_CodCargo_Cal_W = Nothing
		_CodDep_Cal_W = Nothing
		' The six caches whose properties appear above are cleared in the same pass as the rest.
		' This keeps the reset complete for all columns.
		_Reintegrado_Cal_W = Nothing
		_BaseBrutaIRRF_Cal_W = Nothing
		_VlrDedIRRFPensao_Cal_W = Nothing
		_IndicaCalculoIRRF_Cal_W = Nothing
		_BaseBrutaIRRFDifFerias_Cal_W = Nothing
		_VlrDedIRRFPensaoDifFerias_Cal_W = Nothing
			' The flush runs after the caches are cleared. The result is that the entity's query
			' and the clause both start empty, and the next property read re-registers.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

#End Region	' Aggregate Parameters

#Region "AggregateParameter TearOff's"
	''' <summary>
	''' Produces new aggregate parameters on request. Each property read creates one
	''' AggregateParameter for its column and adds it to the owning entity's query. Reading the same
	''' property twice therefore makes two AddAggregateParameter calls, which is why AggregateClause
	''' caches the results.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public class TearOffAggregateParameter

		''' <summary>
		''' Keeps the clause whose _entity.Query receives every parameter this object creates. A
		''' Nothing clause would make every getter fail when it dereferences _clause._entity.
		''' </summary>
		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub

		''' <summary>
		''' Builds and registers the aggregate parameter for NumCapRH_Cal. The sibling getters below
		''' differ only in column name and Parameters entry.
		''' </summary>
		Public ReadOnly Property NumCapRH_Cal() As AggregateParameter
			Get
				' The string is the column name, paired with its Parameters descriptor. These two
				' must name the same column, or the aggregate would carry a label that does not
				' match its parameter.
				Dim where As AggregateParameter = new AggregateParameter("NumCapRH_Cal", Parameters.NumCapRH_Cal)
				' This side effect is what puts the column into the aggregate query. Returning the
				' object without this call would give the caller a parameter the query never sees.
				Me._clause._entity.Query.AddAggregateParameter(where)
				' The same object that was just registered is returned, so the caller's later
				' settings affect the registered parameter.
				Return where
			End Get
		End Property

		''' <summary>
		''' Registers DataFolha_Cal in the same way, with one new instance per read.
		''' </summary>
		Public ReadOnly Property DataFolha_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("DataFolha_Cal", Parameters.DataFolha_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumFunc_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("NumFunc_Cal", Parameters.NumFunc_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeHora_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("QtdeHora_Cal", Parameters.QtdeHora_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValProvento_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("ValProvento_Cal", Parameters.ValProvento_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValDesconto_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("ValDesconto_Cal", Parameters.ValDesconto_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValLiquido_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("ValLiquido_Cal", Parameters.ValLiquido_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValFgts_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("ValFgts_Cal", Parameters.ValFgts_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTribFgts_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("ValTribFgts_Cal", Parameters.ValTribFgts_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTribInss_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("ValTribInss_Cal", Parameters.ValTribInss_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTribIrrf_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("ValTribIrrf_Cal", Parameters.ValTribIrrf_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTribIrrfF_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("ValTribIrrfF_Cal", Parameters.ValTribIrrfF_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTribInssF_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("ValTribInssF_Cal", Parameters.ValTribInssF_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTribInssD_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("ValTribInssD_Cal", Parameters.ValTribInssD_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTribIrrfD_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("ValTribIrrfD_Cal", Parameters.ValTribIrrfD_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTribFgtsD_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("ValTribFgtsD_Cal", Parameters.ValTribFgtsD_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Registers CodSitF_Cal. Its name string and Parameters entry must stay in step if the
		''' column is renamed.
		''' </summary>
		Public ReadOnly Property CodSitF_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("CodSitF_Cal", Parameters.CodSitF_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCotaSalFam_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("NumCotaSalFam_Cal", Parameters.NumCotaSalFam_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumFalta_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("NumFalta_Cal", Parameters.NumFalta_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcAliqIrrf_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("PorcAliqIrrf_Cal", Parameters.PorcAliqIrrf_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValDepIrrf_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("ValDepIrrf_Cal", Parameters.ValDepIrrf_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValDespMedIrrf_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("ValDespMedIrrf_Cal", Parameters.ValDespMedIrrf_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeHExtra_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("QtdeHExtra_Cal", Parameters.QtdeHExtra_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValRemuneracao_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("ValRemuneracao_Cal", Parameters.ValRemuneracao_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Registers UsrCad_Cal with the owning query on each read.
		''' </summary>
		Public ReadOnly Property UsrCad_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("UsrCad_Cal", Parameters.UsrCad_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("DataCad_Cal", Parameters.DataCad_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("Empresa_Cal", Parameters.Empresa_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("Obra_Cal", Parameters.Obra_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValBruto_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("ValBruto_Cal", Parameters.ValBruto_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CEIObra_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("CEIObra_Cal", Parameters.CEIObra_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeRemuneracao_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("QtdeRemuneracao_Cal", Parameters.QtdeRemuneracao_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcAliqInss_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("PorcAliqInss_Cal", Parameters.PorcAliqInss_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Registers NumProc_Cal. As with every getter here, there is no caching at this level.
		''' </summary>
		Public ReadOnly Property NumProc_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("NumProc_Cal", Parameters.NumProc_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property LancManual_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("LancManual_Cal", Parameters.LancManual_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("EmpresaProc_Cal", Parameters.EmpresaProc_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraProc_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("ObraProc_Cal", Parameters.ObraProc_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataPgto_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("DataPgto_Cal", Parameters.DataPgto_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValProvRemuneracao_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("ValProvRemuneracao_Cal", Parameters.ValProvRemuneracao_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValDescRemuneracao_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("ValDescRemuneracao_Cal", Parameters.ValDescRemuneracao_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValFgtsD_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("ValFgtsD_Cal", Parameters.ValFgtsD_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Registers CAP_Cal by the same build, add and return sequence.
		''' </summary>
		Public ReadOnly Property CAP_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("CAP_Cal", Parameters.CAP_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataPrevistaPgto_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("DataPrevistaPgto_Cal", Parameters.DataPrevistaPgto_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValSalBase_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("ValSalBase_Cal", Parameters.ValSalBase_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodCargo_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("CodCargo_Cal", Parameters.CodCargo_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodDep_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("CodDep_Cal", Parameters.CodDep_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Builds the Reintegrado_Cal parameter that AggregateClause.Reintegrado_Cal caches on its
		''' first read.
		''' </summary>
		Public ReadOnly Property Reintegrado_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("Reintegrado_Cal", Parameters.Reintegrado_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Source of the cached BaseBrutaIRRF_Cal handle above. Each call adds one more parameter
		''' to the query.
		''' </summary>
		Public ReadOnly Property BaseBrutaIRRF_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("BaseBrutaIRRF_Cal", Parameters.BaseBrutaIRRF_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property VlrDedIRRFPensao_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("VlrDedIRRFPensao_Cal", Parameters.VlrDedIRRFPensao_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Source of the cached IndicaCalculoIRRF_Cal handle above.
		''' </summary>
		Public ReadOnly Property IndicaCalculoIRRF_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("IndicaCalculoIRRF_Cal", Parameters.IndicaCalculoIRRF_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property BaseBrutaIRRFDifFerias_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("BaseBrutaIRRFDifFerias_Cal", Parameters.BaseBrutaIRRFDifFerias_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Source of the cached VlrDedIRRFPensaoDifFerias_Cal handle. The name string is the
		''' longest in the set and must match the Parameters entry exactly.
		''' </summary>
		Public ReadOnly Property VlrDedIRRFPensaoDifFerias_Cal() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter("VlrDedIRRFPensaoDifFerias_Cal", Parameters.VlrDedIRRFPensaoDifFerias_Cal)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The only state this class holds. Every getter reaches the entity's query through it, so
		''' it is set once in the constructor and never replaced.
		''' </summary>
		Private _clause as AggregateClause
	End Class
#End Region	' AggregateParameter TearOff's

	End Class
#End Region	' Aggregate Clause

#Region "Join Clause"
	<System.Runtime.InteropServices.ComVisible(false)> Partial Public Class JoinClause

		''' <summary>
		''' One JoinCondition slot per calculation column, named with a _J suffix alongside the _W
		''' aggregate caches. They follow the same column order as the aggregate reset list.
		''' </summary>
		Private _NumCapRH_Cal_J As JoinCondition
		Private _DataFolha_Cal_J As JoinCondition
		Private _NumFunc_Cal_J As JoinCondition
		Private _QtdeHora_Cal_J As JoinCondition
		Private _ValProvento_Cal_J As JoinCondition
		Private _ValDesconto_Cal_J As JoinCondition
		Private _ValLiquido_Cal_J As JoinCondition
		Private _ValFgts_Cal_J As JoinCondition
		Private _ValTribFgts_Cal_J As JoinCondition
		Private _ValTribInss_Cal_J As JoinCondition
		Private _ValTribIrrf_Cal_J As JoinCondition
		Private _ValTribIrrfF_Cal_J As JoinCondition
		Private _ValTribInssF_Cal_J As JoinCondition
		Private _ValTribInssD_Cal_J As JoinCondition
		Private _ValTribIrrfD_Cal_J As JoinCondition
		Private _ValTribFgtsD_Cal_J As JoinCondition
		Private _CodSitF_Cal_J As JoinCondition
		Private _NumCotaSalFam_Cal_J As JoinCondition
		Private _NumFalta_Cal_J As JoinCondition
		Private _PorcAliqIrrf_Cal_J As JoinCondition
		Private _ValDepIrrf_Cal_J As JoinCondition
		Private _ValDespMedIrrf_Cal_J As JoinCondition
		Private _QtdeHExtra_Cal_J As JoinCondition
		Private _ValRemuneracao_Cal_J As JoinCondition
		Private _UsrCad_Cal_J As JoinCondition
		Private _DataCad_Cal_J As JoinCondition
		Private _Empresa_Cal_J As JoinCondition
		Private _Obra_Cal_J As JoinCondition
		Private _ValBruto_Cal_J As JoinCondition
		Private _CEIObra_Cal_J As JoinCondition
		Private _QtdeRemuneracao_Cal_J As JoinCondition
		Private _PorcAliqInss_Cal_J As JoinCondition
		Private _NumProc_Cal_J As JoinCondition
		Private _LancManual_Cal_J As JoinCondition
		Private _EmpresaProc_Cal_J As JoinCondition
		Private _ObraProc_Cal_J As JoinCondition
		Private _DataPgto_Cal_J As JoinCondition
		Private _ValProvRemuneracao_Cal_J As JoinCondition
		Private _ValDescRemuneracao_Cal_J As JoinCondition
		Private _ValFgtsD_Cal_J As JoinCondition
		Private _CAP_Cal_J As JoinCondition
		Private _DataPrevistaPgto_Cal_J As JoinCondition
		Private _ValSalBase_Cal_J As JoinCondition
		Private _CodCargo_Cal_J As JoinCondition
		Private _CodDep_Cal_J As JoinCondition
		''' <summary>
		''' Join slots for the six columns whose cached aggregate properties are defined at the top
		''' of this part.
		''' </summary>
		Private _Reintegrado_Cal_J As JoinCondition
		Private _BaseBrutaIRRF_Cal_J As JoinCondition
		Private _VlrDedIRRFPensao_Cal_J As JoinCondition
		Private _IndicaCalculoIRRF_Cal_J As JoinCondition
		Private _BaseBrutaIRRFDifFerias_Cal_J As JoinCondition
		''' <summary>
		''' Last per-column slot. The next two fields are shared by the whole join clause rather
		''' than tied to a column.
		''' </summary>
		Private _VlrDedIRRFPensaoDifFerias_Cal_J As JoinCondition

		''' <summary>
		''' Single join parameter held for the clause as a whole.
		''' </summary>
		Private _joinparameter As JoinParameter
		''' <summary>
		''' Join counterpart of TearOffAggregateParameter, typed as TearOffJoinParameter and held in
		''' one field per clause.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
	End Class
#End Region	' Join Clause

End Class
