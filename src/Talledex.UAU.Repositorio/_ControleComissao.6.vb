' Builds query conditions and aggregate columns for the commission control entity by creating
' parameter objects and registering them with the entity's Query. The WHERE tear-off properties
' build a fresh equality WhereParameter on every read and add it to the query right away.
' AggregateClause caches one AggregateParameter per column, taken on first read from a single
' lazily built TearOffAggregateParameter. AggregateClauseReset drops that cache and flushes the
' query's aggregate list, so later reads start from an empty set. Both nested helpers reach the
' query through a back-reference to the owning clause, then to the entity, so the entity must be
' set before any property is read.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ControleComissao
	Inherits SqlClientEntity

#Region "Parameters Nested Class"

	Partial Public Shadows Class WhereClause

		Partial Public Class TearOffWhereParameter

			''' <summary>
			''' Each read of this property builds a new WhereParameter and adds it to the query, so
			''' reading it twice adds two Obs_ctrc conditions. Keep the returned object and set its
			''' value on that reference instead of reading the property again.
			''' </summary>
			Public ReadOnly Property Obs_ctrc() As WhereParameter
				Get
					' The column name and the parameter name come from the ColumnNames and
					' Parameters tables under the same key, so the SQL column and its bound
					' parameter stay paired. The operand starts as Equal.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_ctrc, Parameters.Obs_ctrc, WhereParameter.Operand.Equal)
					' Registration goes through the owning clause to its entity's Query, and
					' passes QuerySource along with the condition. The getter returns only after
					' the condition is already in the query, so merely reading the property
					' changes the next query even if the result is discarded.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Follows the same build, register and return steps as Obs_ctrc. Every read appends
			''' one more Anexos_ctrc equality condition.
			''' </summary>
			Public ReadOnly Property Anexos_ctrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_ctrc, Parameters.Anexos_ctrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each read adds one more EmpresaProc_ctrc condition. Nothing here checks for an
			''' existing condition on the same column, so duplicates build up silently.
			''' </summary>
			Public ReadOnly Property EmpresaProc_ctrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaProc_ctrc, Parameters.EmpresaProc_ctrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc_ctrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProc_ctrc, Parameters.ObraProc_ctrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Uses the same Equal operand as the other properties, now on a date column. It
			''' matches one exact stored value only, unless the caller changes the returned
			''' parameter.
			''' </summary>
			Public ReadOnly Property DataAcrescimo_ctrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAcrescimo_ctrc, Parameters.DataAcrescimo_ctrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAcrescimo_ctrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAcrescimo_ctrc, Parameters.UsrAcrescimo_ctrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each read adds a separate ValAcrescimo_ctrc condition, as in the properties above.
			''' </summary>
			Public ReadOnly Property ValAcrescimo_ctrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValAcrescimo_ctrc, Parameters.ValAcrescimo_ctrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataDesconto_ctrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataDesconto_ctrc, Parameters.DataDesconto_ctrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrDesconto_ctrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrDesconto_ctrc, Parameters.UsrDesconto_ctrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDesconto_ctrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValDesconto_ctrc, Parameters.ValDesconto_ctrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each read adds another PgtoDireto_ctrc equality condition to the entity's query.
			''' </summary>
			Public ReadOnly Property PgtoDireto_ctrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PgtoDireto_ctrc, Parameters.PgtoDireto_ctrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoLanc_ctrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoLanc_ctrc, Parameters.TipoLanc_ctrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumRecibo_ctrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRecibo_ctrc, Parameters.NumRecibo_ctrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrLiberacao_ctrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrLiberacao_ctrc, Parameters.UsrLiberacao_ctrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaBanco_ctrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaBanco_ctrc, Parameters.EmpresaBanco_ctrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumeroBanco_ctrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumeroBanco_ctrc, Parameters.NumeroBanco_ctrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaBanco_ctrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaBanco_ctrc, Parameters.ContaBanco_ctrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each read adds a DataPrevPgto_ctrc condition with the Equal operand, like
			''' DataAcrescimo_ctrc.
			''' </summary>
			Public ReadOnly Property DataPrevPgto_ctrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPrevPgto_ctrc, Parameters.DataPrevPgto_ctrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_ctrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_ctrc, Parameters.NumParc_ctrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The name ends in _ctc rather than _ctrc. It must match its ColumnNames and
			''' Parameters keys exactly as written.
			''' </summary>
			Public ReadOnly Property NumParcGer_ctc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGer_ctc, Parameters.NumParcGer_ctc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPar_ctc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPar_ctc, Parameters.TipoPar_ctc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Last WHERE tear-off property here. It builds and registers its condition in the same
			''' way as the others.
			''' </summary>
			Public ReadOnly Property StatusEscritura_ctc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusEscritura_ctc, Parameters.StatusEscritura_ctc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

		End Class

	End Class

