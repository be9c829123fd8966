' Builds query criteria for the columns of one table-backed entity through two nested helpers.
' Each property of TearOffWhereParameter creates an equality WhereParameter for its column and
' registers it on the entity's Query under the QuerySource current at that moment. It then hands
' the parameter back, so reading properties is how filters accumulate. AggregateClause takes a
' BusinessEntity in its constructor, creates one TearOffAggregateParameter on demand, and caches
' the AggregateParameter for each column in a private slot on first read. Filters pile up with
' every read, while each aggregate parameter is fetched once per clause and then shared.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _VendaCarteiraReceberRecebida
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
		Partial Public Class TearOffWhereParameter

		''' <summary>
		''' Reading this property has a side effect. Each Get builds a new equality filter on
		''' Excluida_vcr and appends it to the entity's query, so two reads add two conditions. Keep
		''' the returned parameter in a variable rather than reading the property again. A debugger
		''' watch that evaluates the property also adds a filter. The same holds for every property
		''' in this class.
		''' </summary>
		Public ReadOnly Property Excluida_vcr() As WhereParameter
			Get
				' The column name is a string literal, separate from the property name and the
				' Parameters member. Renaming one does not rename the others, so all three must be
				' kept in step by hand.
				Dim where As WhereParameter = New WhereParameter("Excluida_vcr", Parameters.Excluida_vcr, WhereParameter.Operand.Equal)
				' The filter is registered against whatever QuerySource the entity holds at the
				' moment of the read. A source set afterwards does not move filters already added.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				' Returning the registered instance lets the caller hold it in a variable, as the
				' summary above advises, instead of reading the property a second time and adding
				' another filter.
				Return where
			End Get
		End Property

		''' <summary>
		''' Empresa_vcr follows the Excluida_vcr pattern exactly: one read adds one new Equal filter
		''' on the Empresa_vcr column, registered at once.
		''' </summary>
		Public ReadOnly Property Empresa_vcr() As WhereParameter
			Get
				' Every property in this class passes WhereParameter.Operand.Equal, so the
				' comparison is chosen in this constructor call; another comparison would need a
				' different construction here.
				Dim where As WhereParameter = New WhereParameter("Empresa_vcr", Parameters.Empresa_vcr, WhereParameter.Operand.Equal)
				' Registration happens before the return, so the filter is already in the query
				' even if the caller discards the returned value; a statement that only reads the
				' property still adds a condition.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Worked case: reading Empresa_vcr and then Obra_vcr adds two conditions, one per column,
		''' while reading Obra_vcr twice adds two conditions on the same column.
		''' </summary>
		Public ReadOnly Property Obra_vcr() As WhereParameter
			Get
				' The compiler does not check the column string because it is only a literal, so a
				' typo here targets a column name that differs from the property.
				Dim where As WhereParameter = New WhereParameter("Obra_vcr", Parameters.Obra_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' NumVend_vcr is a separate column from NumParc_vcr and NumParcGer_vcr below; each gets
		''' its own filter and constrains nothing else.
		''' </summary>
		Public ReadOnly Property NumVend_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumVend_vcr", Parameters.NumVend_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Tipo_vcr and TipoExclusao_vcr are different columns, and picking the wrong property
		''' still compiles but filters the other column.
		''' </summary>
		Public ReadOnly Property Tipo_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Tipo_vcr", Parameters.Tipo_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParc_vcr() As WhereParameter
			Get
				' NumParc_vcr pairs its literal with Parameters.NumParc_vcr; NumParcGer_vcr below
				' uses its own pair, and the two must not be crossed.
				Dim where As WhereParameter = New WhereParameter("NumParc_vcr", Parameters.NumParc_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcGer_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumParcGer_vcr", Parameters.NumParcGer_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' DataContabil_vcr, DataEstorno_vcr, DataCad_vcr and Data_vcr are four distinct date
		''' columns, each with its own property; choosing the wrong one filters the wrong column
		''' without any error.
		''' </summary>
		Public ReadOnly Property DataContabil_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DataContabil_vcr", Parameters.DataContabil_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataEstorno_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DataEstorno_vcr", Parameters.DataEstorno_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Cap_vcr begins a run of similarly named Cap columns. Each property pairs its own literal
		''' with its own Parameters member, so both must name the same column.
		''' </summary>
		Public ReadOnly Property Cap_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Cap_vcr", Parameters.Cap_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PadraoCobrancaOriginal_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("PadraoCobrancaOriginal_vcr", Parameters.PadraoCobrancaOriginal_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' UsrCad_vcr and UsrExclusao_vcr are separate columns; a filter on one places no condition
		''' on the other.
		''' </summary>
		Public ReadOnly Property UsrCad_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("UsrCad_vcr", Parameters.UsrCad_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DataCad_vcr", Parameters.DataCad_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrExclusao_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("UsrExclusao_vcr", Parameters.UsrExclusao_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoExclusao_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("TipoExclusao_vcr", Parameters.TipoExclusao_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Valor_vcr filters only this column by equality; the Vl and Valor columns further down
		''' each have their own property and filter.
		''' </summary>
		Public ReadOnly Property Valor_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Valor_vcr", Parameters.Valor_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorPrincipalPrice_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValorPrincipalPrice_vcr", Parameters.ValorPrincipalPrice_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapJuros_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CapJuros_vcr", Parameters.CapJuros_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property VlJurosParc_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("VlJurosParc_vcr", Parameters.VlJurosParc_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorJurosPrice_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValorJurosPrice_vcr", Parameters.ValorJurosPrice_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property VlJurosParcEmb_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("VlJurosParcEmb_vcr", Parameters.VlJurosParcEmb_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapCorrecao_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CapCorrecao_vcr", Parameters.CapCorrecao_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property VlCorrecao_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("VlCorrecao_vcr", Parameters.VlCorrecao_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property VlCorrecaoEmb_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("VlCorrecaoEmb_vcr", Parameters.VlCorrecaoEmb_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapMulta_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CapMulta_vcr", Parameters.CapMulta_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property VlMulta_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("VlMulta_vcr", Parameters.VlMulta_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapJurosAtr_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CapJurosAtr_vcr", Parameters.CapJurosAtr_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' VlJuros_vcr is distinct from VlJurosParc_vcr and VlJurosParcEmb_vcr above, despite the
		''' shared prefix.
		''' </summary>
		Public ReadOnly Property VlJuros_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("VlJuros_vcr", Parameters.VlJuros_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapCorrecaoAtr_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CapCorrecaoAtr_vcr", Parameters.CapCorrecaoAtr_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property VlCorrecaoAtr_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("VlCorrecaoAtr_vcr", Parameters.VlCorrecaoAtr_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapDescontoAntec_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CapDescontoAntec_vcr", Parameters.CapDescontoAntec_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property VlrDescAdiant_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("VlrDescAdiant_vcr", Parameters.VlrDescAdiant_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapTaxaBol_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CapTaxaBol_vcr", Parameters.CapTaxaBol_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property VlTaxaBol_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("VlTaxaBol_vcr", Parameters.VlTaxaBol_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapDescontoCusta_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CapDescontoCusta_vcr", Parameters.CapDescontoCusta_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValDescontoCusta_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValDescontoCusta_vcr", Parameters.ValDescontoCusta_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValDescontoImposto_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValDescontoImposto_vcr", Parameters.ValDescontoImposto_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapRepasse_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CapRepasse_vcr", Parameters.CapRepasse_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapAcrescimo_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CapAcrescimo_vcr", Parameters.CapAcrescimo_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' CapDesconto_vcr, CapDescontoCondicional_vcr, CapDescontoAntec_vcr and
		''' CapDescontoCusta_vcr are four columns; each read here filters only the one named in its
		''' literal.
		''' </summary>
		Public ReadOnly Property CapDesconto_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CapDesconto_vcr", Parameters.CapDesconto_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapDescontoCondicional_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CapDescontoCondicional_vcr", Parameters.CapDescontoCondicional_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Data_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Data_vcr", Parameters.Data_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' StatusEnvioParcelaFidc_vcr is the last where property here. A new column needs the same
		''' three parts: a property, a matching literal and a matching Parameters member.
		''' </summary>
		Public ReadOnly Property StatusEnvioParcelaFidc_vcr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("StatusEnvioParcelaFidc_vcr", Parameters.StatusEnvioParcelaFidc_vcr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				' As in every property above, the parameter is already registered when it is
				' returned; the caller's copy of the reference adds nothing further.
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
		''' The entity is stored as given, with no Nothing check, so a Nothing entity is accepted
		''' here.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			' Only the entity is set here; the tear-off and every cache slot start as Nothing and
			' are filled by the properties on first use.
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off is created on the first read and then reused for the life of this clause.
		''' All aggregate properties below therefore fetch their parameters from this one instance.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' On the first read of an aggregate property, the path runs property, then
				' TearOff, then a new tear-off. Later reads of that property stop at its cached
				' slot and do not reach TearOff at all.
				If _tearOff Is Nothing Then
					' Me is passed so the tear-off is bound to this clause.
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				' Because one instance is handed out, any state held inside the tear-off is shared
				' by all aggregate properties of this clause.
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Aggregate parameters are cached, unlike the where filters above. The first read fetches
		''' from TearOff and stores the result in _Id_vcr_W, and every later read returns that same
		''' object. AggregateParameter is a reference type, as the Is Nothing test requires, so a
		''' change made through one reference is visible through every later read.
		''' </summary>
		Public ReadOnly Property Id_vcr() As AggregateParameter
			Get
				' The cache test is Is Nothing, so a slot that has been reset to Nothing is filled
				' again from TearOff on the next read.
				If _Id_vcr_W Is Nothing Then
					_Id_vcr_W = TearOff.Id_vcr
				End If
				Return _Id_vcr_W
			End Get
		End Property

		''' <summary>
		''' Idvc_vcr and Id_vcr differ by two letters but use separate slots and separate TearOff
		''' members; swapping them would return the other column's parameter.
		''' </summary>
		Public ReadOnly Property Idvc_vcr() As AggregateParameter
			Get
				If _Idvc_vcr_W Is Nothing Then
					' Reading TearOff here may construct the tear-off itself if this is the first
					' aggregate access on the clause.
					_Idvc_vcr_W = TearOff.Idvc_vcr
				End If
				Return _Idvc_vcr_W
			End Get
		End Property

		''' <summary>
		''' Each property must read and write its own _W slot. A block copied from another column
		''' but left pointing at that column's slot would return the other column's parameter.
		''' </summary>
		Public ReadOnly Property Excluida_vcr() As AggregateParameter
			Get
				If _Excluida_vcr_W Is Nothing Then
					_Excluida_vcr_W = TearOff.Excluida_vcr
				End If
				Return _Excluida_vcr_W
			End Get
		End Property

		Public ReadOnly Property Empresa_vcr() As AggregateParameter
			Get
				If _Empresa_vcr_W Is Nothing Then
					' Empresa_vcr is fetched from TearOff once; every read after that returns
					' _Empresa_vcr_W without contacting the tear-off.
					_Empresa_vcr_W = TearOff.Empresa_vcr
				End If
				Return _Empresa_vcr_W
			End Get
		End Property

		Public ReadOnly Property Obra_vcr() As AggregateParameter
			Get
				If _Obra_vcr_W Is Nothing Then
					_Obra_vcr_W = TearOff.Obra_vcr
				End If
				Return _Obra_vcr_W
			End Get
		End Property

		Public ReadOnly Property NumVend_vcr() As AggregateParameter
			Get
				' Worked case: reading NumVend_vcr twice calls TearOff.NumVend_vcr once. The
				' second read finds _NumVend_vcr_W set and returns it directly.
				If _NumVend_vcr_W Is Nothing Then
					_NumVend_vcr_W = TearOff.NumVend_vcr
				End If
				Return _NumVend_vcr_W
			End Get
		End Property

		Public ReadOnly Property Tipo_vcr() As AggregateParameter
			Get
				If _Tipo_vcr_W Is Nothing Then
					_Tipo_vcr_W = TearOff.Tipo_vcr
				End If
				Return _Tipo_vcr_W
			End Get
		End Property

		Public ReadOnly Property NumParc_vcr() As AggregateParameter
			Get
				' The NumParc_vcr and NumParcGer_vcr slots are separate, so filling one leaves the
				' other Nothing until its own property is read.
				If _NumParc_vcr_W Is Nothing Then
					_NumParc_vcr_W = TearOff.NumParc_vcr
				End If
				Return _NumParc_vcr_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_vcr() As AggregateParameter
			Get
				If _NumParcGer_vcr_W Is Nothing Then
					_NumParcGer_vcr_W = TearOff.NumParcGer_vcr
				End If
				Return _NumParcGer_vcr_W
			End Get
		End Property

		Public ReadOnly Property DataContabil_vcr() As AggregateParameter
			Get
				If _DataContabil_vcr_W Is Nothing Then
					' The same caching rule holds: _DataContabil_vcr_W is filled from
					' TearOff.DataContabil_vcr once and then returned unchanged.
					_DataContabil_vcr_W = TearOff.DataContabil_vcr
				End If
				Return _DataContabil_vcr_W
			End Get
		End Property

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' There is one cache slot per column, and each stays Nothing until the matching property
		''' is first read.
		''' </summary>
		Dim _Id_vcr_W As AggregateParameter = Nothing
		''' <summary>
		''' Declared with Dim at class level, these fields are private to AggregateClause, so only
		''' code inside this class can fill or clear them.
		''' </summary>
		Dim _Idvc_vcr_W As AggregateParameter = Nothing
		Dim _Excluida_vcr_W As AggregateParameter = Nothing
		Dim _Empresa_vcr_W As AggregateParameter = Nothing
		Dim _Obra_vcr_W As AggregateParameter = Nothing
		Dim _NumVend_vcr_W As AggregateParameter = Nothing
		Dim _Tipo_vcr_W As AggregateParameter = Nothing
		Dim _NumParc_vcr_W As AggregateParameter = Nothing
		Dim _NumParcGer_vcr_W As AggregateParameter = Nothing
		Dim _DataContabil_vcr_W As AggregateParameter = Nothing
		Dim _DataEstorno_vcr_W As AggregateParameter = Nothing
		Dim _Cap_vcr_W As AggregateParameter = Nothing
		Dim _PadraoCobrancaOriginal_vcr_W As AggregateParameter = Nothing
		Dim _UsrCad_vcr_W As AggregateParameter = Nothing
		Dim _DataCad_vcr_W As AggregateParameter = Nothing
		Dim _UsrExclusao_vcr_W As AggregateParameter = Nothing
		Dim _TipoExclusao_vcr_W As AggregateParameter = Nothing
		Dim _Valor_vcr_W As AggregateParameter = Nothing
		Dim _ValorPrincipalPrice_vcr_W As AggregateParameter = Nothing
		Dim _CapJuros_vcr_W As AggregateParameter = Nothing
		Dim _VlJurosParc_vcr_W As AggregateParameter = Nothing
		Dim _ValorJurosPrice_vcr_W As AggregateParameter = Nothing
		Dim _VlJurosParcEmb_vcr_W As AggregateParameter = Nothing
		Dim _CapCorrecao_vcr_W As AggregateParameter = Nothing
		Dim _VlCorrecao_vcr_W As AggregateParameter = Nothing
		Dim _VlCorrecaoEmb_vcr_W As AggregateParameter = Nothing
		Dim _CapMulta_vcr_W As AggregateParameter = Nothing
		Dim _VlMulta_vcr_W As AggregateParameter = Nothing
		Dim _CapJurosAtr_vcr_W As AggregateParameter = Nothing
		Dim _VlJuros_vcr_W As AggregateParameter = Nothing
		Dim _CapCorrecaoAtr_vcr_W As AggregateParameter = Nothing
		Dim _VlCorrecaoAtr_vcr_W As AggregateParameter = Nothing
		Dim _CapDescontoAntec_vcr_W As AggregateParameter = Nothing
		Dim _VlrDescAdiant_vcr_W As AggregateParameter = Nothing
		Dim _CapTaxaBol_vcr_W As AggregateParameter = Nothing
		Dim _VlTaxaBol_vcr_W As AggregateParameter = Nothing
		Dim _CapDescontoCusta_vcr_W As AggregateParameter = Nothing
		Dim _ValDescontoCusta_vcr_W As AggregateParameter = Nothing
		Dim _ValDescontoImposto_vcr_W As AggregateParameter = Nothing
		Dim _CapRepasse_vcr_W As AggregateParameter = Nothing
		Dim _CapAcrescimo_vcr_W As AggregateParameter = Nothing
		Dim _CapDesconto_vcr_W As AggregateParameter = Nothing
		Dim _CapDescontoCondicional_vcr_W As AggregateParameter = Nothing
		Dim _Data_vcr_W As AggregateParameter = Nothing
		''' <summary>
		''' A new column needs a new slot here, a property that tests and fills it, and a matching
		''' member on the tear-off, all using the same column name.
		''' </summary>
		Dim _StatusEnvioParcelaFidc_vcr_W As AggregateParameter = Nothing
#End Region

		''' <summary>
		''' This is the entity passed to the constructor and is never reassigned in this class.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' This stays Nothing until the TearOff property is first read.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
	End Class

#End Region

End Class
