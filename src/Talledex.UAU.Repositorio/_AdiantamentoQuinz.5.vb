' Builds equality filters and declares aggregate slots for queries over the _AdiantamentoQuinz
' entity's columns. TearOffWhereParameter creates a WhereParameter on every property read. That
' parameter names one column, uses the Equal operand and is registered on the owning entity's
' Query against its QuerySource. WhereClause wraps those reads in lazily filled per-column fields,
' so each column's filter is created and registered once until WhereClauseReset clears the fields
' and flushes the Query's where parameters. AggregateClause holds one AggregateParameter field per
' column, plus its entity and a tear-off.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions

Partial Public MustInherit Class _AdiantamentoQuinz
	Inherits SqlClientEntity

	#Region "Where Clause"
	Partial Public Class WhereClause

		#Region "TearOff's"
		''' <summary>
		''' Marked not visible to COM, so this helper type is left out of any COM type library
		''' exported from the assembly.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			''' <summary>
			''' Stores the owning clause without any check. A Nothing clause only shows up as a
			''' NullReferenceException when a property is first read and the getter reaches
			''' _clause._entity.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Every getter in this class has a side effect: reading it builds a new WhereParameter
			''' and adds it to the entity's Query. Two reads of the same property therefore register
			''' two filters on NumCapRH_AdQ. Callers that want one filter per column should read
			''' through the caching properties on WhereClause instead.
			''' </summary>
			Public ReadOnly Property NumCapRH_AdQ() As WhereParameter
				Get
					' The column name string and the Parameters member must name the same column.
					' If they drift apart, the filter names one column while carrying another
					' column's parameter definition.
					Dim where As WhereParameter = New WhereParameter("NumCapRH_AdQ", Parameters.NumCapRH_AdQ, WhereParameter.Operand.Equal)
					' Registration goes through the clause's entity, so the filter lands in the
					' Query of the entity that owns this clause and is tied to that entity's
					' QuerySource.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' Returns the same object that was just passed to AddWhereParemeter.
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_AdQ() As WhereParameter
				Get
					' Same pattern for Empresa_AdQ: a fresh parameter is built and registered on
					' each read, never reused.
					Dim where As WhereParameter = New WhereParameter("Empresa_AdQ", Parameters.Empresa_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_AdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Obra_AdQ", Parameters.Obra_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DataFolha_AdQ, like every column in this class, gets the Equal operand. The tear-off
			''' offers no other comparison for it.
			''' </summary>
			Public ReadOnly Property DataFolha_AdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataFolha_AdQ", Parameters.DataFolha_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorAdiant_AdQ() As WhereParameter
				Get
					' The string, the Parameters member and the property name all spell
					' ValorAdiant_AdQ. Renaming the column means changing all three here and the
					' matching caching property and reset line on WhereClause.
					Dim where As WhereParameter = New WhereParameter("ValorAdiant_AdQ", Parameters.ValorAdiant_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorRemuneracao_AdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorRemuneracao_AdQ", Parameters.ValorRemuneracao_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorIrrf_AdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorIrrf_AdQ", Parameters.ValorIrrf_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodProvDesc_AdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodProvDesc_AdQ", Parameters.CodProvDesc_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorProvDesc_AdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorProvDesc_AdQ", Parameters.ValorProvDesc_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorArredRem_AdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorArredRem_AdQ", Parameters.ValorArredRem_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTransporte_AdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorTransporte_AdQ", Parameters.ValorTransporte_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeHoras_AdQ() As WhereParameter
				Get
					' QtdeHoras_AdQ follows the same create-then-register order. The parameter is
					' added to the Query before the caller sees it, so even a discarded result
					' still filters the query.
					Dim where As WhereParameter = New WhereParameter("QtdeHoras_AdQ", Parameters.QtdeHoras_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorArred_AdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorArred_AdQ", Parameters.ValorArred_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorAdicional_AdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorAdicional_AdQ", Parameters.ValorAdicional_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_AdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrCad_AdQ", Parameters.UsrCad_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_AdQ() As WhereParameter
				Get
					' Reading this property just to inspect it still adds a DataCad_AdQ equality
					' filter to the Query.
					Dim where As WhereParameter = New WhereParameter("DataCad_AdQ", Parameters.DataCad_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_AdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumProc_AdQ", Parameters.NumProc_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc_AdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ObraProc_AdQ", Parameters.ObraProc_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaProc_AdQ() As WhereParameter
				Get
					' EmpresaProc_AdQ is a separate column from Empresa_AdQ above. Each gets its
					' own parameter and registration.
					Dim where As WhereParameter = New WhereParameter("EmpresaProc_AdQ", Parameters.EmpresaProc_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValProventos_AdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValProventos_AdQ", Parameters.ValProventos_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDescontos_AdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValDescontos_AdQ", Parameters.ValDescontos_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBruto_AdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValBruto_AdQ", Parameters.ValBruto_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTribIrrf_AdQ() As WhereParameter
				Get
					' As with each tear-off getter, nothing here checks whether a ValTribIrrf_AdQ
					' filter is already in the Query, so repeats accumulate.
					Dim where As WhereParameter = New WhereParameter("ValTribIrrf_AdQ", Parameters.ValTribIrrf_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcAliqIrrf_AdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcAliqIrrf_AdQ", Parameters.PorcAliqIrrf_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPgto_AdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataPgto_AdQ", Parameters.DataPgto_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CAP_AdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CAP_AdQ", Parameters.CAP_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPrevistaPgto_AdQ() As WhereParameter
				Get
					' DataPrevistaPgto_AdQ is handled separately from DataPgto_AdQ, each with its
					' own column string and Parameters member.
					Dim where As WhereParameter = New WhereParameter("DataPrevistaPgto_AdQ", Parameters.DataPrevistaPgto_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValSalBase_AdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValSalBase_AdQ", Parameters.ValSalBase_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCargo_AdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodCargo_AdQ", Parameters.CodCargo_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumFunc_AdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumFunc_AdQ", Parameters.NumFunc_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodDep_AdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodDep_AdQ", Parameters.CodDep_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BaseBrutaIRRF_AdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("BaseBrutaIRRF_AdQ", Parameters.BaseBrutaIRRF_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlrDedIRRFDependente_AdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlrDedIRRFDependente_AdQ", Parameters.VlrDedIRRFDependente_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IndicaCalculoIRRF_AdQ() As WhereParameter
				Get
					' This is the last tear-off property. Adding a column means adding a property
					' here, a caching property on WhereClause with its field, and a line in
					' WhereClauseReset, keeping the column string and Parameters member paired.
					Dim where As WhereParameter = New WhereParameter("IndicaCalculoIRRF_AdQ", Parameters.IndicaCalculoIRRF_AdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The owning clause, set once by the constructor. Every getter reaches the entity's
			''' Query through it.
			''' </summary>
			Private _clause As WhereClause
		End Class
		#End Region

		''' <summary>
		''' Lazily caches the tear-off result. The first read, while the field is Nothing, creates
		''' and registers the filter; later reads return the cached object without touching the
		''' Query. For example, reading this property three times registers one filter, and after
		''' WhereClauseReset the next read registers a new one.
		''' </summary>
		Public ReadOnly Property ValorProvDesc_AdQ() As WhereParameter
			Get
				' Is Nothing is the only test, so once filled the field is never replaced until
				' WhereClauseReset sets it back to Nothing.
				If _ValorProvDesc_AdQ_W Is Nothing Then
					' Reading the tear-off is what adds the ValorProvDesc_AdQ filter to the Query.
					' This happens only on the branch where the cache is empty.
					_ValorProvDesc_AdQ_W = TearOff.ValorProvDesc_AdQ
				End If
				' Returns the cached filter. Every caller that reads ValorProvDesc_AdQ before a
				' reset gets the same instance.
				Return _ValorProvDesc_AdQ_W
			End Get
		End Property

		Public ReadOnly Property ValorArredRem_AdQ() As WhereParameter
			Get
				If _ValorArredRem_AdQ_W Is Nothing Then
					_ValorArredRem_AdQ_W = TearOff.ValorArredRem_AdQ
				End If
				Return _ValorArredRem_AdQ_W
			End Get
		End Property

		Public ReadOnly Property ValorTransporte_AdQ() As WhereParameter
			Get
				' First access adds one ValorTransporte_AdQ filter; later accesses reuse it rather
				' than adding another.
				If _ValorTransporte_AdQ_W Is Nothing Then
					_ValorTransporte_AdQ_W = TearOff.ValorTransporte_AdQ
				End If
				Return _ValorTransporte_AdQ_W
			End Get
		End Property

		Public ReadOnly Property QtdeHoras_AdQ() As WhereParameter
			Get
				If _QtdeHoras_AdQ_W Is Nothing Then
					_QtdeHoras_AdQ_W = TearOff.QtdeHoras_AdQ
				End If
				Return _QtdeHoras_AdQ_W
			End Get
		End Property

		Public ReadOnly Property ValorArred_AdQ() As WhereParameter
			Get
				If _ValorArred_AdQ_W Is Nothing Then
					_ValorArred_AdQ_W = TearOff.ValorArred_AdQ
				End If
				Return _ValorArred_AdQ_W
			End Get
		End Property

		Public ReadOnly Property ValorAdicional_AdQ() As WhereParameter
			Get
				If _ValorAdicional_AdQ_W Is Nothing Then
					_ValorAdicional_AdQ_W = TearOff.ValorAdicional_AdQ
				End If
				Return _ValorAdicional_AdQ_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_AdQ() As WhereParameter
			Get
				If _UsrCad_AdQ_W Is Nothing Then
					_UsrCad_AdQ_W = TearOff.UsrCad_AdQ
				End If
				Return _UsrCad_AdQ_W
			End Get
		End Property

		Public ReadOnly Property DataCad_AdQ() As WhereParameter
			Get
				' DataCad_AdQ follows the same lazy pattern: the tear-off, and so the Query
				' registration, runs once per reset cycle.
				If _DataCad_AdQ_W Is Nothing Then
					_DataCad_AdQ_W = TearOff.DataCad_AdQ
				End If
				Return _DataCad_AdQ_W
			End Get
		End Property

		Public ReadOnly Property NumProc_AdQ() As WhereParameter
			Get
				If _NumProc_AdQ_W Is Nothing Then
					_NumProc_AdQ_W = TearOff.NumProc_AdQ
				End If
				Return _NumProc_AdQ_W
			End Get
		End Property

		Public ReadOnly Property ObraProc_AdQ() As WhereParameter
			Get
				If _ObraProc_AdQ_W Is Nothing Then
					_ObraProc_AdQ_W = TearOff.ObraProc_AdQ
				End If
				Return _ObraProc_AdQ_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_AdQ() As WhereParameter
			Get
				If _EmpresaProc_AdQ_W Is Nothing Then
					_EmpresaProc_AdQ_W = TearOff.EmpresaProc_AdQ
				End If
				Return _EmpresaProc_AdQ_W
			End Get
		End Property

		Public ReadOnly Property ValProventos_AdQ() As WhereParameter
			Get
				If _ValProventos_AdQ_W Is Nothing Then
					_ValProventos_AdQ_W = TearOff.ValProventos_AdQ
				End If
				Return _ValProventos_AdQ_W
			End Get
		End Property

		Public ReadOnly Property ValDescontos_AdQ() As WhereParameter
			Get
				' The cache keeps repeated reads of ValDescontos_AdQ from stacking duplicate
				' equality filters in the Query.
				If _ValDescontos_AdQ_W Is Nothing Then
					_ValDescontos_AdQ_W = TearOff.ValDescontos_AdQ
				End If
				Return _ValDescontos_AdQ_W
			End Get
		End Property

		Public ReadOnly Property ValBruto_AdQ() As WhereParameter
			Get
				If _ValBruto_AdQ_W Is Nothing Then
					_ValBruto_AdQ_W = TearOff.ValBruto_AdQ
				End If
				Return _ValBruto_AdQ_W
			End Get
		End Property

		Public ReadOnly Property ValTribIrrf_AdQ() As WhereParameter
			Get
				If _ValTribIrrf_AdQ_W Is Nothing Then
					_ValTribIrrf_AdQ_W = TearOff.ValTribIrrf_AdQ
				End If
				Return _ValTribIrrf_AdQ_W
			End Get
		End Property

		Public ReadOnly Property PorcAliqIrrf_AdQ() As WhereParameter
			Get
				If _PorcAliqIrrf_AdQ_W Is Nothing Then
					_PorcAliqIrrf_AdQ_W = TearOff.PorcAliqIrrf_AdQ
				End If
				Return _PorcAliqIrrf_AdQ_W
			End Get
		End Property

		Public ReadOnly Property DataPgto_AdQ() As WhereParameter
			Get
				' Because the returned object is shared, two parts of the calling code that both
				' read DataPgto_AdQ before a reset work on one and the same filter.
				If _DataPgto_AdQ_W Is Nothing Then
					_DataPgto_AdQ_W = TearOff.DataPgto_AdQ
				End If
				Return _DataPgto_AdQ_W
			End Get
		End Property

		Public ReadOnly Property CAP_AdQ() As WhereParameter
			Get
				If _CAP_AdQ_W Is Nothing Then
					_CAP_AdQ_W = TearOff.CAP_AdQ
				End If
				Return _CAP_AdQ_W
			End Get
		End Property

		Public ReadOnly Property DataPrevistaPgto_AdQ() As WhereParameter
			Get
				' The cached DataPrevistaPgto_AdQ filter is kept apart from the DataPgto_AdQ
				' cache, so filling one leaves the other Nothing.
				If _DataPrevistaPgto_AdQ_W Is Nothing Then
					_DataPrevistaPgto_AdQ_W = TearOff.DataPrevistaPgto_AdQ
				End If
				Return _DataPrevistaPgto_AdQ_W
			End Get
		End Property

		Public ReadOnly Property ValSalBase_AdQ() As WhereParameter
			Get
				If _ValSalBase_AdQ_W Is Nothing Then
					_ValSalBase_AdQ_W = TearOff.ValSalBase_AdQ
				End If
				Return _ValSalBase_AdQ_W
			End Get
		End Property

		Public ReadOnly Property CodCargo_AdQ() As WhereParameter
			Get
				If _CodCargo_AdQ_W Is Nothing Then
					_CodCargo_AdQ_W = TearOff.CodCargo_AdQ
				End If
				Return _CodCargo_AdQ_W
			End Get
		End Property

		Public ReadOnly Property NumFunc_AdQ() As WhereParameter
			Get
				If _NumFunc_AdQ_W Is Nothing Then
					_NumFunc_AdQ_W = TearOff.NumFunc_AdQ
				End If
				Return _NumFunc_AdQ_W
			End Get
		End Property

		Public ReadOnly Property CodDep_AdQ() As WhereParameter
			Get
				If _CodDep_AdQ_W Is Nothing Then
					_CodDep_AdQ_W = TearOff.CodDep_AdQ
				End If
				Return _CodDep_AdQ_W
			End Get
		End Property

		Public ReadOnly Property BaseBrutaIRRF_AdQ() As WhereParameter
			Get
				If _BaseBrutaIRRF_AdQ_W Is Nothing Then
					_BaseBrutaIRRF_AdQ_W = TearOff.BaseBrutaIRRF_AdQ
				End If
				Return _BaseBrutaIRRF_AdQ_W
			End Get
		End Property

		Public ReadOnly Property VlrDedIRRFDependente_AdQ() As WhereParameter
			Get
				If _VlrDedIRRFDependente_AdQ_W Is Nothing Then
					_VlrDedIRRFDependente_AdQ_W = TearOff.VlrDedIRRFDependente_AdQ
				End If
				Return _VlrDedIRRFDependente_AdQ_W
			End Get
		End Property

		Public ReadOnly Property IndicaCalculoIRRF_AdQ() As WhereParameter
			Get
				' This is the last caching property. Its field is also among the fields cleared by
				' WhereClauseReset, and every column needs such a line there so its cache is
				' emptied together with the Query.
				If _IndicaCalculoIRRF_AdQ_W Is Nothing Then
					_IndicaCalculoIRRF_AdQ_W = TearOff.IndicaCalculoIRRF_AdQ
				End If
				Return _IndicaCalculoIRRF_AdQ_W
			End Get
		End Property

		''' <summary>
		''' Clears every cached where field, from NumCapRH_AdQ through IndicaCalculoIRRF_AdQ, then
		''' empties the Query's where parameters. After this, a read of any caching property starts
		''' over with an empty cache.
		''' </summary>
		Public Sub WhereClauseReset()

			' Nulling the fields means the next read of any caching property goes back to the
			' tear-off and registers a new filter.
			_NumCapRH_AdQ_W = Nothing
			_Empresa_AdQ_W = Nothing
			_Obra_AdQ_W = Nothing
			_DataFolha_AdQ_W = Nothing
			_ValorAdiant_AdQ_W = Nothing
			_ValorRemuneracao_AdQ_W = Nothing
			_ValorIrrf_AdQ_W = Nothing
			_CodProvDesc_AdQ_W = Nothing
			_ValorProvDesc_AdQ_W = Nothing
			_ValorArredRem_AdQ_W = Nothing
			_ValorTransporte_AdQ_W = Nothing
			_QtdeHoras_AdQ_W = Nothing
			_ValorArred_AdQ_W = Nothing
			_ValorAdicional_AdQ_W = Nothing
			_UsrCad_AdQ_W = Nothing
			_DataCad_AdQ_W = Nothing
			_NumProc_AdQ_W = Nothing
			_ObraProc_AdQ_W = Nothing
			_EmpresaProc_AdQ_W = Nothing
			_ValProventos_AdQ_W = Nothing
			_ValDescontos_AdQ_W = Nothing
			_ValBruto_AdQ_W = Nothing
			_ValTribIrrf_AdQ_W = Nothing
			_PorcAliqIrrf_AdQ_W = Nothing
			_DataPgto_AdQ_W = Nothing
			_CAP_AdQ_W = Nothing
			_DataPrevistaPgto_AdQ_W = Nothing
			_ValSalBase_AdQ_W = Nothing
			_CodCargo_AdQ_W = Nothing
			_NumFunc_AdQ_W = Nothing
			_CodDep_AdQ_W = Nothing
			_BaseBrutaIRRF_AdQ_W = Nothing
			' Every column's field must be nulled here. A field left out would keep returning a
			' filter that the flush below has already removed from the Query.
			_VlrDedIRRFDependente_AdQ_W = Nothing
			_IndicaCalculoIRRF_AdQ_W = Nothing
			' Flushing is needed as well as clearing. Without it, filters registered before the
			' reset would stay in the Query while the cleared fields no longer point to them, so
			' rereading a property would add a duplicate. Flushing without clearing would leave
			' the properties returning filters the Query no longer holds.
			Me._entity.Query.FlushWhereParameters()

		End Sub

	End Class
	#End Region

	#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class AggregateClause

		''' <summary>
		''' One AggregateParameter slot per column, with the same _Column_W naming as the cached
		''' where fields, from NumCapRH_AdQ through IndicaCalculoIRRF_AdQ.
		''' </summary>
		Private _NumCapRH_AdQ_W As AggregateParameter
		Private _Empresa_AdQ_W As AggregateParameter
		Private _Obra_AdQ_W As AggregateParameter
		Private _DataFolha_AdQ_W As AggregateParameter
		Private _ValorAdiant_AdQ_W As AggregateParameter
		Private _ValorRemuneracao_AdQ_W As AggregateParameter
		Private _ValorIrrf_AdQ_W As AggregateParameter
		Private _CodProvDesc_AdQ_W As AggregateParameter
		Private _ValorProvDesc_AdQ_W As AggregateParameter
		Private _ValorArredRem_AdQ_W As AggregateParameter
		Private _ValorTransporte_AdQ_W As AggregateParameter
		Private _QtdeHoras_AdQ_W As AggregateParameter
		Private _ValorArred_AdQ_W As AggregateParameter
		Private _ValorAdicional_AdQ_W As AggregateParameter
		Private _UsrCad_AdQ_W As AggregateParameter
		Private _DataCad_AdQ_W As AggregateParameter
		''' <summary>
		''' The process-related columns NumProc_AdQ, ObraProc_AdQ and EmpresaProc_AdQ each get their
		''' own aggregate slot, separate from Obra_AdQ and Empresa_AdQ.
		''' </summary>
		Private _NumProc_AdQ_W As AggregateParameter
		Private _ObraProc_AdQ_W As AggregateParameter
		Private _EmpresaProc_AdQ_W As AggregateParameter
		Private _ValProventos_AdQ_W As AggregateParameter
		Private _ValDescontos_AdQ_W As AggregateParameter
		Private _ValBruto_AdQ_W As AggregateParameter
		Private _ValTribIrrf_AdQ_W As AggregateParameter
		Private _PorcAliqIrrf_AdQ_W As AggregateParameter
		Private _DataPgto_AdQ_W As AggregateParameter
		Private _CAP_AdQ_W As AggregateParameter
		Private _DataPrevistaPgto_AdQ_W As AggregateParameter
		Private _ValSalBase_AdQ_W As AggregateParameter
		Private _CodCargo_AdQ_W As AggregateParameter
		Private _NumFunc_AdQ_W As AggregateParameter
		Private _CodDep_AdQ_W As AggregateParameter
		Private _BaseBrutaIRRF_AdQ_W As AggregateParameter
		Private _VlrDedIRRFDependente_AdQ_W As AggregateParameter
		''' <summary>
		''' IndicaCalculoIRRF_AdQ is the last per-column slot, matching the last column handled by
		''' the where clause.
		''' </summary>
		Private _IndicaCalculoIRRF_AdQ_W As AggregateParameter
		''' <summary>
		''' The entity this aggregate clause belongs to, typed as BusinessEntity.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Holds this clause's TearOffAggregateParameter instance, kept next to the per-column
		''' slots and the entity.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter

	End Class
	#End Region

End Class