#End Region

#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Partial Public Class AggregateClause

		''' <summary>
		''' Stores the entity whose Query receives every aggregate parameter. If Nothing is passed,
		''' the first property read fails when the tear-off dereferences _entity.Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Builds the tear-off on first use and reuses it afterwards. AggregateClauseReset does not
		''' clear this field, so the same tear-off serves the clause for its whole lifetime.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Holds Nothing until TearOff is first read.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' The first read takes the parameter from the tear-off, which creates it and adds it to
		''' the query. Later reads return the cached object without adding anything. For example,
		''' reading Empresa_ctrc three times leaves exactly one Empresa_ctrc aggregate in the query.
		''' </summary>
		Public ReadOnly Property Empresa_ctrc() As AggregateParameter
			Get
				If _Empresa_ctrc_W Is Nothing Then
					_Empresa_ctrc_W = TearOff.Empresa_ctrc
				End If
				Return _Empresa_ctrc_W
			End Get
		End Property

		''' <summary>
		''' Cached in the same way as Empresa_ctrc. The tear-off's CodPes_ctrc registers the new
		''' parameter once, on the first read after construction or after a reset.
		''' </summary>
		Public ReadOnly Property CodPes_ctrc() As AggregateParameter
			Get
				If _CodPes_ctrc_W Is Nothing Then
					_CodPes_ctrc_W = TearOff.CodPes_ctrc
				End If
				Return _CodPes_ctrc_W
			End Get
		End Property

		''' <summary>
		''' Reads the tear-off only while _Obra_ctrc_W is Nothing, so repeated reads share one
		''' parameter instance.
		''' </summary>
		Public ReadOnly Property Obra_ctrc() As AggregateParameter
			Get
				If _Obra_ctrc_W Is Nothing Then
					_Obra_ctrc_W = TearOff.Obra_ctrc
				End If
				Return _Obra_ctrc_W
			End Get
		End Property

		Public ReadOnly Property NumVend_ctrc() As AggregateParameter
			Get
				If _NumVend_ctrc_W Is Nothing Then
					_NumVend_ctrc_W = TearOff.NumVend_ctrc
				End If
				Return _NumVend_ctrc_W
			End Get
		End Property

		Public ReadOnly Property NumComissao_ctrc() As AggregateParameter
			Get
				If _NumComissao_ctrc_W Is Nothing Then
					_NumComissao_ctrc_W = TearOff.NumComissao_ctrc
				End If
				Return _NumComissao_ctrc_W
			End Get
		End Property

		Public ReadOnly Property CodCargo_ctrc() As AggregateParameter
			Get
				If _CodCargo_ctrc_W Is Nothing Then
					_CodCargo_ctrc_W = TearOff.CodCargo_ctrc
				End If
				Return _CodCargo_ctrc_W
			End Get
		End Property

		''' <summary>
		''' A caller that configures the returned object should read it through this cached
		''' property, not through TearOff. Both reads of the cached property then refer to the same
		''' parameter.
		''' </summary>
		Public ReadOnly Property ValComissao_ctrc() As AggregateParameter
			Get
				If _ValComissao_ctrc_W Is Nothing Then
					_ValComissao_ctrc_W = TearOff.ValComissao_ctrc
				End If
				Return _ValComissao_ctrc_W
			End Get
		End Property

		Public ReadOnly Property DataPgto_ctrc() As AggregateParameter
			Get
				If _DataPgto_ctrc_W Is Nothing Then
					_DataPgto_ctrc_W = TearOff.DataPgto_ctrc
				End If
				Return _DataPgto_ctrc_W
			End Get
		End Property

		Public ReadOnly Property PorcentVenda_ctrc() As AggregateParameter
			Get
				If _PorcentVenda_ctrc_W Is Nothing Then
					_PorcentVenda_ctrc_W = TearOff.PorcentVenda_ctrc
				End If
				Return _PorcentVenda_ctrc_W
			End Get
		End Property

		''' <summary>
		''' Cached on first read, like the properties above. A second read returns the same object.
		''' </summary>
		Public ReadOnly Property Status_ctrc() As AggregateParameter
			Get
				If _Status_ctrc_W Is Nothing Then
					_Status_ctrc_W = TearOff.Status_ctrc
				End If
				Return _Status_ctrc_W
			End Get
		End Property

		Public ReadOnly Property GerarProcesso_ctrc() As AggregateParameter
			Get
				If _GerarProcesso_ctrc_W Is Nothing Then
					_GerarProcesso_ctrc_W = TearOff.GerarProcesso_ctrc
				End If
				Return _GerarProcesso_ctrc_W
			End Get
		End Property

		Public ReadOnly Property NumProc_ctrc() As AggregateParameter
			Get
				If _NumProc_ctrc_W Is Nothing Then
					_NumProc_ctrc_W = TearOff.NumProc_ctrc
				End If
				Return _NumProc_ctrc_W
			End Get
		End Property

		Public ReadOnly Property DataLiberacao_ctrc() As AggregateParameter
			Get
				If _DataLiberacao_ctrc_W Is Nothing Then
					_DataLiberacao_ctrc_W = TearOff.DataLiberacao_ctrc
				End If
				Return _DataLiberacao_ctrc_W
			End Get
		End Property

		Public ReadOnly Property UsrPagou_ctrc() As AggregateParameter
			Get
				If _UsrPagou_ctrc_W Is Nothing Then
					_UsrPagou_ctrc_W = TearOff.UsrPagou_ctrc
				End If
				Return _UsrPagou_ctrc_W
			End Get
		End Property

		Public ReadOnly Property UsrCancelou_ctrc() As AggregateParameter
			Get
				If _UsrCancelou_ctrc_W Is Nothing Then
					_UsrCancelou_ctrc_W = TearOff.UsrCancelou_ctrc
				End If
				Return _UsrCancelou_ctrc_W
			End Get
		End Property

		Public ReadOnly Property DataCancelou_ctrc() As AggregateParameter
			Get
				If _DataCancelou_ctrc_W Is Nothing Then
					_DataCancelou_ctrc_W = TearOff.DataCancelou_ctrc
				End If
				Return _DataCancelou_ctrc_W
			End Get
		End Property

		''' <summary>
		''' This aggregate Obs_ctrc is unrelated to the WHERE tear-off property of the same name. It
		''' caches its parameter, whereas the WHERE property creates a new condition on every read.
		''' </summary>
		Public ReadOnly Property Obs_ctrc() As AggregateParameter
			Get
				If _Obs_ctrc_W Is Nothing Then
					_Obs_ctrc_W = TearOff.Obs_ctrc
				End If
				Return _Obs_ctrc_W
			End Get
		End Property

		Public ReadOnly Property Anexos_ctrc() As AggregateParameter
			Get
				If _Anexos_ctrc_W Is Nothing Then
					_Anexos_ctrc_W = TearOff.Anexos_ctrc
				End If
				Return _Anexos_ctrc_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_ctrc() As AggregateParameter
			Get
				If _EmpresaProc_ctrc_W Is Nothing Then
					_EmpresaProc_ctrc_W = TearOff.EmpresaProc_ctrc
				End If
				Return _EmpresaProc_ctrc_W
			End Get
		End Property

		Public ReadOnly Property ObraProc_ctrc() As AggregateParameter
			Get
				If _ObraProc_ctrc_W Is Nothing Then
					_ObraProc_ctrc_W = TearOff.ObraProc_ctrc
				End If
				Return _ObraProc_ctrc_W
			End Get
		End Property

		Public ReadOnly Property DataAcrescimo_ctrc() As AggregateParameter
			Get
				If _DataAcrescimo_ctrc_W Is Nothing Then
					_DataAcrescimo_ctrc_W = TearOff.DataAcrescimo_ctrc
				End If
				Return _DataAcrescimo_ctrc_W
			End Get
		End Property

		Public ReadOnly Property UsrAcrescimo_ctrc() As AggregateParameter
			Get
				If _UsrAcrescimo_ctrc_W Is Nothing Then
					_UsrAcrescimo_ctrc_W = TearOff.UsrAcrescimo_ctrc
				End If
				Return _UsrAcrescimo_ctrc_W
			End Get
		End Property

		''' <summary>
		''' Each of these getters compares its field with Nothing. Clearing a field therefore makes
		''' the next read fetch a fresh parameter from the tear-off.
		''' </summary>
		Public ReadOnly Property ValAcrescimo_ctrc() As AggregateParameter
			Get
				If _ValAcrescimo_ctrc_W Is Nothing Then
					_ValAcrescimo_ctrc_W = TearOff.ValAcrescimo_ctrc
				End If
				Return _ValAcrescimo_ctrc_W
			End Get
		End Property

		Public ReadOnly Property DataDesconto_ctrc() As AggregateParameter
			Get
				If _DataDesconto_ctrc_W Is Nothing Then
					_DataDesconto_ctrc_W = TearOff.DataDesconto_ctrc
				End If
				Return _DataDesconto_ctrc_W
			End Get
		End Property

		Public ReadOnly Property UsrDesconto_ctrc() As AggregateParameter
			Get
				If _UsrDesconto_ctrc_W Is Nothing Then
					_UsrDesconto_ctrc_W = TearOff.UsrDesconto_ctrc
				End If
				Return _UsrDesconto_ctrc_W
			End Get
		End Property

		Public ReadOnly Property ValDesconto_ctrc() As AggregateParameter
			Get
				If _ValDesconto_ctrc_W Is Nothing Then
					_ValDesconto_ctrc_W = TearOff.ValDesconto_ctrc
				End If
				Return _ValDesconto_ctrc_W
			End Get
		End Property

		Public ReadOnly Property PgtoDireto_ctrc() As AggregateParameter
			Get
				If _PgtoDireto_ctrc_W Is Nothing Then
					_PgtoDireto_ctrc_W = TearOff.PgtoDireto_ctrc
				End If
				Return _PgtoDireto_ctrc_W
			End Get
		End Property

		Public ReadOnly Property TipoLanc_ctrc() As AggregateParameter
			Get
				If _TipoLanc_ctrc_W Is Nothing Then
					_TipoLanc_ctrc_W = TearOff.TipoLanc_ctrc
				End If
				Return _TipoLanc_ctrc_W
			End Get
		End Property

		Public ReadOnly Property NumRecibo_ctrc() As AggregateParameter
			Get
				If _NumRecibo_ctrc_W Is Nothing Then
					_NumRecibo_ctrc_W = TearOff.NumRecibo_ctrc
				End If
				Return _NumRecibo_ctrc_W
			End Get
		End Property

		Public ReadOnly Property UsrLiberacao_ctrc() As AggregateParameter
			Get
				If _UsrLiberacao_ctrc_W Is Nothing Then
					_UsrLiberacao_ctrc_W = TearOff.UsrLiberacao_ctrc
				End If
				Return _UsrLiberacao_ctrc_W
			End Get
		End Property

		Public ReadOnly Property EmpresaBanco_ctrc() As AggregateParameter
			Get
				If _EmpresaBanco_ctrc_W Is Nothing Then
					_EmpresaBanco_ctrc_W = TearOff.EmpresaBanco_ctrc
				End If
				Return _EmpresaBanco_ctrc_W
			End Get
		End Property

		''' <summary>
		''' Cached per clause instance. Another AggregateClause for a different entity keeps its own
		''' cache and its own tear-off.
		''' </summary>
		Public ReadOnly Property NumeroBanco_ctrc() As AggregateParameter
			Get
				If _NumeroBanco_ctrc_W Is Nothing Then
					_NumeroBanco_ctrc_W = TearOff.NumeroBanco_ctrc
				End If
				Return _NumeroBanco_ctrc_W
			End Get
		End Property

		Public ReadOnly Property ContaBanco_ctrc() As AggregateParameter
			Get
				If _ContaBanco_ctrc_W Is Nothing Then
					_ContaBanco_ctrc_W = TearOff.ContaBanco_ctrc
				End If
				Return _ContaBanco_ctrc_W
			End Get
		End Property

		Public ReadOnly Property DataPrevPgto_ctrc() As AggregateParameter
			Get
				If _DataPrevPgto_ctrc_W Is Nothing Then
					_DataPrevPgto_ctrc_W = TearOff.DataPrevPgto_ctrc
				End If
				Return _DataPrevPgto_ctrc_W
			End Get
		End Property

		Public ReadOnly Property NumParc_ctrc() As AggregateParameter
			Get
				If _NumParc_ctrc_W Is Nothing Then
					_NumParc_ctrc_W = TearOff.NumParc_ctrc
				End If
				Return _NumParc_ctrc_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_ctc() As AggregateParameter
			Get
				If _NumParcGer_ctc_W Is Nothing Then
					_NumParcGer_ctc_W = TearOff.NumParcGer_ctc
				End If
				Return _NumParcGer_ctc_W
			End Get
		End Property

		Public ReadOnly Property TipoPar_ctc() As AggregateParameter
			Get
				If _TipoPar_ctc_W Is Nothing Then
					_TipoPar_ctc_W = TearOff.TipoPar_ctc
				End If
				Return _TipoPar_ctc_W
			End Get
		End Property

		''' <summary>
		''' Last cached aggregate property. Its field is also the last one cleared by
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property StatusEscritura_ctc() As AggregateParameter
			Get
				If _StatusEscritura_ctc_W Is Nothing Then
					_StatusEscritura_ctc_W = TearOff.StatusEscritura_ctc
				End If
				Return _StatusEscritura_ctc_W
			End Get
		End Property

		''' <summary>
		''' Both steps are needed. Clearing only the cache would leave the old parameters in the
		''' query, and the next reads would add duplicates. Flushing only the query would leave the
		''' getters returning parameters that are no longer part of it.
		''' </summary>
		Public Sub AggregateClauseReset()

			' Resets all 38 cached fields to Nothing, so the next read of each property registers
			' a new parameter.
			Me._Empresa_ctrc_W = Nothing
			Me._CodPes_ctrc_W = Nothing
			Me._Obra_ctrc_W = Nothing
			Me._NumVend_ctrc_W = Nothing
			Me._NumComissao_ctrc_W = Nothing
			Me._CodCargo_ctrc_W = Nothing
			Me._ValComissao_ctrc_W = Nothing
			Me._DataPgto_ctrc_W = Nothing
			Me._PorcentVenda_ctrc_W = Nothing
			Me._Status_ctrc_W = Nothing
			Me._GerarProcesso_ctrc_W = Nothing
			Me._NumProc_ctrc_W = Nothing
			Me._DataLiberacao_ctrc_W = Nothing
			Me._UsrPagou_ctrc_W = Nothing
			Me._UsrCancelou_ctrc_W = Nothing
			Me._DataCancelou_ctrc_W = Nothing
			Me._Obs_ctrc_W = Nothing
			Me._Anexos_ctrc_W = Nothing
			Me._EmpresaProc_ctrc_W = Nothing
			Me._ObraProc_ctrc_W = Nothing
			Me._DataAcrescimo_ctrc_W = Nothing
			Me._UsrAcrescimo_ctrc_W = Nothing
			Me._ValAcrescimo_ctrc_W = Nothing
			Me._DataDesconto_ctrc_W = Nothing
			Me._UsrDesconto_ctrc_W = Nothing
			Me._ValDesconto_ctrc_W = Nothing
			Me._PgtoDireto_ctrc_W = Nothing
			Me._TipoLanc_ctrc_W = Nothing
			Me._NumRecibo_ctrc_W = Nothing
			Me._UsrLiberacao_ctrc_W = Nothing
			Me._EmpresaBanco_ctrc_W = Nothing
			Me._NumeroBanco_ctrc_W = Nothing
			Me._ContaBanco_ctrc_W = Nothing
			Me._DataPrevPgto_ctrc_W = Nothing
			Me._NumParc_ctrc_W = Nothing
			Me._NumParcGer_ctc_W = Nothing
			Me._TipoPar_ctc_W = Nothing
			Me._StatusEscritura_ctc_W = Nothing
			' Runs after the cache is cleared, so the clause and the query agree: both are empty
			' until the next property read.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' Nothing means no parameter has been created for this column since construction or the
		''' last reset. The getters rely on this value as their only "not yet created" signal.
		''' </summary>
		Private _Empresa_ctrc_W As AggregateParameter = Nothing
		Private _CodPes_ctrc_W As AggregateParameter = Nothing
		Private _Obra_ctrc_W As AggregateParameter = Nothing
		Private _NumVend_ctrc_W As AggregateParameter = Nothing
		Private _NumComissao_ctrc_W As AggregateParameter = Nothing
		Private _CodCargo_ctrc_W As AggregateParameter = Nothing
		Private _ValComissao_ctrc_W As AggregateParameter = Nothing
		Private _DataPgto_ctrc_W As AggregateParameter = Nothing
		Private _PorcentVenda_ctrc_W As AggregateParameter = Nothing
		Private _Status_ctrc_W As AggregateParameter = Nothing
		Private _GerarProcesso_ctrc_W As AggregateParameter = Nothing
		Private _NumProc_ctrc_W As AggregateParameter = Nothing
		Private _DataLiberacao_ctrc_W As AggregateParameter = Nothing
		Private _UsrPagou_ctrc_W As AggregateParameter = Nothing
		Private _UsrCancelou_ctrc_W As AggregateParameter = Nothing
		Private _DataCancelou_ctrc_W As AggregateParameter = Nothing
		Private _Obs_ctrc_W As AggregateParameter = Nothing
		Private _Anexos_ctrc_W As AggregateParameter = Nothing
		Private _EmpresaProc_ctrc_W As AggregateParameter = Nothing
		Private _ObraProc_ctrc_W As AggregateParameter = Nothing
		Private _DataAcrescimo_ctrc_W As AggregateParameter = Nothing
		Private _UsrAcrescimo_ctrc_W As AggregateParameter = Nothing
		Private _ValAcrescimo_ctrc_W As AggregateParameter = Nothing
		Private _DataDesconto_ctrc_W As AggregateParameter = Nothing
		Private _UsrDesconto_ctrc_W As AggregateParameter = Nothing
		Private _ValDesconto_ctrc_W As AggregateParameter = Nothing
		Private _PgtoDireto_ctrc_W As AggregateParameter = Nothing
		Private _TipoLanc_ctrc_W As AggregateParameter = Nothing
		Private _NumRecibo_ctrc_W As AggregateParameter = Nothing
		Private _UsrLiberacao_ctrc_W As AggregateParameter = Nothing
		Private _EmpresaBanco_ctrc_W As AggregateParameter = Nothing
		Private _NumeroBanco_ctrc_W As AggregateParameter = Nothing
		Private _ContaBanco_ctrc_W As AggregateParameter = Nothing
		Private _DataPrevPgto_ctrc_W As AggregateParameter = Nothing
		Private _NumParc_ctrc_W As AggregateParameter = Nothing
		''' <summary>
		''' Keeps the _ctc suffix of its property, and is the field cleared by the matching line in
		''' AggregateClauseReset.
		''' </summary>
		Private _NumParcGer_ctc_W As AggregateParameter = Nothing
		Private _TipoPar_ctc_W As AggregateParameter = Nothing
		Private _StatusEscritura_ctc_W As AggregateParameter = Nothing

		' Private pointer back to the parent BusinessEntity for Query building.
		Private _entity As BusinessEntity

		<System.Runtime.InteropServices.ComVisible(False)>
		Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' Keeps the owning clause so each property can reach the entity's Query through
			''' _clause._entity. It is called once per clause, from the lazy TearOff getter.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Unlike AggregateClause.Empresa_ctrc, this property creates and registers a new
			''' parameter on every read. Reading TearOff.Empresa_ctrc twice puts two Empresa_ctrc
			''' aggregates into the query.
			''' </summary>
			Public ReadOnly Property Empresa_ctrc() As AggregateParameter
				Get
					' The parameter carries only a column name and a parameter name, with no
					' operand. How the aggregate is computed is left to the returned object.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ctrc, Parameters.Empresa_ctrc)
					' Added to the query's aggregate list, which FlushAggregateParameters in
					' AggregateClauseReset empties.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Builds and registers a new CodPes_ctrc aggregate on every read, like Empresa_ctrc
			''' above.
			''' </summary>
			Public ReadOnly Property CodPes_ctrc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_ctrc, Parameters.CodPes_ctrc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Assigned in the constructor, so every property read can reach the clause and its
			''' entity.
			''' </summary>
			Private _clause As AggregateClause
		End Class

	End Class
#End Region

End Class
