' Builds query pieces for the _ContasReceber entity. A group of aggregate properties each create
' an AggregateParameter for one column and register it on the owning entity's Query. A JoinClause
' wraps one JoinParameter and hands out one JoinCondition per column; each condition is taken on
' first read from a lazily created TearOffJoinParameter and cached in a matching _J field.
' AddJoinCondition builds a text key from the column name and an optional source alias, and
' registers a condition at most once per key. ClearJoinConditions empties the join parameter's
' dictionary and resets every _J cache in the same call, so later property reads start fresh
' instead of returning conditions the join no longer holds.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ContasReceber
	Inherits SqlClientEntity

#Region "Aggregate Clause"
        Partial Public Class AggregateClause

#Region "Aggregate Clause"
			Partial Public Class TearOffAggregateParameter

				''' <summary>
				''' A read reaches the query through _clause and then its _entity. If either is
				''' Nothing, the read throws a NullReferenceException before anything is registered.
				''' </summary>
				Public ReadOnly Property CarenciaAtraso_prc() As AggregateParameter
					Get
						' Each read builds a new AggregateParameter and hands it to the query, so
						' reading this property has a side effect. Reading it only to inspect it
						' still registers an aggregate entry for CarenciaAtraso_prc. The same
						' applies to every aggregate property in this class.
						Dim where As AggregateParameter = New AggregateParameter("CarenciaAtraso_prc", Parameters.CarenciaAtraso_prc)
						' The object passed to AddAggregateParameter is the same one returned on
						' the next line, so the caller holds the very instance the query was
						' given.
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Like every aggregate property here, this registers a fresh parameter on the
				''' query each time it is read.
				''' </summary>
				Public ReadOnly Property CarenciaAtrasoCorrecao_prc() As AggregateParameter
					Get
						' The column text "CarenciaAtrasoCorrecao_prc" is a literal, so renaming
						' the property leaves the registered name unchanged. The literal and the
						' Parameters member must be kept in step by hand.
						Dim where As AggregateParameter = New AggregateParameter("CarenciaAtrasoCorrecao_prc", Parameters.CarenciaAtrasoCorrecao_prc)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Reading this property twice in one expression registers two aggregate entries
				''' for CobrarJurosProRata_prc. Keep the returned object in a variable when it is
				''' needed more than once.
				''' </summary>
				Public ReadOnly Property CobrarJurosProRata_prc() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CobrarJurosProRata_prc", Parameters.CobrarJurosProRata_prc)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Construction and registration happen in the same read, so an exception from
				''' AddAggregateParameter surfaces as an exception from reading TipoSeguro_prc.
				''' </summary>
				Public ReadOnly Property TipoSeguro_prc() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("TipoSeguro_prc", Parameters.TipoSeguro_prc)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' The literal column text, the property name and the Parameters member all match
				''' here. A mismatch among the three would register one column's name with another
				''' column's parameter.
				''' </summary>
				Public ReadOnly Property CobrarJurosProRataPrimeiroMes_prc() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CobrarJurosProRataPrimeiroMes_prc", Parameters.CobrarJurosProRataPrimeiroMes_prc)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' The property has no setter, so reading it is the only way this tear-off adds an
				''' aggregate for CapDescontoCondicional_prc.
				''' </summary>
				Public ReadOnly Property CapDescontoCondicional_prc() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CapDescontoCondicional_prc", Parameters.CapDescontoCondicional_prc)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' A new aggregate column needs its own property copied from this pattern, with its
				''' own literal name and Parameters member.
				''' </summary>
				Public ReadOnly Property NumMdrPreferencial_prc() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("NumMdrPreferencial_prc", Parameters.NumMdrPreferencial_prc)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property


			End Class
#End Region	

		End Class
#End Region	

