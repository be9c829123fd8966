' Builds equality filters on this entity's columns for its query, one lazily created filter per
' column. Reading a column property on WhereClause asks the shared TearOffWhereParameter for a
' filter the first time, and caches the result. The tear-off makes a new WhereParameter on each
' call and registers it with the entity's Query under the entity's QuerySource. WhereClauseReset
' clears every cached filter and then flushes the query's where parameters, so the cache and the
' query stay in step. Column filters must be read after any reset they are meant to survive.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _PropostaRecebePgtoDiv
	Inherits SqlClientEntity

	#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class WhereClause

		''' <summary>
		''' The entity is only stored here. Nothing checks it, so a Nothing entity only fails later,
		''' when the first filter is registered through its Query or when WhereClauseReset flushes
		''' it.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off is created on first use and then kept for the life of this clause.
		''' WhereClauseReset does not clear it, because its only state is the back-reference to this
		''' clause.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				' Creating the tear-off lazily means a clause whose column properties are never
				' read never allocates it.
				If Me._tearOff Is Nothing Then
					Me._tearOff = New TearOffWhereParameter(Me)
				End If

				Return Me._tearOff
			End Get
		End Property

		''' <summary>
		''' On first read the cache is empty, so the tear-off builds an Equal filter named
		''' "NumPpr_rpd", registers it with the entity's query, and the result is stored. Every
		''' later read returns that same stored object without registering again, so the query holds
		''' one NumPpr_rpd condition however often this is read.
		''' </summary>
		Public ReadOnly Property NumPpr_rpd() As WhereParameter
			Get
				' A Nothing field means "not yet registered since construction or the last reset".
				' This check is what keeps repeated reads from adding duplicate conditions.
				If Me._NumPpr_rpd_W Is Nothing Then
					Me._NumPpr_rpd_W = Me.TearOff.NumPpr_rpd
				End If
				Return Me._NumPpr_rpd_W
			End Get
		End Property

		''' <summary>
		''' Same lazy pattern as NumPpr_rpd. Registration happens on the first read, not at
		''' construction, so the order in which properties are first read is the order in which
		''' AddWhereParemeter is called for them.
		''' </summary>
		Public ReadOnly Property NumPrpg_rpd() As WhereParameter
			Get
				' Example: reading NumPrpg_rpd twice calls the tear-off once. Calling
				' TearOff.NumPrpg_rpd twice directly would register two separate filters.
				If Me._NumPrpg_rpd_W Is Nothing Then
					Me._NumPrpg_rpd_W = Me.TearOff.NumPrpg_rpd
				End If
				Return Me._NumPrpg_rpd_W
			End Get
		End Property

		''' <summary>
		''' The cached filter persists until WhereClauseReset. A caller that wants a fresh
		''' PercentValor_rpd condition must reset the whole clause, because no single field can be
		''' cleared on its own.
		''' </summary>
		Public ReadOnly Property PercentValor_rpd() As WhereParameter
			Get
				If Me._PercentValor_rpd_W Is Nothing Then
					Me._PercentValor_rpd_W = Me.TearOff.PercentValor_rpd
				End If
				Return Me._PercentValor_rpd_W
			End Get
		End Property

		''' <summary>
		''' Each column property goes through the TearOff property, not the _tearOff field, so the
		''' tear-off exists before it is dereferenced, even when this is the first property read.
		''' </summary>
		Public ReadOnly Property PercentPrinc_rpd() As WhereParameter
			Get
				If Me._PercentPrinc_rpd_W Is Nothing Then
					Me._PercentPrinc_rpd_W = Me.TearOff.PercentPrinc_rpd
				End If
				Return Me._PercentPrinc_rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentCorr_rpd() As WhereParameter
			Get
				If Me._PercentCorr_rpd_W Is Nothing Then
					Me._PercentCorr_rpd_W = Me.TearOff.PercentCorr_rpd
				End If
				Return Me._PercentCorr_rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentJurComp_rpd() As WhereParameter
			Get
				If Me._PercentJurComp_rpd_W Is Nothing Then
					Me._PercentJurComp_rpd_W = Me.TearOff.PercentJurComp_rpd
				End If
				Return Me._PercentJurComp_rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentJurAtr_rpd() As WhereParameter
			Get
				If Me._PercentJurAtr_rpd_W Is Nothing Then
					Me._PercentJurAtr_rpd_W = Me.TearOff.PercentJurAtr_rpd
				End If
				Return Me._PercentJurAtr_rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentMultaAtr_rpd() As WhereParameter
			Get
				If Me._PercentMultaAtr_rpd_W Is Nothing Then
					Me._PercentMultaAtr_rpd_W = Me.TearOff.PercentMultaAtr_rpd
				End If
				Return Me._PercentMultaAtr_rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentAcres_rpd() As WhereParameter
			Get
				If Me._PercentAcres_rpd_W Is Nothing Then
					Me._PercentAcres_rpd_W = Me.TearOff.PercentAcres_rpd
				End If
				Return Me._PercentAcres_rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentDesc_rpd() As WhereParameter
			Get
				If Me._PercentDesc_rpd_W Is Nothing Then
					Me._PercentDesc_rpd_W = Me.TearOff.PercentDesc_rpd
				End If
				Return Me._PercentDesc_rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentCorrAtr_rpd() As WhereParameter
			Get
				If Me._PercentCorrAtr_rpd_W Is Nothing Then
					Me._PercentCorrAtr_rpd_W = Me.TearOff.PercentCorrAtr_rpd
				End If
				Return Me._PercentCorrAtr_rpd_W
			End Get
		End Property

		''' <summary>
		''' Cap_rpd follows the same pattern as the other properties. The column name used in the
		''' filter is the literal string "Cap_rpd" chosen inside the tear-off, not anything derived
		''' from this property's name at run time.
		''' </summary>
		Public ReadOnly Property Cap_rpd() As WhereParameter
			Get
				If Me._Cap_rpd_W Is Nothing Then
					Me._Cap_rpd_W = Me.TearOff.Cap_rpd
				End If
				Return Me._Cap_rpd_W
			End Get
		End Property

		Public ReadOnly Property CapCorrecaoAtr_rpd() As WhereParameter
			Get
				If Me._CapCorrecaoAtr_rpd_W Is Nothing Then
					Me._CapCorrecaoAtr_rpd_W = Me.TearOff.CapCorrecaoAtr_rpd
				End If
				Return Me._CapCorrecaoAtr_rpd_W
			End Get
		End Property

		Public ReadOnly Property CapJuros_rpd() As WhereParameter
			Get
				If Me._CapJuros_rpd_W Is Nothing Then
					Me._CapJuros_rpd_W = Me.TearOff.CapJuros_rpd
				End If
				Return Me._CapJuros_rpd_W
			End Get
		End Property

		Public ReadOnly Property CapCorrecao_rpd() As WhereParameter
			Get
				If Me._CapCorrecao_rpd_W Is Nothing Then
					Me._CapCorrecao_rpd_W = Me.TearOff.CapCorrecao_rpd
				End If
				Return Me._CapCorrecao_rpd_W
			End Get
		End Property

		Public ReadOnly Property CapMulta_rpd() As WhereParameter
			Get
				If Me._CapMulta_rpd_W Is Nothing Then
					Me._CapMulta_rpd_W = Me.TearOff.CapMulta_rpd
				End If
				Return Me._CapMulta_rpd_W
			End Get
		End Property

		Public ReadOnly Property CapJurosAtr_rpd() As WhereParameter
			Get
				If Me._CapJurosAtr_rpd_W Is Nothing Then
					Me._CapJurosAtr_rpd_W = Me.TearOff.CapJurosAtr_rpd
				End If
				Return Me._CapJurosAtr_rpd_W
			End Get
		End Property

		Public ReadOnly Property CapAcrescimo_rpd() As WhereParameter
			Get
				If Me._CapAcrescimo_rpd_W Is Nothing Then
					Me._CapAcrescimo_rpd_W = Me.TearOff.CapAcrescimo_rpd
				End If
				Return Me._CapAcrescimo_rpd_W
			End Get
		End Property

		Public ReadOnly Property CapDesconto_rpd() As WhereParameter
			Get
				If Me._CapDesconto_rpd_W Is Nothing Then
					Me._CapDesconto_rpd_W = Me.TearOff.CapDesconto_rpd
				End If
				Return Me._CapDesconto_rpd_W
			End Get
		End Property

		Public ReadOnly Property CapDescontoAntec_rpd() As WhereParameter
			Get
				If Me._CapDescontoAntec_rpd_W Is Nothing Then
					Me._CapDescontoAntec_rpd_W = Me.TearOff.CapDescontoAntec_rpd
				End If
				Return Me._CapDescontoAntec_rpd_W
			End Get
		End Property

		Public ReadOnly Property CapTaxaBol_rpd() As WhereParameter
			Get
				If Me._CapTaxaBol_rpd_W Is Nothing Then
					Me._CapTaxaBol_rpd_W = Me.TearOff.CapTaxaBol_rpd
				End If
				Return Me._CapTaxaBol_rpd_W
			End Get
		End Property

		Public ReadOnly Property CapDescontoCusta_rpd() As WhereParameter
			Get
				If Me._CapDescontoCusta_rpd_W Is Nothing Then
					Me._CapDescontoCusta_rpd_W = Me.TearOff.CapDescontoCusta_rpd
				End If
				Return Me._CapDescontoCusta_rpd_W
			End Get
		End Property

		''' <summary>
		''' Like every other property here, this returns the first filter created since the last
		''' reset. Assigning to the returned object's members changes that one registered filter
		''' rather than creating a new condition.
		''' </summary>
		Public ReadOnly Property CapDescontoCondicional_rpd() As WhereParameter
			Get
				If Me._CapDescontoCondicional_rpd_W Is Nothing Then
					Me._CapDescontoCondicional_rpd_W = Me.TearOff.CapDescontoCondicional_rpd
				End If
				Return Me._CapDescontoCondicional_rpd_W
			End Get
		End Property

		''' <summary>
		''' Same lazy caching: the result of the tear-off member is stored in _CapRepasse_rpd_W, and
		''' the field is cleared again by WhereClauseReset.
		''' </summary>
		Public ReadOnly Property CapRepasse_rpd() As WhereParameter
			Get
				If Me._CapRepasse_rpd_W Is Nothing Then
					Me._CapRepasse_rpd_W = Me.TearOff.CapRepasse_rpd
				End If
				Return Me._CapRepasse_rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentDescAntec_rpd() As WhereParameter
			Get
				If Me._PercentDescAntec_rpd_W Is Nothing Then
					Me._PercentDescAntec_rpd_W = Me.TearOff.PercentDescAntec_rpd
				End If
				Return Me._PercentDescAntec_rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentJurCompEmb_rpd() As WhereParameter
			Get
				If Me._PercentJurCompEmb_rpd_W Is Nothing Then
					Me._PercentJurCompEmb_rpd_W = Me.TearOff.PercentJurCompEmb_rpd
				End If
				Return Me._PercentJurCompEmb_rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentCorrEmb_rpd() As WhereParameter
			Get
				If Me._PercentCorrEmb_rpd_W Is Nothing Then
					Me._PercentCorrEmb_rpd_W = Me.TearOff.PercentCorrEmb_rpd
				End If
				Return Me._PercentCorrEmb_rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentTaxaBol_rpd() As WhereParameter
			Get
				If Me._PercentTaxaBol_rpd_W Is Nothing Then
					Me._PercentTaxaBol_rpd_W = Me.TearOff.PercentTaxaBol_rpd
				End If
				Return Me._PercentTaxaBol_rpd_W
			End Get
		End Property

		Public ReadOnly Property ObraFiscal_rpd() As WhereParameter
			Get
				If Me._ObraFiscal_rpd_W Is Nothing Then
					Me._ObraFiscal_rpd_W = Me.TearOff.ObraFiscal_rpd
				End If
				Return Me._ObraFiscal_rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentDescontoCusta_rpd() As WhereParameter
			Get
				If Me._PercentDescontoCusta_rpd_W Is Nothing Then
					Me._PercentDescontoCusta_rpd_W = Me.TearOff.PercentDescontoCusta_rpd
				End If
				Return Me._PercentDescontoCusta_rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentDescontoImposto_rpd() As WhereParameter
			Get
				If Me._PercentDescontoImposto_rpd_W Is Nothing Then
					Me._PercentDescontoImposto_rpd_W = Me.TearOff.PercentDescontoImposto_rpd
				End If
				Return Me._PercentDescontoImposto_rpd_W
			End Get
		End Property

		Public ReadOnly Property HistLancRec_rpd() As WhereParameter
			Get
				If Me._HistLancRec_rpd_W Is Nothing Then
					Me._HistLancRec_rpd_W = Me.TearOff.HistLancRec_rpd
				End If
				Return Me._HistLancRec_rpd_W
			End Get
		End Property

		Public ReadOnly Property DataContabil_rpd() As WhereParameter
			Get
				If Me._DataContabil_rpd_W Is Nothing Then
					Me._DataContabil_rpd_W = Me.TearOff.DataContabil_rpd
				End If
				Return Me._DataContabil_rpd_W
			End Get
		End Property

		Public ReadOnly Property ValorPrincipalPrice_rpd() As WhereParameter
			Get
				If Me._ValorPrincipalPrice_rpd_W Is Nothing Then
					Me._ValorPrincipalPrice_rpd_W = Me.TearOff.ValorPrincipalPrice_rpd
				End If
				Return Me._ValorPrincipalPrice_rpd_W
			End Get
		End Property

		Public ReadOnly Property ValorJurosPrice_rpd() As WhereParameter
			Get
				If Me._ValorJurosPrice_rpd_W Is Nothing Then
					Me._ValorJurosPrice_rpd_W = Me.TearOff.ValorJurosPrice_rpd
				End If
				Return Me._ValorJurosPrice_rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentDescontoCondicional_rpd() As WhereParameter
			Get
				If Me._PercentDescontoCondicional_rpd_W Is Nothing Then
					Me._PercentDescontoCondicional_rpd_W = Me.TearOff.PercentDescontoCondicional_rpd
				End If
				Return Me._PercentDescontoCondicional_rpd_W
			End Get
		End Property

		''' <summary>
		''' This is the last column property. Its field is cleared along with all the others at the
		''' end of WhereClauseReset's field list.
		''' </summary>
		Public ReadOnly Property NumMdr_rpd() As WhereParameter
			Get
				If Me._NumMdr_rpd_W Is Nothing Then
					Me._NumMdr_rpd_W = Me.TearOff.NumMdr_rpd
				End If
				Return Me._NumMdr_rpd_W
			End Get
		End Property

		''' <summary>
		''' One cache field per column property, all starting as Nothing. Each field is written only
		''' by its own property getter and cleared only by WhereClauseReset.
		''' </summary>
		Private _NumPpr_rpd_W As WhereParameter = Nothing
		Private _NumPrpg_rpd_W As WhereParameter = Nothing
		Private _PercentValor_rpd_W As WhereParameter = Nothing
		Private _PercentPrinc_rpd_W As WhereParameter = Nothing
		Private _PercentCorr_rpd_W As WhereParameter = Nothing
		Private _PercentJurComp_rpd_W As WhereParameter = Nothing
		Private _PercentJurAtr_rpd_W As WhereParameter = Nothing
		Private _PercentMultaAtr_rpd_W As WhereParameter = Nothing
		Private _PercentAcres_rpd_W As WhereParameter = Nothing
		Private _PercentDesc_rpd_W As WhereParameter = Nothing
		Private _PercentCorrAtr_rpd_W As WhereParameter = Nothing
		Private _Cap_rpd_W As WhereParameter = Nothing
		Private _CapCorrecaoAtr_rpd_W As WhereParameter = Nothing
		Private _CapJuros_rpd_W As WhereParameter = Nothing
		Private _CapCorrecao_rpd_W As WhereParameter = Nothing
		Private _CapMulta_rpd_W As WhereParameter = Nothing
		Private _CapJurosAtr_rpd_W As WhereParameter = Nothing
		Private _CapAcrescimo_rpd_W As WhereParameter = Nothing
		Private _CapDesconto_rpd_W As WhereParameter = Nothing
		Private _CapDescontoAntec_rpd_W As WhereParameter = Nothing
		Private _CapTaxaBol_rpd_W As WhereParameter = Nothing
		Private _CapDescontoCusta_rpd_W As WhereParameter = Nothing
		Private _CapDescontoCondicional_rpd_W As WhereParameter = Nothing
		Private _CapRepasse_rpd_W As WhereParameter = Nothing
		Private _PercentDescAntec_rpd_W As WhereParameter = Nothing
		Private _PercentJurCompEmb_rpd_W As WhereParameter = Nothing
		Private _PercentCorrEmb_rpd_W As WhereParameter = Nothing
		Private _PercentTaxaBol_rpd_W As WhereParameter = Nothing
		Private _ObraFiscal_rpd_W As WhereParameter = Nothing
		Private _PercentDescontoCusta_rpd_W As WhereParameter = Nothing
		Private _PercentDescontoImposto_rpd_W As WhereParameter = Nothing
		Private _HistLancRec_rpd_W As WhereParameter = Nothing
		Private _DataContabil_rpd_W As WhereParameter = Nothing
		Private _ValorPrincipalPrice_rpd_W As WhereParameter = Nothing
		Private _ValorJurosPrice_rpd_W As WhereParameter = Nothing
		Private _PercentDescontoCondicional_rpd_W As WhereParameter = Nothing
		Private _NumMdr_rpd_W As WhereParameter = Nothing

		''' <summary>
		''' Starts a new filter set. It clears every cached filter and then empties the entity
		''' query's where parameters. Afterwards, the first read of any column property builds and
		''' registers a brand-new filter.
		''' </summary>
		Public Sub WhereClauseReset()
			' Every field declared above has a matching line in this list. A new column property
			' needs both a field and a line here, or its old filter would survive a reset while
			' the query forgets it.
			_NumPpr_rpd_W = Nothing
			_NumPrpg_rpd_W = Nothing
			_PercentValor_rpd_W = Nothing
			_PercentPrinc_rpd_W = Nothing
			_PercentCorr_rpd_W = Nothing
			_PercentJurComp_rpd_W = Nothing
			_PercentJurAtr_rpd_W = Nothing
			_PercentMultaAtr_rpd_W = Nothing
			_PercentAcres_rpd_W = Nothing
			_PercentDesc_rpd_W = Nothing
			_PercentCorrAtr_rpd_W = Nothing
			_Cap_rpd_W = Nothing
			_CapCorrecaoAtr_rpd_W = Nothing
			_CapJuros_rpd_W = Nothing
			_CapCorrecao_rpd_W = Nothing
			_CapMulta_rpd_W = Nothing
			_CapJurosAtr_rpd_W = Nothing
			_CapAcrescimo_rpd_W = Nothing
			_CapDesconto_rpd_W = Nothing
			_CapDescontoAntec_rpd_W = Nothing
			_CapTaxaBol_rpd_W = Nothing
			_CapDescontoCusta_rpd_W = Nothing
			_CapDescontoCondicional_rpd_W = Nothing
			_CapRepasse_rpd_W = Nothing
			_PercentDescAntec_rpd_W = Nothing
			_PercentJurCompEmb_rpd_W = Nothing
			_PercentCorrEmb_rpd_W = Nothing
			_PercentTaxaBol_rpd_W = Nothing
			_ObraFiscal_rpd_W = Nothing
			_PercentDescontoCusta_rpd_W = Nothing
			_PercentDescontoImposto_rpd_W = Nothing
			_HistLancRec_rpd_W = Nothing
			_DataContabil_rpd_W = Nothing
			_ValorPrincipalPrice_rpd_W = Nothing
			_ValorJurosPrice_rpd_W = Nothing
			_PercentDescontoCondicional_rpd_W = Nothing
			_NumMdr_rpd_W = Nothing

			' Both halves are needed. If only the query were flushed, cached filters would be
			' handed back without being registered again, so they would silently no longer filter.
			' If only the caches were cleared, the old conditions would stay in the query and the
			' next read would add a second one.
			Me._entity.Query.FlushWhereParameters()
		End Sub

		''' <summary>
		''' Gives the nested tear-off access to the entity's Query and QuerySource. Nested classes
		''' can read this private field directly.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Stays Nothing until the TearOff property is first read. It is deliberately left alone by
		''' WhereClauseReset.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

#Region "WhereParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning clause only to reach the clause's private _entity. The tear-off
			''' holds no filter state of its own.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			''' <summary>
			''' Builds an Equal filter on the "NumPpr_rpd" column using Parameters.NumPpr_rpd. It
			''' registers the filter with the entity's query against the entity's QuerySource and
			''' returns it, so the caller and the query refer to the same filter.
			''' </summary>
			Public ReadOnly Property NumPpr_rpd() As WhereParameter
				Get
					' The operand is fixed to Equal here. Any other comparison has to be set on
					' the returned object after this getter runs.
					Dim where As WhereParameter = New WhereParameter("NumPpr_rpd", Parameters.NumPpr_rpd, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading this property
					' changes the query. Reading it in a debugger watch or a log line has the same
					' effect.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same construction as NumPpr_rpd with the "NumPrpg_rpd" column. A second read returns
			''' a different object and leaves two conditions on the query.
			''' </summary>
			Public ReadOnly Property NumPrpg_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumPrpg_rpd", Parameters.NumPrpg_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each tear-off getter pairs a literal column name with the Parameters member of the
			''' same name. Renaming a column means changing both the string and the Parameters
			''' reference together.
			''' </summary>
			Public ReadOnly Property PercentValor_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentValor_rpd", Parameters.PercentValor_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentPrinc_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentPrinc_rpd", Parameters.PercentPrinc_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentCorr_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentCorr_rpd", Parameters.PercentCorr_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentJurComp_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentJurComp_rpd", Parameters.PercentJurComp_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentJurAtr_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentJurAtr_rpd", Parameters.PercentJurAtr_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentMultaAtr_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentMultaAtr_rpd", Parameters.PercentMultaAtr_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentAcres_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentAcres_rpd", Parameters.PercentAcres_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentDesc_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentDesc_rpd", Parameters.PercentDesc_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentCorrAtr_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentCorrAtr_rpd", Parameters.PercentCorrAtr_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Builds and registers a new Equal filter on "Cap_rpd" each time it is read.
			''' WhereClause.Cap_rpd relies on this getter only for its first read after construction
			''' or reset.
			''' </summary>
			Public ReadOnly Property Cap_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Cap_rpd", Parameters.Cap_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapCorrecaoAtr_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapCorrecaoAtr_rpd", Parameters.CapCorrecaoAtr_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapJuros_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapJuros_rpd", Parameters.CapJuros_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapCorrecao_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapCorrecao_rpd", Parameters.CapCorrecao_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapMulta_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapMulta_rpd", Parameters.CapMulta_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapJurosAtr_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapJurosAtr_rpd", Parameters.CapJurosAtr_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapAcrescimo_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapAcrescimo_rpd", Parameters.CapAcrescimo_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDesconto_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapDesconto_rpd", Parameters.CapDesconto_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDescontoAntec_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapDescontoAntec_rpd", Parameters.CapDescontoAntec_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapTaxaBol_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapTaxaBol_rpd", Parameters.CapTaxaBol_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDescontoCusta_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapDescontoCusta_rpd", Parameters.CapDescontoCusta_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' As with the other tear-off getters, the filter is added to the query before it is
			''' returned. A caller that discards the result still leaves the condition in place
			''' until FlushWhereParameters runs.
			''' </summary>
			Public ReadOnly Property CapDescontoCondicional_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapDescontoCondicional_rpd", Parameters.CapDescontoCondicional_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once in the constructor and only read. The tear-off therefore always registers
			''' against the entity that its clause was created with.
			''' </summary>
			Private _clause As WhereClause
		End Class
#End Region

	End Class
	#End Region

	End Class
