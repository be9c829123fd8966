' Gives the _RecebePgtoDiv entity a way to build aggregate parameters, one per column, for its
' query, plus per-column join slots. Reading a property on AggregateClause creates the column's
' AggregateParameter on first use through TearOff, which registers it with the entity's Query,
' then keeps returning that same cached object. AggregateClauseReset clears every cached parameter
' and flushes the query's aggregate parameters, so the next read registers a fresh one. The order
' is: read properties to build the aggregate, then reset before building a different one.
' JoinClause holds one JoinCondition slot per column, for the same columns in the same order as
' the aggregate cache.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _RecebePgtoDiv
	Inherits SqlClientEntity

	#Region "Query Aggregate"

		#Region "AggregateParameter TearOff's"
		Partial Public Class AggregateClause

			''' <summary>
			''' Lazily cached: the first read finds _PercentCorrEmb_Rpd_W empty and fills it through
			''' TearOff, and every later read returns that same object. Example: reading this twice
			''' leaves one parameter registered with Query, not two, because only the first read
			''' reaches AddAggregateParameter.
			''' </summary>
			Public ReadOnly Property PercentCorrEmb_Rpd() As AggregateParameter
				Get
					' Nothing here means this column has not been read since construction or since
					' the last AggregateClauseReset.
					If _PercentCorrEmb_Rpd_W Is Nothing Then
						' The tear-off getter both builds the parameter and adds it to the
						' entity's Query, so this line is the only place this column gets
						' registered until the next reset.
						_PercentCorrEmb_Rpd_W = TearOff.PercentCorrEmb_Rpd
					End If
					' Callers that change the returned parameter are changing the instance Query
					' already holds, not a copy.
					Return _PercentCorrEmb_Rpd_W
				End Get
			End Property

			''' <summary>
			''' Same lazy pattern as the other columns: the first read registers the parameter, and
			''' later reads reuse _PercentTaxaBol_Rpd_W.
			''' </summary>
			Public ReadOnly Property PercentTaxaBol_Rpd() As AggregateParameter
				Get
					If _PercentTaxaBol_Rpd_W Is Nothing Then
						_PercentTaxaBol_Rpd_W = TearOff.PercentTaxaBol_Rpd
					End If
					Return _PercentTaxaBol_Rpd_W
				End Get
			End Property

			''' <summary>
			''' Cached in _CapTaxaBol_Rpd_W. It is registered only on the first read after a reset.
			''' </summary>
			Public ReadOnly Property CapTaxaBol_Rpd() As AggregateParameter
				Get
					If _CapTaxaBol_Rpd_W Is Nothing Then
						_CapTaxaBol_Rpd_W = TearOff.CapTaxaBol_Rpd
					End If
					Return _CapTaxaBol_Rpd_W
				End Get
			End Property

			''' <summary>
			''' Backed by _ObraFiscal_Rpd_W. It is cleared again only by AggregateClauseReset.
			''' </summary>
			Public ReadOnly Property ObraFiscal_Rpd() As AggregateParameter
				Get
					If _ObraFiscal_Rpd_W Is Nothing Then
						_ObraFiscal_Rpd_W = TearOff.ObraFiscal_Rpd
					End If
					Return _ObraFiscal_Rpd_W
				End Get
			End Property

			''' <summary>
			''' Lazy and cached: reading this property more than once does not add a second
			''' parameter for the column.
			''' </summary>
			Public ReadOnly Property PercentDescontoCusta_Rpd() As AggregateParameter
				Get
					If _PercentDescontoCusta_Rpd_W Is Nothing Then
						_PercentDescontoCusta_Rpd_W = TearOff.PercentDescontoCusta_Rpd
					End If
					Return _PercentDescontoCusta_Rpd_W
				End Get
			End Property

			''' <summary>
			''' Its cache field _CapDescontoCusta_Rpd_W is among those that AggregateClauseReset
			''' sets back to Nothing, so the next read after a reset creates a new parameter.
			''' </summary>
			Public ReadOnly Property CapDescontoCusta_Rpd() As AggregateParameter
				Get
					If _CapDescontoCusta_Rpd_W Is Nothing Then
						_CapDescontoCusta_Rpd_W = TearOff.CapDescontoCusta_Rpd
					End If
					Return _CapDescontoCusta_Rpd_W
				End Get
			End Property

			''' <summary>
			''' The first read creates and registers the parameter through
			''' TearOff.PercentDescontoImposto_Rpd, and each later read returns the cached one.
			''' </summary>
			Public ReadOnly Property PercentDescontoImposto_Rpd() As AggregateParameter
				Get
					If _PercentDescontoImposto_Rpd_W Is Nothing Then
						_PercentDescontoImposto_Rpd_W = TearOff.PercentDescontoImposto_Rpd
					End If
					Return _PercentDescontoImposto_Rpd_W
				End Get
			End Property

			''' <summary>
			''' Same cached tear-off pattern, keyed on _HistLancRec_Rpd_W.
			''' </summary>
			Public ReadOnly Property HistLancRec_Rpd() As AggregateParameter
				Get
					If _HistLancRec_Rpd_W Is Nothing Then
						_HistLancRec_Rpd_W = TearOff.HistLancRec_Rpd
					End If
					Return _HistLancRec_Rpd_W
				End Get
			End Property

			''' <summary>
			''' Backed by _CapRepasse_Rpd_W. It stays registered with Query until the next
			''' AggregateClauseReset.
			''' </summary>
			Public ReadOnly Property CapRepasse_Rpd() As AggregateParameter
				Get
					If _CapRepasse_Rpd_W Is Nothing Then
						_CapRepasse_Rpd_W = TearOff.CapRepasse_Rpd
					End If
					Return _CapRepasse_Rpd_W
				End Get
			End Property

			''' <summary>
			''' Same cached pattern. The value lives in _DataContabil_Rpd_W until a reset clears it.
			''' </summary>
			Public ReadOnly Property DataContabil_Rpd() As AggregateParameter
				Get
					If _DataContabil_Rpd_W Is Nothing Then
						_DataContabil_Rpd_W = TearOff.DataContabil_Rpd
					End If
					Return _DataContabil_Rpd_W
				End Get
			End Property

			''' <summary>
			''' The name keeps the lowercase _rpd suffix, and so do its cache field and the string
			''' passed in the tear-off. Any new column must match the casing used in all three
			''' places.
			''' </summary>
			Public ReadOnly Property ValorPrincipalPrice_rpd() As AggregateParameter
				Get
					If _ValorPrincipalPrice_rpd_W Is Nothing Then
						_ValorPrincipalPrice_rpd_W = TearOff.ValorPrincipalPrice_rpd
					End If
					Return _ValorPrincipalPrice_rpd_W
				End Get
			End Property

			''' <summary>
			''' Cached in _ValorJurosPrice_rpd_W. It is registered once per reset, like the other
			''' columns.
			''' </summary>
			Public ReadOnly Property ValorJurosPrice_rpd() As AggregateParameter
				Get
					If _ValorJurosPrice_rpd_W Is Nothing Then
						_ValorJurosPrice_rpd_W = TearOff.ValorJurosPrice_rpd
					End If
					Return _ValorJurosPrice_rpd_W
				End Get
			End Property

			''' <summary>
			''' Lazy getter over TearOff.CapDescontoCondicional_rpd. Only the first read after a
			''' reset reaches the query.
			''' </summary>
			Public ReadOnly Property CapDescontoCondicional_rpd() As AggregateParameter
				Get
					If _CapDescontoCondicional_rpd_W Is Nothing Then
						_CapDescontoCondicional_rpd_W = TearOff.CapDescontoCondicional_rpd
					End If
					Return _CapDescontoCondicional_rpd_W
				End Get
			End Property

			''' <summary>
			''' Same pattern, with the lowercase suffix used as it stands.
			''' </summary>
			Public ReadOnly Property PercentDescontoCondicional_rpd() As AggregateParameter
				Get
					If _PercentDescontoCondicional_rpd_W Is Nothing Then
						_PercentDescontoCondicional_rpd_W = TearOff.PercentDescontoCondicional_rpd
					End If
					Return _PercentDescontoCondicional_rpd_W
				End Get
			End Property

			''' <summary>
			''' Last column of the aggregate set. Its field is also the last one cleared in
			''' AggregateClauseReset.
			''' </summary>
			Public ReadOnly Property NumMdr_Rpd() As AggregateParameter
				Get
					If _NumMdr_Rpd_W Is Nothing Then
						_NumMdr_Rpd_W = TearOff.NumMdr_Rpd
					End If
					Return _NumMdr_Rpd_W
				End Get
			End Property

			''' <summary>
			''' Drops every cached aggregate parameter so that the next property read builds and
			''' registers a new one. Call this between two aggregate queries on the same entity.
			''' </summary>
			Public Sub AggregateClauseReset()

			#Region "AggregateParameter Clean-up"
				' Each column's cache field is cleared here, so a column added to the class also
				' needs its field cleared in this list. Otherwise it would keep returning a
				' parameter from the previous aggregate.
				_Empresa_Rpd_W = Nothing
				_NumReceb_Rpd_W = Nothing
				_TipoRpg_Rpd_W = Nothing
				_NumCont_Rpd_W = Nothing
				_NumParc_Rpd_W = Nothing
				_NumVend_Rpd_W = Nothing
				_Obra_Rpd_W = Nothing
				_ParcType_Rpd_W = Nothing
				_Tipo_Rpd_W = Nothing
				_NumParcGer_Rpd_W = Nothing
				_PercentValor_Rpd_W = Nothing
				_PercentPrinc_Rpd_W = Nothing
				_PercentCorr_Rpd_W = Nothing
				_PercentJurComp_Rpd_W = Nothing
				_PercentJurAtr_Rpd_W = Nothing
				_PercentMultaAtr_Rpd_W = Nothing
				_PercentAcres_Rpd_W = Nothing
				_PercentDesc_Rpd_W = Nothing
				_Cap_Rpd_W = Nothing
				_PercentCorrAtr_Rpd_W = Nothing
				_CapCorrecaoAtr_Rpd_W = Nothing
				_CapJuros_Rpd_W = Nothing
				_CapCorrecao_Rpd_W = Nothing
				_CapMulta_Rpd_W = Nothing
				_CapJurosAtr_Rpd_W = Nothing
				_CapAcrescimo_Rpd_W = Nothing
				_CapDesconto_Rpd_W = Nothing
				_PercentDescAntec_Rpd_W = Nothing
				_CapDescontoAntec_Rpd_W = Nothing
				_PercentJurCompEmb_Rpd_W = Nothing
				' Fields for columns whose getters appear earlier in this class are cleared in the
				' same sweep. The list covers every cached column, not only those read since the
				' last reset.
				_PercentCorrEmb_Rpd_W = Nothing
				_PercentTaxaBol_Rpd_W = Nothing
				_CapTaxaBol_Rpd_W = Nothing
				_ObraFiscal_Rpd_W = Nothing
				_PercentDescontoCusta_Rpd_W = Nothing
				_CapDescontoCusta_Rpd_W = Nothing
				_PercentDescontoImposto_Rpd_W = Nothing
				_HistLancRec_Rpd_W = Nothing
				_CapRepasse_Rpd_W = Nothing
				_DataContabil_Rpd_W = Nothing
				_ValorPrincipalPrice_rpd_W = Nothing
				_ValorJurosPrice_rpd_W = Nothing
				_CapDescontoCondicional_rpd_W = Nothing
				_PercentDescontoCondicional_rpd_W = Nothing
				_NumMdr_Rpd_W = Nothing
				' Runs after the fields are cleared so that the cache and the query are reset
				' together. Clearing the fields alone would make the next read call
				' AddAggregateParameter again, on top of whatever the query already holds.
				Me._entity.Query.FlushAggregateParameters()

			#End Region	

			End Sub

			''' <summary>
			''' Builds a new AggregateParameter on every read and registers it immediately.
			''' AggregateClause wraps it with caching so that each column is added only once per
			''' reset. ComVisible(False) keeps the type out of COM interop.
			''' </summary>
			<System.Runtime.InteropServices.ComVisible(False)>
			Public Class TearOffAggregateParameter

				''' <summary>
				''' Keeps the owning clause so that every getter can reach the clause's entity and
				''' its Query.
				''' </summary>
				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub

				''' <summary>
				''' Each read creates a new AggregateParameter and adds it to the query. Reading
				''' this getter directly, instead of through the cached AggregateClause property,
				''' registers one more parameter per read.
				''' </summary>
				Public ReadOnly Property Empresa_Rpd() As AggregateParameter
					Get
						' The string literal repeats the property name exactly and is paired with
						' the matching Parameters entry. The two must name the same column.
						Dim where As AggregateParameter = New AggregateParameter("Empresa_Rpd", Parameters.Empresa_Rpd)
						' The parameter is registered before it is returned, so the caller gets an
						' object that is already part of the query.
						Me._clause._entity.Query.AddAggregateParameter(where)
						' Returned to AggregateClause, which stores it in the column's _W field
						' for later reads.
						Return where
					End Get
				End Property

				''' <summary>
				''' Same shape as Empresa_Rpd: construct with the column's name and Parameters
				''' entry, register with Query, return.
				''' </summary>
				Public ReadOnly Property NumReceb_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("NumReceb_Rpd", Parameters.NumReceb_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TipoRpg_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("TipoRpg_Rpd", Parameters.TipoRpg_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumCont_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("NumCont_Rpd", Parameters.NumCont_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumParc_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("NumParc_Rpd", Parameters.NumParc_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumVend_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("NumVend_Rpd", Parameters.NumVend_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Obra_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Obra_Rpd", Parameters.Obra_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ParcType_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ParcType_Rpd", Parameters.ParcType_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Tipo_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Tipo_Rpd", Parameters.Tipo_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumParcGer_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("NumParcGer_Rpd", Parameters.NumParcGer_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Percentage columns follow exactly the same construct, register and return steps
				''' as the key columns.
				''' </summary>
				Public ReadOnly Property PercentValor_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PercentValor_Rpd", Parameters.PercentValor_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PercentPrinc_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PercentPrinc_Rpd", Parameters.PercentPrinc_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PercentCorr_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PercentCorr_Rpd", Parameters.PercentCorr_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PercentJurComp_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PercentJurComp_Rpd", Parameters.PercentJurComp_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PercentJurAtr_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PercentJurAtr_Rpd", Parameters.PercentJurAtr_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PercentMultaAtr_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PercentMultaAtr_Rpd", Parameters.PercentMultaAtr_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PercentAcres_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PercentAcres_Rpd", Parameters.PercentAcres_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PercentDesc_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PercentDesc_Rpd", Parameters.PercentDesc_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' The name and the Parameters entry are written as they stand.
				''' </summary>
				Public ReadOnly Property Cap_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Cap_Rpd", Parameters.Cap_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PercentCorrAtr_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PercentCorrAtr_Rpd", Parameters.PercentCorrAtr_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CapCorrecaoAtr_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CapCorrecaoAtr_Rpd", Parameters.CapCorrecaoAtr_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CapJuros_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CapJuros_Rpd", Parameters.CapJuros_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CapCorrecao_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CapCorrecao_Rpd", Parameters.CapCorrecao_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CapMulta_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CapMulta_Rpd", Parameters.CapMulta_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CapJurosAtr_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CapJurosAtr_Rpd", Parameters.CapJurosAtr_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CapAcrescimo_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CapAcrescimo_Rpd", Parameters.CapAcrescimo_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CapDesconto_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CapDesconto_Rpd", Parameters.CapDesconto_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PercentDescAntec_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PercentDescAntec_Rpd", Parameters.PercentDescAntec_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CapDescontoAntec_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CapDescontoAntec_Rpd", Parameters.CapDescontoAntec_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PercentJurCompEmb_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PercentJurCompEmb_Rpd", Parameters.PercentJurCompEmb_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Reached only through AggregateClause.PercentCorrEmb_Rpd when that property's
				''' cache is empty, if callers use the cached path.
				''' </summary>
				Public ReadOnly Property PercentCorrEmb_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PercentCorrEmb_Rpd", Parameters.PercentCorrEmb_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PercentTaxaBol_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PercentTaxaBol_Rpd", Parameters.PercentTaxaBol_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CapTaxaBol_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CapTaxaBol_Rpd", Parameters.CapTaxaBol_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ObraFiscal_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ObraFiscal_Rpd", Parameters.ObraFiscal_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PercentDescontoCusta_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PercentDescontoCusta_Rpd", Parameters.PercentDescontoCusta_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CapDescontoCusta_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CapDescontoCusta_Rpd", Parameters.CapDescontoCusta_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PercentDescontoImposto_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PercentDescontoImposto_Rpd", Parameters.PercentDescontoImposto_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property HistLancRec_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("HistLancRec_Rpd", Parameters.HistLancRec_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CapRepasse_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CapRepasse_Rpd", Parameters.CapRepasse_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataContabil_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("DataContabil_Rpd", Parameters.DataContabil_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' The literal keeps the lowercase _rpd suffix, the same as the property and the
				''' Parameters entry it pairs with.
				''' </summary>
				Public ReadOnly Property ValorPrincipalPrice_rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValorPrincipalPrice_rpd", Parameters.ValorPrincipalPrice_rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ValorJurosPrice_rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValorJurosPrice_rpd", Parameters.ValorJurosPrice_rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CapDescontoCondicional_rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CapDescontoCondicional_rpd", Parameters.CapDescontoCondicional_rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PercentDescontoCondicional_rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PercentDescontoCondicional_rpd", Parameters.PercentDescontoCondicional_rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Final tear-off getter. Its cached counterpart is NumMdr_Rpd on AggregateClause.
				''' </summary>
				Public ReadOnly Property NumMdr_Rpd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("NumMdr_Rpd", Parameters.NumMdr_Rpd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property


				''' <summary>
				''' Set once in the constructor and read by every getter to reach _entity.Query.
				''' </summary>
				Private _clause as AggregateClause
			End Class

		End Class
		#End Region	


		<System.Runtime.InteropServices.ComVisible(False)>
		Partial Public Class JoinClause

			''' <summary>
			''' One JoinCondition slot per column, in the same order as the aggregate cache fields
			''' cleared in AggregateClauseReset.
			''' </summary>
			Private _Empresa_Rpd_J As JoinCondition
			Private _NumReceb_Rpd_J As JoinCondition
			Private _TipoRpg_Rpd_J As JoinCondition
			Private _NumCont_Rpd_J As JoinCondition
			Private _NumParc_Rpd_J As JoinCondition
			Private _NumVend_Rpd_J As JoinCondition
			Private _Obra_Rpd_J As JoinCondition
			Private _ParcType_Rpd_J As JoinCondition
			Private _Tipo_Rpd_J As JoinCondition
			Private _NumParcGer_Rpd_J As JoinCondition
			Private _PercentValor_Rpd_J As JoinCondition
			Private _PercentPrinc_Rpd_J As JoinCondition
			Private _PercentCorr_Rpd_J As JoinCondition
			Private _PercentJurComp_Rpd_J As JoinCondition
			Private _PercentJurAtr_Rpd_J As JoinCondition
			Private _PercentMultaAtr_Rpd_J As JoinCondition
			Private _PercentAcres_Rpd_J As JoinCondition
			Private _PercentDesc_Rpd_J As JoinCondition
			Private _Cap_Rpd_J As JoinCondition
			Private _PercentCorrAtr_Rpd_J As JoinCondition
			Private _CapCorrecaoAtr_Rpd_J As JoinCondition
			Private _CapJuros_Rpd_J As JoinCondition
			Private _CapCorrecao_Rpd_J As JoinCondition
			Private _CapMulta_Rpd_J As JoinCondition
			Private _CapJurosAtr_Rpd_J As JoinCondition
			Private _CapAcrescimo_Rpd_J As JoinCondition
			Private _CapDesconto_Rpd_J As JoinCondition
			Private _PercentDescAntec_Rpd_J As JoinCondition
			Private _CapDescontoAntec_Rpd_J As JoinCondition
			Private _PercentJurCompEmb_Rpd_J As JoinCondition
			Private _PercentCorrEmb_Rpd_J As JoinCondition
			Private _PercentTaxaBol_Rpd_J As JoinCondition
			Private _CapTaxaBol_Rpd_J As JoinCondition
			Private _ObraFiscal_Rpd_J As JoinCondition
			Private _PercentDescontoCusta_Rpd_J As JoinCondition
			Private _CapDescontoCusta_Rpd_J As JoinCondition
			Private _PercentDescontoImposto_Rpd_J As JoinCondition
			Private _HistLancRec_Rpd_J As JoinCondition
			Private _CapRepasse_Rpd_J As JoinCondition
			Private _DataContabil_Rpd_J As JoinCondition
			Private _ValorPrincipalPrice_rpd_J As JoinCondition
			Private _ValorJurosPrice_rpd_J As JoinCondition
			Private _CapDescontoCondicional_rpd_J As JoinCondition
			Private _PercentDescontoCondicional_rpd_J As JoinCondition
			Private _NumMdr_Rpd_J As JoinCondition

			''' <summary>
			''' Held per JoinClause instance alongside the per-column condition slots.
			''' </summary>
			Private _joinparameter As JoinParameter
			''' <summary>
			''' Join tear-off instance, in the same role that TearOff plays for AggregateClause.
			''' </summary>
			Private _tearOff As TearOffJoinParameter

		End Class		

	#End Region	
	 
End Class
