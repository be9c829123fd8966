' Part of the _ModeloVenda entity, which offers per-column builders for aggregate and join queries
' over its columns. Each TearOffAggregateParameter getter builds an AggregateParameter from a
' column name and the matching Parameters entry. It registers that parameter on the owning
' entity's Query, reached through _clause._entity, and returns it. JoinClause wraps one
' JoinParameter supplied at construction. Its column properties fetch a JoinCondition from a
' lazily created TearOffJoinParameter and cache it in a private field, while AddJoinCondition
' builds text keys and deduplicates conditions in the JoinParameter's dictionary.
' ClearJoinConditions must reset that dictionary and the cached fields together, so the two never
' disagree.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ModeloVenda
	Inherits SqlClientEntity

	Partial Public Class AggregateClause

		Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' All getters below follow the same pattern: a new parameter is built and
			''' registered with the query on every read.
			''' </summary>
			Public ReadOnly Property RetroagirIdx_Mven() As AggregateParameter
				Get
					' Each read of this property builds a new AggregateParameter and passes it
					' to the entity's query. Reading it twice hands the query two instances,
					' so read it once per intended aggregate and reuse the returned object. A
					' debugger watch on the property also triggers this registration. The name
					' string is identical to the property and Parameters member name, so a
					' rename must change all three together.
					Dim where As AggregateParameter = New AggregateParameter("RetroagirIdx_Mven", Parameters.RetroagirIdx_Mven)
					' The query is reached through the clause's _entity field. The parameter
					' therefore joins the query of the entity that owns this clause, not a query
					' chosen by the caller.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' The caller receives the same instance that was just passed to
					' AddAggregateParameter, not a second one.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same build, register and return steps as RetroagirIdx_Mven. Only the column name
			''' string and the Parameters member differ.
			''' </summary>
			Public ReadOnly Property JurContrato_Mven() As AggregateParameter
				Get
					' The name string and the Parameters member must name the same column. If they
					' are mismatched, the registered aggregate carries one column's name with
					' another column's parameter.
					Dim where As AggregateParameter = New AggregateParameter("JurContrato_Mven", Parameters.JurContrato_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CorrecaoProRata_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CorrecaoProRata_Mven", Parameters.CorrecaoProRata_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registration happens before the value is returned. A read whose result is thrown
			''' away still leaves an aggregate parameter on the query.
			''' </summary>
			Public ReadOnly Property Adiantamento_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Adiantamento_Mven", Parameters.Adiantamento_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Multa_Mven() As AggregateParameter
				Get
					' Nothing here checks whether this column was already registered. Two reads of
					' Multa_Mven give the query two separate Multa_Mven aggregate parameters.
					Dim where As AggregateParameter = New AggregateParameter("Multa_Mven", Parameters.Multa_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Juros_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Juros_Mven", Parameters.Juros_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtraso_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CarenciaAtraso_Mven", Parameters.CarenciaAtraso_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PlanoIndexador_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PlanoIndexador_Mven", Parameters.PlanoIndexador_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrCad_Mven", Parameters.UsrCad_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This getter sets no aggregate function or alias of its own. Any such setting has to
			''' be made on the returned object after the read.
			''' </summary>
			Public ReadOnly Property DataCad_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCad_Mven", Parameters.DataCad_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Atinat_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Atinat_Mven", Parameters.Atinat_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AniversarioContr_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AniversarioContr_Mven", Parameters.AniversarioContr_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading several getters in one expression registers one parameter per getter, in the
			''' order the reads are evaluated.
			''' </summary>
			Public ReadOnly Property CobrarTaxaBol_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CobrarTaxaBol_Mven", Parameters.CobrarTaxaBol_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapProvisaoCurto_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapProvisaoCurto_Mven", Parameters.CapProvisaoCurto_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapProvisaoLongo_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapProvisaoLongo_Mven", Parameters.CapProvisaoLongo_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtrasoCorrecao_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CarenciaAtrasoCorrecao_Mven", Parameters.CarenciaAtrasoCorrecao_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AntecipaCorrecao_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AntecipaCorrecao_Mven", Parameters.AntecipaCorrecao_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosRecPosChave_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CobrarJurosRecPosChave_Mven", Parameters.CobrarJurosRecPosChave_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MultaFracionada_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("MultaFracionada_Mven", Parameters.MultaFracionada_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The lowercase "_mven" suffix is kept as written in both the string and the
			''' Parameters member. Changing the case in only one of them would make the two
			''' spellings differ.
			''' </summary>
			Public ReadOnly Property AntecipaJurosLinear_mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AntecipaJurosLinear_mven", Parameters.AntecipaJurosLinear_mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PeriodoMesReajuste_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PeriodoMesReajuste_Mven", Parameters.PeriodoMesReajuste_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ZerarCorrecaoNegativa_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ZerarCorrecaoNegativa_Mven", Parameters.ZerarCorrecaoNegativa_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same lowercase "_mven" spelling as AntecipaJurosLinear_mven. The string and the
			''' member must keep matching character for character.
			''' </summary>
			Public ReadOnly Property JuroAtrasoMensal_mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("JuroAtrasoMensal_mven", Parameters.JuroAtrasoMensal_mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CorrecaoCrescente_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CorrecaoCrescente_Mven", Parameters.CorrecaoCrescente_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CorrecaoAtrasoPerson_mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CorrecaoAtrasoPerson_mven", Parameters.CorrecaoAtrasoPerson_mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiaRepasse_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DiaRepasse_Mven", Parameters.DiaRepasse_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Anexos_mven uses the lowercase suffix too. Copy the name exactly from the Parameters
			''' member when editing.
			''' </summary>
			Public ReadOnly Property Anexos_mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Anexos_mven", Parameters.Anexos_mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PendAprov_mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PendAprov_mven", Parameters.PendAprov_mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property JurosAnual_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("JurosAnual_Mven", Parameters.JurosAnual_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PeriodoMesJuros_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PeriodoMesJuros_Mven", Parameters.PeriodoMesJuros_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The string is passed on unchanged, including its length and casing. No trimming or
			''' bracketing is done before it reaches AggregateParameter.
			''' </summary>
			Public ReadOnly Property BuscaDtContrDataBaseResiduo_mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("BuscaDtContrDataBaseResiduo_mven", Parameters.BuscaDtContrDataBaseResiduo_mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataBaseResiduo_mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataBaseResiduo_mven", Parameters.DataBaseResiduo_mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdDifMesesDataBaseResiduo_mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("QtdDifMesesDataBaseResiduo_mven", Parameters.QtdDifMesesDataBaseResiduo_mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AnteciparCorrecaoProxPer_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AnteciparCorrecaoProxPer_Mven", Parameters.AnteciparCorrecaoProxPer_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' HistLancVenda_mven, HistLancRecebidas_mven, HistLancProvJurosCorre_mven and
			''' HistLancImposto_mven each register on their own. Asking for all four means four
			''' reads and four registrations.
			''' </summary>
			Public ReadOnly Property HistLancVenda_mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("HistLancVenda_mven", Parameters.HistLancVenda_mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLancRecebidas_mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("HistLancRecebidas_mven", Parameters.HistLancRecebidas_mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLancProvJurosCorre_mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("HistLancProvJurosCorre_mven", Parameters.HistLancProvJurosCorre_mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLancImposto_mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("HistLancImposto_mven", Parameters.HistLancImposto_mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarHonorario_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CobrarHonorario_Mven", Parameters.CobrarHonorario_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Like every getter here, this one does not check whether _clause or _entity is set.
			''' It relies on the clause having been wired to its entity before any read.
			''' </summary>
			Public ReadOnly Property PercentHonorario_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PercentHonorario_Mven", Parameters.PercentHonorario_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoContrato_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoContrato_Mven", Parameters.TipoContrato_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MetodoAmortizacao_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("MetodoAmortizacao_Mven", Parameters.MetodoAmortizacao_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IndicePrecoPreObra_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("IndicePrecoPreObra_Mven", Parameters.IndicePrecoPreObra_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IndicePrecoPosObra_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("IndicePrecoPosObra_Mven", Parameters.IndicePrecoPosObra_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property JurosAnualPercent_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("JurosAnualPercent_Mven", Parameters.JurosAnualPercent_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' From RetroagirIdx_Mven onward, these getters run in the same order as the JoinClause
			''' fields below. Keeping the two lists aligned makes it easy to spot a column added to
			''' one and not the other.
			''' </summary>
			Public ReadOnly Property AplicacaoJuros_Mven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AplicacaoJuros_Mven", Parameters.AplicacaoJuros_Mven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

		End Class

	End Class


	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class JoinClause

		''' <summary>
		''' Every member of this clause works on the JoinParameter given here, and none of them
		''' checks it for Nothing.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			' The tear-off is later built from this same reference. After that, the clause and its
			' tear-off read and write one JoinParameter.
			_joinparameter = JParameter
		End Sub

		''' <summary>
		''' Per-column cache of join conditions, filled lazily by the matching property.
		''' ClearJoinConditions sets these fields back to Nothing, so a property read after a
		''' clear registers a new condition.
		''' </summary>
		Private _Num_Mven_J As JoinCondition = Nothing
		''' <summary>
		''' Each cache field starts as Nothing. The matching property treats Nothing as "not yet
		''' fetched".
		''' </summary>
		Private _Descricao_Mven_J As JoinCondition = Nothing
		Private _GerarResiduo_MVen_J As JoinCondition = Nothing
		Private _ReajusteAnual_Mven_J As JoinCondition = Nothing
		Private _CorrecaoAtr_Mven_J As JoinCondition = Nothing
		Private _RetroagirIdx_Mven_J As JoinCondition = Nothing
		Private _JurContrato_Mven_J As JoinCondition = Nothing
		Private _CorrecaoProRata_Mven_J As JoinCondition = Nothing
		Private _Adiantamento_Mven_J As JoinCondition = Nothing
		Private _Multa_Mven_J As JoinCondition = Nothing
		Private _Juros_Mven_J As JoinCondition = Nothing
		Private _CarenciaAtraso_Mven_J As JoinCondition = Nothing
		Private _PlanoIndexador_Mven_J As JoinCondition = Nothing
		Private _UsrCad_Mven_J As JoinCondition = Nothing
		Private _DataCad_Mven_J As JoinCondition = Nothing
		Private _Atinat_Mven_J As JoinCondition = Nothing
		Private _AniversarioContr_Mven_J As JoinCondition = Nothing
		Private _CobrarTaxaBol_Mven_J As JoinCondition = Nothing
		Private _CapProvisaoCurto_Mven_J As JoinCondition = Nothing
		Private _CapProvisaoLongo_Mven_J As JoinCondition = Nothing
		Private _CarenciaAtrasoCorrecao_Mven_J As JoinCondition = Nothing
		Private _AntecipaCorrecao_Mven_J As JoinCondition = Nothing
		Private _CobrarJurosRecPosChave_Mven_J As JoinCondition = Nothing
		Private _MultaFracionada_Mven_J As JoinCondition = Nothing
		Private _AntecipaJurosLinear_mven_J As JoinCondition = Nothing
		Private _PeriodoMesReajuste_Mven_J As JoinCondition = Nothing
		Private _ZerarCorrecaoNegativa_Mven_J As JoinCondition = Nothing
		Private _JuroAtrasoMensal_mven_J As JoinCondition = Nothing
		Private _CorrecaoCrescente_Mven_J As JoinCondition = Nothing
		Private _CorrecaoAtrasoPerson_mven_J As JoinCondition = Nothing
		Private _DiaRepasse_Mven_J As JoinCondition = Nothing
		Private _Anexos_mven_J As JoinCondition = Nothing
		Private _PendAprov_mven_J As JoinCondition = Nothing
		Private _JurosAnual_Mven_J As JoinCondition = Nothing
		Private _PeriodoMesJuros_Mven_J As JoinCondition = Nothing
		Private _BuscaDtContrDataBaseResiduo_mven_J As JoinCondition = Nothing
		Private _DataBaseResiduo_mven_J As JoinCondition = Nothing
		Private _QtdDifMesesDataBaseResiduo_mven_J As JoinCondition = Nothing
		Private _AnteciparCorrecaoProxPer_Mven_J As JoinCondition = Nothing
		Private _HistLancVenda_mven_J As JoinCondition = Nothing
		Private _HistLancRecebidas_mven_J As JoinCondition = Nothing
		Private _HistLancProvJurosCorre_mven_J As JoinCondition = Nothing
		Private _HistLancImposto_mven_J As JoinCondition = Nothing
		Private _CobrarHonorario_Mven_J As JoinCondition = Nothing
		Private _PercentHonorario_Mven_J As JoinCondition = Nothing
		Private _TipoContrato_Mven_J As JoinCondition = Nothing
		Private _MetodoAmortizacao_Mven_J As JoinCondition = Nothing
		Private _IndicePrecoPreObra_Mven_J As JoinCondition = Nothing
		Private _IndicePrecoPosObra_Mven_J As JoinCondition = Nothing
		Private _JurosAnualPercent_Mven_J As JoinCondition = Nothing
		''' <summary>
		''' Adding a column needs three things: a field here, a reset line in ClearJoinConditions
		''' and a caching property. Without the reset line, the column keeps a stale cached
		''' condition after a clear.
		''' </summary>
		Private _AplicacaoJuros_Mven_J As JoinCondition = Nothing
		''' <summary>
		''' Shared state for this clause. It holds the joined alias used in qualified keys, the
		''' join conditions dictionary and the result columns.
		''' </summary>
		Private _joinparameter As JoinParameter

		''' <summary>
		''' Cached tear-off, created by the TearOff property on first use.
		''' </summary>
		Private _tearOff As TearOffJoinParameter


		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				' The tear-off is created on first access and reused afterwards. It wraps the
				' same JoinParameter as this clause, so conditions it creates land in this
				' clause's JoinConditions.
				If _tearOff Is Nothing Then
					' The tear-off takes _joinparameter as it is on first access. The shown code
					' sets that field only in the constructor, so the tear-off always wraps the
					' clause's own parameter.
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				' Later reads return the cached tear-off. Any state the tear-off holds therefore
				' lasts for the life of the clause.
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The column name is forwarded unchanged, with no bracketing or alias prefix added
		''' here.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Result columns are kept apart from join conditions. Adding one touches neither the
			' JoinConditions dictionary nor the cached fields.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Removes only the result columns taken from the joined table. Join conditions are
		''' left in place.
		''' </summary>
		Public Sub ClearResultColumn()
			' The cached per-column fields are not touched here. Properties already read keep
			' returning their conditions after this call.
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the JoinParameter's dictionary and sets the cached per-column fields
		''' back to Nothing. The tear-off is kept.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' Clearing only the dictionary would leave cached fields returning conditions it no
			' longer holds. Resetting only the fields would leave old entries for AddJoinCondition
			' to hand back for the same key. Both steps are needed together.
			Me._joinparameter.JoinConditions.Clear()
			' From here to the end of the method, each cache field is set back to Nothing, one
			' line per field. The list must cover every field declared above.
			Me._Num_Mven_J = Nothing
			Me._Descricao_Mven_J = Nothing
			Me._GerarResiduo_MVen_J = Nothing
			Me._ReajusteAnual_Mven_J = Nothing
			Me._CorrecaoAtr_Mven_J = Nothing
			Me._RetroagirIdx_Mven_J = Nothing
			Me._JurContrato_Mven_J = Nothing
			Me._CorrecaoProRata_Mven_J = Nothing
			Me._Adiantamento_Mven_J = Nothing
			Me._Multa_Mven_J = Nothing
			Me._Juros_Mven_J = Nothing
			Me._CarenciaAtraso_Mven_J = Nothing
			Me._PlanoIndexador_Mven_J = Nothing
			Me._UsrCad_Mven_J = Nothing
			Me._DataCad_Mven_J = Nothing
			Me._Atinat_Mven_J = Nothing
			Me._AniversarioContr_Mven_J = Nothing
			Me._CobrarTaxaBol_Mven_J = Nothing
			Me._CapProvisaoCurto_Mven_J = Nothing
			Me._CapProvisaoLongo_Mven_J = Nothing
			Me._CarenciaAtrasoCorrecao_Mven_J = Nothing
			Me._AntecipaCorrecao_Mven_J = Nothing
			Me._CobrarJurosRecPosChave_Mven_J = Nothing
			Me._MultaFracionada_Mven_J = Nothing
			Me._AntecipaJurosLinear_mven_J = Nothing
			Me._PeriodoMesReajuste_Mven_J = Nothing
			Me._ZerarCorrecaoNegativa_Mven_J = Nothing
			Me._JuroAtrasoMensal_mven_J = Nothing
			Me._CorrecaoCrescente_Mven_J = Nothing
			Me._CorrecaoAtrasoPerson_mven_J = Nothing
			Me._DiaRepasse_Mven_J = Nothing
			Me._Anexos_mven_J = Nothing
			Me._PendAprov_mven_J = Nothing
			Me._JurosAnual_Mven_J = Nothing
			Me._PeriodoMesJuros_Mven_J = Nothing
			Me._BuscaDtContrDataBaseResiduo_mven_J = Nothing
			Me._DataBaseResiduo_mven_J = Nothing
			Me._QtdDifMesesDataBaseResiduo_mven_J = Nothing
			Me._AnteciparCorrecaoProxPer_Mven_J = Nothing
			Me._HistLancVenda_mven_J = Nothing
			Me._HistLancRecebidas_mven_J = Nothing
			Me._HistLancProvJurosCorre_mven_J = Nothing
			Me._HistLancImposto_mven_J = Nothing
			Me._CobrarHonorario_Mven_J = Nothing
			Me._PercentHonorario_Mven_J = Nothing
			Me._TipoContrato_Mven_J = Nothing
			Me._MetodoAmortizacao_Mven_J = Nothing
			Me._IndicePrecoPreObra_Mven_J = Nothing
			Me._IndicePrecoPosObra_Mven_J = Nothing
			Me._JurosAnualPercent_Mven_J = Nothing
			' The cached tear-off is not reset here. Only the dictionary and the per-column fields
			' are cleared.
			Me._AplicacaoJuros_Mven_J = Nothing
		End Sub

		''' <summary>
		''' Looks up or creates the join condition for one column. Repeated calls with the same
		''' key return the condition already registered, so the Operand passed on a later call
		''' is ignored and the first call's operand stays in effect.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			' The key doubles as the dictionary key and as the first argument of the new
			' JoinCondition. The same text therefore identifies the condition in both places.
			Dim JoinKey As String
			' Without a source clause the key is the bare column name, so "@Num_Mven" becomes
			' "Num_Mven". Replace strips every "@" in the name, not only a leading one.
			If FromJoinClause Is Nothing Then
				' ColumnParameter.Name is read in both branches, so a Nothing ColumnParameter
				' fails here before any lookup.
				JoinKey = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause the key is qualified by that clause's alias: alias "T1"
				' and "@Num_Mven" give "[T1].[Num_Mven]". The same column joined from two
				' different aliases therefore yields two separate conditions.
				JoinKey = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			' Deduplication is by key text only, so the unqualified "Num_Mven" and the
			' qualified "[T1].[Num_Mven]" count as different conditions.
			If Me._joinparameter.JoinConditions.ContainsKey(JoinKey) Then
				' The ColumnParameter passed on a repeat call is also ignored. Parameters named
				' "@Num_Mven" and "Num_Mven" both strip to "Num_Mven", so the second call gets
				' back the first call's condition and parameter.
				Return Me._joinparameter.JoinConditions(JoinKey)
			Else
				' A new condition is registered on the shared join parameter before it is
				' returned, so the caller receives the same instance that JoinConditions
				' holds.
				Dim JCondition As New JoinCondition(JoinKey, ColumnParameter, "", Operand)
				Me._joinparameter.AddJoinCondition(JCondition)
				' Because the condition is returned only after it is registered, a later call with
				' the same key finds this very instance.
				Return JCondition
			End If
		End Function
		''' <summary>
		''' Once filled, the field makes repeated reads return one object until ClearJoinConditions
		''' resets it. Reading Num_Mven twice gives the same condition both times.
		''' </summary>
		Public ReadOnly Property Num_Mven() As JoinCondition
			Get
				' The first read fetches the condition through the tear-off and caches it in
				' the field. Later reads return the cached object without going back to the
				' tear-off.
				If Me._Num_Mven_J Is Nothing Then
					' If the tear-off returns Nothing, the field stays Nothing, and the next read
					' asks the tear-off again.
					_Num_Mven_J = TearOff.Num_Mven
				End If
				Return _Num_Mven_J
			End Get
		End Property
		Public ReadOnly Property Descricao_Mven() As JoinCondition
			Get
				If Me._Descricao_Mven_J Is Nothing Then
					_Descricao_Mven_J = TearOff.Descricao_Mven
				End If
				Return _Descricao_Mven_J
			End Get
		End Property
		''' <summary>
		''' The "MVen" casing is kept the same in the field, the property and the tear-off member.
		''' Renaming one of them alone breaks the link between them.
		''' </summary>
		Public ReadOnly Property GerarResiduo_MVen() As JoinCondition
			Get
				If Me._GerarResiduo_MVen_J Is Nothing Then
					_GerarResiduo_MVen_J = TearOff.GerarResiduo_MVen
				End If
				Return _GerarResiduo_MVen_J
			End Get
		End Property
		Public ReadOnly Property ReajusteAnual_Mven() As JoinCondition
			Get
				If Me._ReajusteAnual_Mven_J Is Nothing Then
					_ReajusteAnual_Mven_J = TearOff.ReajusteAnual_Mven
				End If
				Return _ReajusteAnual_Mven_J
			End Get
		End Property
		''' <summary>
		''' Same lazy caching as Num_Mven. The CorrecaoAtr_Mven field is one of those reset in
		''' ClearJoinConditions.
		''' </summary>
		Public ReadOnly Property CorrecaoAtr_Mven() As JoinCondition
			Get
				If Me._CorrecaoAtr_Mven_J Is Nothing Then
					_CorrecaoAtr_Mven_J = TearOff.CorrecaoAtr_Mven
				End If
				Return _CorrecaoAtr_Mven_J
			End Get
		End Property
		Public ReadOnly Property RetroagirIdx_Mven() As JoinCondition
			Get
				If Me._RetroagirIdx_Mven_J Is Nothing Then
					_RetroagirIdx_Mven_J = TearOff.RetroagirIdx_Mven
				End If
				Return _RetroagirIdx_Mven_J
			End Get
		End Property
		''' <summary>
		''' Each property uses only its own field. Fetching JurContrato_Mven leaves every other
		''' column's cache untouched.
		''' </summary>
		Public ReadOnly Property JurContrato_Mven() As JoinCondition
			Get
				If Me._JurContrato_Mven_J Is Nothing Then
					_JurContrato_Mven_J = TearOff.JurContrato_Mven
				End If
				Return _JurContrato_Mven_J
			End Get
		End Property
		Public ReadOnly Property CorrecaoProRata_Mven() As JoinCondition
			Get
				If Me._CorrecaoProRata_Mven_J Is Nothing Then
					_CorrecaoProRata_Mven_J = TearOff.CorrecaoProRata_Mven
				End If
				Return _CorrecaoProRata_Mven_J
			End Get
		End Property
		Public ReadOnly Property Adiantamento_Mven() As JoinCondition
			Get
				If Me._Adiantamento_Mven_J Is Nothing Then
					_Adiantamento_Mven_J = TearOff.Adiantamento_Mven
				End If
				Return _Adiantamento_Mven_J
			End Get
		End Property
		''' <summary>
		''' The cache lives on this clause, not on the tear-off. Two JoinClause instances each cache
		''' their own Multa_Mven condition.
		''' </summary>
		Public ReadOnly Property Multa_Mven() As JoinCondition
			Get
				If Me._Multa_Mven_J Is Nothing Then
					_Multa_Mven_J = TearOff.Multa_Mven
				End If
				Return _Multa_Mven_J
			End Get
		End Property
		Public ReadOnly Property Juros_Mven() As JoinCondition
			Get
				If Me._Juros_Mven_J Is Nothing Then
					_Juros_Mven_J = TearOff.Juros_Mven
				End If
				' Returns the cached Juros_Mven condition. The value is Nothing only when the
				' tear-off supplied Nothing.
				Return _Juros_Mven_J
			End Get
		End Property
	End Class

End Class
