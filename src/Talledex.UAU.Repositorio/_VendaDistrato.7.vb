' Builds and caches the per-column aggregate parameters and join conditions that a SqlClientEntity
' query uses for the _vdd columns. In AggregateClause, each column property asks its tear-off once
' and then keeps the result, because each read of a TearOffAggregateParameter property creates a
' new AggregateParameter and adds it to the entity's query. AggregateClauseReset clears those
' caches and flushes the query's aggregate parameters, so the next read registers the column
' again. JoinClause wraps one JoinParameter: AddJoinCondition finds or adds a condition keyed by
' column, or by alias and column, and ClearJoinConditions empties that dictionary and the cached
' per-column conditions together.
Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _VendaDistrato
	Inherits SqlClientEntity
		
	#Region "Aggregate Clause"
	Partial Public Class AggregateClause

		''' <summary>
		''' Caches the parameter on first read, so later reads return the stored object and the
		''' query gets it only once; reading the tear-off directly would add a new parameter to the
		''' query on every access.
		''' </summary>
		Public ReadOnly Property ValCessao_vdd() As AggregateParameter
			Get
				' A Nothing field means the column has not been requested since construction or
				' since AggregateClauseReset; this test is the only guard against registering the
				' column twice.
				If _ValCessao_vdd_W Is Nothing Then
					_ValCessao_vdd_W = TearOff.ValCessao_vdd
				End If
				Return _ValCessao_vdd_W
			End Get
		End Property		

		''' <summary>
		''' Same lazy pattern as ValCessao_vdd: the first read registers through the tear-off, and
		''' later reads reuse the cached parameter until a reset.
		''' </summary>
		Public ReadOnly Property Anexos_vdd() As AggregateParameter
			Get
				If _Anexos_vdd_W Is Nothing Then
					_Anexos_vdd_W = TearOff.Anexos_vdd
				End If
				Return _Anexos_vdd_W
			End Get
		End Property		

		Public ReadOnly Property DataVenc_vdd() As AggregateParameter
			Get
				If _DataVenc_vdd_W Is Nothing Then
					_DataVenc_vdd_W = TearOff.DataVenc_vdd
				End If
				Return _DataVenc_vdd_W
			End Get
		End Property		

		''' <summary>
		''' Same caching as the other columns; the backing field is cleared in AggregateClauseReset,
		''' so a reset makes the next read register a fresh parameter.
		''' </summary>
		Public ReadOnly Property FrequenciaDia_vdd() As AggregateParameter
			Get
				If _FrequenciaDia_vdd_W Is Nothing Then
					_FrequenciaDia_vdd_W = TearOff.FrequenciaDia_vdd
				End If
				Return _FrequenciaDia_vdd_W
			End Get
		End Property		

		Public ReadOnly Property GerarProcPgto_vdd() As AggregateParameter
			Get
				If _GerarProcPgto_vdd_W Is Nothing Then
					_GerarProcPgto_vdd_W = TearOff.GerarProcPgto_vdd
				End If
				Return _GerarProcPgto_vdd_W
			End Get
		End Property		

		Public ReadOnly Property TipoDistrato_vdd() As AggregateParameter
			Get
				If _TipoDistrato_vdd_W Is Nothing Then
					_TipoDistrato_vdd_W = TearOff.TipoDistrato_vdd
				End If
				Return _TipoDistrato_vdd_W
			End Get
		End Property		

		Public ReadOnly Property DataAssinatura_vdd() As AggregateParameter
			Get
				If _DataAssinatura_vdd_W Is Nothing Then
					_DataAssinatura_vdd_W = TearOff.DataAssinatura_vdd
				End If
				Return _DataAssinatura_vdd_W
			End Get
		End Property		

		Public ReadOnly Property CategDistrato_vdd() As AggregateParameter
			Get
				If _CategDistrato_vdd_W Is Nothing Then
					_CategDistrato_vdd_W = TearOff.CategDistrato_vdd
				End If
				Return _CategDistrato_vdd_W
			End Get
		End Property		

		''' <summary>
		''' Follows the same first-read registration as the other columns; the long literal name is
		''' repeated in the tear-off and must match there.
		''' </summary>
		Public ReadOnly Property PermitirGerarProcDistNaoAprov_vdd() As AggregateParameter
			Get
				If _PermitirGerarProcDistNaoAprov_vdd_W Is Nothing Then
					_PermitirGerarProcDistNaoAprov_vdd_W = TearOff.PermitirGerarProcDistNaoAprov_vdd
				End If
				Return _PermitirGerarProcDistNaoAprov_vdd_W
			End Get
		End Property		

		Public ReadOnly Property EmpresaBanco_vdd() As AggregateParameter
			Get
				If _EmpresaBanco_vdd_W Is Nothing Then
					_EmpresaBanco_vdd_W = TearOff.EmpresaBanco_vdd
				End If
				Return _EmpresaBanco_vdd_W
			End Get
		End Property		

		Public ReadOnly Property NumeroBanco_vdd() As AggregateParameter
			Get
				If _NumeroBanco_vdd_W Is Nothing Then
					_NumeroBanco_vdd_W = TearOff.NumeroBanco_vdd
				End If
				Return _NumeroBanco_vdd_W
			End Get
		End Property		

		Public ReadOnly Property ContaBanco_vdd() As AggregateParameter
			Get
				If _ContaBanco_vdd_W Is Nothing Then
					_ContaBanco_vdd_W = TearOff.ContaBanco_vdd
				End If
				Return _ContaBanco_vdd_W
			End Get
		End Property		

		''' <summary>
		''' Cached like the rest; Num_vdd is listed in AggregateClauseReset, so a reset also drops
		''' this column's parameter.
		''' </summary>
		Public ReadOnly Property Num_vdd() As AggregateParameter
			Get
				If _Num_vdd_W Is Nothing Then
					_Num_vdd_W = TearOff.Num_vdd
				End If
				Return _Num_vdd_W
			End Get
		End Property		

		Public ReadOnly Property TipoAditivo_vdd() As AggregateParameter
			Get
				If _TipoAditivo_vdd_W Is Nothing Then
					_TipoAditivo_vdd_W = TearOff.TipoAditivo_vdd
				End If
				Return _TipoAditivo_vdd_W
			End Get
		End Property		

		''' <summary>
		''' Returns the clause to its unused state. Every cached field is cleared, and then the
		''' entity query's aggregate parameters are flushed, so the next column read creates and
		''' registers a fresh parameter. Clearing only the fields would leave the earlier parameters
		''' in the query, and a later read would add a second one for the same column.
		''' </summary>
		Public Sub AggregateClauseReset()
		
			' The list runs from Empresa_vdd to TipoAditivo_vdd, the same columns the tear-off
			' exposes; a column added elsewhere needs a line here too, or its cached parameter
			' survives a reset.
			_Empresa_vdd_W = Nothing
			_Obra_vdd_W = Nothing
			_NumVend_vdd_W = Nothing
			_NumVhist_vdd_W = Nothing
			_DataCalculo_vdd_W = Nothing
			_DataCad_vdd_W = Nothing
			_UsrCad_vdd_W = Nothing
			_DataAprov_vdd_W = Nothing
			_UsrAprov_vdd_W = Nothing
			_StatusAprov_vdd_W = Nothing
			_EmpresaProc_vdd_W = Nothing
			_ObraProc_vdd_W = Nothing
			_NumProc_vdd_W = Nothing
			_CorrigirProd_vdd_W = Nothing
			_ComPlanoIdxProd_vdd_W = Nothing
			_CodIdxProd_vdd_W = Nothing
			_GrupoIdxProd_vdd_W = Nothing
			_CorrigirParc_vdd_W = Nothing
			_ComPlanoIdxParc_vdd_W = Nothing
			_CodIdxParc_vdd_W = Nothing
			_CorrigirCustaSeg_vdd_W = Nothing
			_DevPorcMin_vdd_W = Nothing
			_PorcMinRec_vdd_W = Nothing
			_AbaterCustaSeg_vdd_W = Nothing
			_AbaterDesc_vdd_W = Nothing
			_NumParcDev_vdd_W = Nothing
			_ValTotDistrato_vdd_W = Nothing
			_ValCessao_vdd_W = Nothing
			_Anexos_vdd_W = Nothing
			_DataVenc_vdd_W = Nothing
			_FrequenciaDia_vdd_W = Nothing
			_GerarProcPgto_vdd_W = Nothing
			_TipoDistrato_vdd_W = Nothing
			_DataAssinatura_vdd_W = Nothing
			_CategDistrato_vdd_W = Nothing
			_PermitirGerarProcDistNaoAprov_vdd_W = Nothing
			_EmpresaBanco_vdd_W = Nothing
			_NumeroBanco_vdd_W = Nothing
			_ContaBanco_vdd_W = Nothing
			_Num_vdd_W = Nothing
			_TipoAditivo_vdd_W = Nothing
			' The flush comes after the fields are cleared, so the caches and the query's
			' aggregate list are both empty when the method returns.
			_entity.Query.FlushAggregateParameters()

		End Sub
	
		#Region "AggregateParameter TearOff"
	
		''' <summary>
		''' Produces uncached parameters: each property read builds a new AggregateParameter from
		''' the column's name and its Parameters entry, then adds it to the query of the entity
		''' reached through the owning clause.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			''' <summary>
			''' The clause is stored without a check; a Nothing clause fails only when a property is
			''' first read and dereferences _clause._entity.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
			''' <summary>
			''' Reading this property twice on the same tear-off adds two Empresa_vdd parameters to
			''' the query; only the caching properties in AggregateClause prevent that.
			''' </summary>
			Public ReadOnly Property Empresa_vdd() As AggregateParameter
				Get
					' The literal name and the Parameters member are paired by hand in every
					' property; a mismatch would label one column's parameter with another
					' column's name.
					Dim where As AggregateParameter = New AggregateParameter("Empresa_vdd", Parameters.Empresa_vdd)
					' Registration happens before the parameter is returned, so the caller
					' receives a parameter that the query already holds.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Obra_vdd", Parameters.Obra_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumVend_vdd", Parameters.NumVend_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVhist_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumVhist_vdd", Parameters.NumVhist_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCalculo_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCalculo_vdd", Parameters.DataCalculo_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCad_vdd", Parameters.DataCad_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrCad_vdd", Parameters.UsrCad_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAprov_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataAprov_vdd", Parameters.DataAprov_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAprov_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrAprov_vdd", Parameters.UsrAprov_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusAprov_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("StatusAprov_vdd", Parameters.StatusAprov_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaProc_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("EmpresaProc_vdd", Parameters.EmpresaProc_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ObraProc_vdd", Parameters.ObraProc_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumProc_vdd", Parameters.NumProc_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CorrigirProd_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CorrigirProd_vdd", Parameters.CorrigirProd_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ComPlanoIdxProd_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ComPlanoIdxProd_vdd", Parameters.ComPlanoIdxProd_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIdxProd_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodIdxProd_vdd", Parameters.CodIdxProd_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GrupoIdxProd_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("GrupoIdxProd_vdd", Parameters.GrupoIdxProd_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CorrigirParc_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CorrigirParc_vdd", Parameters.CorrigirParc_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ComPlanoIdxParc_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ComPlanoIdxParc_vdd", Parameters.ComPlanoIdxParc_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIdxParc_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodIdxParc_vdd", Parameters.CodIdxParc_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CorrigirCustaSeg_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CorrigirCustaSeg_vdd", Parameters.CorrigirCustaSeg_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DevPorcMin_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DevPorcMin_vdd", Parameters.DevPorcMin_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcMinRec_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PorcMinRec_vdd", Parameters.PorcMinRec_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AbaterCustaSeg_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AbaterCustaSeg_vdd", Parameters.AbaterCustaSeg_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AbaterDesc_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AbaterDesc_vdd", Parameters.AbaterDesc_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcDev_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumParcDev_vdd", Parameters.NumParcDev_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotDistrato_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValTotDistrato_vdd", Parameters.ValTotDistrato_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same build-and-register step as the other columns; AggregateClause.ValCessao_vdd is
			''' the cached entry point for this column.
			''' </summary>
			Public ReadOnly Property ValCessao_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValCessao_vdd", Parameters.ValCessao_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Anexos_vdd", Parameters.Anexos_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataVenc_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataVenc_vdd", Parameters.DataVenc_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FrequenciaDia_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("FrequenciaDia_vdd", Parameters.FrequenciaDia_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GerarProcPgto_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("GerarProcPgto_vdd", Parameters.GerarProcPgto_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoDistrato_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoDistrato_vdd", Parameters.TipoDistrato_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAssinatura_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataAssinatura_vdd", Parameters.DataAssinatura_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategDistrato_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CategDistrato_vdd", Parameters.CategDistrato_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The name string here must equal the one used for this column in the rest of the
			''' code, because it is the only link between the parameter and the column.
			''' </summary>
			Public ReadOnly Property PermitirGerarProcDistNaoAprov_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PermitirGerarProcDistNaoAprov_vdd", Parameters.PermitirGerarProcDistNaoAprov_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaBanco_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("EmpresaBanco_vdd", Parameters.EmpresaBanco_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumeroBanco_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumeroBanco_vdd", Parameters.NumeroBanco_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaBanco_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ContaBanco_vdd", Parameters.ContaBanco_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Num_vdd", Parameters.Num_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoAditivo_vdd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoAditivo_vdd", Parameters.TipoAditivo_vdd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Set only by the constructor and used only to reach the entity's query.
			''' </summary>
			Private _clause As AggregateClause
		End Class
		#End Region	

	End Class
	#End Region	

	#Region "JoinClause"

	<ComVisible(False)> _
	Partial Public Class JoinClause

		''' <summary>
		''' Every member of the clause works through this JoinParameter; Nothing is accepted here
		''' but fails on the first call that uses it.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created on first use over the same JoinParameter and then kept, so all column properties
		''' of this clause share one tear-off.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				' The tear-off is not recreated by ClearJoinConditions; only the cached conditions
				' and the dictionary are cleared.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		#Region "Zero Parameter"
		
		''' <summary>
		''' Affects the columns taken from the joined table, not the join conditions, so it is
		''' independent of AddJoinCondition and ClearJoinConditions.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Removes the result columns added through AddResultColumn; join conditions are kept.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the JoinParameter's condition dictionary and every cached per-column condition,
		''' so the next property read or AddJoinCondition starts a new condition. Clearing only the
		''' dictionary would leave cached properties returning conditions that are no longer in it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			' The list must cover every _J field declared below; a field left out would keep
			' handing back a condition removed from the dictionary.
			Me._Empresa_vdd_J = Nothing
			Me._Obra_vdd_J = Nothing
			Me._NumVend_vdd_J = Nothing
			Me._NumVhist_vdd_J = Nothing
			Me._DataCalculo_vdd_J = Nothing
			Me._DataCad_vdd_J = Nothing
			Me._UsrCad_vdd_J = Nothing
			Me._DataAprov_vdd_J = Nothing
			Me._UsrAprov_vdd_J = Nothing
			Me._StatusAprov_vdd_J = Nothing
			Me._EmpresaProc_vdd_J = Nothing
			Me._ObraProc_vdd_J = Nothing
			Me._NumProc_vdd_J = Nothing
			Me._CorrigirProd_vdd_J = Nothing
			Me._ComPlanoIdxProd_vdd_J = Nothing
			Me._CodIdxProd_vdd_J = Nothing
			Me._GrupoIdxProd_vdd_J = Nothing
			Me._CorrigirParc_vdd_J = Nothing
			Me._ComPlanoIdxParc_vdd_J = Nothing
			Me._CodIdxParc_vdd_J = Nothing
			Me._CorrigirCustaSeg_vdd_J = Nothing
			Me._DevPorcMin_vdd_J = Nothing
			Me._PorcMinRec_vdd_J = Nothing
			Me._AbaterCustaSeg_vdd_J = Nothing
			Me._AbaterDesc_vdd_J = Nothing
			Me._NumParcDev_vdd_J = Nothing
			Me._ValTotDistrato_vdd_J = Nothing
			Me._ValCessao_vdd_J = Nothing
			Me._Anexos_vdd_J = Nothing
			Me._DataVenc_vdd_J = Nothing
			Me._FrequenciaDia_vdd_J = Nothing
			Me._GerarProcPgto_vdd_J = Nothing
			Me._TipoDistrato_vdd_J = Nothing
			Me._DataAssinatura_vdd_J = Nothing
			Me._CategDistrato_vdd_J = Nothing
			Me._PermitirGerarProcDistNaoAprov_vdd_J = Nothing
			Me._EmpresaBanco_vdd_J = Nothing
			Me._NumeroBanco_vdd_J = Nothing
			Me._ContaBanco_vdd_J = Nothing
			Me._Num_vdd_J = Nothing
			Me._TipoAditivo_vdd_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
										ByVal ColumnParameter As UAUADODB.Parameter, _
										Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal _
										) As JoinCondition
	
			Dim joinConditionKey As String = Nothing
			
			' A condition with no source clause is keyed by the bare column name, so two such
			' calls for the same column share one condition.
			If FromJoinClause Is Nothing Then
				joinConditionKey = ColumnParameter.Name.Replace("@", "")
			Else
				' Prefixing with the other clause's alias lets the same column joined from
				' different clauses get separate conditions.
				joinConditionKey = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
									
			Dim where As JoinCondition = Nothing
	
			' When the key already exists the stored condition is returned unchanged, so the
			' Operand passed on this later call is ignored; Equal, or whatever operand the first
			' call gave, stays in effect.
			If Me._joinparameter.JoinConditions.ContainsKey(joinConditionKey) Then
				where = Me._joinparameter.JoinConditions(joinConditionKey)
			Else				
				' A new condition takes the key, the column parameter and the caller's Operand,
				' and is added to the JoinParameter before it is returned, so it is already part
				' of the join when the caller sees it.
				where = New JoinCondition(joinConditionKey, ColumnParameter, "", Operand, False)
				Me._joinparameter.AddJoinCondition(where)
			End If
						
			Return where
		End Function			
		#End Region
		
		#Region "Join Conditions"
		''' <summary>
		''' One cache field per column, Nothing until the matching property is first read and again
		''' after ClearJoinConditions.
		''' </summary>
		Private _Empresa_vdd_J as JoinCondition = Nothing
		Private _Obra_vdd_J as JoinCondition = Nothing
		Private _NumVend_vdd_J as JoinCondition = Nothing
		Private _NumVhist_vdd_J as JoinCondition = Nothing
		Private _DataCalculo_vdd_J as JoinCondition = Nothing
		Private _DataCad_vdd_J as JoinCondition = Nothing
		Private _UsrCad_vdd_J as JoinCondition = Nothing
		Private _DataAprov_vdd_J as JoinCondition = Nothing
		Private _UsrAprov_vdd_J as JoinCondition = Nothing
		Private _StatusAprov_vdd_J as JoinCondition = Nothing
		Private _EmpresaProc_vdd_J as JoinCondition = Nothing
		Private _ObraProc_vdd_J as JoinCondition = Nothing
		Private _NumProc_vdd_J as JoinCondition = Nothing
		Private _CorrigirProd_vdd_J as JoinCondition = Nothing
		Private _ComPlanoIdxProd_vdd_J as JoinCondition = Nothing
		Private _CodIdxProd_vdd_J as JoinCondition = Nothing
		Private _GrupoIdxProd_vdd_J as JoinCondition = Nothing
		Private _CorrigirParc_vdd_J as JoinCondition = Nothing
		Private _ComPlanoIdxParc_vdd_J as JoinCondition = Nothing
		Private _CodIdxParc_vdd_J as JoinCondition = Nothing
		Private _CorrigirCustaSeg_vdd_J as JoinCondition = Nothing
		Private _DevPorcMin_vdd_J as JoinCondition = Nothing
		Private _PorcMinRec_vdd_J as JoinCondition = Nothing
		Private _AbaterCustaSeg_vdd_J as JoinCondition = Nothing
		Private _AbaterDesc_vdd_J as JoinCondition = Nothing
		Private _NumParcDev_vdd_J as JoinCondition = Nothing
		Private _ValTotDistrato_vdd_J as JoinCondition = Nothing
		Private _ValCessao_vdd_J as JoinCondition = Nothing
		Private _Anexos_vdd_J as JoinCondition = Nothing
		Private _DataVenc_vdd_J as JoinCondition = Nothing
		Private _FrequenciaDia_vdd_J as JoinCondition = Nothing
		Private _GerarProcPgto_vdd_J as JoinCondition = Nothing
		Private _TipoDistrato_vdd_J as JoinCondition = Nothing
		Private _DataAssinatura_vdd_J as JoinCondition = Nothing
		Private _CategDistrato_vdd_J as JoinCondition = Nothing
		Private _PermitirGerarProcDistNaoAprov_vdd_J as JoinCondition = Nothing
		Private _EmpresaBanco_vdd_J as JoinCondition = Nothing
		Private _NumeroBanco_vdd_J as JoinCondition = Nothing
		Private _ContaBanco_vdd_J as JoinCondition = Nothing
		Private _Num_vdd_J as JoinCondition = Nothing
		Private _TipoAditivo_vdd_J as JoinCondition = Nothing

		''' <summary>
		''' Set once by the constructor; the tear-off, the result-column calls and AddJoinCondition
		''' all act on this same JoinParameter.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
		#End Region

		#Region "JoinCondition Properties"
		''' <summary>
		''' Fetches the condition from the tear-off on first read and keeps it, so later reads
		''' return the stored condition until ClearJoinConditions clears the field.
		''' </summary>
		Public ReadOnly Property Empresa_vdd() As JoinCondition
			Get
				If _Empresa_vdd_J Is Nothing Then
					_Empresa_vdd_J = TearOff.Empresa_vdd
				End If
				Return _Empresa_vdd_J
			End Get
		End Property

		''' <summary>
		''' Same lazy fetch as Empresa_vdd, backed by _Obra_vdd_J.
		''' </summary>
		Public ReadOnly Property Obra_vdd() As JoinCondition
			Get
				If _Obra_vdd_J Is Nothing Then
					_Obra_vdd_J = TearOff.Obra_vdd
				End If
				Return _Obra_vdd_J
			End Get
		End Property

		''' <summary>
		''' Same lazy fetch, backed by _NumVend_vdd_J, which ClearJoinConditions also resets.
		''' </summary>
		Public ReadOnly Property NumVend_vdd() As JoinCondition
			Get
				If _NumVend_vdd_J Is Nothing Then
					_NumVend_vdd_J = TearOff.NumVend_vdd
				End If
				Return _NumVend_vdd_J
			End Get
		End Property

		''' <summary>
		''' Same lazy fetch, backed by _NumVhist_vdd_J; the first read after a clear asks the
		''' tear-off again.
		''' </summary>
		Public ReadOnly Property NumVhist_vdd() As JoinCondition
			Get
				If _NumVhist_vdd_J Is Nothing Then
					_NumVhist_vdd_J = TearOff.NumVhist_vdd
				End If
				Return _NumVhist_vdd_J
			End Get
		End Property
		#End Region		

	End Class	
	#End Region	

End Class
