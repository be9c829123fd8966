' Builds the aggregate parameters an entity's query uses and caches one per name. AggregateClause
' wraps a BusinessEntity and exposes one property per name. The first read of a property asks the
' lazily created TearOffAggregateParameter for a new AggregateParameter, and the tear-off
' registers it on the entity's Query before returning it. The clause keeps that object in a
' private field, so later reads reuse it and register nothing more. AggregateClauseReset clears
' every cached field and flushes the query's aggregate parameters in one call, so the next read
' registers afresh.
#Region "Using"

Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.UAUADODB

#End Region

Partial Public MustInherit Class _DecimoTerceiro
	Inherits SqlClientEntity

	#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Partial Public Class AggregateClause

		''' <summary>
		''' The entity is kept for the life of the clause and only dereferenced when a parameter is
		''' registered, so the query reached is whatever entity.Query returns at that moment. A
		''' Nothing entity is accepted here and surfaces as a NullReferenceException on the first
		''' property read.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first use and reused for the life of the clause. AggregateClauseReset leaves
		''' it in place, since the tear-off holds only the back-reference to this clause and no
		''' per-parameter state.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Every cached property below reaches the tear-off through here, so all of them
				' share one tear-off instance per clause.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Partial Public class TearOffAggregateParameter

			''' <summary>
			''' Keeps the owning clause so each getter can reach the clause's entity and its Query;
			''' the tear-off itself caches nothing it builds.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Unlike the same-named property on AggregateClause, each read of this getter builds a
			''' brand-new AggregateParameter and registers it, so reading it twice adds two entries
			''' to the query. Example: two reads of clause.TearOff.NumCapRH_DTer leave two distinct
			''' objects registered, while two reads of clause.NumCapRH_DTer leave one.
			''' </summary>
			Public ReadOnly Property NumCapRH_DTer() As AggregateParameter
				Get
					' The first argument is the name string, spelled exactly as the property, and
					' the second is the Parameters member of the same name. Keep the two in
					' agreement when adding or renaming an entry, since nothing here checks that
					' they match.
					Dim where As AggregateParameter = New AggregateParameter("NumCapRH_DTer", Parameters.NumCapRH_DTer)
					' Registration is a side effect of merely reading the property, and it happens
					' before the caller has set anything on the returned object.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same build, register and return sequence as above; only the name string and the
			''' Parameters member differ.
			''' </summary>
			Public ReadOnly Property DataFolha_DTer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataFolha_DTer", Parameters.DataFolha_DTer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_DTer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Empresa_DTer", Parameters.Empresa_DTer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_DTer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Obra_DTer", Parameters.Obra_DTer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBruto_DTer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValBruto_DTer", Parameters.ValBruto_DTer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValProvento_DTer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValProvento_DTer", Parameters.ValProvento_DTer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDesconto_DTer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValDesconto_DTer", Parameters.ValDesconto_DTer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValLiquido_DTer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValLiquido_DTer", Parameters.ValLiquido_DTer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValFgts_DTer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValFgts_DTer", Parameters.ValFgts_DTer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The literal uses the "Dter" suffix exactly as the property does. From here on the
			''' getters mix "Dter" and "DTer", and each literal follows its own property's spelling.
			''' Visual Basic ignores case when resolving member names, but the string literal is
			''' passed with its case as written.
			''' </summary>
			Public ReadOnly Property ValTribFgts_Dter() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValTribFgts_Dter", Parameters.ValTribFgts_Dter)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTribInss_Dter() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValTribInss_Dter", Parameters.ValTribInss_Dter)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTribIrrf_Dter() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValTribIrrf_Dter", Parameters.ValTribIrrf_Dter)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Like every getter in this tear-off, this one has no guard against repeated reads.
			''' Callers who want one registration per name should go through the cached
			''' AggregateClause property instead.
			''' </summary>
			Public ReadOnly Property PorcAliqIrrf_Dter() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PorcAliqIrrf_Dter", Parameters.PorcAliqIrrf_Dter)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcAliqInss_Dter() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PorcAliqInss_Dter", Parameters.PorcAliqInss_Dter)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDepIrrf_Dter() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValDepIrrf_Dter", Parameters.ValDepIrrf_Dter)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeHExtra_Dter() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("QtdeHExtra_Dter", Parameters.QtdeHExtra_Dter)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValRemuneracao_Dter() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValRemuneracao_Dter", Parameters.ValRemuneracao_Dter)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeRemuneracao_Dter() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("QtdeRemuneracao_Dter", Parameters.QtdeRemuneracao_Dter)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading this getter only to inspect the parameter still registers it, because the
			''' add call runs unconditionally.
			''' </summary>
			Public ReadOnly Property UsrCad_Dter() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrCad_Dter", Parameters.UsrCad_Dter)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_Dter() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCad_Dter", Parameters.DataCad_Dter)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_Dter() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumProc_Dter", Parameters.NumProc_Dter)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property LancManual_DTer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("LancManual_DTer", Parameters.LancManual_DTer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaProc_Dter() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("EmpresaProc_Dter", Parameters.EmpresaProc_Dter)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc_Dter() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ObraProc_Dter", Parameters.ObraProc_Dter)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPgto_Dter() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataPgto_Dter", Parameters.DataPgto_Dter)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CAP_Dter() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CAP_Dter", Parameters.CAP_Dter)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPrevistaPgto_Dter() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataPrevistaPgto_Dter", Parameters.DataPrevistaPgto_Dter)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValSalBase_DTer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValSalBase_DTer", Parameters.ValSalBase_DTer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescontaFaltas_DTer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DescontaFaltas_DTer", Parameters.DescontaFaltas_DTer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCargo_DTer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodCargo_DTer", Parameters.CodCargo_DTer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumFunc_DTer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumFunc_DTer", Parameters.NumFunc_DTer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodDep_DTer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodDep_DTer", Parameters.CodDep_DTer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Reintegrado_DTer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Reintegrado_DTer", Parameters.Reintegrado_DTer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Back-reference set once in the constructor. Because this is a nested type, it can
			''' read the clause's private _entity, which is how every getter reaches the Query.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached wrapper. The first read delegates to the tear-off, which registers a parameter on
		''' the query, and stores the result in _NumCapRH_DTer_W. Later reads return that same
		''' object with no new registration until AggregateClauseReset clears the field.
		''' </summary>
		Public ReadOnly Property NumCapRH_DTer() As AggregateParameter 
			Get
				' Nothing means no parameter for this name has been obtained since construction or
				' the last reset.
				If _NumCapRH_DTer_W Is Nothing Then
					_NumCapRH_DTer_W = TearOff.NumCapRH_DTer
				End If
				Return _NumCapRH_DTer_W
			End Get
		End Property

		Public ReadOnly Property DataFolha_DTer() As AggregateParameter 
			Get
				If _DataFolha_DTer_W Is Nothing Then
					_DataFolha_DTer_W = TearOff.DataFolha_DTer
				End If
				Return _DataFolha_DTer_W
			End Get
		End Property

		Public ReadOnly Property Empresa_DTer() As AggregateParameter 
			Get
				If _Empresa_DTer_W Is Nothing Then
					_Empresa_DTer_W = TearOff.Empresa_DTer
				End If
				Return _Empresa_DTer_W
			End Get
		End Property

		Public ReadOnly Property Obra_DTer() As AggregateParameter 
			Get
				If _Obra_DTer_W Is Nothing Then
					_Obra_DTer_W = TearOff.Obra_DTer
				End If
				Return _Obra_DTer_W
			End Get
		End Property

		''' <summary>
		''' Trace: the first read finds _ValBruto_DTer_W Nothing, so TearOff.ValBruto_DTer registers
		''' one parameter, which is then cached. A second read returns the cached object and
		''' registers nothing. After AggregateClauseReset the field is Nothing again and the query
		''' has been flushed, so the next read registers exactly one fresh object.
		''' </summary>
		Public ReadOnly Property ValBruto_DTer() As AggregateParameter 
			Get
				If _ValBruto_DTer_W Is Nothing Then
					_ValBruto_DTer_W = TearOff.ValBruto_DTer
				End If
				Return _ValBruto_DTer_W
			End Get
		End Property

		Public ReadOnly Property ValProvento_DTer() As AggregateParameter 
			Get
				If _ValProvento_DTer_W Is Nothing Then
					_ValProvento_DTer_W = TearOff.ValProvento_DTer
				End If
				Return _ValProvento_DTer_W
			End Get
		End Property

		Public ReadOnly Property ValDesconto_DTer() As AggregateParameter 
			Get
				If _ValDesconto_DTer_W Is Nothing Then
					_ValDesconto_DTer_W = TearOff.ValDesconto_DTer
				End If
				Return _ValDesconto_DTer_W
			End Get
		End Property

		Public ReadOnly Property ValLiquido_DTer() As AggregateParameter 
			Get
				If _ValLiquido_DTer_W Is Nothing Then
					_ValLiquido_DTer_W = TearOff.ValLiquido_DTer
				End If
				Return _ValLiquido_DTer_W
			End Get
		End Property

		Public ReadOnly Property ValFgts_DTer() As AggregateParameter 
			Get
				If _ValFgts_DTer_W Is Nothing Then
					_ValFgts_DTer_W = TearOff.ValFgts_DTer
				End If
				Return _ValFgts_DTer_W
			End Get
		End Property

		Public ReadOnly Property ValTribFgts_Dter() As AggregateParameter 
			Get
				If _ValTribFgts_Dter_W Is Nothing Then
					_ValTribFgts_Dter_W = TearOff.ValTribFgts_Dter
				End If
				Return _ValTribFgts_Dter_W
			End Get
		End Property

		''' <summary>
		''' The cache is per clause instance. A second AggregateClause over the same entity has its
		''' own fields, so reading the same property on both registers two parameters on the shared
		''' query.
		''' </summary>
		Public ReadOnly Property ValTribInss_Dter() As AggregateParameter 
			Get
				If _ValTribInss_Dter_W Is Nothing Then
					_ValTribInss_Dter_W = TearOff.ValTribInss_Dter
				End If
				Return _ValTribInss_Dter_W
			End Get
		End Property

		Public ReadOnly Property ValTribIrrf_Dter() As AggregateParameter 
			Get
				If _ValTribIrrf_Dter_W Is Nothing Then
					_ValTribIrrf_Dter_W = TearOff.ValTribIrrf_Dter
				End If
				Return _ValTribIrrf_Dter_W
			End Get
		End Property

		Public ReadOnly Property PorcAliqIrrf_Dter() As AggregateParameter 
			Get
				If _PorcAliqIrrf_Dter_W Is Nothing Then
					_PorcAliqIrrf_Dter_W = TearOff.PorcAliqIrrf_Dter
				End If
				Return _PorcAliqIrrf_Dter_W
			End Get
		End Property

		Public ReadOnly Property PorcAliqInss_Dter() As AggregateParameter 
			Get
				If _PorcAliqInss_Dter_W Is Nothing Then
					_PorcAliqInss_Dter_W = TearOff.PorcAliqInss_Dter
				End If
				Return _PorcAliqInss_Dter_W
			End Get
		End Property

		Public ReadOnly Property ValDepIrrf_Dter() As AggregateParameter 
			Get
				If _ValDepIrrf_Dter_W Is Nothing Then
					_ValDepIrrf_Dter_W = TearOff.ValDepIrrf_Dter
				End If
				Return _ValDepIrrf_Dter_W
			End Get
		End Property

		Public ReadOnly Property QtdeHExtra_Dter() As AggregateParameter 
			Get
				If _QtdeHExtra_Dter_W Is Nothing Then
					_QtdeHExtra_Dter_W = TearOff.QtdeHExtra_Dter
				End If
				Return _QtdeHExtra_Dter_W
			End Get
		End Property

		Public ReadOnly Property ValRemuneracao_Dter() As AggregateParameter 
			Get
				If _ValRemuneracao_Dter_W Is Nothing Then
					_ValRemuneracao_Dter_W = TearOff.ValRemuneracao_Dter
				End If
				Return _ValRemuneracao_Dter_W
			End Get
		End Property

		Public ReadOnly Property QtdeRemuneracao_Dter() As AggregateParameter 
			Get
				If _QtdeRemuneracao_Dter_W Is Nothing Then
					_QtdeRemuneracao_Dter_W = TearOff.QtdeRemuneracao_Dter
				End If
				Return _QtdeRemuneracao_Dter_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Dter() As AggregateParameter 
			Get
				If _UsrCad_Dter_W Is Nothing Then
					_UsrCad_Dter_W = TearOff.UsrCad_Dter
				End If
				Return _UsrCad_Dter_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Dter() As AggregateParameter 
			Get
				If _DataCad_Dter_W Is Nothing Then
					_DataCad_Dter_W = TearOff.DataCad_Dter
				End If
				Return _DataCad_Dter_W
			End Get
		End Property

		Public ReadOnly Property NumProc_Dter() As AggregateParameter 
			Get
				If _NumProc_Dter_W Is Nothing Then
					_NumProc_Dter_W = TearOff.NumProc_Dter
				End If
				Return _NumProc_Dter_W
			End Get
		End Property

		Public ReadOnly Property LancManual_DTer() As AggregateParameter 
			Get
				If _LancManual_DTer_W Is Nothing Then
					_LancManual_DTer_W = TearOff.LancManual_DTer
				End If
				Return _LancManual_DTer_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_Dter() As AggregateParameter 
			Get
				If _EmpresaProc_Dter_W Is Nothing Then
					_EmpresaProc_Dter_W = TearOff.EmpresaProc_Dter
				End If
				Return _EmpresaProc_Dter_W
			End Get
		End Property

		Public ReadOnly Property ObraProc_Dter() As AggregateParameter 
			Get
				If _ObraProc_Dter_W Is Nothing Then
					_ObraProc_Dter_W = TearOff.ObraProc_Dter
				End If
				Return _ObraProc_Dter_W
			End Get
		End Property

		Public ReadOnly Property DataPgto_Dter() As AggregateParameter 
			Get
				If _DataPgto_Dter_W Is Nothing Then
					_DataPgto_Dter_W = TearOff.DataPgto_Dter
				End If
				Return _DataPgto_Dter_W
			End Get
		End Property

		Public ReadOnly Property CAP_Dter() As AggregateParameter 
			Get
				If _CAP_Dter_W Is Nothing Then
					_CAP_Dter_W = TearOff.CAP_Dter
				End If
				Return _CAP_Dter_W
			End Get
		End Property

		Public ReadOnly Property DataPrevistaPgto_Dter() As AggregateParameter 
			Get
				If _DataPrevistaPgto_Dter_W Is Nothing Then
					_DataPrevistaPgto_Dter_W = TearOff.DataPrevistaPgto_Dter
				End If
				Return _DataPrevistaPgto_Dter_W
			End Get
		End Property

		Public ReadOnly Property ValSalBase_DTer() As AggregateParameter 
			Get
				If _ValSalBase_DTer_W Is Nothing Then
					_ValSalBase_DTer_W = TearOff.ValSalBase_DTer
				End If
				Return _ValSalBase_DTer_W
			End Get
		End Property

		Public ReadOnly Property DescontaFaltas_DTer() As AggregateParameter 
			Get
				If _DescontaFaltas_DTer_W Is Nothing Then
					_DescontaFaltas_DTer_W = TearOff.DescontaFaltas_DTer
				End If
				Return _DescontaFaltas_DTer_W
			End Get
		End Property

		Public ReadOnly Property CodCargo_DTer() As AggregateParameter 
			Get
				If _CodCargo_DTer_W Is Nothing Then
					_CodCargo_DTer_W = TearOff.CodCargo_DTer
				End If
				Return _CodCargo_DTer_W
			End Get
		End Property

		Public ReadOnly Property NumFunc_DTer() As AggregateParameter 
			Get
				If _NumFunc_DTer_W Is Nothing Then
					_NumFunc_DTer_W = TearOff.NumFunc_DTer
				End If
				Return _NumFunc_DTer_W
			End Get
		End Property

		Public ReadOnly Property CodDep_DTer() As AggregateParameter 
			Get
				If _CodDep_DTer_W Is Nothing Then
					_CodDep_DTer_W = TearOff.CodDep_DTer
				End If
				Return _CodDep_DTer_W
			End Get
		End Property

		Public ReadOnly Property Reintegrado_DTer() As AggregateParameter 
			Get
				If _Reintegrado_DTer_W Is Nothing Then
					_Reintegrado_DTer_W = TearOff.Reintegrado_DTer
				End If
				Return _Reintegrado_DTer_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern as the properties above, reaching the tear-off member of the same
		''' name through TearOff.
		''' </summary>
		Public ReadOnly Property BaseBrutaIRRF_Dter() As AggregateParameter 
			Get
				If _BaseBrutaIRRF_Dter_W Is Nothing Then
					_BaseBrutaIRRF_Dter_W = TearOff.BaseBrutaIRRF_Dter
				End If
				Return _BaseBrutaIRRF_Dter_W
			End Get
		End Property

		Public ReadOnly Property VlrDedIRRFPensao_Dter() As AggregateParameter 
			Get
				If _VlrDedIRRFPensao_Dter_W Is Nothing Then
					_VlrDedIRRFPensao_Dter_W = TearOff.VlrDedIRRFPensao_Dter
				End If
				Return _VlrDedIRRFPensao_Dter_W
			End Get
		End Property

		Public ReadOnly Property IndicaCalculoIRRF_Dter() As AggregateParameter 
			Get
				If _IndicaCalculoIRRF_Dter_W Is Nothing Then
					_IndicaCalculoIRRF_Dter_W = TearOff.IndicaCalculoIRRF_Dter
				End If
				Return _IndicaCalculoIRRF_Dter_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per property above, each starting as Nothing. AggregateClauseReset clears
		''' each of them by name, so a new property needs both a field here and a matching line in
		''' the reset, or it would keep returning a parameter from before the flush.
		''' </summary>
		Private _NumCapRH_DTer_W As AggregateParameter = Nothing
		Private _DataFolha_DTer_W As AggregateParameter = Nothing
		Private _Empresa_DTer_W As AggregateParameter = Nothing
		Private _Obra_DTer_W As AggregateParameter = Nothing
		Private _ValBruto_DTer_W As AggregateParameter = Nothing
		Private _ValProvento_DTer_W As AggregateParameter = Nothing
		Private _ValDesconto_DTer_W As AggregateParameter = Nothing
		Private _ValLiquido_DTer_W As AggregateParameter = Nothing
		Private _ValFgts_DTer_W As AggregateParameter = Nothing
		Private _ValTribFgts_Dter_W As AggregateParameter = Nothing
		Private _ValTribInss_Dter_W As AggregateParameter = Nothing
		Private _ValTribIrrf_Dter_W As AggregateParameter = Nothing
		Private _PorcAliqIrrf_Dter_W As AggregateParameter = Nothing
		Private _PorcAliqInss_Dter_W As AggregateParameter = Nothing
		Private _ValDepIrrf_Dter_W As AggregateParameter = Nothing
		Private _QtdeHExtra_Dter_W As AggregateParameter = Nothing
		Private _ValRemuneracao_Dter_W As AggregateParameter = Nothing
		Private _QtdeRemuneracao_Dter_W As AggregateParameter = Nothing
		Private _UsrCad_Dter_W As AggregateParameter = Nothing
		Private _DataCad_Dter_W As AggregateParameter = Nothing
		Private _NumProc_Dter_W As AggregateParameter = Nothing
		Private _LancManual_DTer_W As AggregateParameter = Nothing
		Private _EmpresaProc_Dter_W As AggregateParameter = Nothing
		Private _ObraProc_Dter_W As AggregateParameter = Nothing
		Private _DataPgto_Dter_W As AggregateParameter = Nothing
		Private _CAP_Dter_W As AggregateParameter = Nothing
		Private _DataPrevistaPgto_Dter_W As AggregateParameter = Nothing
		Private _ValSalBase_DTer_W As AggregateParameter = Nothing
		Private _DescontaFaltas_DTer_W As AggregateParameter = Nothing
		Private _CodCargo_DTer_W As AggregateParameter = Nothing
		Private _NumFunc_DTer_W As AggregateParameter = Nothing
		Private _CodDep_DTer_W As AggregateParameter = Nothing
		Private _Reintegrado_DTer_W As AggregateParameter = Nothing
		Private _BaseBrutaIRRF_Dter_W As AggregateParameter = Nothing
		Private _VlrDedIRRFPensao_Dter_W As AggregateParameter = Nothing
		Private _IndicaCalculoIRRF_Dter_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears every cached parameter and then flushes the query's aggregate parameters, so the
		''' next read of any property builds and registers a new one. Clearing only the fields would
		''' leave the earlier parameters on the query alongside the new ones registered by later
		''' reads. Running both steps together keeps the cached fields and the query's list in
		''' agreement.
		''' </summary>
		Public Sub AggregateClauseReset()

			_NumCapRH_DTer_W = Nothing
			_DataFolha_DTer_W = Nothing
			_Empresa_DTer_W = Nothing
			_Obra_DTer_W = Nothing
			_ValBruto_DTer_W = Nothing
			_ValProvento_DTer_W = Nothing
			_ValDesconto_DTer_W = Nothing
			_ValLiquido_DTer_W = Nothing
			_ValFgts_DTer_W = Nothing
			_ValTribFgts_Dter_W = Nothing
			_ValTribInss_Dter_W = Nothing
			_ValTribIrrf_Dter_W = Nothing
			_PorcAliqIrrf_Dter_W = Nothing
			_PorcAliqInss_Dter_W = Nothing
			_ValDepIrrf_Dter_W = Nothing
			_QtdeHExtra_Dter_W = Nothing
			_ValRemuneracao_Dter_W = Nothing
			_QtdeRemuneracao_Dter_W = Nothing
			_UsrCad_Dter_W = Nothing
			_DataCad_Dter_W = Nothing
			_NumProc_Dter_W = Nothing
			_LancManual_DTer_W = Nothing
			_EmpresaProc_Dter_W = Nothing
			_ObraProc_Dter_W = Nothing
			_DataPgto_Dter_W = Nothing
			_CAP_Dter_W = Nothing
			_DataPrevistaPgto_Dter_W = Nothing
			_ValSalBase_DTer_W = Nothing
			_DescontaFaltas_DTer_W = Nothing
			_CodCargo_DTer_W = Nothing
			_NumFunc_DTer_W = Nothing
			_CodDep_DTer_W = Nothing
			_Reintegrado_DTer_W = Nothing
			_BaseBrutaIRRF_Dter_W = Nothing
			_VlrDedIRRFPensao_Dter_W = Nothing
			_IndicaCalculoIRRF_Dter_W = Nothing
			' Runs after all fields are cleared. The tear-off is not recreated, because it stays
			' tied to this same clause and entity.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' Owning entity whose Query receives every registered parameter; assigned only in the
		''' constructor.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Nothing until TearOff is first read, then fixed for the life of the clause.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
	End Class	
	#End Region	

End Class
