' Supplies per-column entry points for building the aggregate and join parts of a query over
' MapaProjeto columns. Each aggregate property builds an AggregateParameter from a column name and
' its matching Parameters entry, and hands it straight to the owning entity's query. Join access
' goes through two layers. A JoinClause property first checks its own private field. On a miss it
' asks a lazily created TearOffJoinParameter, which looks the column up by key in the shared
' JoinParameter's JoinConditions dictionary and adds a condition only when the key is absent.
' ClearJoinConditions empties that dictionary and resets every field, which keeps the two layers
' in step.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _MapaProjeto
	Inherits SqlClientEntity

	#Region "AggregateClause"
	Partial Public Class AggregateClause

		Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' This property has no lookup or cache. Every read constructs a new AggregateParameter
			''' and passes it to AddAggregateParameter, so reading the property twice makes two such
			''' calls for TipoReconhecimentoReceita_mpprj.
			''' </summary>
			Public ReadOnly Property TipoReconhecimentoReceita_mpprj() As AggregateParameter
				Get
					' The string is the column name and the second argument is that column's entry
					' in Parameters. Both name the same column, and any new property has to keep
					' them paired the same way.
					Dim where As AggregateParameter = New AggregateParameter("TipoReconhecimentoReceita_mpprj", Parameters.TipoReconhecimentoReceita_mpprj)
					' Registration happens inside the getter, so even a read made only to obtain a
					' reference adds the parameter to the query.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This follows the same build-and-register pattern as the property above. Reading it
			''' is enough to add an aggregate for TipoRegraCurtoLongoPrazo_mpprj to the query.
			''' </summary>
			Public ReadOnly Property TipoRegraCurtoLongoPrazo_mpprj() As AggregateParameter
				Get
					' The column name string and Parameters.TipoRegraCurtoLongoPrazo_mpprj refer
					' to the same column. A mismatch here would pair one column's name with
					' another column's parameter.
					Dim where As AggregateParameter = New AggregateParameter("TipoRegraCurtoLongoPrazo_mpprj", Parameters.TipoRegraCurtoLongoPrazo_mpprj)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Like the other properties in this class, each read creates a new parameter object.
			''' No earlier instance is reused.
			''' </summary>
			Public ReadOnly Property UsaObraFiscalProcessoPgto_mpprj() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsaObraFiscalProcessoPgto_mpprj", Parameters.UsaObraFiscalProcessoPgto_mpprj)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The column name and its parameter are given together, and the new object goes
			''' straight to the query before being returned.
			''' </summary>
			Public ReadOnly Property ManterVendaDistratada_mpprj() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ManterVendaDistratada_mpprj", Parameters.ManterVendaDistratada_mpprj)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This has no side effects beyond the AddAggregateParameter call on the entity's
			''' query. The returned object is the one just passed to that call.
			''' </summary>
			Public ReadOnly Property ConsiderarCurvaDeObra_mpprj() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ConsiderarCurvaDeObra_mpprj", Parameters.ConsiderarCurvaDeObra_mpprj)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading this property registers an aggregate for AjustarOrcamentoPOC_mpprj. Code
			''' that reads it only to inspect it still adds one.
			''' </summary>
			Public ReadOnly Property AjustarOrcamentoPOC_mpprj() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AjustarOrcamentoPOC_mpprj", Parameters.AjustarOrcamentoPOC_mpprj)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescrAjusteOrcamentoPOC_mpprj() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DescrAjusteOrcamentoPOC_mpprj", Parameters.DescrAjusteOrcamentoPOC_mpprj)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This has the same shape as the other aggregate accessors, bound to
			''' ValLimiteMajoracao_mpprj.
			''' </summary>
			Public ReadOnly Property ValLimiteMajoracao_mpprj() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValLimiteMajoracao_mpprj", Parameters.ValLimiteMajoracao_mpprj)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This is the last aggregate accessor in this class. It is built and registered in the
			''' same way as the others.
			''' </summary>
			Public ReadOnly Property PorcMajoracao_mpprj() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PorcMajoracao_mpprj", Parameters.PorcMajoracao_mpprj)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


		End Class

	End Class
	#End Region

	#Region "JoinClause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Partial Public Class JoinClause

		''' <summary>
		''' The JoinParameter passed in is the shared state for the whole clause. The tear-off,
		''' AddJoinCondition and the column properties all read and write its JoinConditions
		''' dictionary instead of keeping conditions of their own.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off is created on first read and then kept. ClearJoinConditions does not reset
		''' it, and it needs no reset because it holds only this clause's JoinParameter and looks
		''' conditions up again on every read.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The column name is passed on to the JoinParameter's result-column list. Join conditions
		''' and the cached column properties are untouched.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Only the result columns are cleared. Join conditions and the cached fields stay as they
		''' are, so ClearJoinConditions is still needed to reset those.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The condition dictionary is emptied and the cached fields behind the column properties
		''' below are set back to Nothing, so the next read registers a new condition.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' Both halves are needed. Clearing only the dictionary would leave the properties
			' returning cached conditions that are no longer in it. Resetting only the fields
			' would let the tear-off find the old conditions again by key.
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_mpprj_J = Nothing
			Me._Empresa_mpprj_J = Nothing
			Me._Descr_mpprj_J = Nothing
			Me._DataCad_mpprj_J = Nothing
			Me._UsrCad_mpprj_J = Nothing
			Me._Anexos_mpprj_J = Nothing
			Me._CorrigirCustoOrcado_mpprj_J = Nothing
			Me._CodIdx_mpprj_J = Nothing
			Me._RetroagirIdx_mpprj_J = Nothing
			Me._PorcProvManutencao_mpprj_J = Nothing
			Me._PorcBaseIRPJ_mpprj_J = Nothing
			Me._PorcBaseCSLL_mpprj_J = Nothing
			Me._PorcAliqIRPJ_mpprj_J = Nothing
			Me._PorcAliqCSLL_mpprj_J = Nothing
			Me._PorcAliqPIS_mpprj_J = Nothing
			Me._PorcAliqCOFINS_mpprj_J = Nothing
			Me._ValLimiteAdicIRPJ_mpprj_J = Nothing
			Me._PorcAliqAdicIRPJ_mpprj_J = Nothing
			Me._ObraFiscal_mpprj_J = Nothing
			Me._CalculoAVPpeloPOC_mpprj_J = Nothing
			Me._UsarControleFinanceiro_mpprj_J = Nothing
			Me._TerrenoNaDataDeLancamento_mpprj_J = Nothing
			Me._TipoProvisaoMntCustoIncorrido_mpprj_J = Nothing
			Me._ProcessoNaoProvisionadoPelaDataPgto_mpprj_J = Nothing
			Me._DataDeposito_mpprj_J = Nothing
			Me._TerrenoNoCalculoManutencao_mpprj_J = Nothing
			Me._ConsiderarCapDescAcres_mpprj_J = Nothing
			Me._ConsiderarPermutaBaseImposto_mpprj_J = Nothing
			Me._UtilizarConfigRETVenda_mpprj_J = Nothing
			Me._NumRet_mpprj_J = Nothing
			Me._NaoConsiderarUnidadeFracaoIdealZerada_mpprj_J = Nothing
			Me._AvpAteHabite_mpprj_J = Nothing
			Me._AvpTipoDesc_mpprj_J = Nothing
			Me._ValAvpTaxaDesc_mpprj_J = Nothing
			Me._ConsiderarConfigReceitaApuracao_mpprj_J = Nothing
			Me._TipoReconhecimentoReceita_mpprj_J = Nothing
			Me._TipoRegraCurtoLongoPrazo_mpprj_J = Nothing
			Me._UsaObraFiscalProcessoPgto_mpprj_J = Nothing
			Me._ManterVendaDistratada_mpprj_J = Nothing
			Me._ConsiderarCurvaDeObra_mpprj_J = Nothing
			Me._AjustarOrcamentoPOC_mpprj_J = Nothing
			Me._DescrAjusteOrcamentoPOC_mpprj_J = Nothing
			Me._ValLimiteMajoracao_mpprj_J = Nothing
			Me._PorcMajoracao_mpprj_J = Nothing
		End Sub

		''' <summary>
		''' This returns the join condition for a column, creating and registering one only when its
		''' computed key is not already in JoinConditions. Repeated calls with the same column and
		''' source clause return the same stored condition.
		''' </summary>
		Public Function AddJoinCondition( _
				ByVal FromJoinClause As JoinClause, _
				ByVal ColumnParameter As UAUADODB.Parameter, _
				Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition

			Dim grupo As JoinCondition
			Dim tableProperty As String

			' With no source clause the key is the bare column name. For example, a parameter
			' named "@Num_mpprj" gives "Num_mpprj", the same key the tear-off's Num_mpprj property
			' uses, so both paths reach one condition.
			If FromJoinClause Is Nothing Then
				tableProperty = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause the key is qualified by that clause's JoinedAlias. For
				' example, alias "mp" and parameter "@Empresa_mpprj" give "[mp].[Empresa_mpprj]",
				' so the same column reached from different clauses gets separate conditions.
				tableProperty = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' When the key already exists, the stored condition is returned unchanged and the
			' Operand argument is ignored. A later call with a different operand does not alter
			' the first one.
			If Me._joinparameter.JoinConditions.ContainsKey(tableProperty) Then
				grupo = Me._joinparameter.JoinConditions(tableProperty)
			Else
				' The new condition takes the computed key, the parameter, an empty string and the
				' requested operand, with Nothing as the last argument. The tear-off properties
				' pass "MapaProjeto" in that last position instead.
				grupo = New JoinCondition(tableProperty, ColumnParameter, "", Operand, , , Nothing)
				Me._joinparameter.AddJoinCondition(grupo)
			End If

			Return grupo
		End Function

		''' <summary>
		''' This returns the Num_mpprj join condition through the tear-off. The dictionary lookup
		''' runs only on the first read after construction or after ClearJoinConditions.
		''' </summary>
		Public ReadOnly Property Num_mpprj() As JoinCondition
			Get
				' A Nothing check is used as the "not loaded yet" marker, so the tear-off is
				' called once for this column until ClearJoinConditions resets the field.
				If Me._Num_mpprj_J Is Nothing Then
					Me._Num_mpprj_J = TearOff.Num_mpprj
				End If
				Return Me._Num_mpprj_J
			End Get
		End Property
		''' <summary>
		''' This is the backing cache for Num_mpprj. Nothing means it has not been fetched yet, and
		''' ClearJoinConditions sets it back to Nothing.
		''' </summary>
		Private _Num_mpprj_J As JoinCondition = Nothing

		''' <summary>
		''' This property is cached the same way as Num_mpprj. The first read goes to
		''' TearOff.Empresa_mpprj, and later reads return the stored condition.
		''' </summary>
		Public ReadOnly Property Empresa_mpprj() As JoinCondition
			Get
				If Me._Empresa_mpprj_J Is Nothing Then
					Me._Empresa_mpprj_J = TearOff.Empresa_mpprj
				End If
				Return Me._Empresa_mpprj_J
			End Get
		End Property
		''' <summary>
		''' This is the cache for Empresa_mpprj. Because it holds the same object that sits in the
		''' dictionary, changes made through either route are seen by both.
		''' </summary>
		Private _Empresa_mpprj_J As JoinCondition = Nothing

		''' <summary>
		''' On a miss this property asks the tear-off for Descr_mpprj and stores the result until
		''' the next ClearJoinConditions.
		''' </summary>
		Public ReadOnly Property Descr_mpprj() As JoinCondition
			Get
				If Me._Descr_mpprj_J Is Nothing Then
					Me._Descr_mpprj_J = TearOff.Descr_mpprj
				End If
				Return Me._Descr_mpprj_J
			End Get
		End Property
		Private _Descr_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property DataCad_mpprj() As JoinCondition
			Get
				If Me._DataCad_mpprj_J Is Nothing Then
					Me._DataCad_mpprj_J = TearOff.DataCad_mpprj
				End If
				Return Me._DataCad_mpprj_J
			End Get
		End Property
		Private _DataCad_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property UsrCad_mpprj() As JoinCondition
			Get
				If Me._UsrCad_mpprj_J Is Nothing Then
					Me._UsrCad_mpprj_J = TearOff.UsrCad_mpprj
				End If
				Return Me._UsrCad_mpprj_J
			End Get
		End Property
		Private _UsrCad_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property Anexos_mpprj() As JoinCondition
			Get
				If Me._Anexos_mpprj_J Is Nothing Then
					Me._Anexos_mpprj_J = TearOff.Anexos_mpprj
				End If
				Return Me._Anexos_mpprj_J
			End Get
		End Property
		Private _Anexos_mpprj_J As JoinCondition = Nothing

		''' <summary>
		''' Same lazy pattern: the field is checked, filled from the tear-off once, and then
		''' returned as is.
		''' </summary>
		Public ReadOnly Property CorrigirCustoOrcado_mpprj() As JoinCondition
			Get
				If Me._CorrigirCustoOrcado_mpprj_J Is Nothing Then
					Me._CorrigirCustoOrcado_mpprj_J = TearOff.CorrigirCustoOrcado_mpprj
				End If
				Return Me._CorrigirCustoOrcado_mpprj_J
			End Get
		End Property
		Private _CorrigirCustoOrcado_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property CodIdx_mpprj() As JoinCondition
			Get
				If Me._CodIdx_mpprj_J Is Nothing Then
					Me._CodIdx_mpprj_J = TearOff.CodIdx_mpprj
				End If
				Return Me._CodIdx_mpprj_J
			End Get
		End Property
		Private _CodIdx_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property RetroagirIdx_mpprj() As JoinCondition
			Get
				If Me._RetroagirIdx_mpprj_J Is Nothing Then
					Me._RetroagirIdx_mpprj_J = TearOff.RetroagirIdx_mpprj
				End If
				Return Me._RetroagirIdx_mpprj_J
			End Get
		End Property
		Private _RetroagirIdx_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property PorcProvManutencao_mpprj() As JoinCondition
			Get
				If Me._PorcProvManutencao_mpprj_J Is Nothing Then
					Me._PorcProvManutencao_mpprj_J = TearOff.PorcProvManutencao_mpprj
				End If
				Return Me._PorcProvManutencao_mpprj_J
			End Get
		End Property
		Private _PorcProvManutencao_mpprj_J As JoinCondition = Nothing

		''' <summary>
		''' The first read fills the cache from the tear-off. Later reads skip the tear-off entirely
		''' until the field is reset.
		''' </summary>
		Public ReadOnly Property PorcBaseIRPJ_mpprj() As JoinCondition
			Get
				If Me._PorcBaseIRPJ_mpprj_J Is Nothing Then
					Me._PorcBaseIRPJ_mpprj_J = TearOff.PorcBaseIRPJ_mpprj
				End If
				Return Me._PorcBaseIRPJ_mpprj_J
			End Get
		End Property
		Private _PorcBaseIRPJ_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property PorcBaseCSLL_mpprj() As JoinCondition
			Get
				If Me._PorcBaseCSLL_mpprj_J Is Nothing Then
					Me._PorcBaseCSLL_mpprj_J = TearOff.PorcBaseCSLL_mpprj
				End If
				Return Me._PorcBaseCSLL_mpprj_J
			End Get
		End Property
		Private _PorcBaseCSLL_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property PorcAliqIRPJ_mpprj() As JoinCondition
			Get
				If Me._PorcAliqIRPJ_mpprj_J Is Nothing Then
					Me._PorcAliqIRPJ_mpprj_J = TearOff.PorcAliqIRPJ_mpprj
				End If
				Return Me._PorcAliqIRPJ_mpprj_J
			End Get
		End Property
		Private _PorcAliqIRPJ_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property PorcAliqCSLL_mpprj() As JoinCondition
			Get
				If Me._PorcAliqCSLL_mpprj_J Is Nothing Then
					Me._PorcAliqCSLL_mpprj_J = TearOff.PorcAliqCSLL_mpprj
				End If
				Return Me._PorcAliqCSLL_mpprj_J
			End Get
		End Property
		Private _PorcAliqCSLL_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property PorcAliqPIS_mpprj() As JoinCondition
			Get
				If Me._PorcAliqPIS_mpprj_J Is Nothing Then
					Me._PorcAliqPIS_mpprj_J = TearOff.PorcAliqPIS_mpprj
				End If
				Return Me._PorcAliqPIS_mpprj_J
			End Get
		End Property
		Private _PorcAliqPIS_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property PorcAliqCOFINS_mpprj() As JoinCondition
			Get
				If Me._PorcAliqCOFINS_mpprj_J Is Nothing Then
					Me._PorcAliqCOFINS_mpprj_J = TearOff.PorcAliqCOFINS_mpprj
				End If
				Return Me._PorcAliqCOFINS_mpprj_J
			End Get
		End Property
		Private _PorcAliqCOFINS_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property ValLimiteAdicIRPJ_mpprj() As JoinCondition
			Get
				If Me._ValLimiteAdicIRPJ_mpprj_J Is Nothing Then
					Me._ValLimiteAdicIRPJ_mpprj_J = TearOff.ValLimiteAdicIRPJ_mpprj
				End If
				Return Me._ValLimiteAdicIRPJ_mpprj_J
			End Get
		End Property
		Private _ValLimiteAdicIRPJ_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property PorcAliqAdicIRPJ_mpprj() As JoinCondition
			Get
				If Me._PorcAliqAdicIRPJ_mpprj_J Is Nothing Then
					Me._PorcAliqAdicIRPJ_mpprj_J = TearOff.PorcAliqAdicIRPJ_mpprj
				End If
				Return Me._PorcAliqAdicIRPJ_mpprj_J
			End Get
		End Property
		Private _PorcAliqAdicIRPJ_mpprj_J As JoinCondition = Nothing

		''' <summary>
		''' This property caches the ObraFiscal_mpprj condition. It has to stay listed in
		''' ClearJoinConditions, or the field would outlive a clear.
		''' </summary>
		Public ReadOnly Property ObraFiscal_mpprj() As JoinCondition
			Get
				If Me._ObraFiscal_mpprj_J Is Nothing Then
					Me._ObraFiscal_mpprj_J = TearOff.ObraFiscal_mpprj
				End If
				Return Me._ObraFiscal_mpprj_J
			End Get
		End Property
		Private _ObraFiscal_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property CalculoAVPpeloPOC_mpprj() As JoinCondition
			Get
				If Me._CalculoAVPpeloPOC_mpprj_J Is Nothing Then
					Me._CalculoAVPpeloPOC_mpprj_J = TearOff.CalculoAVPpeloPOC_mpprj
				End If
				Return Me._CalculoAVPpeloPOC_mpprj_J
			End Get
		End Property
		Private _CalculoAVPpeloPOC_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property UsarControleFinanceiro_mpprj() As JoinCondition
			Get
				If Me._UsarControleFinanceiro_mpprj_J Is Nothing Then
					Me._UsarControleFinanceiro_mpprj_J = TearOff.UsarControleFinanceiro_mpprj
				End If
				Return Me._UsarControleFinanceiro_mpprj_J
			End Get
		End Property
		Private _UsarControleFinanceiro_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property TerrenoNaDataDeLancamento_mpprj() As JoinCondition
			Get
				If Me._TerrenoNaDataDeLancamento_mpprj_J Is Nothing Then
					Me._TerrenoNaDataDeLancamento_mpprj_J = TearOff.TerrenoNaDataDeLancamento_mpprj
				End If
				Return Me._TerrenoNaDataDeLancamento_mpprj_J
			End Get
		End Property
		Private _TerrenoNaDataDeLancamento_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property TipoProvisaoMntCustoIncorrido_mpprj() As JoinCondition
			Get
				If Me._TipoProvisaoMntCustoIncorrido_mpprj_J Is Nothing Then
					Me._TipoProvisaoMntCustoIncorrido_mpprj_J = TearOff.TipoProvisaoMntCustoIncorrido_mpprj
				End If
				Return Me._TipoProvisaoMntCustoIncorrido_mpprj_J
			End Get
		End Property
		Private _TipoProvisaoMntCustoIncorrido_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property ProcessoNaoProvisionadoPelaDataPgto_mpprj() As JoinCondition
			Get
				If Me._ProcessoNaoProvisionadoPelaDataPgto_mpprj_J Is Nothing Then
					Me._ProcessoNaoProvisionadoPelaDataPgto_mpprj_J = TearOff.ProcessoNaoProvisionadoPelaDataPgto_mpprj
				End If
				Return Me._ProcessoNaoProvisionadoPelaDataPgto_mpprj_J
			End Get
		End Property
		Private _ProcessoNaoProvisionadoPelaDataPgto_mpprj_J As JoinCondition = Nothing

		''' <summary>
		''' The same cache-then-tear-off pattern applies to DataDeposito_mpprj.
		''' </summary>
		Public ReadOnly Property DataDeposito_mpprj() As JoinCondition
			Get
				If Me._DataDeposito_mpprj_J Is Nothing Then
					Me._DataDeposito_mpprj_J = TearOff.DataDeposito_mpprj
				End If
				Return Me._DataDeposito_mpprj_J
			End Get
		End Property
		Private _DataDeposito_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property TerrenoNoCalculoManutencao_mpprj() As JoinCondition
			Get
				If Me._TerrenoNoCalculoManutencao_mpprj_J Is Nothing Then
					Me._TerrenoNoCalculoManutencao_mpprj_J = TearOff.TerrenoNoCalculoManutencao_mpprj
				End If
				Return Me._TerrenoNoCalculoManutencao_mpprj_J
			End Get
		End Property
		Private _TerrenoNoCalculoManutencao_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property ConsiderarCapDescAcres_mpprj() As JoinCondition
			Get
				If Me._ConsiderarCapDescAcres_mpprj_J Is Nothing Then
					Me._ConsiderarCapDescAcres_mpprj_J = TearOff.ConsiderarCapDescAcres_mpprj
				End If
				Return Me._ConsiderarCapDescAcres_mpprj_J
			End Get
		End Property
		Private _ConsiderarCapDescAcres_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property ConsiderarPermutaBaseImposto_mpprj() As JoinCondition
			Get
				If Me._ConsiderarPermutaBaseImposto_mpprj_J Is Nothing Then
					Me._ConsiderarPermutaBaseImposto_mpprj_J = TearOff.ConsiderarPermutaBaseImposto_mpprj
				End If
				Return Me._ConsiderarPermutaBaseImposto_mpprj_J
			End Get
		End Property
		Private _ConsiderarPermutaBaseImposto_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property UtilizarConfigRETVenda_mpprj() As JoinCondition
			Get
				If Me._UtilizarConfigRETVenda_mpprj_J Is Nothing Then
					Me._UtilizarConfigRETVenda_mpprj_J = TearOff.UtilizarConfigRETVenda_mpprj
				End If
				Return Me._UtilizarConfigRETVenda_mpprj_J
			End Get
		End Property
		Private _UtilizarConfigRETVenda_mpprj_J As JoinCondition = Nothing

		''' <summary>
		''' NumRet_mpprj is fetched once and then served from its field.
		''' </summary>
		Public ReadOnly Property NumRet_mpprj() As JoinCondition
			Get
				If Me._NumRet_mpprj_J Is Nothing Then
					Me._NumRet_mpprj_J = TearOff.NumRet_mpprj
				End If
				Return Me._NumRet_mpprj_J
			End Get
		End Property
		Private _NumRet_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property NaoConsiderarUnidadeFracaoIdealZerada_mpprj() As JoinCondition
			Get
				If Me._NaoConsiderarUnidadeFracaoIdealZerada_mpprj_J Is Nothing Then
					Me._NaoConsiderarUnidadeFracaoIdealZerada_mpprj_J = TearOff.NaoConsiderarUnidadeFracaoIdealZerada_mpprj
				End If
				Return Me._NaoConsiderarUnidadeFracaoIdealZerada_mpprj_J
			End Get
		End Property
		Private _NaoConsiderarUnidadeFracaoIdealZerada_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property AvpAteHabite_mpprj() As JoinCondition
			Get
				If Me._AvpAteHabite_mpprj_J Is Nothing Then
					Me._AvpAteHabite_mpprj_J = TearOff.AvpAteHabite_mpprj
				End If
				Return Me._AvpAteHabite_mpprj_J
			End Get
		End Property
		Private _AvpAteHabite_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property AvpTipoDesc_mpprj() As JoinCondition
			Get
				If Me._AvpTipoDesc_mpprj_J Is Nothing Then
					Me._AvpTipoDesc_mpprj_J = TearOff.AvpTipoDesc_mpprj
				End If
				Return Me._AvpTipoDesc_mpprj_J
			End Get
		End Property
		Private _AvpTipoDesc_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property ValAvpTaxaDesc_mpprj() As JoinCondition
			Get
				If Me._ValAvpTaxaDesc_mpprj_J Is Nothing Then
					Me._ValAvpTaxaDesc_mpprj_J = TearOff.ValAvpTaxaDesc_mpprj
				End If
				Return Me._ValAvpTaxaDesc_mpprj_J
			End Get
		End Property
		Private _ValAvpTaxaDesc_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property ConsiderarConfigReceitaApuracao_mpprj() As JoinCondition
			Get
				If Me._ConsiderarConfigReceitaApuracao_mpprj_J Is Nothing Then
					Me._ConsiderarConfigReceitaApuracao_mpprj_J = TearOff.ConsiderarConfigReceitaApuracao_mpprj
				End If
				Return Me._ConsiderarConfigReceitaApuracao_mpprj_J
			End Get
		End Property
		Private _ConsiderarConfigReceitaApuracao_mpprj_J As JoinCondition = Nothing

		''' <summary>
		''' This property is cached like the others. Its field is among those ClearJoinConditions
		''' resets.
		''' </summary>
		Public ReadOnly Property TipoReconhecimentoReceita_mpprj() As JoinCondition
			Get
				If Me._TipoReconhecimentoReceita_mpprj_J Is Nothing Then
					Me._TipoReconhecimentoReceita_mpprj_J = TearOff.TipoReconhecimentoReceita_mpprj
				End If
				Return Me._TipoReconhecimentoReceita_mpprj_J
			End Get
		End Property
		Private _TipoReconhecimentoReceita_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property TipoRegraCurtoLongoPrazo_mpprj() As JoinCondition
			Get
				If Me._TipoRegraCurtoLongoPrazo_mpprj_J Is Nothing Then
					Me._TipoRegraCurtoLongoPrazo_mpprj_J = TearOff.TipoRegraCurtoLongoPrazo_mpprj
				End If
				Return Me._TipoRegraCurtoLongoPrazo_mpprj_J
			End Get
		End Property
		Private _TipoRegraCurtoLongoPrazo_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property UsaObraFiscalProcessoPgto_mpprj() As JoinCondition
			Get
				If Me._UsaObraFiscalProcessoPgto_mpprj_J Is Nothing Then
					Me._UsaObraFiscalProcessoPgto_mpprj_J = TearOff.UsaObraFiscalProcessoPgto_mpprj
				End If
				Return Me._UsaObraFiscalProcessoPgto_mpprj_J
			End Get
		End Property
		Private _UsaObraFiscalProcessoPgto_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property ManterVendaDistratada_mpprj() As JoinCondition
			Get
				If Me._ManterVendaDistratada_mpprj_J Is Nothing Then
					Me._ManterVendaDistratada_mpprj_J = TearOff.ManterVendaDistratada_mpprj
				End If
				Return Me._ManterVendaDistratada_mpprj_J
			End Get
		End Property
		Private _ManterVendaDistratada_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property ConsiderarCurvaDeObra_mpprj() As JoinCondition
			Get
				If Me._ConsiderarCurvaDeObra_mpprj_J Is Nothing Then
					Me._ConsiderarCurvaDeObra_mpprj_J = TearOff.ConsiderarCurvaDeObra_mpprj
				End If
				Return Me._ConsiderarCurvaDeObra_mpprj_J
			End Get
		End Property
		Private _ConsiderarCurvaDeObra_mpprj_J As JoinCondition = Nothing

		''' <summary>
		''' On first read the value comes from the tear-off, and afterwards from the cache field.
		''' </summary>
		Public ReadOnly Property AjustarOrcamentoPOC_mpprj() As JoinCondition
			Get
				If Me._AjustarOrcamentoPOC_mpprj_J Is Nothing Then
					Me._AjustarOrcamentoPOC_mpprj_J = TearOff.AjustarOrcamentoPOC_mpprj
				End If
				Return Me._AjustarOrcamentoPOC_mpprj_J
			End Get
		End Property
		Private _AjustarOrcamentoPOC_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property DescrAjusteOrcamentoPOC_mpprj() As JoinCondition
			Get
				If Me._DescrAjusteOrcamentoPOC_mpprj_J Is Nothing Then
					Me._DescrAjusteOrcamentoPOC_mpprj_J = TearOff.DescrAjusteOrcamentoPOC_mpprj
				End If
				Return Me._DescrAjusteOrcamentoPOC_mpprj_J
			End Get
		End Property
		Private _DescrAjusteOrcamentoPOC_mpprj_J As JoinCondition = Nothing

		Public ReadOnly Property ValLimiteMajoracao_mpprj() As JoinCondition
			Get
				If Me._ValLimiteMajoracao_mpprj_J Is Nothing Then
					Me._ValLimiteMajoracao_mpprj_J = TearOff.ValLimiteMajoracao_mpprj
				End If
				Return Me._ValLimiteMajoracao_mpprj_J
			End Get
		End Property
		Private _ValLimiteMajoracao_mpprj_J As JoinCondition = Nothing

		''' <summary>
		''' This is the last column property. Any column added after it needs its own property, a
		''' field, a reset line in ClearJoinConditions and a matching tear-off property.
		''' </summary>
		Public ReadOnly Property PorcMajoracao_mpprj() As JoinCondition
			Get
				If Me._PorcMajoracao_mpprj_J Is Nothing Then
					Me._PorcMajoracao_mpprj_J = TearOff.PorcMajoracao_mpprj
				End If
				Return Me._PorcMajoracao_mpprj_J
			End Get
		End Property
		Private _PorcMajoracao_mpprj_J As JoinCondition = Nothing


		''' <summary>
		''' This is the JoinParameter shared with the tear-off. It holds the JoinConditions
		''' dictionary that both caching layers depend on.
		''' </summary>
		Private _joinparameter As JoinParameter
		''' <summary>
		''' Lazily created by the TearOff property and never reset.
		''' </summary>
		Private _tearOff As TearOffJoinParameter

		<System.Runtime.InteropServices.ComVisible(False)>
		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' The tear-off keeps no conditions itself. It only holds the JoinParameter whose
			''' dictionary it reads and fills.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Num_mpprj() As JoinCondition
				Get
					Dim where As JoinCondition
					' Checking the key before adding keeps at most one condition per key in the
					' dictionary. Reads made through the JoinClause cache, directly or via
					' AddJoinCondition with the same key all return the same object.
					If Me._clause.JoinConditions.ContainsKey("Num_mpprj") Then
						where = Me._clause.JoinConditions("Num_mpprj")
					Else
						' The key "Num_mpprj" matches what AddJoinCondition computes for an
						' unqualified parameter named "@Num_mpprj". Unlike that method, this call
						' passes "MapaProjeto" as the last argument and leaves the operand at its
						' default.
						where = New JoinCondition("Num_mpprj", Parameters.Num_mpprj, "", , , , "MapaProjeto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_mpprj() As JoinCondition
				Get
					Dim where As JoinCondition
					' The same lookup-then-add rule applies to Empresa_mpprj under its own key, so
					' it never creates a second entry for that key.
					If Me._clause.JoinConditions.ContainsKey("Empresa_mpprj") Then
						where = Me._clause.JoinConditions("Empresa_mpprj")
					Else
						' The new condition is added to the shared dictionary before being
						' returned. The next read, from either layer, finds it by key.
						where = New JoinCondition("Empresa_mpprj", Parameters.Empresa_mpprj, "", , , , "MapaProjeto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' This is the same JoinParameter as in the owning JoinClause, which passes its own
			''' _joinparameter when it creates this object.
			''' </summary>
			Private _clause As JoinParameter
		End Class

	End Class
	#End Region

End Class
