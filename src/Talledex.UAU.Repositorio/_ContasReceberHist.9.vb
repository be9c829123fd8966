' Builds equality filter conditions for queries on this entity, one property per column. Reading a
' TearOffWhereParameter property creates a WhereParameter for that column with the Equal operand,
' hands it to the owning entity's Query under the entity's QuerySource, and returns it. The
' WhereClause properties below wrap TearOff reads in a per-field cache, so only the first read
' after construction or reset asks TearOff for a parameter, and later reads return that same
' object. WhereClauseReset sets every cache field back to Nothing and then flushes the entity's
' query where parameters, so the next read of any cached property goes back through TearOff.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _ContasReceberHist
	Inherits SqlClientEntity

#Region "Where Clause"
	Partial Public Class WhereClause

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class TearOffWhereParameter


			''' <summary>
			''' Keeps the owning WhereClause so that every getter can reach the entity through
			''' _clause._entity. A clause passed as Nothing is not checked here; the failure only
			''' shows up as a NullReferenceException when a property is first read.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			''' <summary>
			''' Every getter in this class follows one pattern: build an Equal condition on the
			''' named column, register it with the entity's query, and return it. Nothing is cached
			''' at this level, so each read registers a new WhereParameter; reading NumVhist_prc
			''' twice hands two separate parameters to the query.
			''' </summary>
			Public ReadOnly Property NumVhist_prc() As WhereParameter
				Get
					' The column name string and the Parameters member are passed side by side and
					' must name the same column. A mismatch would pair one column's name with
					' another column's parameter. The operand is always Equal in this class.
					Dim where As WhereParameter = New WhereParameter("NumVhist_prc", Parameters.NumVhist_prc, WhereParameter.Operand.Equal)
					' Registration happens before the return, so the condition is already attached
					' to the query even if the caller ignores the returned object.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumParc_Prc", Parameters.NumParc_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Tipo_Prc", Parameters.Tipo_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGer_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumParcGer_Prc", Parameters.NumParcGer_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Empresa_prc", Parameters.Empresa_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Obra_Prc", Parameters.Obra_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumVend_prc", Parameters.NumVend_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Because reading this getter registers a condition, evaluating it in a debugger watch
			''' or tooltip also adds one to the query, just as a code read would.
			''' </summary>
			Public ReadOnly Property Data_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Data_Prc", Parameters.Data_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Valor_Prc", Parameters.Valor_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Status_Prc", Parameters.Status_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmBanco_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EmBanco_Prc", Parameters.EmBanco_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Origem_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Origem_Prc", Parameters.Origem_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cliente_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Cliente_Prc", Parameters.Cliente_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPror_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataPror_Prc", Parameters.DataPror_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property JurosParc_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("JurosParc_Prc", Parameters.JurosParc_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ComoParc_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ComoParc_Prc", Parameters.ComoParc_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdxReaj_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("IdxReaj_Prc", Parameters.IdxReaj_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AmortParc_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AmortParc_Prc", Parameters.AmortParc_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BegEndParc_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("BegEndParc_Prc", Parameters.BegEndParc_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtIdxParc_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DtIdxParc_Prc", Parameters.DtIdxParc_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtJurParc_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DtJurParc_Prc", Parameters.DtJurParc_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Every getter passes the same entity's QuerySource, so all conditions from one
			''' tear-off are registered against the single source owned by the clause's entity.
			''' </summary>
			Public ReadOnly Property Cap_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Cap_Prc", Parameters.Cap_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TotParc_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TotParc_Prc", Parameters.TotParc_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtParc_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DtParc_Prc", Parameters.DtParc_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorResiduo_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorResiduo_Prc", Parameters.ValorResiduo_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GrupoIdx_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("GrupoIdx_Prc", Parameters.GrupoIdx_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GrupoParc_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("GrupoParc_Prc", Parameters.GrupoParc_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusCbr_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("StatusCbr_Prc", Parameters.StatusCbr_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapCorrecaoAtr_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapCorrecaoAtr_Prc", Parameters.CapCorrecaoAtr_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapJuros_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapJuros_Prc", Parameters.CapJuros_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapCorrecao_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapCorrecao_Prc", Parameters.CapCorrecao_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapMulta_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapMulta_Prc", Parameters.CapMulta_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapJurosAtr_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapJurosAtr_Prc", Parameters.CapJurosAtr_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapAcrescimo_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapAcrescimo_Prc", Parameters.CapAcrescimo_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDesconto_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapDesconto_Prc", Parameters.CapDesconto_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Anexos_Prc", Parameters.Anexos_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDescontoAntec_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapDescontoAntec_Prc", Parameters.CapDescontoAntec_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapTaxaBol_prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapTaxaBol_prc", Parameters.CapTaxaBol_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTaxaBol_prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorTaxaBol_prc", Parameters.ValorTaxaBol_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The suffix casing varies between columns (_prc here, _Prc elsewhere) and is kept
			''' exactly as written, in both the string and the Parameters member.
			''' </summary>
			Public ReadOnly Property NumCtp_prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCtp_prc", Parameters.NumCtp_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OrigemCusta_prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("OrigemCusta_prc", Parameters.OrigemCusta_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarMulta_prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CobrarMulta_prc", Parameters.CobrarMulta_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosAtr_prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CobrarJurosAtr_prc", Parameters.CobrarJurosAtr_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarTxAdm_prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CobrarTxAdm_prc", Parameters.CobrarTxAdm_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarImposto_prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CobrarImposto_prc", Parameters.CobrarImposto_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarCorrecao_prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CobrarCorrecao_prc", Parameters.CobrarCorrecao_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarCPMF_prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CobrarCPMF_prc", Parameters.CobrarCPMF_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RepassarLocador_prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("RepassarLocador_prc", Parameters.RepassarLocador_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDescontoCusta_prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValDescontoCusta_prc", Parameters.ValDescontoCusta_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDescontoCusta_prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapDescontoCusta_prc", Parameters.CapDescontoCusta_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDescontoImposto_prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValDescontoImposto_prc", Parameters.ValDescontoImposto_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adding a column means copying this getter and changing the column string and the
			''' Parameters member together, keeping the Equal operand and the registration call.
			''' </summary>
			Public ReadOnly Property TotParcGrupo_prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TotParcGrupo_prc", Parameters.TotParcGrupo_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCad_Prc", Parameters.DataCad_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set only by the constructor and never changed. Every getter reaches the entity, its
			''' Query and its QuerySource through it.
			''' </summary>
			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' Caches the parameter lazily. The first read after construction or reset fetches it
		''' through TearOff, and later reads return the stored object without calling TearOff again.
		''' For example, three reads before a reset make one TearOff call and return the same
		''' reference three times.
		''' </summary>
		Public ReadOnly Property CarenciaAtrasoCorrecao_prc() As WhereParameter
			Get
				' Nothing in the backing field means "not yet requested". WhereClauseReset writes
				' Nothing back, which reopens the field for a fresh TearOff read.
				If _CarenciaAtrasoCorrecao_prc_W Is Nothing Then
					' This is the only place TearOff is read for this column, and it runs on the
					' first access since construction or the last reset.
					_CarenciaAtrasoCorrecao_prc_W = TearOff.CarenciaAtrasoCorrecao_prc
				End If
				Return _CarenciaAtrasoCorrecao_prc_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern. Its backing field is also cleared in WhereClauseReset,
		''' so a new cached property needs a matching line there, or it would keep returning its old
		''' object after a reset.
		''' </summary>
		Public ReadOnly Property CobrarJurosProRata_prc() As WhereParameter
			Get
				If _CobrarJurosProRata_prc_W Is Nothing Then
					_CobrarJurosProRata_prc_W = TearOff.CobrarJurosProRata_prc
				End If
				Return _CobrarJurosProRata_prc_W
			End Get
		End Property

		Public ReadOnly Property TipoSeguro_prc() As WhereParameter
			Get
				If _TipoSeguro_prc_W Is Nothing Then
					_TipoSeguro_prc_W = TearOff.TipoSeguro_prc
				End If
				Return _TipoSeguro_prc_W
			End Get
		End Property

		''' <summary>
		''' If TearOff yields Nothing, the field stays Nothing, and the next read asks TearOff again
		''' rather than caching the empty result.
		''' </summary>
		Public ReadOnly Property CobrarJurosProRataPrimeiroMes_prc() As WhereParameter
			Get
				If _CobrarJurosProRataPrimeiroMes_prc_W Is Nothing Then
					_CobrarJurosProRataPrimeiroMes_prc_W = TearOff.CobrarJurosProRataPrimeiroMes_prc
				End If
				Return _CobrarJurosProRataPrimeiroMes_prc_W
			End Get
		End Property

		Public ReadOnly Property CapDescontoCondicional_prc() As WhereParameter
			Get
				If _CapDescontoCondicional_prc_W Is Nothing Then
					_CapDescontoCondicional_prc_W = TearOff.CapDescontoCondicional_prc
				End If
				Return _CapDescontoCondicional_prc_W
			End Get
		End Property

		''' <summary>
		''' The returned object is shared by every caller that reads this property before the next
		''' reset, so a change made through one reference is seen through all of them.
		''' </summary>
		Public ReadOnly Property Renegociada_prc() As WhereParameter
			Get
				If _Renegociada_prc_W Is Nothing Then
					_Renegociada_prc_W = TearOff.Renegociada_prc
				End If
				Return _Renegociada_prc_W
			End Get
		End Property

		''' <summary>
		''' Like the other cached properties, this one does no value or null checking of its own and
		''' returns whatever TearOff supplied.
		''' </summary>
		Public ReadOnly Property NumMdrPreferencial_prc() As WhereParameter
			Get
				If _NumMdrPreferencial_prc_W Is Nothing Then
					_NumMdrPreferencial_prc_W = TearOff.NumMdrPreferencial_prc
				End If
				Return _NumMdrPreferencial_prc_W
			End Get
		End Property

		''' <summary>
		''' Returns the clause to its starting state: every cached condition field goes back to
		''' Nothing, and the entity's query is told to flush its where parameters. Both halves are
		''' needed. Flushing only the query would leave cached properties returning their old
		''' objects, because they call TearOff again only when their field is Nothing.
		''' </summary>
		Public Sub WhereClauseReset()

			' None of these assignments depends on another, so their order is free. Every cached
			' field must appear in this list, or its property keeps returning the pre-reset
			' parameter.
			_NumVhist_prc_W = Nothing
			_NumParc_Prc_W = Nothing
			_Tipo_Prc_W = Nothing
			_NumParcGer_Prc_W = Nothing
			_Empresa_prc_W = Nothing
			_Obra_Prc_W = Nothing
			_NumVend_prc_W = Nothing
			_Data_Prc_W = Nothing
			_Valor_Prc_W = Nothing
			_Status_Prc_W = Nothing
			_EmBanco_Prc_W = Nothing
			_Origem_Prc_W = Nothing
			_Cliente_Prc_W = Nothing
			_DataPror_Prc_W = Nothing
			_JurosParc_Prc_W = Nothing
			_ComoParc_Prc_W = Nothing
			_IdxReaj_Prc_W = Nothing
			_AmortParc_Prc_W = Nothing
			_BegEndParc_Prc_W = Nothing
			_DtIdxParc_Prc_W = Nothing
			_DtJurParc_Prc_W = Nothing
			_Cap_Prc_W = Nothing
			_TotParc_Prc_W = Nothing
			_DtParc_Prc_W = Nothing
			_ValorResiduo_Prc_W = Nothing
			_GrupoIdx_Prc_W = Nothing
			_GrupoParc_Prc_W = Nothing
			_StatusCbr_Prc_W = Nothing
			_CapCorrecaoAtr_Prc_W = Nothing
			_CapJuros_Prc_W = Nothing
			_CapCorrecao_Prc_W = Nothing
			_CapMulta_Prc_W = Nothing
			_CapJurosAtr_Prc_W = Nothing
			_CapAcrescimo_Prc_W = Nothing
			_CapDesconto_Prc_W = Nothing
			_Anexos_Prc_W = Nothing
			_CapDescontoAntec_Prc_W = Nothing
			_CapTaxaBol_prc_W = Nothing
			_ValorTaxaBol_prc_W = Nothing
			_NumCtp_prc_W = Nothing
			_OrigemCusta_prc_W = Nothing
			_CobrarMulta_prc_W = Nothing
			_CobrarJurosAtr_prc_W = Nothing
			_CobrarTxAdm_prc_W = Nothing
			_CobrarImposto_prc_W = Nothing
			_CobrarCorrecao_prc_W = Nothing
			_CobrarCPMF_prc_W = Nothing
			_RepassarLocador_prc_W = Nothing
			_ValDescontoCusta_prc_W = Nothing
			_CapDescontoCusta_prc_W = Nothing
			_ValDescontoImposto_prc_W = Nothing
			_TotParcGrupo_prc_W = Nothing
			_DataCad_Prc_W = Nothing
			_DtJurosComJuros_Prc_W = Nothing
			_Obs_Prc_W = Nothing
			_DataIniPeriodoAluguel_prc_W = Nothing
			_CapRepasse_Prc_W = Nothing
			_NumeroBanco_prc_W = Nothing
			_ContaBanco_prc_W = Nothing
			_NumPcb_prc_W = Nothing
			_DataSegJuros_prc_W = Nothing
			_PorcSegJuros_prc_W = Nothing
			_CarenciaAtraso_prc_W = Nothing
			_CarenciaAtrasoCorrecao_prc_W = Nothing
			_CobrarJurosProRata_prc_W = Nothing
			_TipoSeguro_prc_W = Nothing
			_CobrarJurosProRataPrimeiroMes_prc_W = Nothing
			_CapDescontoCondicional_prc_W = Nothing
			_Renegociada_prc_W = Nothing
			_NumMdrPreferencial_prc_W = Nothing
			' Flushing comes after the fields are cleared. Once the method returns, the next read
			' of any cached property goes back through TearOff for a fresh parameter instead of
			' reusing one from before the reset.
			Me._entity.Query.FlushWhereParameters()

		End Sub

	End Class
#End Region

End Class
