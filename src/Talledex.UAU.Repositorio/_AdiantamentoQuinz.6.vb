' Lets callers register aggregate parameters, one per column of the AdiantamentoQuinz entity, on
' the entity's query. Each AggregateClause property reads its parameter once through the TearOff
' object and then caches it. Each TearOffAggregateParameter getter builds a new AggregateParameter
' from the column name and the matching Parameters member, and adds it to the owning entity's
' Query before returning it. So between resets the cached properties register a column at most
' once, while reading the tear-off directly registers a new parameter on every read.
' AggregateClauseReset drops every cached parameter and flushes the query's aggregate list, so the
' next read registers again.
#Region "U.S. Usings"
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
#End Region

Partial Public MustInherit Class _AdiantamentoQuinz
	Inherits SqlClientEntity

	
#Region "AdiantamentoQuinz"
	Partial Public Class AggregateClause

		''' <summary>
		''' Keeps the entity so that the tear-off getters can reach its Query through this clause;
		''' every parameter created for this clause ends up on that one entity's query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' The first read goes through TearOff, which creates the parameter and registers it with
		''' the query, and stores the result in the _W field. Later reads return that same object
		''' and do not touch the query until AggregateClauseReset sets the field back to Nothing.
		''' </summary>
		Public ReadOnly Property [NumCapRH_AdQ]() As AggregateParameter
			Get
				' Nothing means the column has not been registered since the last reset. This one
				' check both stops duplicate registration and lets the reset force a fresh one.
				If _NumCapRH_AdQ_W Is Nothing Then
					' Registration with the query happens only inside the tear-off getter, so this
					' assignment is the cached path's single point of contact with the query.
					_NumCapRH_AdQ_W = TearOff.NumCapRH_AdQ
				End If
				Return _NumCapRH_AdQ_W
			End Get
		End Property
		
		''' <summary>
		''' Same lazy pattern. For example, reading Empresa_AdQ three times in a row adds one
		''' parameter to the query and returns the same instance all three times.
		''' </summary>
		Public ReadOnly Property [Empresa_AdQ]() As AggregateParameter
			Get
				If _Empresa_AdQ_W Is Nothing Then
					_Empresa_AdQ_W = TearOff.Empresa_AdQ
				End If
				Return _Empresa_AdQ_W
			End Get
		End Property
		
		''' <summary>
		''' After Obra_AdQ has been read, calling AggregateClauseReset and then reading it again
		''' builds a different AggregateParameter object, because the field is Nothing again and the
		''' tear-off getter runs a second time.
		''' </summary>
		Public ReadOnly Property [Obra_AdQ]() As AggregateParameter
			Get
				If _Obra_AdQ_W Is Nothing Then
					_Obra_AdQ_W = TearOff.Obra_AdQ
				End If
				Return _Obra_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [DataFolha_AdQ]() As AggregateParameter
			Get
				If _DataFolha_AdQ_W Is Nothing Then
					_DataFolha_AdQ_W = TearOff.DataFolha_AdQ
				End If
				Return _DataFolha_AdQ_W
			End Get
		End Property
		
		''' <summary>
		''' Each cached property has its own _W field and the fields do not affect one another.
		''' Reading ValorAdiant_AdQ and then ValorRemuneracao_AdQ registers two separate parameters,
		''' one for each column.
		''' </summary>
		Public ReadOnly Property [ValorAdiant_AdQ]() As AggregateParameter
			Get
				If _ValorAdiant_AdQ_W Is Nothing Then
					_ValorAdiant_AdQ_W = TearOff.ValorAdiant_AdQ
				End If
				Return _ValorAdiant_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [ValorRemuneracao_AdQ]() As AggregateParameter
			Get
				If _ValorRemuneracao_AdQ_W Is Nothing Then
					_ValorRemuneracao_AdQ_W = TearOff.ValorRemuneracao_AdQ
				End If
				Return _ValorRemuneracao_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [ValorIrrf_AdQ]() As AggregateParameter
			Get
				If _ValorIrrf_AdQ_W Is Nothing Then
					_ValorIrrf_AdQ_W = TearOff.ValorIrrf_AdQ
				End If
				Return _ValorIrrf_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [CodProvDesc_AdQ]() As AggregateParameter
			Get
				If _CodProvDesc_AdQ_W Is Nothing Then
					_CodProvDesc_AdQ_W = TearOff.CodProvDesc_AdQ
				End If
				Return _CodProvDesc_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [ValorProvDesc_AdQ]() As AggregateParameter
			Get
				If _ValorProvDesc_AdQ_W Is Nothing Then
					_ValorProvDesc_AdQ_W = TearOff.ValorProvDesc_AdQ
				End If
				Return _ValorProvDesc_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [ValorArredRem_AdQ]() As AggregateParameter
			Get
				If _ValorArredRem_AdQ_W Is Nothing Then
					_ValorArredRem_AdQ_W = TearOff.ValorArredRem_AdQ
				End If
				Return _ValorArredRem_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [ValorTransporte_AdQ]() As AggregateParameter
			Get
				If _ValorTransporte_AdQ_W Is Nothing Then
					_ValorTransporte_AdQ_W = TearOff.ValorTransporte_AdQ
				End If
				Return _ValorTransporte_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [QtdeHoras_AdQ]() As AggregateParameter
			Get
				If _QtdeHoras_AdQ_W Is Nothing Then
					_QtdeHoras_AdQ_W = TearOff.QtdeHoras_AdQ
				End If
				Return _QtdeHoras_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [ValorArred_AdQ]() As AggregateParameter
			Get
				If _ValorArred_AdQ_W Is Nothing Then
					_ValorArred_AdQ_W = TearOff.ValorArred_AdQ
				End If
				Return _ValorArred_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [ValorAdicional_AdQ]() As AggregateParameter
			Get
				If _ValorAdicional_AdQ_W Is Nothing Then
					_ValorAdicional_AdQ_W = TearOff.ValorAdicional_AdQ
				End If
				Return _ValorAdicional_AdQ_W
			End Get
		End Property
		
		''' <summary>
		''' Adding a column takes three matching edits: a cached getter here, a tear-off getter
		''' below, and a line in AggregateClauseReset. A field left out of the reset would keep
		''' returning a parameter that was registered before the flush.
		''' </summary>
		Public ReadOnly Property [UsrCad_AdQ]() As AggregateParameter
			Get
				If _UsrCad_AdQ_W Is Nothing Then
					_UsrCad_AdQ_W = TearOff.UsrCad_AdQ
				End If
				Return _UsrCad_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [DataCad_AdQ]() As AggregateParameter
			Get
				If _DataCad_AdQ_W Is Nothing Then
					_DataCad_AdQ_W = TearOff.DataCad_AdQ
				End If
				Return _DataCad_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [NumProc_AdQ]() As AggregateParameter
			Get
				If _NumProc_AdQ_W Is Nothing Then
					_NumProc_AdQ_W = TearOff.NumProc_AdQ
				End If
				Return _NumProc_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [ObraProc_AdQ]() As AggregateParameter
			Get
				If _ObraProc_AdQ_W Is Nothing Then
					_ObraProc_AdQ_W = TearOff.ObraProc_AdQ
				End If
				Return _ObraProc_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [EmpresaProc_AdQ]() As AggregateParameter
			Get
				If _EmpresaProc_AdQ_W Is Nothing Then
					_EmpresaProc_AdQ_W = TearOff.EmpresaProc_AdQ
				End If
				Return _EmpresaProc_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [ValProventos_AdQ]() As AggregateParameter
			Get
				If _ValProventos_AdQ_W Is Nothing Then
					_ValProventos_AdQ_W = TearOff.ValProventos_AdQ
				End If
				Return _ValProventos_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [ValDescontos_AdQ]() As AggregateParameter
			Get
				If _ValDescontos_AdQ_W Is Nothing Then
					_ValDescontos_AdQ_W = TearOff.ValDescontos_AdQ
				End If
				Return _ValDescontos_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [ValBruto_AdQ]() As AggregateParameter
			Get
				If _ValBruto_AdQ_W Is Nothing Then
					_ValBruto_AdQ_W = TearOff.ValBruto_AdQ
				End If
				Return _ValBruto_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [ValTribIrrf_AdQ]() As AggregateParameter
			Get
				If _ValTribIrrf_AdQ_W Is Nothing Then
					_ValTribIrrf_AdQ_W = TearOff.ValTribIrrf_AdQ
				End If
				Return _ValTribIrrf_AdQ_W
			End Get
		End Property
		
		''' <summary>
		''' Like every getter in this clause, it returns the same reference to every caller between
		''' resets, so all callers share one parameter object for this column.
		''' </summary>
		Public ReadOnly Property [PorcAliqIrrf_AdQ]() As AggregateParameter
			Get
				If _PorcAliqIrrf_AdQ_W Is Nothing Then
					_PorcAliqIrrf_AdQ_W = TearOff.PorcAliqIrrf_AdQ
				End If
				Return _PorcAliqIrrf_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [DataPgto_AdQ]() As AggregateParameter
			Get
				If _DataPgto_AdQ_W Is Nothing Then
					_DataPgto_AdQ_W = TearOff.DataPgto_AdQ
				End If
				Return _DataPgto_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [CAP_AdQ]() As AggregateParameter
			Get
				If _CAP_AdQ_W Is Nothing Then
					_CAP_AdQ_W = TearOff.CAP_AdQ
				End If
				Return _CAP_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [DataPrevistaPgto_AdQ]() As AggregateParameter
			Get
				If _DataPrevistaPgto_AdQ_W Is Nothing Then
					_DataPrevistaPgto_AdQ_W = TearOff.DataPrevistaPgto_AdQ
				End If
				Return _DataPrevistaPgto_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [ValSalBase_AdQ]() As AggregateParameter
			Get
				If _ValSalBase_AdQ_W Is Nothing Then
					_ValSalBase_AdQ_W = TearOff.ValSalBase_AdQ
				End If
				Return _ValSalBase_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [CodCargo_AdQ]() As AggregateParameter
			Get
				If _CodCargo_AdQ_W Is Nothing Then
					_CodCargo_AdQ_W = TearOff.CodCargo_AdQ
				End If
				Return _CodCargo_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [NumFunc_AdQ]() As AggregateParameter
			Get
				If _NumFunc_AdQ_W Is Nothing Then
					_NumFunc_AdQ_W = TearOff.NumFunc_AdQ
				End If
				Return _NumFunc_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [CodDep_AdQ]() As AggregateParameter
			Get
				If _CodDep_AdQ_W Is Nothing Then
					_CodDep_AdQ_W = TearOff.CodDep_AdQ
				End If
				Return _CodDep_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [BaseBrutaIRRF_AdQ]() As AggregateParameter
			Get
				If _BaseBrutaIRRF_AdQ_W Is Nothing Then
					_BaseBrutaIRRF_AdQ_W = TearOff.BaseBrutaIRRF_AdQ
				End If
				Return _BaseBrutaIRRF_AdQ_W
			End Get
		End Property
		
		Public ReadOnly Property [VlrDedIRRFDependente_AdQ]() As AggregateParameter
			Get
				If _VlrDedIRRFDependente_AdQ_W Is Nothing Then
					_VlrDedIRRFDependente_AdQ_W = TearOff.VlrDedIRRFDependente_AdQ
				End If
				Return _VlrDedIRRFDependente_AdQ_W
			End Get
		End Property
		
		''' <summary>
		''' Last cached column. Its field is cleared in AggregateClauseReset along with all the
		''' others, which keeps the caches and the query's list in step.
		''' </summary>
		Public ReadOnly Property [IndicaCalculoIRRF_AdQ]() As AggregateParameter
			Get
				If _IndicaCalculoIRRF_AdQ_W Is Nothing Then
					_IndicaCalculoIRRF_AdQ_W = TearOff.IndicaCalculoIRRF_AdQ
				End If
				Return _IndicaCalculoIRRF_AdQ_W
			End Get
		End Property

	
		''' <summary>
		''' Returns the clause to its starting state: no column is cached and the entity's query is
		''' told to flush its aggregate parameters. The TearOff instance is kept, because it holds
		''' only the back reference and no per-column state.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Without clearing these fields, the getters would keep handing back parameters registered
		' before the flush and would never call AddAggregateParameter again for those columns.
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
		_VlrDedIRRFDependente_AdQ_W = Nothing
		_IndicaCalculoIRRF_AdQ_W = Nothing
			' The query is flushed in the same call that clears the caches, so callers cannot
			' reset one side without the other.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Created on first use and then reused for the life of the clause. Its getters are what
		''' actually add parameters to the query, so any code that reads them directly skips the
		''' caching above.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Only the first read constructs the tear-off; AggregateClauseReset does not touch
				' _tearOff, so the same instance survives resets.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' ComVisible(False) keeps this nested type from being exposed to COM clients, whatever the
		''' assembly-level COM setting is.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			''' <summary>
			''' Stores the clause so each getter can reach the entity's Query through
			''' _clause._entity; the tear-off has no other state.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		''' <summary>
		''' Unlike the cached properties, every read here builds a new AggregateParameter and adds
		''' it to the query. Reading TearOff.NumCapRH_AdQ twice registers two parameters for the
		''' same column.
		''' </summary>
		Public ReadOnly Property [NumCapRH_AdQ]() As AggregateParameter
			Get
				' The string literal and the Parameters member must name the same column as the
				' property. Nothing checks that pairing, so a mismatch would register the
				' parameter under the wrong name.
				Dim where As AggregateParameter = New AggregateParameter("NumCapRH_AdQ", Parameters.NumCapRH_AdQ)
				' Registration is a side effect of reading the property, so anything that
				' evaluates it, such as a debugger watch or a logging line, also adds a parameter
				' to the query.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [Empresa_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Empresa_AdQ", Parameters.Empresa_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [Obra_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Obra_AdQ", Parameters.Obra_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Same shape as the other getters. For example, TearOff.DataFolha_AdQ creates a parameter
		''' named "DataFolha_AdQ" from Parameters.DataFolha_AdQ, adds it to the query, and returns
		''' it.
		''' </summary>
		Public ReadOnly Property [DataFolha_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataFolha_AdQ", Parameters.DataFolha_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ValorAdiant_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValorAdiant_AdQ", Parameters.ValorAdiant_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ValorRemuneracao_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValorRemuneracao_AdQ", Parameters.ValorRemuneracao_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ValorIrrf_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValorIrrf_AdQ", Parameters.ValorIrrf_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [CodProvDesc_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CodProvDesc_AdQ", Parameters.CodProvDesc_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ValorProvDesc_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValorProvDesc_AdQ", Parameters.ValorProvDesc_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ValorArredRem_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValorArredRem_AdQ", Parameters.ValorArredRem_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ValorTransporte_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValorTransporte_AdQ", Parameters.ValorTransporte_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The only thing that differs from one getter to the next is the column name and the
		''' Parameters member. The body is otherwise identical, so changes to the registration step
		''' have to be repeated in every getter.
		''' </summary>
		Public ReadOnly Property [QtdeHoras_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("QtdeHoras_AdQ", Parameters.QtdeHoras_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ValorArred_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValorArred_AdQ", Parameters.ValorArred_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ValorAdicional_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValorAdicional_AdQ", Parameters.ValorAdicional_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' A direct read here bypasses _UsrCad_AdQ_W entirely. Reading AggregateClause.UsrCad_AdQ
		''' first and TearOff.UsrCad_AdQ afterwards leaves two parameters for this column on the
		''' query, and only the first one is cached.
		''' </summary>
		Public ReadOnly Property [UsrCad_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("UsrCad_AdQ", Parameters.UsrCad_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [DataCad_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataCad_AdQ", Parameters.DataCad_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [NumProc_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumProc_AdQ", Parameters.NumProc_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ObraProc_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ObraProc_AdQ", Parameters.ObraProc_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [EmpresaProc_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("EmpresaProc_AdQ", Parameters.EmpresaProc_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ValProventos_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValProventos_AdQ", Parameters.ValProventos_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ValDescontos_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValDescontos_AdQ", Parameters.ValDescontos_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ValBruto_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValBruto_AdQ", Parameters.ValBruto_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ValTribIrrf_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValTribIrrf_AdQ", Parameters.ValTribIrrf_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [PorcAliqIrrf_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcAliqIrrf_AdQ", Parameters.PorcAliqIrrf_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The new parameter is returned to the caller and also held by the query, so both refer to
		''' the same object.
		''' </summary>
		Public ReadOnly Property [DataPgto_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataPgto_AdQ", Parameters.DataPgto_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [CAP_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CAP_AdQ", Parameters.CAP_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [DataPrevistaPgto_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataPrevistaPgto_AdQ", Parameters.DataPrevistaPgto_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ValSalBase_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValSalBase_AdQ", Parameters.ValSalBase_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [CodCargo_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CodCargo_AdQ", Parameters.CodCargo_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [NumFunc_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumFunc_AdQ", Parameters.NumFunc_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [CodDep_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CodDep_AdQ", Parameters.CodDep_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [BaseBrutaIRRF_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("BaseBrutaIRRF_AdQ", Parameters.BaseBrutaIRRF_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [VlrDedIRRFDependente_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("VlrDedIRRFDependente_AdQ", Parameters.VlrDedIRRFDependente_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Last tear-off getter. The AggregateClause property of the same name is the only code
		''' here that reads it, and it caches the result until the next reset.
		''' </summary>
		Public ReadOnly Property [IndicaCalculoIRRF_AdQ]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("IndicaCalculoIRRF_AdQ", Parameters.IndicaCalculoIRRF_AdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

			''' <summary>
			''' The back reference to the owning clause, set once in the constructor and never
			''' changed. Every getter goes through it to reach the entity's Query.
			''' </summary>
			Private _clause As AggregateClause
		End Class

	End Class

	#End Region	
	
End Class
