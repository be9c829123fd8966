' Builds query criteria for the _Calculo entity in two styles. The where tear-off's properties
' each create an equality WhereParameter for one column and register it right away on the entity's
' Query against its QuerySource, so reading a property is the act of adding a filter. The
' aggregate clause hands out AggregateParameter objects lazily instead. Each property fills its
' own private field from one TearOffAggregateParameter, which is itself created on first need, and
' returns that cached object on every later read. The where tear-off reaches the entity through
' its clause's _entity field. The aggregate clause keeps the entity passed to its constructor and
' passes itself to its tear-off.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Calculo
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
		Partial Public class TearOffWhereParameter

			''' <summary>
			''' Each property in this block builds a new equality filter for one column and
			''' registers it on the owning entity's query before returning it. These getters are not
			''' plain reads. Every evaluation adds another filter to the query, including a repeated
			''' access or a debugger watch.
			''' </summary>
			Public ReadOnly Property PorcAliqInss_Cal() As WhereParameter
				Get
					' The column name and the parameter come from same-named members of
					' ColumnNames and Parameters, so both must be kept in step when a column
					' changes. The operand starts as Equal.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcAliqInss_Cal, Parameters.PorcAliqInss_Cal, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, before the caller receives the
					' object. The filter is attached to the entity's QuerySource as it stands at
					' the moment of the read.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The returned object is the one that was just passed to AddWhereParemeter.
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_Cal() As WhereParameter
				Get
					' As with every getter here, reading NumProc_Cal twice leaves two NumProc_Cal
					' filters on the query.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_Cal, Parameters.NumProc_Cal, WhereParameter.Operand.Equal)
					' The target is the Query of the entity that owns this tear-off's clause,
					' reached through _clause._entity. A filter built here lands on that query,
					' not on any query object the caller may be holding separately.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' Because the object comes back after it is already registered, whatever the
					' caller does with it afterwards acts on a filter that is already part of the
					' query.
					Return where
				End Get
			End Property

			Public ReadOnly Property LancManual_Cal() As WhereParameter
				Get
					' Nothing in this tear-off caches WhereParameter objects, unlike the aggregate
					' clause below. Each read constructs a fresh instance for LancManual_Cal and
					' pairs the same ColumnNames and Parameters entries with it.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.LancManual_Cal, Parameters.LancManual_Cal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' Registration does not wait for the caller to finish setting up the returned
					' filter. The getter has no arguments, so no comparison value is supplied at
					' this point.
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaProc_Cal() As WhereParameter
				Get
					' Filters accumulate in the order the properties are read. Reading
					' EmpresaProc_Cal and then ObraProc_Cal leaves two filters on the query,
					' EmpresaProc_Cal first and ObraProc_Cal second.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaProc_Cal, Parameters.EmpresaProc_Cal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc_Cal() As WhereParameter
				Get
					' ObraProc_Cal and EmpresaProc_Cal are separate columns with separate
					' ColumnNames and Parameters entries. Reading one does not add or affect a
					' filter for the other.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProc_Cal, Parameters.ObraProc_Cal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPgto_Cal() As WhereParameter
				Get
					' DataPgto_Cal is a date column, yet it gets the same Equal operand as the
					' numeric getters. Nothing in these getters varies by the column's data type.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPgto_Cal, Parameters.DataPgto_Cal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValProvRemuneracao_Cal() As WhereParameter
				Get
					' If the ColumnNames entry and the Parameters entry used here ever named
					' different columns, the filter would compare one column against the other
					' column's parameter. The constructor call does not check that they match.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValProvRemuneracao_Cal, Parameters.ValProvRemuneracao_Cal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDescRemuneracao_Cal() As WhereParameter
				Get
					' Same construction for ValDescRemuneracao_Cal. The query object and
					' QuerySource are read fresh through the clause on each call, not captured
					' once when the tear-off is built.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValDescRemuneracao_Cal, Parameters.ValDescRemuneracao_Cal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValFgtsD_Cal() As WhereParameter
				Get
					' ValFgtsD_Cal is distinct from the ValFgts_Cal column that appears among the
					' aggregates. Only the D-suffixed column gets a where getter in this block.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValFgtsD_Cal, Parameters.ValFgtsD_Cal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CAP_Cal() As WhereParameter
				Get
					' CAP_Cal follows the same pattern. Each read registers one more equality
					' filter.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CAP_Cal, Parameters.CAP_Cal, WhereParameter.Operand.Equal)
					' The QuerySource passed here is whatever the entity exposes when the getter
					' runs. Changing QuerySource between two reads sends the two filters to
					' different sources.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPrevistaPgto_Cal() As WhereParameter
				Get
					' DataPrevistaPgto_Cal and DataPgto_Cal are separate date columns. Reading
					' both adds two independent equality filters, not a range between them.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPrevistaPgto_Cal, Parameters.DataPrevistaPgto_Cal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValSalBase_Cal() As WhereParameter
				Get
					' Like every getter in this block, ValSalBase_Cal adds to the query rather
					' than replacing anything. An earlier ValSalBase_Cal filter stays in place
					' when this one is added.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValSalBase_Cal, Parameters.ValSalBase_Cal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCargo_Cal() As WhereParameter
				Get
					' CodCargo_Cal builds its equality filter from its own ColumnNames and
					' Parameters entries, with nothing shared with neighbouring getters.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCargo_Cal, Parameters.CodCargo_Cal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodDep_Cal() As WhereParameter
				Get
					' Reading CodDep_Cal registers the filter even when the returned object is
					' discarded, so an expression used only for its side effect still changes the
					' query.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDep_Cal, Parameters.CodDep_Cal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Reintegrado_Cal() As WhereParameter
				Get
					' Reintegrado_Cal has a where getter in this block but no aggregate property
					' in the aggregate clause below. Only a backing field with a matching name
					' appears there.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Reintegrado_Cal, Parameters.Reintegrado_Cal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BaseBrutaIRRF_Cal() As WhereParameter
				Get
					' BaseBrutaIRRF_Cal and BaseBrutaIRRFDifFerias_Cal share a prefix but are
					' different columns, each with its own ColumnNames and Parameters member.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.BaseBrutaIRRF_Cal, Parameters.BaseBrutaIRRF_Cal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlrDedIRRFPensao_Cal() As WhereParameter
				Get
					' VlrDedIRRFPensao_Cal pairs with VlrDedIRRFPensaoDifFerias_Cal further down
					' in the same way. Reading one does not touch the other.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.VlrDedIRRFPensao_Cal, Parameters.VlrDedIRRFPensao_Cal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IndicaCalculoIRRF_Cal() As WhereParameter
				Get
					' IndicaCalculoIRRF_Cal is built like the value columns: an Equal comparison
					' registered at read time.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IndicaCalculoIRRF_Cal, Parameters.IndicaCalculoIRRF_Cal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BaseBrutaIRRFDifFerias_Cal() As WhereParameter
				Get
					' The DifFerias variant registers a filter on its own column. Filtering on
					' both the base column and this one means reading both getters.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.BaseBrutaIRRFDifFerias_Cal, Parameters.BaseBrutaIRRFDifFerias_Cal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlrDedIRRFPensaoDifFerias_Cal() As WhereParameter
				Get
					' This getter closes the block and keeps the same pattern: construct, register
					' on the current QuerySource, return.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.VlrDedIRRFPensaoDifFerias_Cal, Parameters.VlrDedIRRFPensaoDifFerias_Cal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


		End Class
		#End Region	

	End Class	