#Region "Join Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class JoinClause

		''' <summary>
		''' The join parameter is stored without a check. If it is Nothing, the failure only shows
		''' when a member that uses it is first called.
		''' </summary>
		Public Sub New( ByVal JParameter As JoinParameter )
			' Two JoinClause objects built on the same JoinParameter share its conditions and
			' result columns. Each keeps its own _J caches and tear-off, though, so clearing one
			' leaves the other's cached conditions in place.
			_joinparameter = JParameter
		End Sub

		''' <summary>
		''' Assigned by the constructor and read by every member that touches the join.
		''' AddJoinCondition also reads this field on another JoinClause instance to get that
		''' clause's JoinedAlias.
		''' </summary>
		Private _joinparameter as JoinParameter
		''' <summary>
		''' ClearJoinConditions does not reset this field. After a clear, the column properties ask
		''' the same tear-off again for their conditions.
		''' </summary>
		Private _tearOff as TearOffJoinParameter
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				' The tear-off is created on first use and then reused. This means all column
				' properties share one TearOffJoinParameter bound to this clause's join parameter.
				If Me._tearOff Is Nothing Then
					Me._tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return Me._tearOff
			End Get
		End Property

		Public Sub AddResultColumn( Byval ColumnName As String)
			' The column is added to the result from the joined table, not from this entity's own
			' table.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			' Removes only the result columns taken from the joined table; the join conditions
			' stay in place.
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Being Protected, it can be called only from this class and from classes derived from it,
		''' not by ordinary query-building callers.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' This empties the dictionary on the join parameter and sets the _J fields of this
			' class back to Nothing, so their properties register new conditions when next read.
			Me._joinparameter.JoinConditions.Clear()
			' Each _J cache field has a line in this list. A new cache field left out of it would
			' survive a clear and keep returning its old condition after the dictionary was
			' emptied.
			Me._NumParc_Prc_J = Nothing
			Me._Tipo_Prc_J = Nothing
			Me._NumParcGer_Prc_J = Nothing
			Me._Empresa_prc_J = Nothing
			Me._Obra_Prc_J = Nothing
			Me._NumVend_prc_J = Nothing
			Me._Data_Prc_J = Nothing
			Me._Valor_Prc_J = Nothing
			Me._Status_Prc_J = Nothing
			Me._EmBanco_Prc_J = Nothing
			Me._Origem_Prc_J = Nothing
			Me._Cliente_Prc_J = Nothing
			Me._DataPror_Prc_J = Nothing
			Me._JurosParc_Prc_J = Nothing
			Me._ComoParc_Prc_J = Nothing
			Me._IdxReaj_Prc_J = Nothing
			Me._AmortParc_Prc_J = Nothing
			Me._BegEndParc_Prc_J = Nothing
			Me._DtIdxParc_Prc_J = Nothing
			Me._DtJurParc_Prc_J = Nothing
			Me._Cap_Prc_J = Nothing
			Me._TotParc_Prc_J = Nothing
			Me._DtParc_Prc_J = Nothing
			Me._ValorResiduo_Prc_J = Nothing
			Me._GrupoIdx_Prc_J = Nothing
			Me._GrupoParc_Prc_J = Nothing
			Me._StatusCbr_Prc_J = Nothing
			Me._CapCorrecaoAtr_Prc_J = Nothing
			Me._CapJuros_Prc_J = Nothing
			Me._CapCorrecao_Prc_J = Nothing
			Me._CapMulta_Prc_J = Nothing
			Me._CapJurosAtr_Prc_J = Nothing
			Me._CapAcrescimo_Prc_J = Nothing
			Me._CapDesconto_Prc_J = Nothing
			Me._Anexos_Prc_J = Nothing
			Me._CapDescontoAntec_Prc_J = Nothing
			Me._CapTaxaBol_prc_J = Nothing
			Me._ValorTaxaBol_prc_J = Nothing
			Me._NumCtp_prc_J = Nothing
			Me._OrigemCusta_prc_J = Nothing
			Me._CobrarMulta_prc_J = Nothing
			Me._CobrarJurosAtr_prc_J = Nothing
			Me._CobrarTxAdm_prc_J = Nothing
			Me._CobrarImposto_prc_J = Nothing
			Me._CobrarCorrecao_prc_J = Nothing
			Me._CobrarCPMF_prc_J = Nothing
			Me._RepassarLocador_prc_J = Nothing
			Me._ValDescontoCusta_prc_J = Nothing
			Me._CapDescontoCusta_prc_J = Nothing
			Me._ValDescontoImposto_prc_J = Nothing
			Me._TotParcGrupo_prc_J = Nothing
			Me._DataCad_Prc_J = Nothing
			Me._DtJurosComJuros_Prc_J = Nothing
			Me._Obs_Prc_J = Nothing
			Me._DataIniPeriodoAluguel_prc_J = Nothing
			Me._CapRepasse_Prc_J = Nothing
			Me._NumeroBanco_prc_J = Nothing
			Me._ContaBanco_prc_J = Nothing
			Me._NumPcb_prc_J = Nothing
			Me._DataSegJuros_prc_J = Nothing
			Me._PorcSegJuros_prc_J = Nothing
			Me._CarenciaAtraso_prc_J = Nothing
			Me._CarenciaAtrasoCorrecao_prc_J = Nothing
			Me._CobrarJurosProRata_prc_J = Nothing
			Me._TipoSeguro_prc_J = Nothing
			Me._CobrarJurosProRataPrimeiroMes_prc_J = Nothing
			Me._CapDescontoCondicional_prc_J = Nothing
			' This is the last reset. The _tearOff field and the result columns from the joined
			' table are left as they were.
			Me._NumMdrPreferencial_prc_J = Nothing
		End Sub

		''' <summary>
		''' Adds a join condition for one column, or returns the condition already
		''' registered under the same key. FromJoinClause decides whether the column is qualified by
		''' another clause's alias.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			' Assigned on both branches of the ContainsKey test, so it always holds a condition
			' when it is returned.
			Dim result As JoinCondition
			' With no source clause, "@Obra_Prc" and "Obra_Prc" both reduce to the key "Obra_Prc".
			' Whichever is passed second gets back the condition created by the first call.
			Dim localitem As String

			' FromJoinClause may be this same clause, and its private _joinparameter can be read
			' because Visual Basic allows private access across instances of one class. In that
			' case this clause's own JoinedAlias qualifies the key.
			If FromJoinClause Is Nothing Then
				' With no source clause the key is the bare column name. Every "@" is stripped, so
				' a parameter named "@NumParc_Prc" becomes "NumParc_Prc". ColumnParameter must not
				' be Nothing, because reading .Name on it throws a NullReferenceException.
				localitem = ColumnParameter.Name.Replace("@","")
			Else
				' With a source clause the column is qualified by that clause's joined alias. For
				' example, alias "p" and parameter "@Obra_Prc" give "[p].[Obra_Prc]". The same
				' column joined from two different aliases therefore produces two separate
				' conditions.
				localitem = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If

			' Conditions are keyed by the column text built above, so a second call for the same
			' column and alias returns the condition already stored. That existing condition keeps
			' its first settings and is not rebuilt.
			If Not(Me._joinparameter.JoinConditions.ContainsKey(localitem)) Then
				' The condition is registered on the join parameter before it is returned, so the
				' caller receives the same object that the join uses.
				result = New JoinCondition(localitem, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(result)
			Else
				' The stored condition is returned as is, so callers that modify it change the
				' join condition already registered.
				result = Me._joinparameter.JoinConditions(localitem)
			End If

			' The same object is returned whether it was just created or found, so callers cannot
			' tell from the result whether a new condition was added.
			Return result
		End Function

		''' <summary>
		''' Nothing means the condition has not been fetched yet; ClearJoinConditions sets it back
		''' to Nothing.
		''' </summary>
		Private _NumParc_Prc_J As JoinCondition = Nothing
		''' <summary>
		''' Join condition on NumParc_Prc, cached until ClearJoinConditions resets it.
		''' </summary>
		Public ReadOnly Property NumParc_Prc() As JoinCondition
			Get
				' The condition is fetched from TearOff only on the first read. Later reads return
				' the same JoinCondition instance, so changes made to it through one read are seen
				' by every other read. Every column property below follows this pattern.
				If Me._NumParc_Prc_J Is Nothing Then
					' This read of TearOff also creates the shared TearOffJoinParameter if no
					' other column property has done so yet.
					Me._NumParc_Prc_J = TearOff.NumParc_Prc
				End If
				' If TearOff.NumParc_Prc returns Nothing, the cache stays Nothing and every later
				' read asks the tear-off again.
				Return Me._NumParc_Prc_J
			End Get
		End Property

		''' <summary>
		''' Each cache field is named after its property, with a leading underscore and a trailing
		''' _J. ClearJoinConditions lists these fields one by one, so the names there must match
		''' exactly.
		''' </summary>
		Private _Tipo_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property Tipo_Prc() As JoinCondition
			Get
				If Me._Tipo_Prc_J Is Nothing Then
					Me._Tipo_Prc_J = TearOff.Tipo_Prc
				End If
				Return Me._Tipo_Prc_J
			End Get
		End Property

		Private _NumParcGer_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property NumParcGer_Prc() As JoinCondition
			Get
				If Me._NumParcGer_Prc_J Is Nothing Then
					Me._NumParcGer_Prc_J = TearOff.NumParcGer_Prc
				End If
				Return Me._NumParcGer_Prc_J
			End Get
		End Property

		Private _Empresa_prc_J As JoinCondition = Nothing
		''' <summary>
		''' Empresa_prc is spelled with a lower-case "prc", and so is the tear-off member it reads.
		''' Keep the exact spelling when searching for or adding columns.
		''' </summary>
		Public ReadOnly Property Empresa_prc() As JoinCondition
			Get
				If Me._Empresa_prc_J Is Nothing Then
					Me._Empresa_prc_J = TearOff.Empresa_prc
				End If
				Return Me._Empresa_prc_J
			End Get
		End Property

		Private _Obra_Prc_J As JoinCondition = Nothing
		''' <summary>
		''' Reading Obra_Prc after ClearJoinConditions goes back to TearOff.Obra_Prc, because the
		''' tear-off itself survives the clear.
		''' </summary>
		Public ReadOnly Property Obra_Prc() As JoinCondition
			Get
				If Me._Obra_Prc_J Is Nothing Then
					Me._Obra_Prc_J = TearOff.Obra_Prc
				End If
				Return Me._Obra_Prc_J
			End Get
		End Property

		Private _NumVend_prc_J As JoinCondition = Nothing
		''' <summary>
		''' This getter never consults JoinConditions. A condition registered earlier through
		''' AddJoinCondition for the same column does not fill this cache; only the tear-off's
		''' result does.
		''' </summary>
		Public ReadOnly Property NumVend_prc() As JoinCondition
			Get
				If Me._NumVend_prc_J Is Nothing Then
					Me._NumVend_prc_J = TearOff.NumVend_prc
				End If
				Return Me._NumVend_prc_J
			End Get
		End Property

		Private _Data_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property Data_Prc() As JoinCondition
			Get
				If Me._Data_Prc_J Is Nothing Then
					Me._Data_Prc_J = TearOff.Data_Prc
				End If
				Return Me._Data_Prc_J
			End Get
		End Property

		Private _Valor_Prc_J As JoinCondition = Nothing
		''' <summary>
		''' Valor_Prc has no setter. The cache is filled only by this getter and emptied only by
		''' ClearJoinConditions.
		''' </summary>
		Public ReadOnly Property Valor_Prc() As JoinCondition
			Get
				If Me._Valor_Prc_J Is Nothing Then
					Me._Valor_Prc_J = TearOff.Valor_Prc
				End If
				Return Me._Valor_Prc_J
			End Get
		End Property

		Private _Status_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property Status_Prc() As JoinCondition
			Get
				If Me._Status_Prc_J Is Nothing Then
					Me._Status_Prc_J = TearOff.Status_Prc
				End If
				Return Me._Status_Prc_J
			End Get
		End Property

		Private _EmBanco_Prc_J As JoinCondition = Nothing
		''' <summary>
		''' Once cached, the condition is still returned after ClearResultColumn, since that call
		''' removes only result columns and leaves every _J field set.
		''' </summary>
		Public ReadOnly Property EmBanco_Prc() As JoinCondition
			Get
				If Me._EmBanco_Prc_J Is Nothing Then
					Me._EmBanco_Prc_J = TearOff.EmBanco_Prc
				End If
				Return Me._EmBanco_Prc_J
			End Get
		End Property

		Private _Origem_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property Origem_Prc() As JoinCondition
			Get
				If Me._Origem_Prc_J Is Nothing Then
					Me._Origem_Prc_J = TearOff.Origem_Prc
				End If
				Return Me._Origem_Prc_J
			End Get
		End Property

		Private _Cliente_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property Cliente_Prc() As JoinCondition
			Get
				If Me._Cliente_Prc_J Is Nothing Then
					Me._Cliente_Prc_J = TearOff.Cliente_Prc
				End If
				Return Me._Cliente_Prc_J
			End Get
		End Property

		Private _DataPror_Prc_J As JoinCondition = Nothing
		''' <summary>
		''' If a caller kept a reference to an earlier DataPror_Prc condition, it stays usable after
		''' a clear. However, it is no longer what this property returns once the cache has been
		''' refilled.
		''' </summary>
		Public ReadOnly Property DataPror_Prc() As JoinCondition
			Get
				If Me._DataPror_Prc_J Is Nothing Then
					Me._DataPror_Prc_J = TearOff.DataPror_Prc
				End If
				Return Me._DataPror_Prc_J
			End Get
		End Property

		Private _JurosParc_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property JurosParc_Prc() As JoinCondition
			Get
				If Me._JurosParc_Prc_J Is Nothing Then
					Me._JurosParc_Prc_J = TearOff.JurosParc_Prc
				End If
				Return Me._JurosParc_Prc_J
			End Get
		End Property

		Private _ComoParc_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property ComoParc_Prc() As JoinCondition
			Get
				If Me._ComoParc_Prc_J Is Nothing Then
					Me._ComoParc_Prc_J = TearOff.ComoParc_Prc
				End If
				Return Me._ComoParc_Prc_J
			End Get
		End Property

		Private _IdxReaj_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property IdxReaj_Prc() As JoinCondition
			Get
				If Me._IdxReaj_Prc_J Is Nothing Then
					Me._IdxReaj_Prc_J = TearOff.IdxReaj_Prc
				End If
				Return Me._IdxReaj_Prc_J
			End Get
		End Property

		Private _AmortParc_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property AmortParc_Prc() As JoinCondition
			Get
				If Me._AmortParc_Prc_J Is Nothing Then
					Me._AmortParc_Prc_J = TearOff.AmortParc_Prc
				End If
				Return Me._AmortParc_Prc_J
			End Get
		End Property

		Private _BegEndParc_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property BegEndParc_Prc() As JoinCondition
			Get
				If Me._BegEndParc_Prc_J Is Nothing Then
					Me._BegEndParc_Prc_J = TearOff.BegEndParc_Prc
				End If
				Return Me._BegEndParc_Prc_J
			End Get
		End Property

		Private _DtIdxParc_Prc_J As JoinCondition = Nothing
		''' <summary>
		''' The first read costs one call into the tear-off; later reads cost only the Nothing check
		''' on the cache field.
		''' </summary>
		Public ReadOnly Property DtIdxParc_Prc() As JoinCondition
			Get
				If Me._DtIdxParc_Prc_J Is Nothing Then
					Me._DtIdxParc_Prc_J = TearOff.DtIdxParc_Prc
				End If
				Return Me._DtIdxParc_Prc_J
			End Get
		End Property

		Private _DtJurParc_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property DtJurParc_Prc() As JoinCondition
			Get
				If Me._DtJurParc_Prc_J Is Nothing Then
					Me._DtJurParc_Prc_J = TearOff.DtJurParc_Prc
				End If
				Return Me._DtJurParc_Prc_J
			End Get
		End Property

		Private _Cap_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property Cap_Prc() As JoinCondition
			Get
				If Me._Cap_Prc_J Is Nothing Then
					Me._Cap_Prc_J = TearOff.Cap_Prc
				End If
				Return Me._Cap_Prc_J
			End Get
		End Property

		Private _TotParc_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property TotParc_Prc() As JoinCondition
			Get
				If Me._TotParc_Prc_J Is Nothing Then
					Me._TotParc_Prc_J = TearOff.TotParc_Prc
				End If
				Return Me._TotParc_Prc_J
			End Get
		End Property

		Private _DtParc_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property DtParc_Prc() As JoinCondition
			Get
				If Me._DtParc_Prc_J Is Nothing Then
					Me._DtParc_Prc_J = TearOff.DtParc_Prc
				End If
				Return Me._DtParc_Prc_J
			End Get
		End Property

		Private _ValorResiduo_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property ValorResiduo_Prc() As JoinCondition
			Get
				If Me._ValorResiduo_Prc_J Is Nothing Then
					Me._ValorResiduo_Prc_J = TearOff.ValorResiduo_Prc
				End If
				Return Me._ValorResiduo_Prc_J
			End Get
		End Property

		Private _GrupoIdx_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property GrupoIdx_Prc() As JoinCondition
			Get
				If Me._GrupoIdx_Prc_J Is Nothing Then
					Me._GrupoIdx_Prc_J = TearOff.GrupoIdx_Prc
				End If
				Return Me._GrupoIdx_Prc_J
			End Get
		End Property

		Private _GrupoParc_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property GrupoParc_Prc() As JoinCondition
			Get
				If Me._GrupoParc_Prc_J Is Nothing Then
					Me._GrupoParc_Prc_J = TearOff.GrupoParc_Prc
				End If
				Return Me._GrupoParc_Prc_J
			End Get
		End Property

		Private _StatusCbr_Prc_J As JoinCondition = Nothing
		''' <summary>
		''' StatusCbr_Prc is cached per JoinClause, so another clause over the same JoinParameter
		''' fetches its own StatusCbr_Prc condition through its own tear-off.
		''' </summary>
		Public ReadOnly Property StatusCbr_Prc() As JoinCondition
			Get
				If Me._StatusCbr_Prc_J Is Nothing Then
					Me._StatusCbr_Prc_J = TearOff.StatusCbr_Prc
				End If
				Return Me._StatusCbr_Prc_J
			End Get
		End Property

		Private _CapCorrecaoAtr_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property CapCorrecaoAtr_Prc() As JoinCondition
			Get
				If Me._CapCorrecaoAtr_Prc_J Is Nothing Then
					Me._CapCorrecaoAtr_Prc_J = TearOff.CapCorrecaoAtr_Prc
				End If
				Return Me._CapCorrecaoAtr_Prc_J
			End Get
		End Property

		Private _CapJuros_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property CapJuros_Prc() As JoinCondition
			Get
				If Me._CapJuros_Prc_J Is Nothing Then
					Me._CapJuros_Prc_J = TearOff.CapJuros_Prc
				End If
				Return Me._CapJuros_Prc_J
			End Get
		End Property

		Private _CapCorrecao_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property CapCorrecao_Prc() As JoinCondition
			Get
				If Me._CapCorrecao_Prc_J Is Nothing Then
					Me._CapCorrecao_Prc_J = TearOff.CapCorrecao_Prc
				End If
				Return Me._CapCorrecao_Prc_J
			End Get
		End Property

		Private _CapMulta_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property CapMulta_Prc() As JoinCondition
			Get
				If Me._CapMulta_Prc_J Is Nothing Then
					Me._CapMulta_Prc_J = TearOff.CapMulta_Prc
				End If
				Return Me._CapMulta_Prc_J
			End Get
		End Property

		Private _CapJurosAtr_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property CapJurosAtr_Prc() As JoinCondition
			Get
				If Me._CapJurosAtr_Prc_J Is Nothing Then
					Me._CapJurosAtr_Prc_J = TearOff.CapJurosAtr_Prc
				End If
				Return Me._CapJurosAtr_Prc_J
			End Get
		End Property

		Private _CapAcrescimo_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property CapAcrescimo_Prc() As JoinCondition
			Get
				If Me._CapAcrescimo_Prc_J Is Nothing Then
					Me._CapAcrescimo_Prc_J = TearOff.CapAcrescimo_Prc
				End If
				Return Me._CapAcrescimo_Prc_J
			End Get
		End Property

		Private _CapDesconto_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property CapDesconto_Prc() As JoinCondition
			Get
				If Me._CapDesconto_Prc_J Is Nothing Then
					Me._CapDesconto_Prc_J = TearOff.CapDesconto_Prc
				End If
				Return Me._CapDesconto_Prc_J
			End Get
		End Property

		Private _Anexos_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property Anexos_Prc() As JoinCondition
			Get
				If Me._Anexos_Prc_J Is Nothing Then
					Me._Anexos_Prc_J = TearOff.Anexos_Prc
				End If
				Return Me._Anexos_Prc_J
			End Get
		End Property

		Private _CapDescontoAntec_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property CapDescontoAntec_Prc() As JoinCondition
			Get
				If Me._CapDescontoAntec_Prc_J Is Nothing Then
					Me._CapDescontoAntec_Prc_J = TearOff.CapDescontoAntec_Prc
				End If
				Return Me._CapDescontoAntec_Prc_J
			End Get
		End Property

		Private _CapTaxaBol_prc_J As JoinCondition = Nothing
		Public ReadOnly Property CapTaxaBol_prc() As JoinCondition
			Get
				If Me._CapTaxaBol_prc_J Is Nothing Then
					Me._CapTaxaBol_prc_J = TearOff.CapTaxaBol_prc
				End If
				Return Me._CapTaxaBol_prc_J
			End Get
		End Property

		Private _ValorTaxaBol_prc_J As JoinCondition = Nothing
		Public ReadOnly Property ValorTaxaBol_prc() As JoinCondition
			Get
				If Me._ValorTaxaBol_prc_J Is Nothing Then
					Me._ValorTaxaBol_prc_J = TearOff.ValorTaxaBol_prc
				End If
				Return Me._ValorTaxaBol_prc_J
			End Get
		End Property

		Private _NumCtp_prc_J As JoinCondition = Nothing
		''' <summary>
		''' NumCtp_prc follows the same fetch-once rule. Any settings a caller applies to the
		''' returned condition stay on it until ClearJoinConditions drops the cache.
		''' </summary>
		Public ReadOnly Property NumCtp_prc() As JoinCondition
			Get
				If Me._NumCtp_prc_J Is Nothing Then
					Me._NumCtp_prc_J = TearOff.NumCtp_prc
				End If
				Return Me._NumCtp_prc_J
			End Get
		End Property

		Private _OrigemCusta_prc_J As JoinCondition = Nothing
		Public ReadOnly Property OrigemCusta_prc() As JoinCondition
			Get
				If Me._OrigemCusta_prc_J Is Nothing Then
					Me._OrigemCusta_prc_J = TearOff.OrigemCusta_prc
				End If
				Return Me._OrigemCusta_prc_J
			End Get
		End Property

		Private _CobrarMulta_prc_J As JoinCondition = Nothing
		Public ReadOnly Property CobrarMulta_prc() As JoinCondition
			Get
				If Me._CobrarMulta_prc_J Is Nothing Then
					Me._CobrarMulta_prc_J = TearOff.CobrarMulta_prc
				End If
				Return Me._CobrarMulta_prc_J
			End Get
		End Property

		Private _CobrarJurosAtr_prc_J As JoinCondition = Nothing
		Public ReadOnly Property CobrarJurosAtr_prc() As JoinCondition
			Get
				If Me._CobrarJurosAtr_prc_J Is Nothing Then
					Me._CobrarJurosAtr_prc_J = TearOff.CobrarJurosAtr_prc
				End If
				Return Me._CobrarJurosAtr_prc_J
			End Get
		End Property

		Private _CobrarTxAdm_prc_J As JoinCondition = Nothing
		Public ReadOnly Property CobrarTxAdm_prc() As JoinCondition
			Get
				If Me._CobrarTxAdm_prc_J Is Nothing Then
					Me._CobrarTxAdm_prc_J = TearOff.CobrarTxAdm_prc
				End If
				Return Me._CobrarTxAdm_prc_J
			End Get
		End Property

		Private _CobrarImposto_prc_J As JoinCondition = Nothing
		Public ReadOnly Property CobrarImposto_prc() As JoinCondition
			Get
				If Me._CobrarImposto_prc_J Is Nothing Then
					Me._CobrarImposto_prc_J = TearOff.CobrarImposto_prc
				End If
				Return Me._CobrarImposto_prc_J
			End Get
		End Property

		Private _CobrarCorrecao_prc_J As JoinCondition = Nothing
		Public ReadOnly Property CobrarCorrecao_prc() As JoinCondition
			Get
				If Me._CobrarCorrecao_prc_J Is Nothing Then
					Me._CobrarCorrecao_prc_J = TearOff.CobrarCorrecao_prc
				End If
				Return Me._CobrarCorrecao_prc_J
			End Get
		End Property

		Private _CobrarCPMF_prc_J As JoinCondition = Nothing
		''' <summary>
		''' CobrarCPMF_prc is read from the tear-off member of the same name. Renaming one side
		''' without the other breaks this getter at compile time, not at run time.
		''' </summary>
		Public ReadOnly Property CobrarCPMF_prc() As JoinCondition
			Get
				If Me._CobrarCPMF_prc_J Is Nothing Then
					Me._CobrarCPMF_prc_J = TearOff.CobrarCPMF_prc
				End If
				Return Me._CobrarCPMF_prc_J
			End Get
		End Property

		Private _RepassarLocador_prc_J As JoinCondition = Nothing
		Public ReadOnly Property RepassarLocador_prc() As JoinCondition
			Get
				If Me._RepassarLocador_prc_J Is Nothing Then
					Me._RepassarLocador_prc_J = TearOff.RepassarLocador_prc
				End If
				Return Me._RepassarLocador_prc_J
			End Get
		End Property

		Private _ValDescontoCusta_prc_J As JoinCondition = Nothing
		Public ReadOnly Property ValDescontoCusta_prc() As JoinCondition
			Get
				If Me._ValDescontoCusta_prc_J Is Nothing Then
					Me._ValDescontoCusta_prc_J = TearOff.ValDescontoCusta_prc
				End If
				Return Me._ValDescontoCusta_prc_J
			End Get
		End Property

		Private _CapDescontoCusta_prc_J As JoinCondition = Nothing
		Public ReadOnly Property CapDescontoCusta_prc() As JoinCondition
			Get
				If Me._CapDescontoCusta_prc_J Is Nothing Then
					Me._CapDescontoCusta_prc_J = TearOff.CapDescontoCusta_prc
				End If
				Return Me._CapDescontoCusta_prc_J
			End Get
		End Property

		Private _ValDescontoImposto_prc_J As JoinCondition = Nothing
		Public ReadOnly Property ValDescontoImposto_prc() As JoinCondition
			Get
				If Me._ValDescontoImposto_prc_J Is Nothing Then
					Me._ValDescontoImposto_prc_J = TearOff.ValDescontoImposto_prc
				End If
				Return Me._ValDescontoImposto_prc_J
			End Get
		End Property

		Private _TotParcGrupo_prc_J As JoinCondition = Nothing
		Public ReadOnly Property TotParcGrupo_prc() As JoinCondition
			Get
				If Me._TotParcGrupo_prc_J Is Nothing Then
					Me._TotParcGrupo_prc_J = TearOff.TotParcGrupo_prc
				End If
				Return Me._TotParcGrupo_prc_J
			End Get
		End Property

		Private _DataCad_Prc_J As JoinCondition = Nothing
		''' <summary>
		''' DataCad_Prc keeps its cached condition across ClearResultColumn and AddResultColumn
		''' calls, since neither of them touches the _J fields.
		''' </summary>
		Public ReadOnly Property DataCad_Prc() As JoinCondition
			Get
				If Me._DataCad_Prc_J Is Nothing Then
					Me._DataCad_Prc_J = TearOff.DataCad_Prc
				End If
				Return Me._DataCad_Prc_J
			End Get
		End Property

		Private _DtJurosComJuros_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property DtJurosComJuros_Prc() As JoinCondition
			Get
				If Me._DtJurosComJuros_Prc_J Is Nothing Then
					Me._DtJurosComJuros_Prc_J = TearOff.DtJurosComJuros_Prc
				End If
				Return Me._DtJurosComJuros_Prc_J
			End Get
		End Property

		Private _Obs_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property Obs_Prc() As JoinCondition
			Get
				If Me._Obs_Prc_J Is Nothing Then
					Me._Obs_Prc_J = TearOff.Obs_Prc
				End If
				Return Me._Obs_Prc_J
			End Get
		End Property

		Private _DataIniPeriodoAluguel_prc_J As JoinCondition = Nothing
		Public ReadOnly Property DataIniPeriodoAluguel_prc() As JoinCondition
			Get
				If Me._DataIniPeriodoAluguel_prc_J Is Nothing Then
					Me._DataIniPeriodoAluguel_prc_J = TearOff.DataIniPeriodoAluguel_prc
				End If
				Return Me._DataIniPeriodoAluguel_prc_J
			End Get
		End Property

		Private _CapRepasse_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property CapRepasse_Prc() As JoinCondition
			Get
				If Me._CapRepasse_Prc_J Is Nothing Then
					Me._CapRepasse_Prc_J = TearOff.CapRepasse_Prc
				End If
				Return Me._CapRepasse_Prc_J
			End Get
		End Property

		Private _NumeroBanco_prc_J As JoinCondition = Nothing
		''' <summary>
		''' NumeroBanco_prc uses a lower-case "prc", like the other bank fields next to it, in its
		''' property, cache field and tear-off member alike.
		''' </summary>
		Public ReadOnly Property NumeroBanco_prc() As JoinCondition
			Get
				If Me._NumeroBanco_prc_J Is Nothing Then
					Me._NumeroBanco_prc_J = TearOff.NumeroBanco_prc
				End If
				Return Me._NumeroBanco_prc_J
			End Get
		End Property

		Private _ContaBanco_prc_J As JoinCondition = Nothing
		Public ReadOnly Property ContaBanco_prc() As JoinCondition
			Get
				If Me._ContaBanco_prc_J Is Nothing Then
					Me._ContaBanco_prc_J = TearOff.ContaBanco_prc
				End If
				Return Me._ContaBanco_prc_J
			End Get
		End Property

		Private _NumPcb_prc_J As JoinCondition = Nothing
		Public ReadOnly Property NumPcb_prc() As JoinCondition
			Get
				If Me._NumPcb_prc_J Is Nothing Then
					Me._NumPcb_prc_J = TearOff.NumPcb_prc
				End If
				Return Me._NumPcb_prc_J
			End Get
		End Property

		''' <summary>
		''' These cache fields start as Nothing and are set back to Nothing by ClearJoinConditions,
		''' like the fields paired with properties above.
		''' </summary>
		Private _DataSegJuros_prc_J As JoinCondition = Nothing
		Private _PorcSegJuros_prc_J As JoinCondition = Nothing
		''' <summary>
		''' The seven fields from here down match, by column name, the seven aggregate properties in
		''' TearOffAggregateParameter.
		''' </summary>
		Private _CarenciaAtraso_prc_J As JoinCondition = Nothing
		Private _CarenciaAtrasoCorrecao_prc_J As JoinCondition = Nothing
		Private _CobrarJurosProRata_prc_J As JoinCondition = Nothing
		Private _TipoSeguro_prc_J As JoinCondition = Nothing
		Private _CobrarJurosProRataPrimeiroMes_prc_J As JoinCondition = Nothing
		Private _CapDescontoCondicional_prc_J As JoinCondition = Nothing
		''' <summary>
		''' This is also the last field reset in ClearJoinConditions. A cache field added after it
		''' must be added to that list as well, or it will keep its condition across a clear.
		''' </summary>
		Private _NumMdrPreferencial_prc_J As JoinCondition = Nothing

	End Class

#End Region	

End Class
