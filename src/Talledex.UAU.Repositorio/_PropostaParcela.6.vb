' Builds the aggregate and join pieces of a query for the _PropostaParcela entity, with one member
' per column. AggregateClause hands out cached AggregateParameter objects. Each is created on
' first read through TearOffAggregateParameter, whose getters build a parameter from a column name
' and its Parameters entry and register it with the entity's Query on every read. JoinClause wraps
' one JoinParameter: AddJoinCondition and the cached column properties look up or produce
' JoinCondition objects, while the result-column methods pass straight through to the
' JoinParameter. Each clause pairs its caches with one reset method. AggregateClauseReset and
' ClearJoinConditions each clear the caches and the state behind them in the same call.
Imports UAUADODB
Imports Talledex.UAU.DAL

Imports System.Runtime.InteropServices

Imports Talledex.UAU.Repositorio.PropostaParcela

Partial Public MustInherit Class _PropostaParcela
	Inherits SqlClientEntity

		Partial Class AggregateClause		
			''' <summary>
			''' Drops every cached aggregate parameter and then flushes the query's aggregate
			''' parameters. After this, the next read of a property goes back through TearOff, which
			''' builds a new parameter and adds it to the query again.
			''' </summary>
			Public Sub AggregateClauseReset()		
			
				' Setting a cache field to Nothing is what sends its property back to the tear-off
				' on the next read. A field left set here would keep returning its old parameter
				' while every other column got a fresh one.
				_NumProp_ppar_W = Nothing
				_NumParc_ppar_W = Nothing
				_Tipo_pPar_W = Nothing
				_NumParcGer_ppar_W = Nothing
				_Data_ppar_W = Nothing
				_Valor_ppar_W = Nothing
				_Origem_ppar_W = Nothing
				_JurosParc_ppar_W = Nothing
				_CodTv_ppar_W = Nothing
				_CodIdx_ppar_W = Nothing
				_AmortParc_ppar_W = Nothing
				_BeginEndParc_ppar_W = Nothing
				_DataIdxParc_ppar_W = Nothing
				_DataJurParc_ppar_W = Nothing
				_TotParc_ppar_W = Nothing
				_DataParc_ppar_W = Nothing
				_GrupoIdx_ppar_W = Nothing
				_GrupoParc_ppar_W = Nothing
				_CobrarMulta_ppar_W = Nothing
				_CobrarJurosAtr_ppar_W = Nothing
				_CobrarImposto_ppar_W = Nothing
				_CobrarCPMF_ppar_W = Nothing
				_TotParcGrupo_ppar_W = Nothing
				_DtJurosComJuros_ppar_W = Nothing
				_DataIniPeriodoAluguel_ppar_W = Nothing

				'PROD1-106 e PROD1-12 'PROD1-55
				_DataSegJuros_ppar_W = Nothing
				_PorcSegJuros_ppar_W = Nothing
				_CarenciaAtraso_ppar_W = Nothing
				_CarenciaAtrasoCorrecao_ppar_W = Nothing
				_CobrarJurosProRata_ppar_W = Nothing
				_CobrarJurosProRataPrimeiroMes_ppar_W = Nothing
				_CobrarTaxaAdm_ppar_W = Nothing
				_NumMdrPreferencial_ppar_W = Nothing
				' This runs after the fields are cleared, so the clause and the query are reset
				' together. No cached parameter is left behind to be handed out again by a
				' property.
				_entity.Query.FlushAggregateParameters()
					
			End Sub
					
			''' <summary>
			''' The parameter is created once through TearOff, which also registers it with the
			''' query. Later reads return the same instance, so the query receives it only once
			''' until AggregateClauseReset.
			''' </summary>
			Public ReadOnly Property DataSegJuros_ppar() As AggregateParameter		
				Get		
					' Nothing here means the property has not been read since the clause was
					' created or last reset.
					If _DataSegJuros_ppar_W Is Nothing Then		
						_DataSegJuros_ppar_W = TearOff.DataSegJuros_ppar		
					End If	
					Return _DataSegJuros_ppar_W		
				End Get		
			End Property

			''' <summary>
			''' Callers that read this property in different places share one AggregateParameter
			''' object until the next AggregateClauseReset.
			''' </summary>
			Public ReadOnly Property PorcSegJuros_ppar() As AggregateParameter		
				Get		
					' This null test is the only thing that stops a second read from reaching
					' TearOff, whose getter would register another parameter.
					If _PorcSegJuros_ppar_W Is Nothing Then		
						_PorcSegJuros_ppar_W = TearOff.PorcSegJuros_ppar		
					End If	
					Return _PorcSegJuros_ppar_W		
				End Get		
			End Property

			''' <summary>
			''' Creation is triggered only by Nothing; there is no separate flag. Assigning Nothing
			''' to the field inside the class is enough to force a fresh parameter that is
			''' registered again.
			''' </summary>
			Public ReadOnly Property CarenciaAtraso_ppar() As AggregateParameter		
				Get		
					If _CarenciaAtraso_ppar_W Is Nothing Then		
						_CarenciaAtraso_ppar_W = TearOff.CarenciaAtraso_ppar		
					End If	
					Return _CarenciaAtraso_ppar_W		
				End Get		
			End Property

			''' <summary>
			''' The name differs from CarenciaAtraso_ppar only by its suffix. Each has its own cache
			''' field, so reading one never fills the other.
			''' </summary>
			Public ReadOnly Property CarenciaAtrasoCorrecao_ppar() As AggregateParameter		
				Get		
					If _CarenciaAtrasoCorrecao_ppar_W Is Nothing Then		
						_CarenciaAtrasoCorrecao_ppar_W = TearOff.CarenciaAtrasoCorrecao_ppar		
					End If	
					Return _CarenciaAtrasoCorrecao_ppar_W		
				End Get		
			End Property

			''' <summary>
			''' The result is the object the tear-off returned, not a copy built here. Whatever the
			''' tear-off registered is what callers receive.
			''' </summary>
			Public ReadOnly Property CobrarJurosProRata_ppar() As AggregateParameter		
				Get		
					If _CobrarJurosProRata_ppar_W Is Nothing Then		
						_CobrarJurosProRata_ppar_W = TearOff.CobrarJurosProRata_ppar		
					End If	
					Return _CobrarJurosProRata_ppar_W		
				End Get		
			End Property

			''' <summary>
			''' The field, this property and the TearOff member share one spelling. Renaming any of
			''' the three means renaming all of them.
			''' </summary>
			Public ReadOnly Property CobrarJurosProRataPrimeiroMes_ppar() As AggregateParameter		
				Get		
					If _CobrarJurosProRataPrimeiroMes_ppar_W Is Nothing Then		
						_CobrarJurosProRataPrimeiroMes_ppar_W = TearOff.CobrarJurosProRataPrimeiroMes_ppar		
					End If	
					Return _CobrarJurosProRataPrimeiroMes_ppar_W		
				End Get		
			End Property

			''' <summary>
			''' Like the other cached properties, this getter has no side effect after the first
			''' read. Later reads only return the stored field.
			''' </summary>
			Public ReadOnly Property CobrarTaxaAdm_ppar() As AggregateParameter		
				Get		
					If _CobrarTaxaAdm_ppar_W Is Nothing Then		
						_CobrarTaxaAdm_ppar_W = TearOff.CobrarTaxaAdm_ppar		
					End If	
					Return _CobrarTaxaAdm_ppar_W		
				End Get		
			End Property

			''' <summary>
			''' AggregateClauseReset is the only step in this file that sets this cache back to
			''' Nothing.
			''' </summary>
			Public ReadOnly Property NumMdrPreferencial_ppar() As AggregateParameter		
				Get		
					If _NumMdrPreferencial_ppar_W Is Nothing Then		
						_NumMdrPreferencial_ppar_W = TearOff.NumMdrPreferencial_ppar		
					End If	
					Return _NumMdrPreferencial_ppar_W		
				End Get		
			End Property
			
			''' <summary>
			''' Factory behind the cached AggregateClause properties. Unlike those, every read of a
			''' property here creates a new AggregateParameter and adds it to the query. Reading the
			''' same property twice therefore registers two parameters.
			''' </summary>
			<ComVisible(False)> Public class TearOffAggregateParameter		
		
				''' <summary>
				''' The clause supplies the entity whose query receives each new parameter.
				''' </summary>
				Public Sub New(ByVal clause As AggregateClause)			
					' The tear-off keeps a reference to its clause rather than to the entity. The
					' entity's Query is therefore reached through the clause's _entity on every
					' read.
					Me._clause = clause		
				End Sub		
		
			
				Public ReadOnly Property NumProp_ppar() As AggregateParameter
					Get
						' The column name appears twice, once as text and once as the Parameters
						' member. Renaming a column means changing both.
						Dim where As AggregateParameter = New AggregateParameter("NumProp_ppar", Parameters.NumProp_ppar)
						' Registration happens inside the getter itself. A read whose result is
						' never used still adds the parameter to the query.
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Two reads give two distinct AggregateParameter instances, even though both carry
				''' the same name and the same Parameters entry.
				''' </summary>
				Public ReadOnly Property NumParc_ppar() As AggregateParameter
					Get
						' The text argument and the Parameters member are paired by hand. A
						' mismatch between them still compiles without error.
						Dim where As AggregateParameter = New AggregateParameter("NumParc_ppar", Parameters.NumParc_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Tipo_pPar() As AggregateParameter
					Get
						' The text keeps the mixed-case spelling Tipo_pPar exactly as the
						' Parameters member has it.
						Dim where As AggregateParameter = New AggregateParameter("Tipo_pPar", Parameters.Tipo_pPar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumParcGer_ppar() As AggregateParameter
					Get
						' The object is constructed before it is registered, so the instance
						' passed to AddAggregateParameter is the same one returned to the caller.
						Dim where As AggregateParameter = New AggregateParameter("NumParcGer_ppar", Parameters.NumParcGer_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Data_ppar() As AggregateParameter
					Get
						' Nothing is cached in the tear-off. Its only state is the clause
						' reference, so every getter here behaves the same no matter how often it
						' has run.
						Dim where As AggregateParameter = New AggregateParameter("Data_ppar", Parameters.Data_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Valor_ppar() As AggregateParameter
					Get
						' The query receives the parameter before the caller sees it, so an
						' exception thrown by AddAggregateParameter leaves the caller with no
						' result.
						Dim where As AggregateParameter = New AggregateParameter("Valor_ppar", Parameters.Valor_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Origem_ppar() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Origem_ppar", Parameters.Origem_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property JurosParc_ppar() As AggregateParameter
					Get
						' Construction, registration and return follow the same three steps in
						' every getter of this class. Only the column text and the Parameters
						' member change.
						Dim where As AggregateParameter = New AggregateParameter("JurosParc_ppar", Parameters.JurosParc_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodTv_ppar() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CodTv_ppar", Parameters.CodTv_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodIdx_ppar() As AggregateParameter
					Get
						' Reading this getter directly, rather than through
						' AggregateClause.CodIdx_ppar, adds one more parameter to the query on
						' each read.
						Dim where As AggregateParameter = New AggregateParameter("CodIdx_ppar", Parameters.CodIdx_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property AmortParc_ppar() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("AmortParc_ppar", Parameters.AmortParc_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property BeginEndParc_ppar() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("BeginEndParc_ppar", Parameters.BeginEndParc_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataIdxParc_ppar() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("DataIdxParc_ppar", Parameters.DataIdxParc_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataJurParc_ppar() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("DataJurParc_ppar", Parameters.DataJurParc_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TotParc_ppar() As AggregateParameter
					Get
						' TotParc_ppar and TotParcGrupo_ppar further down are separate getters
						' with separate names. Neither reads or affects the other.
						Dim where As AggregateParameter = New AggregateParameter("TotParc_ppar", Parameters.TotParc_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataParc_ppar() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("DataParc_ppar", Parameters.DataParc_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property GrupoIdx_ppar() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("GrupoIdx_ppar", Parameters.GrupoIdx_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property GrupoParc_ppar() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("GrupoParc_ppar", Parameters.GrupoParc_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CobrarMulta_ppar() As AggregateParameter
					Get
						' The local is named where, but it holds an AggregateParameter and is
						' passed to AddAggregateParameter, not to any where-clause method.
						Dim where As AggregateParameter = New AggregateParameter("CobrarMulta_ppar", Parameters.CobrarMulta_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CobrarJurosAtr_ppar() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CobrarJurosAtr_ppar", Parameters.CobrarJurosAtr_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CobrarImposto_ppar() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CobrarImposto_ppar", Parameters.CobrarImposto_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CobrarCPMF_ppar() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CobrarCPMF_ppar", Parameters.CobrarCPMF_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TotParcGrupo_ppar() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("TotParcGrupo_ppar", Parameters.TotParcGrupo_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DtJurosComJuros_ppar() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("DtJurosComJuros_ppar", Parameters.DtJurosComJuros_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataIniPeriodoAluguel_ppar() As AggregateParameter
					Get
						' The literal is passed unchanged, with no prefix, brackets or trimming
						' added before it reaches AggregateParameter.
						Dim where As AggregateParameter = New AggregateParameter("DataIniPeriodoAluguel_ppar", Parameters.DataIniPeriodoAluguel_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataSegJuros_ppar() As AggregateParameter
					Get
						' AggregateClause.DataSegJuros_ppar calls this getter on its first read.
						' Reading it directly skips that cache and registers a new parameter each
						' time.
						Dim where As AggregateParameter = New AggregateParameter("DataSegJuros_ppar", Parameters.DataSegJuros_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PorcSegJuros_ppar() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PorcSegJuros_ppar", Parameters.PorcSegJuros_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CarenciaAtraso_ppar() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CarenciaAtraso_ppar", Parameters.CarenciaAtraso_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CarenciaAtrasoCorrecao_ppar() As AggregateParameter
					Get
						' The Parameters member chosen here must be the Correcao one and not
						' CarenciaAtraso_ppar. Swapping them still compiles.
						Dim where As AggregateParameter = New AggregateParameter("CarenciaAtrasoCorrecao_ppar", Parameters.CarenciaAtrasoCorrecao_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CobrarJurosProRata_ppar() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CobrarJurosProRata_ppar", Parameters.CobrarJurosProRata_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CobrarJurosProRataPrimeiroMes_ppar() As AggregateParameter
					Get
						' The longest column name in the class is spelled out in full twice here
						' and must stay character-for-character identical in both places.
						Dim where As AggregateParameter = New AggregateParameter("CobrarJurosProRataPrimeiroMes_ppar", Parameters.CobrarJurosProRataPrimeiroMes_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CobrarTaxaAdm_ppar() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CobrarTaxaAdm_ppar", Parameters.CobrarTaxaAdm_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumMdrPreferencial_ppar() As AggregateParameter
					Get
						' The last tear-off getter. It follows the same construct, register and
						' return sequence as every getter above it.
						Dim where As AggregateParameter = New AggregateParameter("NumMdrPreferencial_ppar", Parameters.NumMdrPreferencial_ppar)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
		
		
				''' <summary>
				''' Set only in the constructor. Every property dereferences it, so a clause built
				''' with Nothing fails on the first property read.
				''' </summary>
				Private _clause as AggregateClause
		
			End Class		
		
		End Class	

		<ComVisible(False)> Partial Public class JoinClause
		
			''' <summary>
			''' All join-condition and result-column changes go to this JoinParameter. The clause
			''' itself only holds the tear-off and the condition caches below.
			''' </summary>
			Public Sub New (ByVal JParameter as JoinParameter)
				' The argument is stored without a check. A Nothing JoinParameter shows up only
				' when a method or the tear-off first uses it.
				_joinparameter = JParameter
			End Sub
		
			''' <summary>
			''' Built on first use and kept afterwards. Every cached condition property therefore
			''' draws from the same TearOffJoinParameter.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff  is nothing then
						' The tear-off is built on the same JoinParameter this clause wraps, so
						' conditions from the tear-off and from AddJoinCondition refer to one
						' join.
						_tearOff = new TearOffJoinParameter(_joinparameter)
					End If
					Return _tearOff
				End Get
			End Property
		
			Public Sub AddResultColumn(ColumnName as String)	
				' The name is passed through unchanged. No brackets or alias are added here,
				' unlike the keys that AddJoinCondition builds.
				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)					
			End Sub	

			''' <summary>
			''' Clears only result columns taken from the joined table; join conditions stay in
			''' place.
			''' </summary>
			Public Sub ClearResultColumn	
				_joinparameter.ClearResultColumnFromJoinedTable	
			End Sub
		
			''' <summary>
			''' Empties the dictionary that AddJoinCondition searches. After this, a call with a
			''' previously used column builds a new condition instead of returning the earlier one.
			''' </summary>
			Protected Sub ClearJoinConditions	
				' The dictionary is cleared and then every cache field. This keeps a property from
				' handing back a JoinCondition that AddJoinCondition would no longer find by key.
				_joinparameter.JoinConditions.Clear			
				_NumProp_ppar_J = Nothing
				_NumParc_ppar_J = Nothing
				_Tipo_pPar_J = Nothing
				_NumParcGer_ppar_J = Nothing
				_Data_ppar_J = Nothing
				_Valor_ppar_J = Nothing
				_Origem_ppar_J = Nothing
				_JurosParc_ppar_J = Nothing
				_CodTv_ppar_J = Nothing
				_CodIdx_ppar_J = Nothing
				_AmortParc_ppar_J = Nothing
				_BeginEndParc_ppar_J = Nothing
				_DataIdxParc_ppar_J = Nothing
				_DataJurParc_ppar_J = Nothing
				_TotParc_ppar_J = Nothing
				_DataParc_ppar_J = Nothing
				_GrupoIdx_ppar_J = Nothing
				_GrupoParc_ppar_J = Nothing
				_CobrarMulta_ppar_J = Nothing
				_CobrarJurosAtr_ppar_J = Nothing
				_CobrarImposto_ppar_J = Nothing
				_CobrarCPMF_ppar_J = Nothing
				_TotParcGrupo_ppar_J = Nothing
				_DtJurosComJuros_ppar_J = Nothing
				_DataIniPeriodoAluguel_ppar_J = Nothing
				_DataSegJuros_ppar_J = Nothing
				_PorcSegJuros_ppar_J = Nothing
				_CarenciaAtraso_ppar_J = Nothing
				_CarenciaAtrasoCorrecao_ppar_J = Nothing
				_CobrarJurosProRata_ppar_J = Nothing
				_CobrarJurosProRataPrimeiroMes_ppar_J = Nothing
				_CobrarTaxaAdm_ppar_J = Nothing
				_NumMdrPreferencial_ppar_J = Nothing
			End Sub

			''' <summary>
			''' Returns the stored condition when its computed key is already present, and otherwise
			''' creates and registers one. Repeated calls for the same column and source clause
			''' therefore yield one JoinCondition.
			''' </summary>
			Public Function AddJoinCondition(FromJoinClause as JoinClause,ColumnParameter as UAUADODB.Parameter,Optional Operand as WhereParameter.Operand=WhereParameter.Operand.Equal) as JoinCondition
				' Condition is assigned on both branches below, so it is never returned unset.
				Dim Condition as JoinCondition
				Dim JoinConditionColumnName as String
				' With no source clause, a parameter named @CodIdx_ppar gives the key CodIdx_ppar.
				' With a source clause whose JoinedAlias is ix, the key becomes
				' [ix].[CodIdx_ppar].
				If FromJoinClause is nothing then 
					' Replace removes every @ in the parameter name, not only the leading one.
					JoinConditionColumnName = ColumnParameter.Name.Replace("@","")
				Else
					' Qualifying with the other clause's alias gives the same column two distinct
					' keys when it is joined from two different tables.
					JoinConditionColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
				End If
				' The lookup compares the exact key text. [pp].[NumProp_ppar] and an unqualified
				' NumProp_ppar are therefore separate conditions.
				If _joinparameter.JoinConditions.ContainsKey(JoinConditionColumnName) then 
					' The Operand argument is not applied here. The earlier condition comes back
					' with whatever operand it was created with.
					Condition = _joinparameter.JoinConditions.Item(JoinConditionColumnName)
				Else
					' The computed key goes in as the first constructor argument, along with the
					' caller's Operand. The remaining arguments are the same fixed values for
					' every condition made here.
					Condition = new JoinCondition(JoinConditionColumnName,ColumnParameter, "", Operand, False, Nothing, Nothing)
					' Registration goes through the JoinParameter instead of writing into
					' JoinConditions directly.
					_joinparameter.AddJoinCondition(Condition)
				End If
				Return Condition
			End Function

			''' <summary>
			''' Cached after the first read. Repeated reads return the same JoinCondition that the
			''' tear-off produced, so settings applied to it accumulate on one object.
			''' </summary>
			Public ReadOnly Property NumProp_ppar() As JoinCondition
				Get
					' Nothing here means the condition has not been requested yet through this
					' clause.
					If _NumProp_ppar_J Is Nothing Then		
						_NumProp_ppar_J = TearOff.NumProp_ppar		
					End If
					Return _NumProp_ppar_J		
				End Get
			End Property

			''' <summary>
			''' The TearOff property is itself created on first use, so the first read of any column
			''' here may also create the shared TearOffJoinParameter.
			''' </summary>
			Public ReadOnly Property NumParc_ppar() As JoinCondition
				Get
					If _NumParc_ppar_J Is Nothing Then		
						_NumParc_ppar_J = TearOff.NumParc_ppar		
					End If
					Return _NumParc_ppar_J		
				End Get
			End Property

			''' <summary>
			''' Conditions obtained through these properties come from TearOff and not from
			''' AddJoinCondition, so no key lookup in JoinConditions happens on this path.
			''' </summary>
			Public ReadOnly Property Tipo_pPar() As JoinCondition
				Get
					If _Tipo_pPar_J Is Nothing Then		
						_Tipo_pPar_J = TearOff.Tipo_pPar		
					End If
					Return _Tipo_pPar_J		
				End Get
			End Property

			Public ReadOnly Property NumParcGer_ppar() As JoinCondition
				Get
					If _NumParcGer_ppar_J Is Nothing Then		
						_NumParcGer_ppar_J = TearOff.NumParcGer_ppar		
					End If
					Return _NumParcGer_ppar_J		
				End Get
			End Property

			''' <summary>
			''' A condition taken from this property and one made by AddJoinCondition for the same
			''' column are produced by separate paths. The code here does not merge them.
			''' </summary>
			Public ReadOnly Property Data_ppar() As JoinCondition
				Get
					If _Data_ppar_J Is Nothing Then		
						_Data_ppar_J = TearOff.Data_ppar		
					End If
					Return _Data_ppar_J		
				End Get
			End Property

			Public ReadOnly Property Valor_ppar() As JoinCondition
				Get
					If _Valor_ppar_J Is Nothing Then		
						_Valor_ppar_J = TearOff.Valor_ppar		
					End If
					Return _Valor_ppar_J		
				End Get
			End Property

			Public ReadOnly Property Origem_ppar() As JoinCondition
				Get
					If _Origem_ppar_J Is Nothing Then		
						_Origem_ppar_J = TearOff.Origem_ppar		
					End If
					Return _Origem_ppar_J		
				End Get
			End Property

			Public ReadOnly Property JurosParc_ppar() As JoinCondition
				Get
					If _JurosParc_ppar_J Is Nothing Then		
						_JurosParc_ppar_J = TearOff.JurosParc_ppar		
					End If
					Return _JurosParc_ppar_J		
				End Get
			End Property

			''' <summary>
			''' Each column keeps its own cache field, so reading CodTv_ppar leaves CodIdx_ppar
			''' untouched, and the reverse.
			''' </summary>
			Public ReadOnly Property CodTv_ppar() As JoinCondition
				Get
					If _CodTv_ppar_J Is Nothing Then		
						_CodTv_ppar_J = TearOff.CodTv_ppar		
					End If
					Return _CodTv_ppar_J		
				End Get
			End Property

			Public ReadOnly Property CodIdx_ppar() As JoinCondition
				Get
					If _CodIdx_ppar_J Is Nothing Then		
						_CodIdx_ppar_J = TearOff.CodIdx_ppar		
					End If
					Return _CodIdx_ppar_J		
				End Get
			End Property

			Public ReadOnly Property AmortParc_ppar() As JoinCondition
				Get
					If _AmortParc_ppar_J Is Nothing Then		
						_AmortParc_ppar_J = TearOff.AmortParc_ppar		
					End If
					Return _AmortParc_ppar_J		
				End Get
			End Property

			Public ReadOnly Property BeginEndParc_ppar() As JoinCondition
				Get
					If _BeginEndParc_ppar_J Is Nothing Then		
						_BeginEndParc_ppar_J = TearOff.BeginEndParc_ppar		
					End If
					Return _BeginEndParc_ppar_J		
				End Get
			End Property

			Public ReadOnly Property DataIdxParc_ppar() As JoinCondition
				Get
					If _DataIdxParc_ppar_J Is Nothing Then		
						_DataIdxParc_ppar_J = TearOff.DataIdxParc_ppar		
					End If
					Return _DataIdxParc_ppar_J		
				End Get
			End Property

			Public ReadOnly Property DataJurParc_ppar() As JoinCondition
				Get
					If _DataJurParc_ppar_J Is Nothing Then		
						_DataJurParc_ppar_J = TearOff.DataJurParc_ppar		
					End If
					Return _DataJurParc_ppar_J		
				End Get
			End Property

			''' <summary>
			''' After ClearJoinConditions this field is Nothing again, and the next read asks the
			''' tear-off for a new condition.
			''' </summary>
			Public ReadOnly Property TotParc_ppar() As JoinCondition
				Get
					If _TotParc_ppar_J Is Nothing Then		
						_TotParc_ppar_J = TearOff.TotParc_ppar		
					End If
					Return _TotParc_ppar_J		
				End Get
			End Property

			Public ReadOnly Property DataParc_ppar() As JoinCondition
				Get
					If _DataParc_ppar_J Is Nothing Then		
						_DataParc_ppar_J = TearOff.DataParc_ppar		
					End If
					Return _DataParc_ppar_J		
				End Get
			End Property

			Public ReadOnly Property GrupoIdx_ppar() As JoinCondition
				Get
					If _GrupoIdx_ppar_J Is Nothing Then		
						_GrupoIdx_ppar_J = TearOff.GrupoIdx_ppar		
					End If
					Return _GrupoIdx_ppar_J		
				End Get
			End Property

			Public ReadOnly Property GrupoParc_ppar() As JoinCondition
				Get
					If _GrupoParc_ppar_J Is Nothing Then		
						_GrupoParc_ppar_J = TearOff.GrupoParc_ppar		
					End If
					Return _GrupoParc_ppar_J		
				End Get
			End Property

			''' <summary>
			''' The cache is filled only from this getter. Nothing outside the clause can set it,
			''' because the field is private.
			''' </summary>
			Public ReadOnly Property CobrarMulta_ppar() As JoinCondition
				Get
					If _CobrarMulta_ppar_J Is Nothing Then		
						_CobrarMulta_ppar_J = TearOff.CobrarMulta_ppar		
					End If
					Return _CobrarMulta_ppar_J		
				End Get
			End Property

			Public ReadOnly Property CobrarJurosAtr_ppar() As JoinCondition
				Get
					If _CobrarJurosAtr_ppar_J Is Nothing Then		
						_CobrarJurosAtr_ppar_J = TearOff.CobrarJurosAtr_ppar		
					End If
					Return _CobrarJurosAtr_ppar_J		
				End Get
			End Property

			Public ReadOnly Property CobrarImposto_ppar() As JoinCondition
				Get
					If _CobrarImposto_ppar_J Is Nothing Then		
						_CobrarImposto_ppar_J = TearOff.CobrarImposto_ppar		
					End If
					Return _CobrarImposto_ppar_J		
				End Get
			End Property

			Public ReadOnly Property CobrarCPMF_ppar() As JoinCondition
				Get
					If _CobrarCPMF_ppar_J Is Nothing Then		
						_CobrarCPMF_ppar_J = TearOff.CobrarCPMF_ppar		
					End If
					Return _CobrarCPMF_ppar_J		
				End Get
			End Property

			Public ReadOnly Property TotParcGrupo_ppar() As JoinCondition
				Get
					If _TotParcGrupo_ppar_J Is Nothing Then		
						_TotParcGrupo_ppar_J = TearOff.TotParcGrupo_ppar		
					End If
					Return _TotParcGrupo_ppar_J		
				End Get
			End Property

			''' <summary>
			''' The cached properties in this clause end here. Each one runs the same test, assign
			''' and return sequence as the properties above.
			''' </summary>
			Public ReadOnly Property DtJurosComJuros_ppar() As JoinCondition
				Get
					If _DtJurosComJuros_ppar_J Is Nothing Then		
						_DtJurosComJuros_ppar_J = TearOff.DtJurosComJuros_ppar		
					End If
					Return _DtJurosComJuros_ppar_J		
				End Get
			End Property

			''' <summary>
			''' The lazy properties fill these caches and ClearJoinConditions sets
			''' them back to Nothing. ClearResultColumn leaves them as they are.
			''' </summary>
			Private _NumProp_ppar_J As JoinCondition = Nothing
			Private _NumParc_ppar_J As JoinCondition = Nothing
			Private _Tipo_pPar_J As JoinCondition = Nothing
			Private _NumParcGer_ppar_J As JoinCondition = Nothing
			Private _Data_ppar_J As JoinCondition = Nothing
			Private _Valor_ppar_J As JoinCondition = Nothing
			Private _Origem_ppar_J As JoinCondition = Nothing
			Private _JurosParc_ppar_J As JoinCondition = Nothing
			Private _CodTv_ppar_J As JoinCondition = Nothing
			Private _CodIdx_ppar_J As JoinCondition = Nothing
			Private _AmortParc_ppar_J As JoinCondition = Nothing
			Private _BeginEndParc_ppar_J As JoinCondition = Nothing
			Private _DataIdxParc_ppar_J As JoinCondition = Nothing
			Private _DataJurParc_ppar_J As JoinCondition = Nothing
			Private _TotParc_ppar_J As JoinCondition = Nothing
			Private _DataParc_ppar_J As JoinCondition = Nothing
			Private _GrupoIdx_ppar_J As JoinCondition = Nothing
			Private _GrupoParc_ppar_J As JoinCondition = Nothing
			Private _CobrarMulta_ppar_J As JoinCondition = Nothing
			Private _CobrarJurosAtr_ppar_J As JoinCondition = Nothing
			Private _CobrarImposto_ppar_J As JoinCondition = Nothing
			Private _CobrarCPMF_ppar_J As JoinCondition = Nothing
			Private _TotParcGrupo_ppar_J As JoinCondition = Nothing
			Private _DtJurosComJuros_ppar_J As JoinCondition = Nothing
			Private _DataIniPeriodoAluguel_ppar_J As JoinCondition = Nothing
			Private _DataSegJuros_ppar_J As JoinCondition = Nothing
			Private _PorcSegJuros_ppar_J As JoinCondition = Nothing
			Private _CarenciaAtraso_ppar_J As JoinCondition = Nothing
			Private _CarenciaAtrasoCorrecao_ppar_J As JoinCondition = Nothing
			Private _CobrarJurosProRata_ppar_J As JoinCondition = Nothing
			Private _CobrarJurosProRataPrimeiroMes_ppar_J As JoinCondition = Nothing
			Private _CobrarTaxaAdm_ppar_J As JoinCondition = Nothing
			Private _NumMdrPreferencial_ppar_J As JoinCondition = Nothing
			''' <summary>
			''' Every member of this clause forwards to this one JoinParameter. In the code shown,
			''' it is assigned only in the constructor.
			''' </summary>
			Private _joinparameter as JoinParameter
			''' <summary>
			''' Created lazily by the TearOff property and never replaced afterwards.
			''' </summary>
			Private _tearOff As TearOffJoinParameter						
		End Class

End Class
