' Builds aggregate and join parameters for queries over the _ConfigSPEDPisCofins entity, as part
' of its partial class. AggregateClause hands out one AggregateParameter per column and gets it
' lazily from its TearOff. The TearOff builds each parameter from ColumnNames and Parameters and
' registers it on the entity's Query before returning it. The clause caches each result in a _W
' field, so repeated reads reuse one registered parameter, and AggregateClauseReset empties those
' caches and flushes the query's aggregate list together so the two stay in step. JoinClause wraps
' a JoinParameter, forwards result-column changes to it, and keys join conditions by column name
' or by a bracketed alias-and-column string, so asking twice for the same key yields the same
' JoinCondition.
Imports System
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient

Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ConfigSPEDPisCofins
	Inherits SqlClientEntity

#Region "Aggregate Clause"
	Partial Public Class AggregateClause

		''' <summary>
		''' Fetches this column's aggregate from TearOff on the first read and keeps it in a field,
		''' so the column is registered with the query only once however often the property is read,
		''' until AggregateClauseReset clears the field.
		''' </summary>
		Public ReadOnly Property PercentualCisao_cspc() As AggregateParameter
			Get
				' A Nothing field means either the first access or a reset since the last one, and
				' both cases need a fresh, newly registered parameter.
				If _PercentualCisao_cspc_W Is Nothing Then
					' Reading the TearOff property has a side effect: it adds a new parameter to
					' the entity's Query. That is why the result is stored here instead of being
					' read again.
					_PercentualCisao_cspc_W = TearOff.PercentualCisao_cspc
				End If
				' Later reads hand the caller the very object that was registered on the first
				' read, so anything the caller sets on it applies to that registered instance.
				Return _PercentualCisao_cspc_W
			End Get
		End Property
		''' <summary>
		''' Uses the same cache-then-register pattern as above: a second read returns the cached
		''' instance and adds nothing more to the query.
		''' </summary>
		Public ReadOnly Property DataSituacaoEspecial_cspc() As AggregateParameter
			Get
				If _DataSituacaoEspecial_cspc_W Is Nothing Then
					_DataSituacaoEspecial_cspc_W = TearOff.DataSituacaoEspecial_cspc
				End If
				Return _DataSituacaoEspecial_cspc_W
			End Get
		End Property
		''' <summary>
		''' The check-then-assign here is not synchronized, so two threads reading a Nothing field
		''' at once could each register a parameter.
		''' </summary>
		Public ReadOnly Property EstimativaLucroRealAnual_cspc() As AggregateParameter
			Get
				If _EstimativaLucroRealAnual_cspc_W Is Nothing Then
					_EstimativaLucroRealAnual_cspc_W = TearOff.EstimativaLucroRealAnual_cspc
				End If
				Return _EstimativaLucroRealAnual_cspc_W
			End Get
		End Property
		''' <summary>
		''' Follows the same caching rule. Once the field is set, the query is not touched again
		''' until a reset.
		''' </summary>
		Public ReadOnly Property PorcAliqIRPJ_cspc() As AggregateParameter
			Get
				If _PorcAliqIRPJ_cspc_W Is Nothing Then
					_PorcAliqIRPJ_cspc_W = TearOff.PorcAliqIRPJ_cspc
				End If
				Return _PorcAliqIRPJ_cspc_W
			End Get
		End Property
		Public ReadOnly Property PorcAliqCSLL_cspc() As AggregateParameter
			Get
				If _PorcAliqCSLL_cspc_W Is Nothing Then
					_PorcAliqCSLL_cspc_W = TearOff.PorcAliqCSLL_cspc
				End If
				Return _PorcAliqCSLL_cspc_W
			End Get
		End Property
		''' <summary>
		''' Follows the same caching rule, with the TearOff property of the same name as the source.
		''' </summary>
		Public ReadOnly Property ValLimiteAdicIRPJ_cspc() As AggregateParameter
			Get
				If _ValLimiteAdicIRPJ_cspc_W Is Nothing Then
					_ValLimiteAdicIRPJ_cspc_W = TearOff.ValLimiteAdicIRPJ_cspc
				End If
				Return _ValLimiteAdicIRPJ_cspc_W
			End Get
		End Property
		Public ReadOnly Property PorcAliqAdicIRPJ_cspc() As AggregateParameter
			Get
				If _PorcAliqAdicIRPJ_cspc_W Is Nothing Then
					_PorcAliqAdicIRPJ_cspc_W = TearOff.PorcAliqAdicIRPJ_cspc
				End If
				Return _PorcAliqAdicIRPJ_cspc_W
			End Get
		End Property
		''' <summary>
		''' Follows the same caching rule. After AggregateClauseReset the field is Nothing again and
		''' the next read registers anew.
		''' </summary>
		Public ReadOnly Property CodigoCmf_cspc() As AggregateParameter
			Get
				If _CodigoCmf_cspc_W Is Nothing Then
					_CodigoCmf_cspc_W = TearOff.CodigoCmf_cspc
				End If
				Return _CodigoCmf_cspc_W
			End Get
		End Property
		Public ReadOnly Property Padrao_cspc() As AggregateParameter
			Get
				If _Padrao_cspc_W Is Nothing Then
					_Padrao_cspc_W = TearOff.Padrao_cspc
				End If
				Return _Padrao_cspc_W
			End Get
		End Property
		''' <summary>
		''' Follows the same caching rule for this column.
		''' </summary>
		Public ReadOnly Property CapIRRFRetido_cspc() As AggregateParameter
			Get
				If _CapIRRFRetido_cspc_W Is Nothing Then
					_CapIRRFRetido_cspc_W = TearOff.CapIRRFRetido_cspc
				End If
				Return _CapIRRFRetido_cspc_W
			End Get
		End Property
		Public ReadOnly Property CapIRPJTotal_cspc() As AggregateParameter
			Get
				If _CapIRPJTotal_cspc_W Is Nothing Then
					_CapIRPJTotal_cspc_W = TearOff.CapIRPJTotal_cspc
				End If
				Return _CapIRPJTotal_cspc_W
			End Get
		End Property
		Public ReadOnly Property CapIRPJCredito_cspc() As AggregateParameter
			Get
				If _CapIRPJCredito_cspc_W Is Nothing Then
					_CapIRPJCredito_cspc_W = TearOff.CapIRPJCredito_cspc
				End If
				Return _CapIRPJCredito_cspc_W
			End Get
		End Property
		Public ReadOnly Property CapCSLLRetida_cspc() As AggregateParameter
			Get
				If _CapCSLLRetida_cspc_W Is Nothing Then
					_CapCSLLRetida_cspc_W = TearOff.CapCSLLRetida_cspc
				End If
				Return _CapCSLLRetida_cspc_W
			End Get
		End Property
		Public ReadOnly Property CapCSLLTotal_cspc() As AggregateParameter
			Get
				If _CapCSLLTotal_cspc_W Is Nothing Then
					_CapCSLLTotal_cspc_W = TearOff.CapCSLLTotal_cspc
				End If
				Return _CapCSLLTotal_cspc_W
			End Get
		End Property
		''' <summary>
		''' This is the last cached column property. Its field is also among those cleared in
		''' AggregateClauseReset, which keeps the reset in step with this cache.
		''' </summary>
		Public ReadOnly Property CapCSLLCredito_cspc() As AggregateParameter
			Get
				If _CapCSLLCredito_cspc_W Is Nothing Then
					_CapCSLLCredito_cspc_W = TearOff.CapCSLLCredito_cspc
				End If
				Return _CapCSLLCredito_cspc_W
			End Get
		End Property

		''' <summary>
		''' Returns the clause to its initial state: every cached aggregate field becomes Nothing
		''' and the query's registered aggregate parameters are flushed, so the next property read
		''' builds and registers a new parameter.
		''' </summary>
		Public Sub AggregateClauseReset()
			' Clearing the caches must go with the flush. A cache left set would keep returning a
			' parameter the query no longer holds, and reading it would not add that column back
			' to the aggregate list.
			Me._Num_cspc_W = Nothing
			Me._Descricao_cspc_W = Nothing
			Me._EmpresaEscr_cspc_W = Nothing
			Me._Tributacao_cspc_W = Nothing
			Me._Escrituracao_cspc_W = Nothing
			Me._BuscarReceita_cspc_W = Nothing
			Me._AtividadePreponderante_cspc_W = Nothing
			Me._IncidenciaTributaria_cspc_W = Nothing
			Me._IndicadorSituacao_cspc_W = Nothing
			Me._ApropriacaoCreditos_cspc_W = Nothing
			Me._NaturezaJuridica_cspc_W = Nothing
			Me._TipoContribuicao_cspc_W = Nothing
			Me._PossuiParceiro_cspc_W = Nothing
			Me._ParticipaReceita_cspc_W = Nothing
			Me._ParticipaDespesa_cspc_W = Nothing
			Me._PorcParceria_cspc_W = Nothing
			Me._GerarReceitaFutura_cspc_W = Nothing
			Me._ApuracaoReceitaBruta_cspc_W = Nothing
			Me._CodigoReceita_cspc_W = Nothing
			Me._AtivoInat_cspc_W = Nothing
			Me._DataCad_cspc_W = Nothing
			Me._UsrCad_cspc_W = Nothing
			Me._Anexos_cspc_W = Nothing
			Me._PeriodoApuracao_cspc_W = Nothing
			Me._PercentualCisao_cspc_W = Nothing
			Me._DataSituacaoEspecial_cspc_W = Nothing
			Me._EstimativaLucroRealAnual_cspc_W = Nothing
			Me._PorcAliqIRPJ_cspc_W = Nothing
			Me._PorcAliqCSLL_cspc_W = Nothing
			Me._ValLimiteAdicIRPJ_cspc_W = Nothing
			Me._PorcAliqAdicIRPJ_cspc_W = Nothing
			Me._CodigoCmf_cspc_W = Nothing
			Me._Padrao_cspc_W = Nothing
			Me._CapIRRFRetido_cspc_W = Nothing
			Me._CapIRPJTotal_cspc_W = Nothing
			Me._CapIRPJCredito_cspc_W = Nothing
			Me._CapCSLLRetida_cspc_W = Nothing
			Me._CapCSLLTotal_cspc_W = Nothing
			Me._CapCSLLCredito_cspc_W = Nothing
			' The flush goes through the owning entity's Query, the same object each TearOff
			' property adds to, so both halves of the reset act on one list.
			Me._entity.Query.FlushAggregateParameters()
		End Sub


