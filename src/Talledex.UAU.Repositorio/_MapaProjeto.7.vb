' Extends the MapaProjeto entity's query builders with one accessor per table column. In the where
' tear-off, each property builds an equality WhereParameter from the matching ColumnNames and
' Parameters entries, registers it on the owning entity's Query against the entity's QuerySource,
' and returns it. Nothing there is cached, so every read adds another condition. The
' AggregateClause keeps the BusinessEntity passed to its constructor and creates a single
' TearOffAggregateParameter on first use. Each of its column properties stores the tear-off's
' AggregateParameter in a private field, so later reads return that same instance.
Imports System

Imports System.Data.SqlClient

Imports Talledex.UAU.Repositorio.Util
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions

''' <summary>
''' This object represents the properties and methods of a MapaProjeto.
''' </summary>
Partial Public MustInherit Class _MapaProjeto
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Where Clause "

   Partial Public Class WhereClause

#Region " TearOff's "

		Partial Public Class TearOffWhereParameter

			''' <summary>
			''' Every Get has a side effect: it builds a new Equal condition for the Anexos_mpprj
			''' column and adds it to the entity's query, so reading the property twice leaves two
			''' conditions behind.
			''' </summary>
			Public ReadOnly Property Anexos_mpprj() As WhereParameter
				Get
					' The column name and parameter name come from the same-named entries of
					' ColumnNames and Parameters, and the operand is fixed at Equal, so the
					' condition always starts out as an equality test on this one column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_mpprj, Parameters.Anexos_mpprj, WhereParameter.Operand.Equal)
					' The condition is attached through the clause's entity, under that entity's
					' QuerySource, so it becomes part of the query the entity builds rather than
					' staying a value held only by this tear-off.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The object returned is the same WhereParameter that was just passed to
					' AddWhereParemeter, so the caller keeps working with the condition already
					' registered.
					Return where
				End Get
			End Property

			''' <summary>
			''' As with Anexos_mpprj, no field remembers the result; keep the returned
			''' WhereParameter in a local when one CorrigirCustoOrcado_mpprj condition has to be
			''' referred to more than once.
			''' </summary>
			Public ReadOnly Property CorrigirCustoOrcado_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CorrigirCustoOrcado_mpprj, Parameters.CorrigirCustoOrcado_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Example: reading CodIdx_mpprj and then RetroagirIdx_mpprj on the same tear-off
			''' registers two Equal conditions, one for each column, both under the same
			''' QuerySource.
			''' </summary>
			Public ReadOnly Property CodIdx_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIdx_mpprj, Parameters.CodIdx_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same construction as the accessors above; only the ColumnNames and Parameters
			''' members differ, so a column rename has to be reflected in both entries this getter
			''' names.
			''' </summary>
			Public ReadOnly Property RetroagirIdx_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RetroagirIdx_mpprj, Parameters.RetroagirIdx_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Like every property in this tear-off, this getter takes no arguments and always uses
			''' Operand.Equal; it never produces any other comparison.
			''' </summary>
			Public ReadOnly Property PorcProvManutencao_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcProvManutencao_mpprj, Parameters.PorcProvManutencao_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading PorcBaseIRPJ_mpprj and PorcBaseCSLL_mpprj in sequence adds two separate
			''' conditions; each getter registers only its own column.
			''' </summary>
			Public ReadOnly Property PorcBaseIRPJ_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcBaseIRPJ_mpprj, Parameters.PorcBaseIRPJ_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcBaseCSLL_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcBaseCSLL_mpprj, Parameters.PorcBaseCSLL_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Reads happen wherever the property is evaluated, including debugger watch windows,
			''' and each evaluation still adds a condition to the entity's query.
			''' </summary>
			Public ReadOnly Property PorcAliqIRPJ_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcAliqIRPJ_mpprj, Parameters.PorcAliqIRPJ_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcAliqCSLL_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcAliqCSLL_mpprj, Parameters.PorcAliqCSLL_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcAliqPIS_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcAliqPIS_mpprj, Parameters.PorcAliqPIS_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The getter reaches the query through Me._clause._entity, so the tear-off must belong
			''' to a clause whose entity is set before this property is read.
			''' </summary>
			Public ReadOnly Property PorcAliqCOFINS_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcAliqCOFINS_mpprj, Parameters.PorcAliqCOFINS_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValLimiteAdicIRPJ_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValLimiteAdicIRPJ_mpprj, Parameters.ValLimiteAdicIRPJ_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcAliqAdicIRPJ_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcAliqAdicIRPJ_mpprj, Parameters.PorcAliqAdicIRPJ_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registers an Equal condition on ObraFiscal_mpprj; the getter keeps no reference of
			''' its own to the parameter once it returns.
			''' </summary>
			Public ReadOnly Property ObraFiscal_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraFiscal_mpprj, Parameters.ObraFiscal_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CalculoAVPpeloPOC_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CalculoAVPpeloPOC_mpprj, Parameters.CalculoAVPpeloPOC_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsarControleFinanceiro_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsarControleFinanceiro_mpprj, Parameters.UsarControleFinanceiro_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern; the column and parameter pair for TerrenoNaDataDeLancamento_mpprj is
			''' the only thing that changes from one accessor to the next.
			''' </summary>
			Public ReadOnly Property TerrenoNaDataDeLancamento_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TerrenoNaDataDeLancamento_mpprj, Parameters.TerrenoNaDataDeLancamento_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoProvisaoMntCustoIncorrido_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoProvisaoMntCustoIncorrido_mpprj, Parameters.TipoProvisaoMntCustoIncorrido_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProcessoNaoProvisionadoPelaDataPgto_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ProcessoNaoProvisionadoPelaDataPgto_mpprj, Parameters.ProcessoNaoProvisionadoPelaDataPgto_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DataDeposito_mpprj gets the same Equal operand as the other columns; the getter does
			''' not vary the operand by the column's data type.
			''' </summary>
			Public ReadOnly Property DataDeposito_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataDeposito_mpprj, Parameters.DataDeposito_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TerrenoNoCalculoManutencao_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TerrenoNoCalculoManutencao_mpprj, Parameters.TerrenoNoCalculoManutencao_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ConsiderarCapDescAcres_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ConsiderarCapDescAcres_mpprj, Parameters.ConsiderarCapDescAcres_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Two reads of ConsiderarPermutaBaseImposto_mpprj produce two distinct WhereParameter
			''' objects, each registered with the query on its own.
			''' </summary>
			Public ReadOnly Property ConsiderarPermutaBaseImposto_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ConsiderarPermutaBaseImposto_mpprj, Parameters.ConsiderarPermutaBaseImposto_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UtilizarConfigRETVenda_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UtilizarConfigRETVenda_mpprj, Parameters.UtilizarConfigRETVenda_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' NumRet_mpprj, like the rest, pairs ColumnNames.NumRet_mpprj with
			''' Parameters.NumRet_mpprj; both names are fixed at compile time, so the getter has no
			''' input to validate.
			''' </summary>
			Public ReadOnly Property NumRet_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRet_mpprj, Parameters.NumRet_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NaoConsiderarUnidadeFracaoIdealZerada_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NaoConsiderarUnidadeFracaoIdealZerada_mpprj, Parameters.NaoConsiderarUnidadeFracaoIdealZerada_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AvpAteHabite_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AvpAteHabite_mpprj, Parameters.AvpAteHabite_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AvpTipoDesc_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AvpTipoDesc_mpprj, Parameters.AvpTipoDesc_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ValAvpTaxaDesc_mpprj follows the identical build, register and return sequence;
			''' registration happens before the return, so even a discarded result stays in the
			''' query.
			''' </summary>
			Public ReadOnly Property ValAvpTaxaDesc_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValAvpTaxaDesc_mpprj, Parameters.ValAvpTaxaDesc_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ConsiderarConfigReceitaApuracao_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ConsiderarConfigReceitaApuracao_mpprj, Parameters.ConsiderarConfigReceitaApuracao_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoReconhecimentoReceita_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoReconhecimentoReceita_mpprj, Parameters.TipoReconhecimentoReceita_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for TipoRegraCurtoLongoPrazo_mpprj; the QuerySource used is read from
			''' the entity at the moment of the call.
			''' </summary>
			Public ReadOnly Property TipoRegraCurtoLongoPrazo_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoRegraCurtoLongoPrazo_mpprj, Parameters.TipoRegraCurtoLongoPrazo_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsaObraFiscalProcessoPgto_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsaObraFiscalProcessoPgto_mpprj, Parameters.UsaObraFiscalProcessoPgto_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ManterVendaDistratada_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ManterVendaDistratada_mpprj, Parameters.ManterVendaDistratada_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ConsiderarCurvaDeObra_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ConsiderarCurvaDeObra_mpprj, Parameters.ConsiderarCurvaDeObra_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' AjustarOrcamentoPOC_mpprj is filtered by equality exactly like the other columns
			''' above.
			''' </summary>
			Public ReadOnly Property AjustarOrcamentoPOC_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AjustarOrcamentoPOC_mpprj, Parameters.AjustarOrcamentoPOC_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescrAjusteOrcamentoPOC_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DescrAjusteOrcamentoPOC_mpprj, Parameters.DescrAjusteOrcamentoPOC_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValLimiteMajoracao_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValLimiteMajoracao_mpprj, Parameters.ValLimiteMajoracao_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcMajoracao_mpprj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcMajoracao_mpprj, Parameters.PorcMajoracao_mpprj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' Last accessor of the tear-off; like the others, reading it alters the
					' entity's query as well as returning a value.
					Return where
				End Get
			End Property


		End Class

#End Region	

	End Class

#End Region	

#Region " Aggregate Clause "

   <System.Runtime.InteropServices.ComVisible(False)> _
   Partial Public Class AggregateClause

		''' <summary>
		''' Only remembers the entity; the tear-off and every cache field stay Nothing until first
		''' accessed.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Lazy single instance: the first read builds a TearOffAggregateParameter around this
		''' clause and stores it in _tearOff, so every column property below shares one tear-off for
		''' the clause's lifetime.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Nothing here means neither a column property nor a caller has asked for the
				' tear-off yet.
				If _tearOff Is Nothing Then
					' The tear-off receives this clause, giving it a route back to the clause and
					' its entity.
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Caches on first read: the tear-off's Num_mpprj parameter is fetched once, kept in
		''' _Num_mpprj_W, and the same instance is returned afterwards, so settings made on it are
		''' seen by later reads.
		''' </summary>
		Public ReadOnly Property Num_mpprj() As AggregateParameter
			Get
				' Example: the first read finds _Num_mpprj_W Nothing and fills it from TearOff; a
				' second read finds it set and returns it without touching TearOff.
				If _Num_mpprj_W Is Nothing Then
					' Reading TearOff here also triggers creation of the tear-off when this is the
					' first aggregate property used on the clause.
					_Num_mpprj_W = TearOff.Num_mpprj
				End If
				Return _Num_mpprj_W
			End Get
		End Property

		''' <summary>
		''' Empresa_mpprj uses the same cache-on-first-read pattern with its own field, so each
		''' column keeps an independent cached parameter.
		''' </summary>
		Public ReadOnly Property Empresa_mpprj() As AggregateParameter
			Get
				If _Empresa_mpprj_W Is Nothing Then
					_Empresa_mpprj_W = TearOff.Empresa_mpprj
				End If
				Return _Empresa_mpprj_W
			End Get
		End Property

		''' <summary>
		''' Reading TearOff.Descr_mpprj directly bypasses this cache; going through this property
		''' guarantees one shared instance per clause.
		''' </summary>
		Public ReadOnly Property Descr_mpprj() As AggregateParameter
			Get
				If _Descr_mpprj_W Is Nothing Then
					_Descr_mpprj_W = TearOff.Descr_mpprj
				End If
				Return _Descr_mpprj_W
			End Get
		End Property

		''' <summary>
		''' DataCad_mpprj is cached in _DataCad_mpprj_W; once set, the field is never reset by any
		''' code shown, so the instance lives as long as the clause.
		''' </summary>
		Public ReadOnly Property DataCad_mpprj() As AggregateParameter
			Get
				If _DataCad_mpprj_W Is Nothing Then
					_DataCad_mpprj_W = TearOff.DataCad_mpprj
				End If
				Return _DataCad_mpprj_W
			End Get
		End Property

		''' <summary>
		''' Same lazy cache for UsrCad_mpprj; the tear-off is consulted only while the field is
		''' still Nothing.
		''' </summary>
		Public ReadOnly Property UsrCad_mpprj() As AggregateParameter
			Get
				If _UsrCad_mpprj_W Is Nothing Then
					_UsrCad_mpprj_W = TearOff.UsrCad_mpprj
				End If
				Return _UsrCad_mpprj_W
			End Get
		End Property

		''' <summary>
		''' Unlike the where tear-off's Anexos_mpprj, this getter fetches from TearOff only once,
		''' however often it is read.
		''' </summary>
		Public ReadOnly Property Anexos_mpprj() As AggregateParameter
			Get
				If _Anexos_mpprj_W Is Nothing Then
					_Anexos_mpprj_W = TearOff.Anexos_mpprj
				End If
				Return _Anexos_mpprj_W
			End Get
		End Property

		''' <summary>
		''' CorrigirCustoOrcado_mpprj follows the same check, fill and return order; skipping the
		''' check would re-fetch from TearOff on every read.
		''' </summary>
		Public ReadOnly Property CorrigirCustoOrcado_mpprj() As AggregateParameter
			Get
				If _CorrigirCustoOrcado_mpprj_W Is Nothing Then
					_CorrigirCustoOrcado_mpprj_W = TearOff.CorrigirCustoOrcado_mpprj
				End If
				Return _CorrigirCustoOrcado_mpprj_W
			End Get
		End Property

		''' <summary>
		''' Cached in _CodIdx_mpprj_W; the first caller to read it decides when the tear-off is
		''' asked for this column.
		''' </summary>
		Public ReadOnly Property CodIdx_mpprj() As AggregateParameter
			Get
				If _CodIdx_mpprj_W Is Nothing Then
					_CodIdx_mpprj_W = TearOff.CodIdx_mpprj
				End If
				Return _CodIdx_mpprj_W
			End Get
		End Property

		''' <summary>
		''' Its cache field _RetroagirIdx_mpprj_W is declared with the others below and starts as
		''' Nothing like all of them.
		''' </summary>
		Public ReadOnly Property RetroagirIdx_mpprj() As AggregateParameter
			Get
				If _RetroagirIdx_mpprj_W Is Nothing Then
					_RetroagirIdx_mpprj_W = TearOff.RetroagirIdx_mpprj
				End If
				Return _RetroagirIdx_mpprj_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column, all starting as Nothing; a property fills its slot from
		''' TearOff the first time it is read and returns the stored parameter from then on.
		''' </summary>
		Private _Num_mpprj_W As AggregateParameter = Nothing
		Private _Empresa_mpprj_W As AggregateParameter = Nothing
		Private _Descr_mpprj_W As AggregateParameter = Nothing
		Private _DataCad_mpprj_W As AggregateParameter = Nothing
		Private _UsrCad_mpprj_W As AggregateParameter = Nothing
		Private _Anexos_mpprj_W As AggregateParameter = Nothing
		Private _CorrigirCustoOrcado_mpprj_W As AggregateParameter = Nothing
		Private _CodIdx_mpprj_W As AggregateParameter = Nothing
		Private _RetroagirIdx_mpprj_W As AggregateParameter = Nothing
		Private _PorcProvManutencao_mpprj_W As AggregateParameter = Nothing
		Private _PorcBaseIRPJ_mpprj_W As AggregateParameter = Nothing
		Private _PorcBaseCSLL_mpprj_W As AggregateParameter = Nothing
		Private _PorcAliqIRPJ_mpprj_W As AggregateParameter = Nothing
		Private _PorcAliqCSLL_mpprj_W As AggregateParameter = Nothing
		Private _PorcAliqPIS_mpprj_W As AggregateParameter = Nothing
		Private _PorcAliqCOFINS_mpprj_W As AggregateParameter = Nothing
		Private _ValLimiteAdicIRPJ_mpprj_W As AggregateParameter = Nothing
		Private _PorcAliqAdicIRPJ_mpprj_W As AggregateParameter = Nothing
		Private _ObraFiscal_mpprj_W As AggregateParameter = Nothing
		Private _CalculoAVPpeloPOC_mpprj_W As AggregateParameter = Nothing
		Private _UsarControleFinanceiro_mpprj_W As AggregateParameter = Nothing
		Private _TerrenoNaDataDeLancamento_mpprj_W As AggregateParameter = Nothing
		Private _TipoProvisaoMntCustoIncorrido_mpprj_W As AggregateParameter = Nothing
		Private _ProcessoNaoProvisionadoPelaDataPgto_mpprj_W As AggregateParameter = Nothing
		Private _DataDeposito_mpprj_W As AggregateParameter = Nothing
		Private _TerrenoNoCalculoManutencao_mpprj_W As AggregateParameter = Nothing
		Private _ConsiderarCapDescAcres_mpprj_W As AggregateParameter = Nothing
		Private _ConsiderarPermutaBaseImposto_mpprj_W As AggregateParameter = Nothing
		Private _UtilizarConfigRETVenda_mpprj_W As AggregateParameter = Nothing
		Private _NumRet_mpprj_W As AggregateParameter = Nothing
		Private _NaoConsiderarUnidadeFracaoIdealZerada_mpprj_W As AggregateParameter = Nothing
		Private _AvpAteHabite_mpprj_W As AggregateParameter = Nothing
		Private _AvpTipoDesc_mpprj_W As AggregateParameter = Nothing
		Private _ValAvpTaxaDesc_mpprj_W As AggregateParameter = Nothing
		Private _ConsiderarConfigReceitaApuracao_mpprj_W As AggregateParameter = Nothing
		Private _TipoReconhecimentoReceita_mpprj_W As AggregateParameter = Nothing
		Private _TipoRegraCurtoLongoPrazo_mpprj_W As AggregateParameter = Nothing
		Private _UsaObraFiscalProcessoPgto_mpprj_W As AggregateParameter = Nothing
		Private _ManterVendaDistratada_mpprj_W As AggregateParameter = Nothing
		Private _ConsiderarCurvaDeObra_mpprj_W As AggregateParameter = Nothing
		Private _AjustarOrcamentoPOC_mpprj_W As AggregateParameter = Nothing
		Private _DescrAjusteOrcamentoPOC_mpprj_W As AggregateParameter = Nothing
		Private _ValLimiteMajoracao_mpprj_W As AggregateParameter = Nothing
		Private _PorcMajoracao_mpprj_W As AggregateParameter = Nothing

		''' <summary>
		''' Entity handed to the constructor and kept for the clause's lifetime.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Backing field for TearOff; Nothing until the TearOff property is first read, then fixed
		''' to that single instance.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
		
   End Class

#End Region	

End Class
