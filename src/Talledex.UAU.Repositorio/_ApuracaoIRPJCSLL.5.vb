' Holds two nested parts of a SqlClient-based entity: a set of ADO field references for the
' current record, and a filter builder for the entity's query. WhereClause wraps a BusinessEntity
' and exposes one cached condition per column. On the first read of a column, it asks the shared
' TearOffWhereParameter, which builds an equality WhereParameter and registers it on the entity's
' Query for its QuerySource before returning it. The cached objects stay in per-column fields, so
' later reads return them without touching the query. WhereClauseReset nulls every cache field and
' then flushes the query's where parameters, and it must run between searches that reuse one
' entity, or old filters carry over.
Partial Public MustInherit Class _ApuracaoIRPJCSLL
	Inherits Talledex.UAU.DAL.SqlClientEntity

	Partial Private Class MyFields

		''' <summary>
		''' MyFields keeps one ADO field reference per column for the current record. The properties
		''' only store and return the reference; they do no validation or conversion, and nothing
		''' stops a Nothing value.
		''' </summary>
		Public Property UsrCad_aic() As UAUADODB.Field
			Get
				' A read hands back the reference last stored through the setter, untouched;
				' callers reach the record's value through the returned field, so a Nothing here
				' surfaces as an error at that caller, not in this getter.
				Return _UsrCad_aic
			End Get
			Set(ByVal Value As UAUADODB.Field)
				' The setter swaps the reference and nothing else; the previous field object is
				' not closed or changed, and the record it points at is not updated.
				_UsrCad_aic = Value
			End Set
		End Property
		''' <summary>
		''' Same store-and-return pair as UsrCad_aic; one backing variable serves both accessors, so
		''' whatever one caller assigns is what every later reader of this MyFields instance gets.
		''' </summary>
		Public Property DataCad_aic() As UAUADODB.Field
			Get
				Return _DataCad_aic
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataCad_aic = Value
			End Set
		End Property
		Public Property NumCimpIRPJ_aic() As UAUADODB.Field
			Get
				Return _NumCimpIRPJ_aic
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumCimpIRPJ_aic = Value
			End Set
		End Property
		''' <summary>
		''' NumCimpIRPJ_aic and this property hold separate references; assigning one leaves the
		''' other as it was, even though both follow the same pattern.
		''' </summary>
		Public Property NumCimpCSLL_aic() As UAUADODB.Field
			Get
				Return _NumCimpCSLL_aic
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumCimpCSLL_aic = Value
			End Set
		End Property
		Public Property ValTotExclusao_aic() As UAUADODB.Field
			Get
				Return _ValTotExclusao_aic
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValTotExclusao_aic = Value
			End Set
		End Property
		''' <summary>
		''' The IRPJ and CSLL credit properties come in pairs with distinct backing variables, so
		''' passing a field to the wrong one of the pair binds it under the other name without any
		''' error.
		''' </summary>
		Public Property ValTotCreditoIRPJ_aic() As UAUADODB.Field
			Get
				Return _ValTotCreditoIRPJ_aic
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValTotCreditoIRPJ_aic = Value
			End Set
		End Property
		Public Property ValTotCreditoCSLL_aic() As UAUADODB.Field
			Get
				Return _ValTotCreditoCSLL_aic
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValTotCreditoCSLL_aic = Value
			End Set
		End Property
		''' <summary>
		''' Accumulated and per-period credit fields are stored independently here; any relation
		''' between their values is not kept by MyFields, which only relays references.
		''' </summary>
		Public Property ValAcumuladoCreditoIRPJ_aic() As UAUADODB.Field
			Get
				Return _ValAcumuladoCreditoIRPJ_aic
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValAcumuladoCreditoIRPJ_aic = Value
			End Set
		End Property
		Public Property ValAcumuladoCreditoCSLL_aic() As UAUADODB.Field
			Get
				Return _ValAcumuladoCreditoCSLL_aic
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValAcumuladoCreditoCSLL_aic = Value
			End Set
		End Property
		Public Property ValCreditoPeriodoIRPJ_aic() As UAUADODB.Field
			Get
				Return _ValCreditoPeriodoIRPJ_aic
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValCreditoPeriodoIRPJ_aic = Value
			End Set
		End Property
		Public Property ValCreditoPeriodoCSLL_aic() As UAUADODB.Field
			Get
				Return _ValCreditoPeriodoCSLL_aic
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValCreditoPeriodoCSLL_aic = Value
			End Set
		End Property
		''' <summary>
		''' The Cap-prefixed properties below keep the same get-and-set pass-through; none of them
		''' reads or writes the underlying field's value.
		''' </summary>
		Public Property CapIRRFRetido_aic() As UAUADODB.Field
			Get
				Return _CapIRRFRetido_aic
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CapIRRFRetido_aic = Value
			End Set
		End Property
		Public Property CapIRPJTotal_aic() As UAUADODB.Field
			Get
				Return _CapIRPJTotal_aic
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CapIRPJTotal_aic = Value
			End Set
		End Property
		Public Property CapIRPJCredito_aic() As UAUADODB.Field
			Get
				Return _CapIRPJCredito_aic
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CapIRPJCredito_aic = Value
			End Set
		End Property
		Public Property CapCSLLRetida_aic() As UAUADODB.Field
			Get
				Return _CapCSLLRetida_aic
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CapCSLLRetida_aic = Value
			End Set
		End Property
		Public Property CapCSLLTotal_aic() As UAUADODB.Field
			Get
				Return _CapCSLLTotal_aic
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CapCSLLTotal_aic = Value
			End Set
		End Property
		''' <summary>
		''' Last of the field references here; a new column needs its own property and backing
		''' variable written the same way, as each accessor is tied to one named variable.
		''' </summary>
		Public Property CapCSLLCredito_aic() As UAUADODB.Field
			Get
				Return _CapCSLLCredito_aic
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CapCSLLCredito_aic = Value
			End Set
		End Property

	End Class

	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class WhereClause

		''' <summary>
		''' WhereClause builds filter conditions on the query of the entity passed here. Nothing
		''' checks the entity for Nothing. A Nothing entity fails only on the first condition
		''' property read or on WhereClauseReset, because both go through _entity.Query.
		''' </summary>
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			' The constructor does no query work and registers nothing, so building a WhereClause
			' leaves the entity's filters exactly as they were; the first change comes from a
			' condition read or a reset.
			Me._entity = entity
		End Sub

		''' <summary>
		''' One tear-off per clause, created on first use. The cached properties below get their
		''' fresh conditions through it.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' The tear-off is built once and then reused for the life of this clause, so every
				' cached property shares one back-reference object rather than creating one per
				' call.
				If _tearOff Is Nothing Then
					' Passing Me lets the tear-off reach _entity through the clause, which keeps
					' one place deciding which query receives the conditions.
					_tearOff = new TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public class TearOffWhereParameter

			''' <summary>
			''' Each property of this nested class registers a new condition on every read, with no
			''' caching. Reading Num_aic twice adds two equality conditions on the same column to
			''' the query. Use it when a column needs more than one condition; use the cached
			''' properties on WhereClause when one is enough.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				' Stored as is; the tear-off keeps no other state, so each read through it costs
				' one new WhereParameter and one registration.
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' The condition starts as an equality test on the column, using the parameter
			''' definition taken from Parameters. Callers change the operand or value on the
			''' returned object.
			''' </summary>
			Public ReadOnly Property Num_aic() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Num_aic", Parameters.Num_aic, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading the property
					' changes the query. The returned object is the same instance that was added,
					' so later edits to it shape the filter.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' Since the caller gets the registered object itself, setting its value after
					' the read is what supplies the value the filter compares against.
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_aic() As Talledex.UAU.DAL.WhereParameter
				Get
					' Reading Empresa_aic here twice, say to set two different company values,
					' registers two separate conditions; how the query combines them is decided by
					' the query object, not by this getter.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Empresa_aic", Parameters.Empresa_aic, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ano_aic() As Talledex.UAU.DAL.WhereParameter
				Get
					' A range on Ano_aic takes two reads: change the operand on the first returned
					' object to a lower-bound comparison and on the second to an upper-bound one,
					' which the cached WhereClause.Ano_aic cannot do because it holds one object.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Ano_aic", Parameters.Ano_aic, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Periodo_aic() As Talledex.UAU.DAL.WhereParameter
				Get
					' Like the other getters, this one builds the condition before registering it,
					' so an exception from the WhereParameter constructor leaves the query
					' unchanged, while one from AddWhereParemeter returns nothing to the caller.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Periodo_aic", Parameters.Periodo_aic, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotRecOperacional_aic() As Talledex.UAU.DAL.WhereParameter
				Get
					' Each tear-off getter differs only in the column name string and the
					' Parameters member it passes; the getter pairs them as given, without
					' checking that they agree.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("ValTotRecOperacional_aic", Parameters.ValTotRecOperacional_aic, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotRecFinanceira_aic() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("ValTotRecFinanceira_aic", Parameters.ValTotRecFinanceira_aic, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotOutrasReceitas_aic() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("ValTotOutrasReceitas_aic", Parameters.ValTotOutrasReceitas_aic, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotBaseIRPJ_aic() As Talledex.UAU.DAL.WhereParameter
				Get
					' Mixing this getter with the cached WhereClause.ValTotBaseIRPJ_aic adds
					' conditions side by side: one read of each puts two conditions on the column,
					' and only the cached one is remembered by the clause.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("ValTotBaseIRPJ_aic", Parameters.ValTotBaseIRPJ_aic, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcAliqIRPJ_aic() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("PorcAliqIRPJ_aic", Parameters.PorcAliqIRPJ_aic, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The condition registered here goes to the same Query and QuerySource as every other
			''' getter, so all conditions built through this clause land in one list that
			''' WhereClauseReset later empties.
			''' </summary>
			Public ReadOnly Property ValIRPJ_aic() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("ValIRPJ_aic", Parameters.ValIRPJ_aic, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Back-reference to the owning clause. Conditions made here go into the same entity
			''' query as those made through the clause's cached properties.
			''' </summary>
			Private _clause As WhereClause

		End Class

		#End Region	

		''' <summary>
		''' Cached per column. The first read creates the condition through the tear-off and
		''' registers it. Later reads return that same object and add nothing, so each column gets
		''' at most one condition here until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Num_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				' Nothing means no condition for this column has been registered since
				' construction or the last reset.
				If _Num_aic_W Is Nothing Then
					' The tear-off read both builds and registers the condition; keeping its
					' result in _Num_aic_W is what stops later reads from registering it again.
					_Num_aic_W = TearOff.Num_aic
				End If
				' Callers may keep this object and edit it; the edits reach the registered
				' condition because it is the same instance.
				Return _Num_aic_W
			End Get
		End Property

		Public ReadOnly Property Empresa_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				' Only this field is checked, not the query: if other code flushed the query's
				' where parameters without calling WhereClauseReset, this field stays set and the
				' condition is not re-added.
				If _Empresa_aic_W Is Nothing Then
					_Empresa_aic_W = TearOff.Empresa_aic
				End If
				Return _Empresa_aic_W
			End Get
		End Property

		Public ReadOnly Property Ano_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Ano_aic_W Is Nothing Then
					_Ano_aic_W = TearOff.Ano_aic
				End If
				Return _Ano_aic_W
			End Get
		End Property

		Public ReadOnly Property Periodo_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Periodo_aic_W Is Nothing Then
					_Periodo_aic_W = TearOff.Periodo_aic
				End If
				Return _Periodo_aic_W
			End Get
		End Property

		Public ReadOnly Property ValTotRecOperacional_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValTotRecOperacional_aic_W Is Nothing Then
					_ValTotRecOperacional_aic_W = TearOff.ValTotRecOperacional_aic
				End If
				Return _ValTotRecOperacional_aic_W
			End Get
		End Property

		Public ReadOnly Property ValTotRecFinanceira_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				' Through this property one column holds at most one condition at a time; for a
				' second condition on ValTotRecFinanceira_aic use TearOff.ValTotRecFinanceira_aic,
				' which adds it without touching this cache.
				If _ValTotRecFinanceira_aic_W Is Nothing Then
					_ValTotRecFinanceira_aic_W = TearOff.ValTotRecFinanceira_aic
				End If
				Return _ValTotRecFinanceira_aic_W
			End Get
		End Property

		Public ReadOnly Property ValTotOutrasReceitas_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValTotOutrasReceitas_aic_W Is Nothing Then
					_ValTotOutrasReceitas_aic_W = TearOff.ValTotOutrasReceitas_aic
				End If
				Return _ValTotOutrasReceitas_aic_W
			End Get
		End Property

		Public ReadOnly Property ValTotBaseIRPJ_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValTotBaseIRPJ_aic_W Is Nothing Then
					_ValTotBaseIRPJ_aic_W = TearOff.ValTotBaseIRPJ_aic
				End If
				Return _ValTotBaseIRPJ_aic_W
			End Get
		End Property

		Public ReadOnly Property PorcAliqIRPJ_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _PorcAliqIRPJ_aic_W Is Nothing Then
					_PorcAliqIRPJ_aic_W = TearOff.PorcAliqIRPJ_aic
				End If
				Return _PorcAliqIRPJ_aic_W
			End Get
		End Property

		Public ReadOnly Property ValIRPJ_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValIRPJ_aic_W Is Nothing Then
					_ValIRPJ_aic_W = TearOff.ValIRPJ_aic
				End If
				Return _ValIRPJ_aic_W
			End Get
		End Property

		Public ReadOnly Property PorcAliqAdicIRPJ_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _PorcAliqAdicIRPJ_aic_W Is Nothing Then
					_PorcAliqAdicIRPJ_aic_W = TearOff.PorcAliqAdicIRPJ_aic
				End If
				Return _PorcAliqAdicIRPJ_aic_W
			End Get
		End Property

		Public ReadOnly Property ValLimiteAdicIRPJ_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValLimiteAdicIRPJ_aic_W Is Nothing Then
					_ValLimiteAdicIRPJ_aic_W = TearOff.ValLimiteAdicIRPJ_aic
				End If
				Return _ValLimiteAdicIRPJ_aic_W
			End Get
		End Property

		Public ReadOnly Property ValAdicIRPJ_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValAdicIRPJ_aic_W Is Nothing Then
					_ValAdicIRPJ_aic_W = TearOff.ValAdicIRPJ_aic
				End If
				Return _ValAdicIRPJ_aic_W
			End Get
		End Property

		Public ReadOnly Property ValTotIRPJ_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				' Reading ValTotIRPJ_aic three times yields one registration: the first read finds
				' _ValTotIRPJ_aic_W Nothing, calls the tear-off once and stores the result, and
				' the second and third reads find it set and return it unchanged.
				If _ValTotIRPJ_aic_W Is Nothing Then
					_ValTotIRPJ_aic_W = TearOff.ValTotIRPJ_aic
				End If
				Return _ValTotIRPJ_aic_W
			End Get
		End Property

		Public ReadOnly Property ValIRRFretido_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValIRRFretido_aic_W Is Nothing Then
					_ValIRRFretido_aic_W = TearOff.ValIRRFretido_aic
				End If
				Return _ValIRRFretido_aic_W
			End Get
		End Property

		Public ReadOnly Property ValIRPJpagar_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValIRPJpagar_aic_W Is Nothing Then
					_ValIRPJpagar_aic_W = TearOff.ValIRPJpagar_aic
				End If
				Return _ValIRPJpagar_aic_W
			End Get
		End Property

		Public ReadOnly Property ValTotBaseCSLL_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValTotBaseCSLL_aic_W Is Nothing Then
					_ValTotBaseCSLL_aic_W = TearOff.ValTotBaseCSLL_aic
				End If
				Return _ValTotBaseCSLL_aic_W
			End Get
		End Property

		Public ReadOnly Property PorcAliqCSLL_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _PorcAliqCSLL_aic_W Is Nothing Then
					_PorcAliqCSLL_aic_W = TearOff.PorcAliqCSLL_aic
				End If
				Return _PorcAliqCSLL_aic_W
			End Get
		End Property

		Public ReadOnly Property ValCSLL_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValCSLL_aic_W Is Nothing Then
					_ValCSLL_aic_W = TearOff.ValCSLL_aic
				End If
				Return _ValCSLL_aic_W
			End Get
		End Property

		Public ReadOnly Property ValCSLLretida_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValCSLLretida_aic_W Is Nothing Then
					_ValCSLLretida_aic_W = TearOff.ValCSLLretida_aic
				End If
				Return _ValCSLLretida_aic_W
			End Get
		End Property

		Public ReadOnly Property ValCSLLpagar_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValCSLLpagar_aic_W Is Nothing Then
					_ValCSLLpagar_aic_W = TearOff.ValCSLLpagar_aic
				End If
				Return _ValCSLLpagar_aic_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UsrCad_aic_W Is Nothing Then
					_UsrCad_aic_W = TearOff.UsrCad_aic
				End If
				Return _UsrCad_aic_W
			End Get
		End Property

		Public ReadOnly Property DataCad_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DataCad_aic_W Is Nothing Then
					' The order of first reads across the cached properties fixes the order in
					' which conditions are added to the query, since each first read makes exactly
					' one AddWhereParemeter call.
					_DataCad_aic_W = TearOff.DataCad_aic
				End If
				Return _DataCad_aic_W
			End Get
		End Property

		Public ReadOnly Property NumCimpIRPJ_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumCimpIRPJ_aic_W Is Nothing Then
					_NumCimpIRPJ_aic_W = TearOff.NumCimpIRPJ_aic
				End If
				Return _NumCimpIRPJ_aic_W
			End Get
		End Property

		Public ReadOnly Property NumCimpCSLL_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumCimpCSLL_aic_W Is Nothing Then
					_NumCimpCSLL_aic_W = TearOff.NumCimpCSLL_aic
				End If
				Return _NumCimpCSLL_aic_W
			End Get
		End Property

		Public ReadOnly Property ValTotExclusao_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValTotExclusao_aic_W Is Nothing Then
					_ValTotExclusao_aic_W = TearOff.ValTotExclusao_aic
				End If
				Return _ValTotExclusao_aic_W
			End Get
		End Property

		Public ReadOnly Property ValTotCreditoIRPJ_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValTotCreditoIRPJ_aic_W Is Nothing Then
					_ValTotCreditoIRPJ_aic_W = TearOff.ValTotCreditoIRPJ_aic
				End If
				Return _ValTotCreditoIRPJ_aic_W
			End Get
		End Property

		Public ReadOnly Property ValTotCreditoCSLL_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValTotCreditoCSLL_aic_W Is Nothing Then
					_ValTotCreditoCSLL_aic_W = TearOff.ValTotCreditoCSLL_aic
				End If
				Return _ValTotCreditoCSLL_aic_W
			End Get
		End Property

		Public ReadOnly Property ValAcumuladoCreditoIRPJ_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValAcumuladoCreditoIRPJ_aic_W Is Nothing Then
					_ValAcumuladoCreditoIRPJ_aic_W = TearOff.ValAcumuladoCreditoIRPJ_aic
				End If
				Return _ValAcumuladoCreditoIRPJ_aic_W
			End Get
		End Property

		Public ReadOnly Property ValAcumuladoCreditoCSLL_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValAcumuladoCreditoCSLL_aic_W Is Nothing Then
					_ValAcumuladoCreditoCSLL_aic_W = TearOff.ValAcumuladoCreditoCSLL_aic
				End If
				Return _ValAcumuladoCreditoCSLL_aic_W
			End Get
		End Property

		Public ReadOnly Property ValCreditoPeriodoIRPJ_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValCreditoPeriodoIRPJ_aic_W Is Nothing Then
					_ValCreditoPeriodoIRPJ_aic_W = TearOff.ValCreditoPeriodoIRPJ_aic
				End If
				Return _ValCreditoPeriodoIRPJ_aic_W
			End Get
		End Property

		Public ReadOnly Property ValCreditoPeriodoCSLL_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValCreditoPeriodoCSLL_aic_W Is Nothing Then
					' After WhereClauseReset this field is Nothing again, so the next read
					' registers a fresh condition object; an instance kept from before the reset
					' was flushed from the query, and edits to it no longer shape the filter.
					_ValCreditoPeriodoCSLL_aic_W = TearOff.ValCreditoPeriodoCSLL_aic
				End If
				Return _ValCreditoPeriodoCSLL_aic_W
			End Get
		End Property

		Public ReadOnly Property CapIRRFRetido_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CapIRRFRetido_aic_W Is Nothing Then
					_CapIRRFRetido_aic_W = TearOff.CapIRRFRetido_aic
				End If
				Return _CapIRRFRetido_aic_W
			End Get
		End Property

		Public ReadOnly Property CapIRPJTotal_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CapIRPJTotal_aic_W Is Nothing Then
					_CapIRPJTotal_aic_W = TearOff.CapIRPJTotal_aic
				End If
				Return _CapIRPJTotal_aic_W
			End Get
		End Property

		Public ReadOnly Property CapIRPJCredito_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CapIRPJCredito_aic_W Is Nothing Then
					_CapIRPJCredito_aic_W = TearOff.CapIRPJCredito_aic
				End If
				Return _CapIRPJCredito_aic_W
			End Get
		End Property

		Public ReadOnly Property CapCSLLRetida_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CapCSLLRetida_aic_W Is Nothing Then
					_CapCSLLRetida_aic_W = TearOff.CapCSLLRetida_aic
				End If
				Return _CapCSLLRetida_aic_W
			End Get
		End Property

		Public ReadOnly Property CapCSLLTotal_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CapCSLLTotal_aic_W Is Nothing Then
					_CapCSLLTotal_aic_W = TearOff.CapCSLLTotal_aic
				End If
				Return _CapCSLLTotal_aic_W
			End Get
		End Property

		Public ReadOnly Property CapCSLLCredito_aic() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CapCSLLCredito_aic_W Is Nothing Then
					' Like every cached property here, this one never removes a condition, so the
					' only way shown to drop one from the query is WhereClauseReset, which drops
					' all of them.
					_CapCSLLCredito_aic_W = TearOff.CapCSLLCredito_aic
				End If
				Return _CapCSLLCredito_aic_W
			End Get
		End Property

		''' <summary>
		''' These backing fields hold the conditions already added to the query. A non-Nothing field
		''' must correspond to a condition still registered; WhereClauseReset keeps the two in step.
		''' </summary>
		Private _Num_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Empresa_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Ano_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Periodo_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValTotRecOperacional_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValTotRecFinanceira_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValTotOutrasReceitas_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValTotBaseIRPJ_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PorcAliqIRPJ_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValIRPJ_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PorcAliqAdicIRPJ_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValLimiteAdicIRPJ_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValAdicIRPJ_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValTotIRPJ_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValIRRFretido_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValIRPJpagar_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValTotBaseCSLL_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PorcAliqCSLL_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValCSLL_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValCSLLretida_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValCSLLpagar_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _UsrCad_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DataCad_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumCimpIRPJ_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumCimpCSLL_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValTotExclusao_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValTotCreditoIRPJ_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValTotCreditoCSLL_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValAcumuladoCreditoIRPJ_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValAcumuladoCreditoCSLL_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValCreditoPeriodoIRPJ_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValCreditoPeriodoCSLL_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CapIRRFRetido_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CapIRPJTotal_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CapIRPJCredito_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CapCSLLRetida_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CapCSLLTotal_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing
		''' <summary>
		''' The reset below nulls these same fields in the same order; a new cached column needs its
		''' property, its field here and its reset line together, or a stale object would survive a
		''' reset.
		''' </summary>
		Private _CapCSLLCredito_aic_W As Talledex.UAU.DAL.WhereParameter = Nothing


		''' <summary>
		''' Clears every cached condition and then empties the query's where parameters. Both halves
		''' are needed. Flushing alone would leave the cached objects in place, so later reads would
		''' hand back conditions no longer in the query and never re-add them. Nulling alone would
		''' leave the old conditions in the query, and the next reads would add duplicates.
		''' </summary>
		Public Sub WhereClauseReset()

			' Nulling comes before the flush, so if FlushWhereParameters fails, the caches are
			' already empty and the next reads register new conditions while the old ones may
			' remain in the query.
			_Num_aic_W = Nothing
			_Empresa_aic_W = Nothing
			_Ano_aic_W = Nothing
			_Periodo_aic_W = Nothing
			_ValTotRecOperacional_aic_W = Nothing
			_ValTotRecFinanceira_aic_W = Nothing
			_ValTotOutrasReceitas_aic_W = Nothing
			_ValTotBaseIRPJ_aic_W = Nothing
			_PorcAliqIRPJ_aic_W = Nothing
			_ValIRPJ_aic_W = Nothing
			_PorcAliqAdicIRPJ_aic_W = Nothing
			_ValLimiteAdicIRPJ_aic_W = Nothing
			_ValAdicIRPJ_aic_W = Nothing
			_ValTotIRPJ_aic_W = Nothing
			_ValIRRFretido_aic_W = Nothing
			_ValIRPJpagar_aic_W = Nothing
			_ValTotBaseCSLL_aic_W = Nothing
			_PorcAliqCSLL_aic_W = Nothing
			_ValCSLL_aic_W = Nothing
			_ValCSLLretida_aic_W = Nothing
			_ValCSLLpagar_aic_W = Nothing
			_UsrCad_aic_W = Nothing
			_DataCad_aic_W = Nothing
			_NumCimpIRPJ_aic_W = Nothing
			_NumCimpCSLL_aic_W = Nothing
			_ValTotExclusao_aic_W = Nothing
			_ValTotCreditoIRPJ_aic_W = Nothing
			_ValTotCreditoCSLL_aic_W = Nothing
			_ValAcumuladoCreditoIRPJ_aic_W = Nothing
			_ValAcumuladoCreditoCSLL_aic_W = Nothing
			_ValCreditoPeriodoIRPJ_aic_W = Nothing
			_ValCreditoPeriodoCSLL_aic_W = Nothing
			_CapIRRFRetido_aic_W = Nothing
			_CapIRPJTotal_aic_W = Nothing
			_CapIRPJCredito_aic_W = Nothing
			_CapCSLLRetida_aic_W = Nothing
			_CapCSLLTotal_aic_W = Nothing
			' Once this line runs, every cached property treats its column as having no condition,
			' and the next read of any of them goes back through the tear-off.
			_CapCSLLCredito_aic_W = Nothing
			' The flush removes every where parameter of the entity query, not only those cached
			' here. Conditions added through the tear-off, or by other code on the same query, are
			' dropped too.
			_entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Conditions are added to this entity's query and source. Reusing one entity across
		''' searches means the filters build up until WhereClauseReset.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		''' <summary>
		''' Filled lazily by the TearOff property. It is never cleared by WhereClauseReset, because
		''' it holds no conditions of its own.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
	End Class

End Class