#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Factory for uncached aggregate parameters; ComVisible(False) keeps this nested type out
		''' of the COM type library.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffAggregateParameter

			''' <summary>
			''' Keeps the owning clause so that every property can reach the entity's Query through
			''' _clause._entity.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Each read builds a brand-new AggregateParameter and registers it, so reading this
			''' directly twice adds the column twice. Use the clause's cached property when one
			''' registration is wanted.
			''' </summary>
			Public ReadOnly Property Num_cspc() As AggregateParameter
				Get
					' Pairs the column name with the matching parameter definition, both taken for
					' the same column from ColumnNames and Parameters.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_cspc, Parameters.Num_cspc)
					' Registration happens before the return, so the parameter is already part of
					' the query by the time the caller receives it.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Builds, registers and returns in the same way as the property above; only the column
			''' differs.
			''' </summary>
			Public ReadOnly Property Descricao_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_cspc, Parameters.Descricao_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaEscr_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaEscr_cspc, Parameters.EmpresaEscr_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tributacao_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tributacao_cspc, Parameters.Tributacao_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Escrituracao_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Escrituracao_cspc, Parameters.Escrituracao_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BuscarReceita_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BuscarReceita_cspc, Parameters.BuscarReceita_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtividadePreponderante_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtividadePreponderante_cspc, Parameters.AtividadePreponderante_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IncidenciaTributaria_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IncidenciaTributaria_cspc, Parameters.IncidenciaTributaria_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IndicadorSituacao_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndicadorSituacao_cspc, Parameters.IndicadorSituacao_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ApropriacaoCreditos_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ApropriacaoCreditos_cspc, Parameters.ApropriacaoCreditos_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NaturezaJuridica_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NaturezaJuridica_cspc, Parameters.NaturezaJuridica_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoContribuicao_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoContribuicao_cspc, Parameters.TipoContribuicao_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PossuiParceiro_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PossuiParceiro_cspc, Parameters.PossuiParceiro_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ParticipaReceita_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ParticipaReceita_cspc, Parameters.ParticipaReceita_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ParticipaDespesa_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ParticipaDespesa_cspc, Parameters.ParticipaDespesa_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcParceria_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcParceria_cspc, Parameters.PorcParceria_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GerarReceitaFutura_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.GerarReceitaFutura_cspc, Parameters.GerarReceitaFutura_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ApuracaoReceitaBruta_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ApuracaoReceitaBruta_cspc, Parameters.ApuracaoReceitaBruta_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoReceita_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoReceita_cspc, Parameters.CodigoReceita_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtivoInat_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtivoInat_cspc, Parameters.AtivoInat_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cspc, Parameters.DataCad_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cspc, Parameters.UsrCad_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_cspc, Parameters.Anexos_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PeriodoApuracao_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PeriodoApuracao_cspc, Parameters.PeriodoApuracao_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Every property in this class follows the same build, register, return sequence, and
			''' only the column name and parameter change.
			''' </summary>
			Public ReadOnly Property PercentualCisao_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PercentualCisao_cspc, Parameters.PercentualCisao_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataSituacaoEspecial_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataSituacaoEspecial_cspc, Parameters.DataSituacaoEspecial_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EstimativaLucroRealAnual_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EstimativaLucroRealAnual_cspc, Parameters.EstimativaLucroRealAnual_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcAliqIRPJ_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcAliqIRPJ_cspc, Parameters.PorcAliqIRPJ_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcAliqCSLL_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcAliqCSLL_cspc, Parameters.PorcAliqCSLL_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValLimiteAdicIRPJ_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValLimiteAdicIRPJ_cspc, Parameters.ValLimiteAdicIRPJ_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcAliqAdicIRPJ_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcAliqAdicIRPJ_cspc, Parameters.PorcAliqAdicIRPJ_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoCmf_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoCmf_cspc, Parameters.CodigoCmf_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Padrao_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Padrao_cspc, Parameters.Padrao_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapIRRFRetido_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapIRRFRetido_cspc, Parameters.CapIRRFRetido_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapIRPJTotal_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapIRPJTotal_cspc, Parameters.CapIRPJTotal_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapIRPJCredito_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapIRPJCredito_cspc, Parameters.CapIRPJCredito_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapCSLLRetida_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapCSLLRetida_cspc, Parameters.CapCSLLRetida_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapCSLLTotal_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapCSLLTotal_cspc, Parameters.CapCSLLTotal_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This is the last column. A column added to the entity needs a property here, a
			''' cached property in AggregateClause, and a line in AggregateClauseReset.
			''' </summary>
			Public ReadOnly Property CapCSLLCredito_cspc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapCSLLCredito_cspc, Parameters.CapCSLLCredito_cspc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once by the constructor and used only to reach the entity's Query. If the clause
			''' passed in was Nothing, every property here fails when it dereferences it.
			''' </summary>
			Private _clause as AggregateClause
		End Class
#End Region	

	End Class
#End Region	

#Region "Join Clause"
	<ComVisible(False)> _
	Partial Public Class JoinClause

		''' <summary>
		''' Wraps the given JoinParameter, which holds the join conditions and result columns this
		''' clause edits. Apart from the per-column condition fields, the clause keeps none of that
		''' data itself.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub	

		''' <summary>
		''' Created on the first read and reused after that, bound to the same JoinParameter as this
		''' clause.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				' A single TearOffJoinParameter is built per clause, so every caller of TearOff
				' shares it.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Forwards the column name to the JoinParameter as a result column from the joined table;
		''' the name is not checked here.
		''' </summary>
		Public Sub AddResultColumn(ColumnName as string)
		    Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		''' <summary>
		''' Hands the clearing of joined-table result columns to the JoinParameter; the join
		''' conditions are left untouched.
		''' </summary>
		Public Sub ClearResultColumn()    	          
		      Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Protected, so only this class and derived ones can drop conditions. It empties the
		''' JoinParameter's condition collection first and then sets every per-column condition
		''' field to Nothing.
		''' </summary>
		Protected Sub ClearJoinConditions()    	          
		      ' Clears the dictionary that AddJoinCondition searches by key, so the next call for
		      ' any key creates a new condition.
		      Me._joinparameter.JoinConditions.Clear()
		      ' Nulling the fields keeps them from pointing at conditions that are no longer in
		      ' the collection, which would otherwise refer to conditions the join no longer uses.
		      Me._Num_cspc_J = Nothing
		      Me._Descricao_cspc_J = Nothing
		      Me._EmpresaEscr_cspc_J = Nothing
		      Me._Tributacao_cspc_J = Nothing
		      Me._Escrituracao_cspc_J = Nothing
		      Me._BuscarReceita_cspc_J = Nothing
		      Me._AtividadePreponderante_cspc_J = Nothing
		      Me._IncidenciaTributaria_cspc_J = Nothing
		      Me._IndicadorSituacao_cspc_J = Nothing
		      Me._ApropriacaoCreditos_cspc_J = Nothing
		      Me._NaturezaJuridica_cspc_J = Nothing
		      Me._TipoContribuicao_cspc_J = Nothing
		      Me._PossuiParceiro_cspc_J = Nothing
		      Me._ParticipaReceita_cspc_J = Nothing
		      Me._ParticipaDespesa_cspc_J = Nothing
		      Me._PorcParceria_cspc_J = Nothing
		      Me._GerarReceitaFutura_cspc_J = Nothing
		      Me._ApuracaoReceitaBruta_cspc_J = Nothing
		      Me._CodigoReceita_cspc_J = Nothing
		      Me._AtivoInat_cspc_J = Nothing
		      Me._DataCad_cspc_J = Nothing
		      Me._UsrCad_cspc_J = Nothing
		      Me._Anexos_cspc_J = Nothing
		      Me._PeriodoApuracao_cspc_J = Nothing
		      Me._PercentualCisao_cspc_J = Nothing
		      Me._DataSituacaoEspecial_cspc_J = Nothing
		      Me._EstimativaLucroRealAnual_cspc_J = Nothing
		      Me._PorcAliqIRPJ_cspc_J = Nothing
		      Me._PorcAliqCSLL_cspc_J = Nothing
		      Me._ValLimiteAdicIRPJ_cspc_J = Nothing
		      Me._PorcAliqAdicIRPJ_cspc_J = Nothing
		      Me._CodigoCmf_cspc_J = Nothing
		      Me._Padrao_cspc_J = Nothing
		      Me._CapIRRFRetido_cspc_J = Nothing
		      Me._CapIRPJTotal_cspc_J = Nothing
		      Me._CapIRPJCredito_cspc_J = Nothing
		      Me._CapCSLLRetida_cspc_J = Nothing
		      Me._CapCSLLTotal_cspc_J = Nothing
		      Me._CapCSLLCredito_cspc_J = Nothing
		End Sub
		
		''' <summary>
		''' Finds or creates the join condition for a column. An existing condition with the same
		''' key is returned as it is, so Operand only matters the first time a key is used; it
		''' defaults to Equal. ColumnParameter must not be Nothing, because its Name is read to
		''' build the key.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause as JoinClause, ColumnParameter as Parameter, Optional Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
		   Dim jc As JoinCondition
		   Dim Key As String
		   if FromJoinClause is Nothing then  'Associa diretas
		       ' Strips the parameter prefix. For example, a parameter named @Num_cspc gives the
		       ' key Num_cspc.
		       Key = ColumnParameter.Name.Replace("@", "")
		   Else
		       ' Qualifies the column with the other clause's joined alias. With alias T1 and
		       ' parameter @Num_cspc the key is [T1].[Num_cspc], so the same column joined from
		       ' two aliases yields two separate conditions.
		       Key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
		   End If
		   ' A repeated key reuses the stored condition instead of adding a duplicate. For
		   ' example, two calls with the same column and Nothing return one object, and the
		   ' collection keeps one entry.
		   If (Me._joinparameter.JoinConditions.ContainsKey(Key)) Then
		       ' The Operand passed on this call is ignored here; the stored condition keeps
		       ' whatever operand it was created with.
		       jc = Me._joinparameter.JoinConditions(Key)
		   Else
		       ' The new condition gets the computed key, the column parameter, an empty third
		       ' argument and the requested operand.
		       jc = new JoinCondition(Key, ColumnParameter, "", Operand)
		       ' Registration goes through the JoinParameter's AddJoinCondition rather than
		       ' writing to the dictionary directly.
		       Me._joinparameter.AddJoinCondition(jc)
		   End If
		   ' In both branches the caller gets the instance held in the collection, so changes made
		   ' to it apply to the condition the join uses.
		   Return jc
		End Function

		''' <summary>
		''' Per-column join condition slots, one for each entity column. They start as Nothing, and
		''' ClearJoinConditions resets all of them together with the condition collection.
		''' </summary>
		Private _Num_cspc_J as JoinCondition = Nothing
		Private _Descricao_cspc_J as JoinCondition = Nothing
		Private _EmpresaEscr_cspc_J as JoinCondition = Nothing
		Private _Tributacao_cspc_J as JoinCondition = Nothing
		Private _Escrituracao_cspc_J as JoinCondition = Nothing
		Private _BuscarReceita_cspc_J as JoinCondition = Nothing
		Private _AtividadePreponderante_cspc_J as JoinCondition = Nothing
		Private _IncidenciaTributaria_cspc_J as JoinCondition = Nothing
		Private _IndicadorSituacao_cspc_J as JoinCondition = Nothing
		Private _ApropriacaoCreditos_cspc_J as JoinCondition = Nothing
		Private _NaturezaJuridica_cspc_J as JoinCondition = Nothing
		Private _TipoContribuicao_cspc_J as JoinCondition = Nothing
		Private _PossuiParceiro_cspc_J as JoinCondition = Nothing
		Private _ParticipaReceita_cspc_J as JoinCondition = Nothing
		Private _ParticipaDespesa_cspc_J as JoinCondition = Nothing
		Private _PorcParceria_cspc_J as JoinCondition = Nothing
		Private _GerarReceitaFutura_cspc_J as JoinCondition = Nothing
		Private _ApuracaoReceitaBruta_cspc_J as JoinCondition = Nothing
		Private _CodigoReceita_cspc_J as JoinCondition = Nothing
		Private _AtivoInat_cspc_J as JoinCondition = Nothing
		Private _DataCad_cspc_J as JoinCondition = Nothing
		Private _UsrCad_cspc_J as JoinCondition = Nothing
		Private _Anexos_cspc_J as JoinCondition = Nothing
		Private _PeriodoApuracao_cspc_J as JoinCondition = Nothing
		Private _PercentualCisao_cspc_J as JoinCondition = Nothing
		Private _DataSituacaoEspecial_cspc_J as JoinCondition = Nothing
		Private _EstimativaLucroRealAnual_cspc_J as JoinCondition = Nothing
		Private _PorcAliqIRPJ_cspc_J as JoinCondition = Nothing
		Private _PorcAliqCSLL_cspc_J as JoinCondition = Nothing
		Private _ValLimiteAdicIRPJ_cspc_J as JoinCondition = Nothing
		Private _PorcAliqAdicIRPJ_cspc_J as JoinCondition = Nothing
		Private _CodigoCmf_cspc_J as JoinCondition = Nothing
		Private _Padrao_cspc_J as JoinCondition = Nothing
		Private _CapIRRFRetido_cspc_J as JoinCondition = Nothing
		Private _CapIRPJTotal_cspc_J as JoinCondition = Nothing
		Private _CapIRPJCredito_cspc_J as JoinCondition = Nothing
		Private _CapCSLLRetida_cspc_J as JoinCondition = Nothing
		Private _CapCSLLTotal_cspc_J as JoinCondition = Nothing
		Private _CapCSLLCredito_cspc_J as JoinCondition = Nothing
		''' <summary>
		''' The shared JoinParameter that every method here reads or changes; only the constructor
		''' sets it.
		''' </summary>
		Private _joinparameter as JoinParameter
		''' <summary>
		''' Cached by the TearOff property and bound for its whole life to _joinparameter.
		''' </summary>
		Private _tearOff As TearOffJoinParameter	
	End Class

#End Region	

End Class