#End Region	

#Region "Aggregate Clause"
	<ComVisible(False)> Partial Public Class AggregateClause

		''' <summary>
		''' Only stores the entity. No aggregate parameter objects are created here; each one is
		''' built the first time its property is read.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			' Only the entity is stored at construction. The tear-off and all the cache fields
			' start out as Nothing and are filled later by the property getters.
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first read and reused after that. All aggregate parameters cached in this
		''' clause are therefore obtained from one tear-off instance.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' The tear-off is allocated only here, so a clause whose aggregate properties are
				' never read never creates one.
				If _tearOff Is Nothing Then
					' The tear-off receives this clause as its way back to the clause's state.
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				' Later reads return this same instance. Every aggregate property can therefore
				' fetch from TearOff without a new tear-off being built for each column.
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Unlike the where tear-off above, aggregate properties cache their result. The first read
		''' takes the parameter from TearOff and stores it, and later reads return that same object.
		''' Anything set on it stays in effect across reads. The cache belongs to this
		''' AggregateClause instance, so a second clause gets its own objects.
		''' </summary>
		Public ReadOnly Property NumCapRH_Cal() As AggregateParameter
			Get
				' TearOff is consulted only while the backing field is Nothing. Once the field is
				' filled, later reads skip TearOff entirely.
				If _NumCapRH_Cal_W Is Nothing Then
					' Trace for a new clause. Reading NumCapRH_Cal finds the field Nothing and
					' reads TearOff, which creates _tearOff, and stores the result. Reading
					' DataFolha_Cal next reuses _tearOff and fills only its own field. If
					' TearOff.NumCapRH_Cal ever returned Nothing, the field would stay Nothing and
					' the next read would ask TearOff again.
					_NumCapRH_Cal_W = TearOff.NumCapRH_Cal
				End If
				' The cached instance is returned, so two reads of NumCapRH_Cal on the same clause
				' yield the same object.
				Return _NumCapRH_Cal_W
			End Get
		End Property

		Public ReadOnly Property DataFolha_Cal() As AggregateParameter
			Get
				If _DataFolha_Cal_W Is Nothing Then
					' Each aggregate property has its own backing field. Filling the cache for
					' DataFolha_Cal leaves every other field untouched.
					_DataFolha_Cal_W = TearOff.DataFolha_Cal
				End If
				Return _DataFolha_Cal_W
			End Get
		End Property

		Public ReadOnly Property NumFunc_Cal() As AggregateParameter
			Get
				If _NumFunc_Cal_W Is Nothing Then
					' Because the cached object is shared by every read, a setting applied to
					' NumFunc_Cal through one reference shows up through every other reference
					' from this clause.
					_NumFunc_Cal_W = TearOff.NumFunc_Cal
				End If
				Return _NumFunc_Cal_W
			End Get
		End Property

		Public ReadOnly Property QtdeHora_Cal() As AggregateParameter
			Get
				If _QtdeHora_Cal_W Is Nothing Then
					' The tear-off member is read only on the first call to QtdeHora_Cal. Later
					' calls return the stored object even if the tear-off would now produce a
					' different one.
					_QtdeHora_Cal_W = TearOff.QtdeHora_Cal
				End If
				Return _QtdeHora_Cal_W
			End Get
		End Property

		Public ReadOnly Property ValProvento_Cal() As AggregateParameter
			Get
				If _ValProvento_Cal_W Is Nothing Then
					' The cache check and the assignment are separate statements, and no lock is
					' taken.
					_ValProvento_Cal_W = TearOff.ValProvento_Cal
				End If
				Return _ValProvento_Cal_W
			End Get
		End Property

		Public ReadOnly Property ValDesconto_Cal() As AggregateParameter
			Get
				If _ValDesconto_Cal_W Is Nothing Then
					' Same cache-on-first-read pattern for ValDesconto_Cal, backed by
					' _ValDesconto_Cal_W.
					_ValDesconto_Cal_W = TearOff.ValDesconto_Cal
				End If
				Return _ValDesconto_Cal_W
			End Get
		End Property

		Public ReadOnly Property ValLiquido_Cal() As AggregateParameter
			Get
				If _ValLiquido_Cal_W Is Nothing Then
					' ValLiquido_Cal returns the object stored on its first read for the life of
					' this clause instance.
					_ValLiquido_Cal_W = TearOff.ValLiquido_Cal
				End If
				Return _ValLiquido_Cal_W
			End Get
		End Property

		Public ReadOnly Property ValFgts_Cal() As AggregateParameter
			Get
				If _ValFgts_Cal_W Is Nothing Then
					' ValFgts_Cal here and the where getter ValFgtsD_Cal above are different
					' columns. The aggregate clause also has a separate ValFgtsD_Cal property
					' further down.
					_ValFgts_Cal_W = TearOff.ValFgts_Cal
				End If
				Return _ValFgts_Cal_W
			End Get
		End Property

		Public ReadOnly Property ValTribFgts_Cal() As AggregateParameter
			Get
				If _ValTribFgts_Cal_W Is Nothing Then
					' The ValTrib properties that follow differ only by column and backing field.
					' Each one caches independently.
					_ValTribFgts_Cal_W = TearOff.ValTribFgts_Cal
				End If
				Return _ValTribFgts_Cal_W
			End Get
		End Property

		Public ReadOnly Property ValTribInss_Cal() As AggregateParameter
			Get
				If _ValTribInss_Cal_W Is Nothing Then
					_ValTribInss_Cal_W = TearOff.ValTribInss_Cal
				End If
				Return _ValTribInss_Cal_W
			End Get
		End Property

		Public ReadOnly Property ValTribIrrf_Cal() As AggregateParameter
			Get
				If _ValTribIrrf_Cal_W Is Nothing Then
					_ValTribIrrf_Cal_W = TearOff.ValTribIrrf_Cal
				End If
				Return _ValTribIrrf_Cal_W
			End Get
		End Property

		Public ReadOnly Property ValTribIrrfF_Cal() As AggregateParameter
			Get
				If _ValTribIrrfF_Cal_W Is Nothing Then
					' ValTribIrrfF_Cal, ValTribIrrfD_Cal and ValTribIrrf_Cal are three distinct
					' properties with three distinct caches, despite the shared stem.
					_ValTribIrrfF_Cal_W = TearOff.ValTribIrrfF_Cal
				End If
				Return _ValTribIrrfF_Cal_W
			End Get
		End Property

		Public ReadOnly Property ValTribInssF_Cal() As AggregateParameter
			Get
				If _ValTribInssF_Cal_W Is Nothing Then
					_ValTribInssF_Cal_W = TearOff.ValTribInssF_Cal
				End If
				Return _ValTribInssF_Cal_W
			End Get
		End Property

		Public ReadOnly Property ValTribInssD_Cal() As AggregateParameter
			Get
				If _ValTribInssD_Cal_W Is Nothing Then
					_ValTribInssD_Cal_W = TearOff.ValTribInssD_Cal
				End If
				Return _ValTribInssD_Cal_W
			End Get
		End Property

		Public ReadOnly Property ValTribIrrfD_Cal() As AggregateParameter
			Get
				If _ValTribIrrfD_Cal_W Is Nothing Then
					_ValTribIrrfD_Cal_W = TearOff.ValTribIrrfD_Cal
				End If
				Return _ValTribIrrfD_Cal_W
			End Get
		End Property

		Public ReadOnly Property ValTribFgtsD_Cal() As AggregateParameter
			Get
				If _ValTribFgtsD_Cal_W Is Nothing Then
					_ValTribFgtsD_Cal_W = TearOff.ValTribFgtsD_Cal
				End If
				Return _ValTribFgtsD_Cal_W
			End Get
		End Property

		Public ReadOnly Property CodSitF_Cal() As AggregateParameter
			Get
				If _CodSitF_Cal_W Is Nothing Then
					' CodSitF_Cal follows the same lazy fetch from the shared tear-off.
					_CodSitF_Cal_W = TearOff.CodSitF_Cal
				End If
				Return _CodSitF_Cal_W
			End Get
		End Property

		Public ReadOnly Property NumCotaSalFam_Cal() As AggregateParameter
			Get
				If _NumCotaSalFam_Cal_W Is Nothing Then
					_NumCotaSalFam_Cal_W = TearOff.NumCotaSalFam_Cal
				End If
				Return _NumCotaSalFam_Cal_W
			End Get
		End Property

		Public ReadOnly Property NumFalta_Cal() As AggregateParameter
			Get
				If _NumFalta_Cal_W Is Nothing Then
					_NumFalta_Cal_W = TearOff.NumFalta_Cal
				End If
				Return _NumFalta_Cal_W
			End Get
		End Property

		Public ReadOnly Property PorcAliqIrrf_Cal() As AggregateParameter
			Get
				If _PorcAliqIrrf_Cal_W Is Nothing Then
					' PorcAliqIrrf_Cal is cached here. PorcAliqInss_Cal, the related rate column,
					' is handled further down.
					_PorcAliqIrrf_Cal_W = TearOff.PorcAliqIrrf_Cal
				End If
				Return _PorcAliqIrrf_Cal_W
			End Get
		End Property

		Public ReadOnly Property ValDepIrrf_Cal() As AggregateParameter
			Get
				If _ValDepIrrf_Cal_W Is Nothing Then
					_ValDepIrrf_Cal_W = TearOff.ValDepIrrf_Cal
				End If
				Return _ValDepIrrf_Cal_W
			End Get
		End Property

		Public ReadOnly Property ValDespMedIrrf_Cal() As AggregateParameter
			Get
				If _ValDespMedIrrf_Cal_W Is Nothing Then
					_ValDespMedIrrf_Cal_W = TearOff.ValDespMedIrrf_Cal
				End If
				Return _ValDespMedIrrf_Cal_W
			End Get
		End Property

		Public ReadOnly Property QtdeHExtra_Cal() As AggregateParameter
			Get
				If _QtdeHExtra_Cal_W Is Nothing Then
					_QtdeHExtra_Cal_W = TearOff.QtdeHExtra_Cal
				End If
				Return _QtdeHExtra_Cal_W
			End Get
		End Property

		Public ReadOnly Property ValRemuneracao_Cal() As AggregateParameter
			Get
				If _ValRemuneracao_Cal_W Is Nothing Then
					_ValRemuneracao_Cal_W = TearOff.ValRemuneracao_Cal
				End If
				Return _ValRemuneracao_Cal_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Cal() As AggregateParameter
			Get
				If _UsrCad_Cal_W Is Nothing Then
					' UsrCad_Cal and DataCad_Cal are read through the tear-off exactly like the
					' value columns. The lazy pattern does not treat any column specially.
					_UsrCad_Cal_W = TearOff.UsrCad_Cal
				End If
				Return _UsrCad_Cal_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Cal() As AggregateParameter
			Get
				If _DataCad_Cal_W Is Nothing Then
					_DataCad_Cal_W = TearOff.DataCad_Cal
				End If
				Return _DataCad_Cal_W
			End Get
		End Property

		Public ReadOnly Property Empresa_Cal() As AggregateParameter
			Get
				If _Empresa_Cal_W Is Nothing Then
					' Empresa_Cal and EmpresaProc_Cal are separate aggregate properties with
					' separate caches, so reading one does not create the other.
					_Empresa_Cal_W = TearOff.Empresa_Cal
				End If
				Return _Empresa_Cal_W
			End Get
		End Property

		Public ReadOnly Property Obra_Cal() As AggregateParameter
			Get
				If _Obra_Cal_W Is Nothing Then
					_Obra_Cal_W = TearOff.Obra_Cal
				End If
				Return _Obra_Cal_W
			End Get
		End Property

		Public ReadOnly Property ValBruto_Cal() As AggregateParameter
			Get
				If _ValBruto_Cal_W Is Nothing Then
					_ValBruto_Cal_W = TearOff.ValBruto_Cal
				End If
				Return _ValBruto_Cal_W
			End Get
		End Property

		Public ReadOnly Property CEIObra_Cal() As AggregateParameter
			Get
				If _CEIObra_Cal_W Is Nothing Then
					' CEIObra_Cal and Obra_Cal are also separate, each with its own backing field.
					_CEIObra_Cal_W = TearOff.CEIObra_Cal
				End If
				Return _CEIObra_Cal_W
			End Get
		End Property

		Public ReadOnly Property QtdeRemuneracao_Cal() As AggregateParameter
			Get
				If _QtdeRemuneracao_Cal_W Is Nothing Then
					_QtdeRemuneracao_Cal_W = TearOff.QtdeRemuneracao_Cal
				End If
				Return _QtdeRemuneracao_Cal_W
			End Get
		End Property

		''' <summary>
		''' This property shares its name with the where tear-off's PorcAliqInss_Cal. It returns an
		''' AggregateParameter and is cached, whereas the where version registers a new filter on
		''' every read.
		''' </summary>
		Public ReadOnly Property PorcAliqInss_Cal() As AggregateParameter
			Get
				If _PorcAliqInss_Cal_W Is Nothing Then
					_PorcAliqInss_Cal_W = TearOff.PorcAliqInss_Cal
				End If
				Return _PorcAliqInss_Cal_W
			End Get
		End Property

		Public ReadOnly Property NumProc_Cal() As AggregateParameter
			Get
				If _NumProc_Cal_W Is Nothing Then
					' Within this clause, NumProc_Cal is cached once. The where tear-off's
					' NumProc_Cal, by contrast, adds a new filter on every read.
					_NumProc_Cal_W = TearOff.NumProc_Cal
				End If
				Return _NumProc_Cal_W
			End Get
		End Property

		Public ReadOnly Property LancManual_Cal() As AggregateParameter
			Get
				If _LancManual_Cal_W Is Nothing Then
					_LancManual_Cal_W = TearOff.LancManual_Cal
				End If
				Return _LancManual_Cal_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_Cal() As AggregateParameter
			Get
				If _EmpresaProc_Cal_W Is Nothing Then
					_EmpresaProc_Cal_W = TearOff.EmpresaProc_Cal
				End If
				Return _EmpresaProc_Cal_W
			End Get
		End Property

		Public ReadOnly Property ObraProc_Cal() As AggregateParameter
			Get
				If _ObraProc_Cal_W Is Nothing Then
					' ObraProc_Cal pairs with EmpresaProc_Cal above, and each keeps its own cached
					' parameter.
					_ObraProc_Cal_W = TearOff.ObraProc_Cal
				End If
				Return _ObraProc_Cal_W
			End Get
		End Property

		Public ReadOnly Property DataPgto_Cal() As AggregateParameter
			Get
				If _DataPgto_Cal_W Is Nothing Then
					_DataPgto_Cal_W = TearOff.DataPgto_Cal
				End If
				Return _DataPgto_Cal_W
			End Get
		End Property

		Public ReadOnly Property ValProvRemuneracao_Cal() As AggregateParameter
			Get
				If _ValProvRemuneracao_Cal_W Is Nothing Then
					_ValProvRemuneracao_Cal_W = TearOff.ValProvRemuneracao_Cal
				End If
				Return _ValProvRemuneracao_Cal_W
			End Get
		End Property

		Public ReadOnly Property ValDescRemuneracao_Cal() As AggregateParameter
			Get
				If _ValDescRemuneracao_Cal_W Is Nothing Then
					_ValDescRemuneracao_Cal_W = TearOff.ValDescRemuneracao_Cal
				End If
				Return _ValDescRemuneracao_Cal_W
			End Get
		End Property

		Public ReadOnly Property ValFgtsD_Cal() As AggregateParameter
			Get
				If _ValFgtsD_Cal_W Is Nothing Then
					' This aggregate property shares its name with the where getter ValFgtsD_Cal
					' but returns an AggregateParameter from the aggregate tear-off.
					_ValFgtsD_Cal_W = TearOff.ValFgtsD_Cal
				End If
				Return _ValFgtsD_Cal_W
			End Get
		End Property

		Public ReadOnly Property CAP_Cal() As AggregateParameter
			Get
				If _CAP_Cal_W Is Nothing Then
					_CAP_Cal_W = TearOff.CAP_Cal
				End If
				Return _CAP_Cal_W
			End Get
		End Property

		Public ReadOnly Property DataPrevistaPgto_Cal() As AggregateParameter
			Get
				If _DataPrevistaPgto_Cal_W Is Nothing Then
					' DataPrevistaPgto_Cal caches on first read, the same way as DataPgto_Cal just
					' above.
					_DataPrevistaPgto_Cal_W = TearOff.DataPrevistaPgto_Cal
				End If
				Return _DataPrevistaPgto_Cal_W
			End Get
		End Property

		Public ReadOnly Property ValSalBase_Cal() As AggregateParameter
			Get
				If _ValSalBase_Cal_W Is Nothing Then
					_ValSalBase_Cal_W = TearOff.ValSalBase_Cal
				End If
				Return _ValSalBase_Cal_W
			End Get
		End Property

		Public ReadOnly Property CodCargo_Cal() As AggregateParameter
			Get
				If _CodCargo_Cal_W Is Nothing Then
					_CodCargo_Cal_W = TearOff.CodCargo_Cal
				End If
				Return _CodCargo_Cal_W
			End Get
		End Property

		Public ReadOnly Property CodDep_Cal() As AggregateParameter
			Get
				If _CodDep_Cal_W Is Nothing Then
					' The last aggregate property follows the pattern used throughout: test the
					' field, fill it from TearOff once, then return the cached value.
					_CodDep_Cal_W = TearOff.CodDep_Cal
				End If
				Return _CodDep_Cal_W
			End Get
		End Property

		''' <summary>
		''' Backing caches for the aggregate properties. Each stays Nothing until its property is
		''' first read, so an aggregate that is never requested is never created.
		''' </summary>
		Private _NumCapRH_Cal_W As AggregateParameter = Nothing
		''' <summary>
		''' Each of these fields is read and written only by the aggregate property of the same
		''' name. Adding a column to the clause means adding both a field and a property that follow
		''' this pattern.
		''' </summary>
		Private _DataFolha_Cal_W As AggregateParameter = Nothing
		Private _NumFunc_Cal_W As AggregateParameter = Nothing
		Private _QtdeHora_Cal_W As AggregateParameter = Nothing
		Private _ValProvento_Cal_W As AggregateParameter = Nothing
		Private _ValDesconto_Cal_W As AggregateParameter = Nothing
		Private _ValLiquido_Cal_W As AggregateParameter = Nothing
		Private _ValFgts_Cal_W As AggregateParameter = Nothing
		Private _ValTribFgts_Cal_W As AggregateParameter = Nothing
		Private _ValTribInss_Cal_W As AggregateParameter = Nothing
		Private _ValTribIrrf_Cal_W As AggregateParameter = Nothing
		Private _ValTribIrrfF_Cal_W As AggregateParameter = Nothing
		Private _ValTribInssF_Cal_W As AggregateParameter = Nothing
		Private _ValTribInssD_Cal_W As AggregateParameter = Nothing
		Private _ValTribIrrfD_Cal_W As AggregateParameter = Nothing
		Private _ValTribFgtsD_Cal_W As AggregateParameter = Nothing
		Private _CodSitF_Cal_W As AggregateParameter = Nothing
		Private _NumCotaSalFam_Cal_W As AggregateParameter = Nothing
		Private _NumFalta_Cal_W As AggregateParameter = Nothing
		Private _PorcAliqIrrf_Cal_W As AggregateParameter = Nothing
		Private _ValDepIrrf_Cal_W As AggregateParameter = Nothing
		Private _ValDespMedIrrf_Cal_W As AggregateParameter = Nothing
		Private _QtdeHExtra_Cal_W As AggregateParameter = Nothing
		Private _ValRemuneracao_Cal_W As AggregateParameter = Nothing
		Private _UsrCad_Cal_W As AggregateParameter = Nothing
		Private _DataCad_Cal_W As AggregateParameter = Nothing
		Private _Empresa_Cal_W As AggregateParameter = Nothing
		Private _Obra_Cal_W As AggregateParameter = Nothing
		Private _ValBruto_Cal_W As AggregateParameter = Nothing
		Private _CEIObra_Cal_W As AggregateParameter = Nothing
		Private _QtdeRemuneracao_Cal_W As AggregateParameter = Nothing
		Private _PorcAliqInss_Cal_W As AggregateParameter = Nothing
		Private _NumProc_Cal_W As AggregateParameter = Nothing
		Private _LancManual_Cal_W As AggregateParameter = Nothing
		Private _EmpresaProc_Cal_W As AggregateParameter = Nothing
		Private _ObraProc_Cal_W As AggregateParameter = Nothing
		Private _DataPgto_Cal_W As AggregateParameter = Nothing
		Private _ValProvRemuneracao_Cal_W As AggregateParameter = Nothing
		Private _ValDescRemuneracao_Cal_W As AggregateParameter = Nothing
		Private _ValFgtsD_Cal_W As AggregateParameter = Nothing
		Private _CAP_Cal_W As AggregateParameter = Nothing
		Private _DataPrevistaPgto_Cal_W As AggregateParameter = Nothing
		Private _ValSalBase_Cal_W As AggregateParameter = Nothing
		Private _CodCargo_Cal_W As AggregateParameter = Nothing
		Private _CodDep_Cal_W As AggregateParameter = Nothing
		Private _Reintegrado_Cal_W As AggregateParameter = Nothing
		Private _BaseBrutaIRRF_Cal_W As AggregateParameter = Nothing
		Private _VlrDedIRRFPensao_Cal_W As AggregateParameter = Nothing
		Private _IndicaCalculoIRRF_Cal_W As AggregateParameter = Nothing
		Private _BaseBrutaIRRFDifFerias_Cal_W As AggregateParameter = Nothing
		Private _VlrDedIRRFPensaoDifFerias_Cal_W As AggregateParameter = Nothing
		''' <summary>
		''' The entity given to the constructor, the one whose query these aggregates describe.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Nothing until the TearOff property is first read. After that it holds the single
		''' tear-off instance for this clause.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter

	End Class	

#End Region

End Class
