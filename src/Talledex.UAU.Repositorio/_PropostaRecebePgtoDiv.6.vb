' Builds query conditions and aggregate selections for the columns ending in _rpd. Each
' WhereClause tear-off property creates an equality WhereParameter, registers it on the entity's
' Query against its QuerySource, and returns it for the caller to fill in. AggregateClause keeps
' one cached AggregateParameter per column. It gets that parameter on first read through a single
' lazily created TearOffAggregateParameter, which builds it and registers it with the same Query.
' AggregateClauseReset clears every cached parameter and flushes the query's aggregate list, so
' the next read starts over.
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _PropostaRecebePgtoDiv
	Inherits SqlClientEntity

#Region "Where Clause"
	Partial Public Class WhereClause

#Region "TearOff's"
		Partial Public Class TearOffWhereParameter

			''' <summary>
			''' Each read creates a new equality condition on CapRepasse_rpd and calls
			''' AddWhereParemeter again, because this getter caches nothing. Read it once, keep the
			''' returned WhereParameter, and set its value on that object.
			''' </summary>
			Public ReadOnly Property CapRepasse_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapRepasse_rpd", Parameters.CapRepasse_rpd, WhereParameter.Operand.Equal)
					' The parameter is registered with the query when the property is read. This
					' happens before the caller has set anything on the returned object.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same create-register-return pattern as CapRepasse_rpd, here for
			''' PercentDescAntec_rpd. Every read adds another equality condition to the query.
			''' </summary>
			Public ReadOnly Property PercentDescAntec_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentDescAntec_rpd", Parameters.PercentDescAntec_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality condition on PercentJurCompEmb_rpd. Each read registers a new parameter, so
			''' repeated reads are not idempotent.
			''' </summary>
			Public ReadOnly Property PercentJurCompEmb_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentJurCompEmb_rpd", Parameters.PercentJurCompEmb_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality condition on PercentCorrEmb_rpd. The operand is fixed to Equal here, so any
			''' other comparison must be set on the returned parameter.
			''' </summary>
			Public ReadOnly Property PercentCorrEmb_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentCorrEmb_rpd", Parameters.PercentCorrEmb_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality condition on PercentTaxaBol_rpd. It is registered against the entity's
			''' QuerySource, the same source every property in this tear-off uses.
			''' </summary>
			Public ReadOnly Property PercentTaxaBol_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentTaxaBol_rpd", Parameters.PercentTaxaBol_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality condition on ObraFiscal_rpd. It follows the same one-read, one-registration
			''' rule as the other tear-off properties.
			''' </summary>
			Public ReadOnly Property ObraFiscal_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ObraFiscal_rpd", Parameters.ObraFiscal_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality condition on PercentDescontoCusta_rpd. Each read calls AddWhereParemeter
			''' once.
			''' </summary>
			Public ReadOnly Property PercentDescontoCusta_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentDescontoCusta_rpd", Parameters.PercentDescontoCusta_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality condition on PercentDescontoImposto_rpd. Each read calls AddWhereParemeter
			''' once.
			''' </summary>
			Public ReadOnly Property PercentDescontoImposto_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentDescontoImposto_rpd", Parameters.PercentDescontoImposto_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality condition on HistLancRec_rpd. A fresh WhereParameter is returned on every
			''' read.
			''' </summary>
			Public ReadOnly Property HistLancRec_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("HistLancRec_rpd", Parameters.HistLancRec_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality condition on DataContabil_rpd. As with every getter here, the column name
			''' string must match the name used for the matching entry in Parameters.
			''' </summary>
			Public ReadOnly Property DataContabil_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataContabil_rpd", Parameters.DataContabil_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality condition on ValorPrincipalPrice_rpd. Each read registers a new parameter
			''' with the query.
			''' </summary>
			Public ReadOnly Property ValorPrincipalPrice_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorPrincipalPrice_rpd", Parameters.ValorPrincipalPrice_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality condition on ValorJurosPrice_rpd. Each read registers a new parameter with
			''' the query.
			''' </summary>
			Public ReadOnly Property ValorJurosPrice_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorJurosPrice_rpd", Parameters.ValorJurosPrice_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality condition on PercentDescontoCondicional_rpd. Each read registers a new
			''' parameter with the query.
			''' </summary>
			Public ReadOnly Property PercentDescontoCondicional_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentDescontoCondicional_rpd", Parameters.PercentDescontoCondicional_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality condition on NumMdr_rpd, the last column in this tear-off. It uses the same
			''' register-on-read behaviour as the others.
			''' </summary>
			Public ReadOnly Property NumMdr_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumMdr_rpd", Parameters.NumMdr_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

		End Class
#End Region
	End Class

#End Region

#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Partial Public Class AggregateClause

		''' <summary>
		''' Stores the entity whose Query receives every aggregate parameter. The tear-off reaches
		''' this entity through the clause, so the value must be set before any column property is
		''' read.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Creates the tear-off on first use and reuses it afterwards. All tear-off calls from this
		''' clause therefore go through one object bound to this clause and its entity.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' The tear-off holds no per-column state, so creating it only once costs nothing
				' in correctness. AggregateClauseReset leaves it in place.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Holds the single tear-off; it is set on the first read of TearOff.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' The first read gets the parameter from the tear-off, which builds it and adds it to the
		''' query. Later reads return the cached object without calling AddAggregateParameter.
		''' Example: read twice gives one registration; call AggregateClauseReset, then read again,
		''' and the query gets a new parameter.
		''' </summary>
		Public ReadOnly Property NumPpr_rpd() As AggregateParameter
			Get
				' A Nothing cache means that no parameter for this column has been registered
				' since construction or the last reset.
				If _NumPpr_rpd_W Is Nothing Then
					_NumPpr_rpd_W = TearOff.NumPpr_rpd
				End If
				Return _NumPpr_rpd_W
			End Get
		End Property

		''' <summary>
		''' Cached aggregate for NumPrpg_rpd, registered once per reset cycle.
		''' </summary>
		Public ReadOnly Property NumPrpg_rpd() As AggregateParameter
			Get
				If _NumPrpg_rpd_W Is Nothing Then
					_NumPrpg_rpd_W = TearOff.NumPrpg_rpd
				End If
				Return _NumPrpg_rpd_W
			End Get
		End Property

		''' <summary>
		''' Cached aggregate for PercentValor_rpd, registered once per reset cycle.
		''' </summary>
		Public ReadOnly Property PercentValor_rpd() As AggregateParameter
			Get
				If _PercentValor_rpd_W Is Nothing Then
					_PercentValor_rpd_W = TearOff.PercentValor_rpd
				End If
				Return _PercentValor_rpd_W
			End Get
		End Property

		''' <summary>
		''' Cached aggregate for PercentPrinc_rpd, registered once per reset cycle.
		''' </summary>
		Public ReadOnly Property PercentPrinc_rpd() As AggregateParameter
			Get
				If _PercentPrinc_rpd_W Is Nothing Then
					_PercentPrinc_rpd_W = TearOff.PercentPrinc_rpd
				End If
				Return _PercentPrinc_rpd_W
			End Get
		End Property

		''' <summary>
		''' Cached aggregate for PercentCorr_rpd, registered once per reset cycle.
		''' </summary>
		Public ReadOnly Property PercentCorr_rpd() As AggregateParameter
			Get
				If _PercentCorr_rpd_W Is Nothing Then
					_PercentCorr_rpd_W = TearOff.PercentCorr_rpd
				End If
				Return _PercentCorr_rpd_W
			End Get
		End Property

		''' <summary>
		''' Cached aggregate for PercentJurComp_rpd, registered once per reset cycle.
		''' </summary>
		Public ReadOnly Property PercentJurComp_rpd() As AggregateParameter
			Get
				If _PercentJurComp_rpd_W Is Nothing Then
					_PercentJurComp_rpd_W = TearOff.PercentJurComp_rpd
				End If
				Return _PercentJurComp_rpd_W
			End Get
		End Property

		''' <summary>
		''' Cached aggregate for PercentJurAtr_rpd, registered once per reset cycle.
		''' </summary>
		Public ReadOnly Property PercentJurAtr_rpd() As AggregateParameter
			Get
				If _PercentJurAtr_rpd_W Is Nothing Then
					_PercentJurAtr_rpd_W = TearOff.PercentJurAtr_rpd
				End If
				Return _PercentJurAtr_rpd_W
			End Get
		End Property

		''' <summary>
		''' Cached aggregate for PercentMultaAtr_rpd, registered once per reset cycle.
		''' </summary>
		Public ReadOnly Property PercentMultaAtr_rpd() As AggregateParameter
			Get
				If _PercentMultaAtr_rpd_W Is Nothing Then
					_PercentMultaAtr_rpd_W = TearOff.PercentMultaAtr_rpd
				End If
				Return _PercentMultaAtr_rpd_W
			End Get
		End Property

		''' <summary>
		''' Cached aggregate for PercentAcres_rpd, registered once per reset cycle.
		''' </summary>
		Public ReadOnly Property PercentAcres_rpd() As AggregateParameter
			Get
				If _PercentAcres_rpd_W Is Nothing Then
					_PercentAcres_rpd_W = TearOff.PercentAcres_rpd
				End If
				Return _PercentAcres_rpd_W
			End Get
		End Property

		''' <summary>
		''' Cached aggregate for PercentDesc_rpd, registered once per reset cycle.
		''' </summary>
		Public ReadOnly Property PercentDesc_rpd() As AggregateParameter
			Get
				If _PercentDesc_rpd_W Is Nothing Then
					_PercentDesc_rpd_W = TearOff.PercentDesc_rpd
				End If
				Return _PercentDesc_rpd_W
			End Get
		End Property

		''' <summary>
		''' From here on, each property delegates to a TearOff member of the same name. It follows
		''' the same lazy-cache rule as NumPpr_rpd.
		''' </summary>
		Public ReadOnly Property PercentCorrAtr_rpd() As AggregateParameter
			Get
				If _PercentCorrAtr_rpd_W Is Nothing Then
					_PercentCorrAtr_rpd_W = TearOff.PercentCorrAtr_rpd
				End If
				Return _PercentCorrAtr_rpd_W
			End Get
		End Property

		''' <summary>
		''' Cached aggregate for Cap_rpd.
		''' </summary>
		Public ReadOnly Property Cap_rpd() As AggregateParameter
			Get
				If _Cap_rpd_W Is Nothing Then
					_Cap_rpd_W = TearOff.Cap_rpd
				End If
				Return _Cap_rpd_W
			End Get
		End Property

		Public ReadOnly Property CapCorrecaoAtr_rpd() As AggregateParameter
			Get
				If _CapCorrecaoAtr_rpd_W Is Nothing Then
					_CapCorrecaoAtr_rpd_W = TearOff.CapCorrecaoAtr_rpd
				End If
				Return _CapCorrecaoAtr_rpd_W
			End Get
		End Property

		Public ReadOnly Property CapJuros_rpd() As AggregateParameter
			Get
				If _CapJuros_rpd_W Is Nothing Then
					_CapJuros_rpd_W = TearOff.CapJuros_rpd
				End If
				Return _CapJuros_rpd_W
			End Get
		End Property

		Public ReadOnly Property CapCorrecao_rpd() As AggregateParameter
			Get
				If _CapCorrecao_rpd_W Is Nothing Then
					_CapCorrecao_rpd_W = TearOff.CapCorrecao_rpd
				End If
				Return _CapCorrecao_rpd_W
			End Get
		End Property

		Public ReadOnly Property CapMulta_rpd() As AggregateParameter
			Get
				If _CapMulta_rpd_W Is Nothing Then
					_CapMulta_rpd_W = TearOff.CapMulta_rpd
				End If
				Return _CapMulta_rpd_W
			End Get
		End Property

		Public ReadOnly Property CapJurosAtr_rpd() As AggregateParameter
			Get
				If _CapJurosAtr_rpd_W Is Nothing Then
					_CapJurosAtr_rpd_W = TearOff.CapJurosAtr_rpd
				End If
				Return _CapJurosAtr_rpd_W
			End Get
		End Property

		''' <summary>
		''' Cached aggregate for CapAcrescimo_rpd, filled from TearOff on first read.
		''' </summary>
		Public ReadOnly Property CapAcrescimo_rpd() As AggregateParameter
			Get
				If _CapAcrescimo_rpd_W Is Nothing Then
					_CapAcrescimo_rpd_W = TearOff.CapAcrescimo_rpd
				End If
				Return _CapAcrescimo_rpd_W
			End Get
		End Property

		Public ReadOnly Property CapDesconto_rpd() As AggregateParameter
			Get
				If _CapDesconto_rpd_W Is Nothing Then
					_CapDesconto_rpd_W = TearOff.CapDesconto_rpd
				End If
				Return _CapDesconto_rpd_W
			End Get
		End Property

		Public ReadOnly Property CapDescontoAntec_rpd() As AggregateParameter
			Get
				If _CapDescontoAntec_rpd_W Is Nothing Then
					_CapDescontoAntec_rpd_W = TearOff.CapDescontoAntec_rpd
				End If
				Return _CapDescontoAntec_rpd_W
			End Get
		End Property

		Public ReadOnly Property CapTaxaBol_rpd() As AggregateParameter
			Get
				If _CapTaxaBol_rpd_W Is Nothing Then
					_CapTaxaBol_rpd_W = TearOff.CapTaxaBol_rpd
				End If
				Return _CapTaxaBol_rpd_W
			End Get
		End Property

		Public ReadOnly Property CapDescontoCusta_rpd() As AggregateParameter
			Get
				If _CapDescontoCusta_rpd_W Is Nothing Then
					_CapDescontoCusta_rpd_W = TearOff.CapDescontoCusta_rpd
				End If
				Return _CapDescontoCusta_rpd_W
			End Get
		End Property

		Public ReadOnly Property CapDescontoCondicional_rpd() As AggregateParameter
			Get
				If _CapDescontoCondicional_rpd_W Is Nothing Then
					_CapDescontoCondicional_rpd_W = TearOff.CapDescontoCondicional_rpd
				End If
				Return _CapDescontoCondicional_rpd_W
			End Get
		End Property

		''' <summary>
		''' Cached aggregate for CapRepasse_rpd. It is separate from the WhereClause property of the
		''' same name, which does not cache.
		''' </summary>
		Public ReadOnly Property CapRepasse_rpd() As AggregateParameter
			Get
				If _CapRepasse_rpd_W Is Nothing Then
					_CapRepasse_rpd_W = TearOff.CapRepasse_rpd
				End If
				Return _CapRepasse_rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentDescAntec_rpd() As AggregateParameter
			Get
				If _PercentDescAntec_rpd_W Is Nothing Then
					_PercentDescAntec_rpd_W = TearOff.PercentDescAntec_rpd
				End If
				Return _PercentDescAntec_rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentJurCompEmb_rpd() As AggregateParameter
			Get
				If _PercentJurCompEmb_rpd_W Is Nothing Then
					_PercentJurCompEmb_rpd_W = TearOff.PercentJurCompEmb_rpd
				End If
				Return _PercentJurCompEmb_rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentCorrEmb_rpd() As AggregateParameter
			Get
				If _PercentCorrEmb_rpd_W Is Nothing Then
					_PercentCorrEmb_rpd_W = TearOff.PercentCorrEmb_rpd
				End If
				Return _PercentCorrEmb_rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentTaxaBol_rpd() As AggregateParameter
			Get
				If _PercentTaxaBol_rpd_W Is Nothing Then
					_PercentTaxaBol_rpd_W = TearOff.PercentTaxaBol_rpd
				End If
				Return _PercentTaxaBol_rpd_W
			End Get
		End Property

		''' <summary>
		''' Cached aggregate for ObraFiscal_rpd, filled from TearOff on first read.
		''' </summary>
		Public ReadOnly Property ObraFiscal_rpd() As AggregateParameter
			Get
				If _ObraFiscal_rpd_W Is Nothing Then
					_ObraFiscal_rpd_W = TearOff.ObraFiscal_rpd
				End If
				Return _ObraFiscal_rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentDescontoCusta_rpd() As AggregateParameter
			Get
				If _PercentDescontoCusta_rpd_W Is Nothing Then
					_PercentDescontoCusta_rpd_W = TearOff.PercentDescontoCusta_rpd
				End If
				Return _PercentDescontoCusta_rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentDescontoImposto_rpd() As AggregateParameter
			Get
				If _PercentDescontoImposto_rpd_W Is Nothing Then
					_PercentDescontoImposto_rpd_W = TearOff.PercentDescontoImposto_rpd
				End If
				Return _PercentDescontoImposto_rpd_W
			End Get
		End Property

		Public ReadOnly Property HistLancRec_rpd() As AggregateParameter
			Get
				If _HistLancRec_rpd_W Is Nothing Then
					_HistLancRec_rpd_W = TearOff.HistLancRec_rpd
				End If
				Return _HistLancRec_rpd_W
			End Get
		End Property

		Public ReadOnly Property DataContabil_rpd() As AggregateParameter
			Get
				If _DataContabil_rpd_W Is Nothing Then
					_DataContabil_rpd_W = TearOff.DataContabil_rpd
				End If
				Return _DataContabil_rpd_W
			End Get
		End Property

		Public ReadOnly Property ValorPrincipalPrice_rpd() As AggregateParameter
			Get
				If _ValorPrincipalPrice_rpd_W Is Nothing Then
					_ValorPrincipalPrice_rpd_W = TearOff.ValorPrincipalPrice_rpd
				End If
				Return _ValorPrincipalPrice_rpd_W
			End Get
		End Property

		Public ReadOnly Property ValorJurosPrice_rpd() As AggregateParameter
			Get
				If _ValorJurosPrice_rpd_W Is Nothing Then
					_ValorJurosPrice_rpd_W = TearOff.ValorJurosPrice_rpd
				End If
				Return _ValorJurosPrice_rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentDescontoCondicional_rpd() As AggregateParameter
			Get
				If _PercentDescontoCondicional_rpd_W Is Nothing Then
					_PercentDescontoCondicional_rpd_W = TearOff.PercentDescontoCondicional_rpd
				End If
				Return _PercentDescontoCondicional_rpd_W
			End Get
		End Property

		''' <summary>
		''' Cached aggregate for NumMdr_rpd, the last column cached by this clause.
		''' </summary>
		Public ReadOnly Property NumMdr_rpd() As AggregateParameter
			Get
				If _NumMdr_rpd_W Is Nothing Then
					_NumMdr_rpd_W = TearOff.NumMdr_rpd
				End If
				Return _NumMdr_rpd_W
			End Get
		End Property

		''' <summary>
		''' One cache field per column property above. Each stays Nothing until its property is
		''' first read and is set back to Nothing by AggregateClauseReset.
		''' </summary>
		Private _NumPpr_rpd_W As AggregateParameter = Nothing
		Private _NumPrpg_rpd_W As AggregateParameter = Nothing
		Private _PercentValor_rpd_W As AggregateParameter = Nothing
		Private _PercentPrinc_rpd_W As AggregateParameter = Nothing
		Private _PercentCorr_rpd_W As AggregateParameter = Nothing
		Private _PercentJurComp_rpd_W As AggregateParameter = Nothing
		Private _PercentJurAtr_rpd_W As AggregateParameter = Nothing
		Private _PercentMultaAtr_rpd_W As AggregateParameter = Nothing
		Private _PercentAcres_rpd_W As AggregateParameter = Nothing
		Private _PercentDesc_rpd_W As AggregateParameter = Nothing
		Private _PercentCorrAtr_rpd_W As AggregateParameter = Nothing
		Private _Cap_rpd_W As AggregateParameter = Nothing
		Private _CapCorrecaoAtr_rpd_W As AggregateParameter = Nothing
		Private _CapJuros_rpd_W As AggregateParameter = Nothing
		Private _CapCorrecao_rpd_W As AggregateParameter = Nothing
		Private _CapMulta_rpd_W As AggregateParameter = Nothing
		Private _CapJurosAtr_rpd_W As AggregateParameter = Nothing
		Private _CapAcrescimo_rpd_W As AggregateParameter = Nothing
		Private _CapDesconto_rpd_W As AggregateParameter = Nothing
		Private _CapDescontoAntec_rpd_W As AggregateParameter = Nothing
		Private _CapTaxaBol_rpd_W As AggregateParameter = Nothing
		Private _CapDescontoCusta_rpd_W As AggregateParameter = Nothing
		Private _CapDescontoCondicional_rpd_W As AggregateParameter = Nothing
		Private _CapRepasse_rpd_W As AggregateParameter = Nothing
		Private _PercentDescAntec_rpd_W As AggregateParameter = Nothing
		Private _PercentJurCompEmb_rpd_W As AggregateParameter = Nothing
		Private _PercentCorrEmb_rpd_W As AggregateParameter = Nothing
		Private _PercentTaxaBol_rpd_W As AggregateParameter = Nothing
		Private _ObraFiscal_rpd_W As AggregateParameter = Nothing
		Private _PercentDescontoCusta_rpd_W As AggregateParameter = Nothing
		Private _PercentDescontoImposto_rpd_W As AggregateParameter = Nothing
		Private _HistLancRec_rpd_W As AggregateParameter = Nothing
		Private _DataContabil_rpd_W As AggregateParameter = Nothing
		Private _ValorPrincipalPrice_rpd_W As AggregateParameter = Nothing
		Private _ValorJurosPrice_rpd_W As AggregateParameter = Nothing
		Private _PercentDescontoCondicional_rpd_W As AggregateParameter = Nothing
		Private _NumMdr_rpd_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears every cached aggregate parameter, then asks the query to drop its registered
		''' aggregates. After this, reading any column property creates and registers a new
		''' parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

			' Every cache field declared above must be cleared here. A field left out would keep
			' returning a parameter the query no longer holds after the flush.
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
			' The flush runs after the caches are cleared so that both are empty together.
			' Clearing only the caches would let a later read register a second parameter next to
			' the old one. Flushing only the query would leave the cached objects unregistered.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' The entity whose Query owns the aggregate parameters. The tear-off also reads this field
		''' through its back reference.
		''' </summary>
		Private _entity As BusinessEntity

#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' Keeps the owning clause so each getter can reach the clause's entity and its Query.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


			''' <summary>
			''' Unlike the AggregateClause property, this getter does not cache. Each read builds a
			''' new AggregateParameter and adds it to the query, so callers normally go through
			''' AggregateClause to avoid duplicate registrations.
			''' </summary>
			Public ReadOnly Property NumPpr_rpd() As AggregateParameter
				Get
					' The parameter takes only the column name and its Parameters entry. Unlike a
					' WhereParameter, it has no operand.
					Dim where As AggregateParameter = New AggregateParameter("NumPpr_rpd", Parameters.NumPpr_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Builds and registers a new NumPrpg_rpd aggregate on every read.
			''' </summary>
			Public ReadOnly Property NumPrpg_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumPrpg_rpd", Parameters.NumPrpg_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Builds and registers a new PercentValor_rpd aggregate on every read.
			''' </summary>
			Public ReadOnly Property PercentValor_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PercentValor_rpd", Parameters.PercentValor_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Builds and registers a new PercentPrinc_rpd aggregate on every read.
			''' </summary>
			Public ReadOnly Property PercentPrinc_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PercentPrinc_rpd", Parameters.PercentPrinc_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Builds and registers a new PercentCorr_rpd aggregate on every read.
			''' </summary>
			Public ReadOnly Property PercentCorr_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PercentCorr_rpd", Parameters.PercentCorr_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Builds and registers a new PercentJurComp_rpd aggregate on every read.
			''' </summary>
			Public ReadOnly Property PercentJurComp_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PercentJurComp_rpd", Parameters.PercentJurComp_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Builds and registers a new PercentJurAtr_rpd aggregate on every read.
			''' </summary>
			Public ReadOnly Property PercentJurAtr_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PercentJurAtr_rpd", Parameters.PercentJurAtr_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Builds and registers a new PercentMultaAtr_rpd aggregate on every read.
			''' </summary>
			Public ReadOnly Property PercentMultaAtr_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PercentMultaAtr_rpd", Parameters.PercentMultaAtr_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Builds and registers a new PercentAcres_rpd aggregate on every read.
			''' </summary>
			Public ReadOnly Property PercentAcres_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PercentAcres_rpd", Parameters.PercentAcres_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Builds and registers a new PercentDesc_rpd aggregate on every read.
			''' </summary>
			Public ReadOnly Property PercentDesc_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PercentDesc_rpd", Parameters.PercentDesc_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference set once by the constructor. It is the only route from the tear-off
			''' to the entity's Query.
			''' </summary>
			Private _clause As AggregateClause
		End Class
#End Region

	End Class
#End Region

End Class
